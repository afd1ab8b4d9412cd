''' <summary>
''' Sorts command-line arguments into lists keyed by lower-cased switch name, and expands file
''' specifications that may hold wildcards into file names. ParseArgs reads the arguments once,
''' tracking the current switch and how many values it may still take. Plain arguments and
''' everything after "--" go under the empty-string key. GetFiles gathers the results of
''' EnumerateFiles, which searches each specification's directory only, not its subfolders.
''' </summary>
Public Class CommandLineClass

    Public Shared Function ParseArgs(args() As String, Optional switchSpecification As Dictionary(Of String, Integer) = Nothing) As Dictionary(Of String, List(Of String))
        ' allowedSwitches must be lower-case!!!
        Const maxSwitchArgs As Integer = Integer.MaxValue ' default: no limit on the arguments after the switch
        Const defaultPhase As String = ""
        Const escapeChars As String = "--"

        Dim switchesTakeNoArgs As Boolean = False
        Dim allargs As Boolean = False
        Dim lastSwitch As String = defaultPhase
        ' Integer.MaxValue means no limit. The ElseIf below takes counted values only while the
        ' count is from 1 to MaxValue-1, so an unlimited switch lets a later switch take over. For
        ' example, with spec {"o",1} and args "-o out a", "out" goes to Results("o") and "a" goes
        ' to Results("").
        Dim lastSwitchRemainingArgQty As Integer = 0
        Dim Results As New Dictionary(Of String, List(Of String)) From {
            {defaultPhase, New List(Of String)}
        }

        For argIdx As Integer = 0 To args.Length - 1
            If allargs Then
                Results(defaultPhase).Add(args(argIdx))
            ElseIf 0 < lastSwitchRemainingArgQty AndAlso lastSwitchRemainingArgQty < Integer.MaxValue Then
                Results(lastSwitch).Add(args(argIdx))
                lastSwitchRemainingArgQty -= 1
                If lastSwitchRemainingArgQty <= 0 Then lastSwitch = defaultPhase
            ElseIf args(argIdx) = escapeChars Then
                allargs = True
            Else
                Dim isSwitch As Boolean = args(argIdx).StartsWith("-")
                If isSwitch Then
                    Dim argSwitch As String = args(argIdx).Substring(1).ToLower
                    If switchSpecification Is Nothing Then
                        lastSwitch = argSwitch
                        lastSwitchRemainingArgQty = maxSwitchArgs
                    ElseIf switchSpecification.ContainsKey(argSwitch) Then
                        lastSwitch = argSwitch
                        lastSwitchRemainingArgQty = switchSpecification(lastSwitch)
                    Else
                        ' When a spec is given, an unknown switch is kept with its dash as a plain
                        ' value of the current switch.
                        isSwitch = False
                    End If
                End If

                If Not Results.ContainsKey(lastSwitch) Then Results(lastSwitch) = New List(Of String)

                If isSwitch Then
                    ' the following args after this one will be recorded into Results(lastSwitch)
                    If lastSwitchRemainingArgQty = 0 Then lastSwitch = defaultPhase
                Else
                    ' record the current arg into Results(lastSwitch)
                    Results(lastSwitch).Add(args(argIdx))
                End If
            End If
        Next
        ' The empty-string key is dropped when no plain values were given.
        If Results.ContainsKey(defaultPhase) AndAlso Results(defaultPhase).Count = 0 Then Results.Remove(defaultPhase)
        Return Results
    End Function

    Public Shared Function GetFiles(args() As String) As List(Of String)
        Return EnumerateFiles(args).ToList
    End Function

    Public Shared Iterator Function EnumerateFiles(args() As String) As IEnumerable(Of String)
        Dim filespecs() As String = If(args Is Nothing, {}, args)
        Dim files As New List(Of String)

        For Each filespec As String In filespecs
            If filespec.Length Then
                Dim filepath As String = IO.Path.GetDirectoryName(filespec)
                Dim filemask As String = IO.Path.GetFileName(filespec)
                ' A bare mask such as "*.txt" searches "." and yields plain names like "a.txt".
                ' "docs\*.txt" yields "docs\a.txt".
                If filepath = "" Then filepath = "."
                Dim relative As Func(Of String, String)
                If filepath = "." Then
                    relative = AddressOf IO.Path.GetFileName
                Else
                    relative = Function(fileName) fileName
                End If
                Dim numFiles As Integer = 0
                For Each fname As String In IO.Directory.EnumerateFiles(filepath, filemask, IO.SearchOption.TopDirectoryOnly)
                    Yield relative(fname)
                    numFiles += 1
                Next
                ' The exception's message is the specification that matched no file. It is raised
                ' during enumeration, after earlier files were yielded, so GetFiles' ToList throws
                ' and returns no list.
                If numFiles = 0 Then Throw New Exception(filespec)
            End If
        Next
    End Function

End Class
