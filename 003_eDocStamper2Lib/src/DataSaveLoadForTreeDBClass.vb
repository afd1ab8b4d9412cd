Imports System.IO
Imports System.Xml

''' <summary>
''' Copies settings as text: GetSaveString writes a thread's entries as XML under a root element, and
''' InsertLoadString adds them to another thread at a given place (copying a batch).
''' </summary>
Public Class DataSaveLoadForTreeDBClass
    Public Function GetSaveString(ByVal vData As TreeDBClass, ByVal vRoot As String) As String
        Dim doc As New XmlDocument
        doc.AppendChild(WriteThread(doc, doc.CreateElement(vRoot), vData))
        Using text As New StringWriter, writer As XmlWriter = XmlWriter.Create(text, New XmlWriterSettings With {.OmitXmlDeclaration = True, .NewLineHandling = NewLineHandling.Entitize})
            doc.Save(writer)
            writer.Flush()
            Return text.ToString()
        End Using
    End Function

    Private Function WriteThread(ByVal vDoc As XmlDocument, ByVal vElement As XmlElement, ByVal vData As TreeDBClass) As XmlElement
        For Each key As String In vData.Keys
            Dim child As XmlElement
            If vData.DataType(key) = TreeDBClass.eDataType.Thread Then
                child = WriteThread(vDoc, vDoc.CreateElement("Thread"), vData.Thread(key))
            Else
                child = vDoc.CreateElement("Data")
                child.InnerText = vData.DataValue(key)
            End If
            child.SetAttribute("Key", key)
            vElement.AppendChild(child)
        Next
        Return vElement
    End Function

    ''' <summary>
    ''' Adds the threads of vText to vData from entry number vPosition on (1-based; past the end
    ''' appends). A thread whose key vData already holds gets the key with 0, 1, … added.
    ''' </summary>
    Public Sub InsertLoadString(ByVal vData As TreeDBClass, ByVal vText As String, ByVal vRoot As String, ByVal vPosition As Integer)
        Dim doc As New XmlDocument With {.PreserveWhitespace = True}
        doc.LoadXml(vText)
        For Each element As XmlElement In doc.SelectNodes("/" & vRoot & "/*")
            Dim key As String = element.GetAttribute("Key")
            If element.Name = "Data" Then
                vData.AddData(element.InnerText, key)
                Continue For
            End If
            Dim name As String = TreeAndPanelContorlForTreeDBClass.GetFreeKey(key, AddressOf vData.Exists)
            ReadThread(vData.CreateThread(name), element)
            Dim keys As New List(Of String)
            For Each k As String In vData.Keys
                keys.Add(k)
            Next
            For i As Integer = keys.Count - 2 To vPosition - 1 Step -1
                vData.SwapData(keys(i), name)
            Next
            vPosition += 1
        Next
    End Sub

    Private Sub ReadThread(ByVal vData As TreeDBClass, ByVal vElement As XmlElement)
        For Each element As XmlElement In vElement.SelectNodes("*")
            If element.Name = "Data" Then
                vData.AddData(element.InnerText, element.GetAttribute("Key"))
            Else
                ReadThread(vData.CreateThread(element.GetAttribute("Key")), element)
            End If
        Next
    End Sub
End Class
