''' <summary>DocuWorksの色変換クラス</summary>
Public Class AppXdwColor
  ''' <summary>DocuWorks色コード(BGR)を8bit色コード(RGB)に変換する</summary>
  ''' <param name="colorBGR">BGR</param>
  ''' <returns>RGB</returns>
  Public Shared Function ConvertColorCode_BGR_to_RGB(ByVal colorBGR As Integer) As Integer
    ' Swaps the lowest and highest bytes and keeps the middle one, and the masks drop any bits
    ' above the low 24. Example: &H123456 gives r=&H12, g=&H34, b=&H56 and returns &H563412.
    Dim r = (colorBGR And &HFF0000) >> 16
    Dim g = (colorBGR And &HFF00) >> 8
    Dim b = (colorBGR And &HFF) >> 0
    Return (b << 16) Or (g << 8) Or (r << 0)
  End Function

  ''' <summary>DocuWorksAPI色(BGR)をWeb上の色(RGB)に変更する</summary>
  ''' <param name="colorBGR">BGR</param>
  ''' <returns>RGB</returns>
  Public Shared Function ConvertColorCode_DocuWorksAPI_to_Web(ByVal colorBGR As Integer) As Integer
    ' Only forwards to the byte swap above.
    Return ConvertColorCode_BGR_to_RGB(colorBGR)
  End Function

  ''' <summary>8bit色コード(RGB)をDocuWorks色コード(BGR)に変換する</summary>
  ''' <param name="colorRGB">RGB</param>
  ''' <returns>BGR</returns>
  Public Shared Function ConvertColorCode_RGB_to_BGR(ByVal colorRGB As Integer) As Integer
    ' Same byte swap as ConvertColorCode_BGR_to_RGB; because the swap undoes itself, two
    ' conversions return the original low 24 bits.
    Dim r = (colorRGB And &HFF0000) >> 16
    Dim g = (colorRGB And &HFF00) >> 8
    Dim b = (colorRGB And &HFF) >> 0
    Return (b << 16) Or (g << 8) Or (r << 0)
  End Function

  ''' <summary>Web上の色(RGB)をDocuWorksAPI色(BGR)に変換する</summary>
  ''' <param name="colorRGB">RGB</param>
  ''' <returns>BGR</returns>
  Public Shared Function ConvertColorCode_Web_to_DocuWorksAPI(ByVal colorRGB As Integer) As Integer
    Return ConvertColorCode_RGB_to_BGR(colorRGB)
  End Function
End Class
