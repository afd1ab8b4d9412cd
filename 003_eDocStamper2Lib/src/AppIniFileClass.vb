' Holds the paths of the proc, info and schedule ini files together with a second path for each
' under all users. CopyToAllUsers copies each file to its all-users path, replacing any file
' already there. The schedule file is copied only when its name is set.
Imports System.IO
Public Class AppIniFileClass
    Private mProcIniFileName As String
    Private mInfoIniFileName As String
    Private mScheduleIniFileName As String

    Private mProcIniFileNameInAllUsers As String
    Private mInfoIniFileNameInAllUsers As String
    Private mScheduleIniFileNameInAllUsers As String


    Public Sub New()
    End Sub

    Public Property ProcIniFileName() As String
        Get
            Return mProcIniFileName
        End Get
        Set(ByVal Value As String)
            mProcIniFileName = Value
        End Set
    End Property
    Public Property InfoIniFileName() As String
        Get
            Return mInfoIniFileName
        End Get
        Set(ByVal Value As String)
            mInfoIniFileName = Value
        End Set
    End Property
    Public Property ScheduleIniFileName() As String
        Get
            Return mScheduleIniFileName
        End Get
        Set(ByVal Value As String)
            mScheduleIniFileName = Value
        End Set
    End Property
    Public Property ProcIniFileNameInAllUsers() As String
        Get
            Return mProcIniFileNameInAllUsers
        End Get
        Set(ByVal Value As String)
            mProcIniFileNameInAllUsers = Value
        End Set
    End Property
    Public Property InfoIniFileNameInAllUsers() As String
        Get
            Return mInfoIniFileNameInAllUsers
        End Get
        Set(ByVal Value As String)
            mInfoIniFileNameInAllUsers = Value
        End Set
    End Property
    Public Property ScheduleIniFileNameInAllUsers() As String
        Get
            Return mScheduleIniFileNameInAllUsers
        End Get
        Set(ByVal Value As String)
            mScheduleIniFileNameInAllUsers = Value
        End Set
    End Property

    Public Sub CopyToAllUsers()
        ' Only the directory of the proc target is created. The info and schedule copies rely on
        ' their folders already existing.
        Directory.CreateDirectory(Path.GetDirectoryName(mProcIniFileNameInAllUsers))
        ' File.Copy without the overwrite flag throws when the destination exists, so the old
        ' targets are deleted first.
        If File.Exists(mProcIniFileNameInAllUsers) Then File.Delete(mProcIniFileNameInAllUsers)
        If File.Exists(mInfoIniFileNameInAllUsers) Then File.Delete(mInfoIniFileNameInAllUsers)
        File.Copy(mProcIniFileName, mProcIniFileNameInAllUsers)
        File.Copy(mInfoIniFileName, mInfoIniFileNameInAllUsers)

        ' The schedule copy is skipped when no schedule file name is set; for VB string
        ' comparison, Nothing also equals "".
        If mScheduleIniFileName <> "" Then
            If File.Exists(mScheduleIniFileNameInAllUsers) Then File.Delete(mScheduleIniFileNameInAllUsers)
            File.Copy(mScheduleIniFileName, mScheduleIniFileNameInAllUsers)
        End If

    End Sub
End Class
