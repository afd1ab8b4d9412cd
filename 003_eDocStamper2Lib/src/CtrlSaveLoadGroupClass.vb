''' <summary>
''' Holds a DataClass instance given at construction and passes each name given to AddControlName on
''' to that instance's CreateThread method.
''' </summary>
Public Class CtrlSaveLoadGroupClass
    Private mData As DataClass

    Public Sub New(vData As DataClass)
        mData = vData
    End Sub

    Public Sub AddControlName(ByVal vName As String)
        mData.CreateThread(vName)
    End Sub
End Class
