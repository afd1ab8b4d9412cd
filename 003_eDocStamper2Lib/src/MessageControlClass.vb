''' <summary>
''' Routes messages to the outputs registered under a name. Each registration has a control name
''' and, optionally, an output object (MessageBehavior, MessageBoxBehavior or CounterBehavior);
''' MessageOut hands the message to every output of the name and raises eMessageOut once for each
''' registration, also those without an object. When Form is set, outputs run on its thread, since
''' a batch may run on a worker thread.
''' </summary>
Public Class MessageControlClass
    Public Event eMessageOut(ByVal vName As String, ByVal vContorlName As String, ByVal vMessage As String)

    Public Property Form As Form

    ''' <summary>
    ''' The registrations: Thread(name).Thread(controlName).DataReference("Ref") is the output.
    ''' </summary>
    Public ReadOnly Property ControlReference As New DataClass

    ''' <summary>
    ''' The numbers of the progress bars of the loops now running, innermost on top.
    ''' </summary>
    Public ReadOnly Property ProgressBarStack As New Stack

    Public Sub RegisterObject(ByVal vName As String, ByVal vControlName As String, Optional ByVal vObject As Object = Nothing)
        ControlReference.CreateThread(vName).CreateThread(vControlName).AddReference(vObject, "Ref")
    End Sub

    Public Function GetObject(ByVal vName As String, ByVal vControlName As String) As Object
        Return ControlReference.Thread(vName).Thread(vControlName).DataReference("Ref")
    End Function

    Public Sub MessageOut(ByVal vMessage As String, Optional ByVal vName As String = "正常", Optional ByVal vKey As String = "")
        ForEachObject(vName, Sub(vControlName As String, vObject As Object)
                                 If TypeOf vObject Is MessageBehavior Then CType(vObject, MessageBehavior).Output(vMessage, vKey)
                                 If TypeOf vObject Is MessageBoxBehavior Then CType(vObject, MessageBoxBehavior).Output(vMessage, vKey)
                                 RaiseEvent eMessageOut(vName, vControlName, vMessage)
                             End Sub)
    End Sub

    Public Sub Clear(ByVal vName As String)
        ForEachObject(vName, Sub(vControlName As String, vObject As Object)
                                 If TypeOf vObject Is CounterBehavior Then CType(vObject, CounterBehavior).Clear()
                             End Sub)
    End Sub

    Public Sub SetMax(ByVal vName As String, ByVal vMax As Integer)
        ForEachObject(vName, Sub(vControlName As String, vObject As Object)
                                 If TypeOf vObject Is ProgressBarMessage Then CType(vObject, ProgressBarMessage).SetMax(vMax)
                             End Sub)
    End Sub

    Public Sub CountUp(ByVal vName As String, ByVal vMany As Integer)
        ForEachObject(vName, Sub(vControlName As String, vObject As Object)
                                 If TypeOf vObject Is CounterBehavior Then CType(vObject, CounterBehavior).CountUp(vMany)
                             End Sub)
    End Sub

    ''' <summary>
    ''' Calls vAction with each control name and output registered under vName, on Form's thread.
    ''' </summary>
    Private Sub ForEachObject(ByVal vName As String, ByVal vAction As Action(Of String, Object))
        If Form IsNot Nothing AndAlso Form.InvokeRequired Then
            Form.Invoke(New Action(Of String, Action(Of String, Object))(AddressOf ForEachObject), vName, vAction)
            Return
        End If
        If Not ControlReference.Exists(vName) Then Return
        For Each xControlName As String In ControlReference.Thread(vName).Key
            vAction(xControlName, GetObject(vName, xControlName))
        Next
    End Sub
End Class
