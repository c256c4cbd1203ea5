' Walks a folder tree as a background operation and reports each folder entered and each entry it
' lists, split by whether the path matches a regular expression. DoWork starts the recursive
' DoSearch at the root folder. For each folder, Dir is raised first, then Match or NotMatch for
' each entry, then subfolders are searched when inclSub is set. Every event goes through the base
' class's FireAsync, whose ISynchronizeInvoke target comes from the constructor. Cancellation is
' checked before each folder and each entry.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.IO

Public NotInheritable Class DirSearchWorker
    Inherits AsyncUtils.AsyncOperation

    Private searchDir As String
    Private searchExpr As Regex
    Private inclSub As Boolean

    Public Sub New(ByVal isi As ISynchronizeInvoke, ByVal dir As String, ByVal regexp As String, Optional ByVal bInclSub As Boolean = True)
        MyBase.New(isi)
        Me.searchDir = dir
        Me.inclSub = bInclSub
        ' An invalid pattern throws here, from the constructor.
        Me.searchExpr = New Regex(regexp, RegexOptions.Compiled)
    End Sub

    ''' <summary>
    ''' DoSearch only stops early on cancel; a subfolder it may not read is passed over. The cancel
    ''' is acknowledged here, once the recursion has fully unwound.
    ''' </summary>
    Protected Overrides Sub DoWork()
        Me.DoSearch(Me.searchDir)
        If MyBase.CancelRequested Then MyBase.AcknowledgeCancel()
    End Sub

    Private Sub DoSearch(ByVal folder As String)
        If Not MyBase.CancelRequested Then
            Me.OnDir(folder)
            Dim s As String
            ' Entries include subfolders as well as files, so a subfolder path is also tested and
            ' reported wrapped in a FileInfo.
            For Each s In Directory.GetFileSystemEntries(folder)
                If MyBase.CancelRequested Then Return
                ' The pattern is matched against the full path, not just the name.
                If Me.searchExpr.IsMatch(s) Then
                    Me.OnMatch(s)
                Else
                    Me.OnNotMatch(s)
                End If
            Next s
            ' A folder's entries are all reported before any of its subfolders are entered.
            If inclSub Then
                For Each sdir As String In Directory.GetDirectories(folder)
                    ' An unreadable subfolder is skipped; the same exception from the root folder
                    ' is not caught.
                    Try
                        DoSearch(sdir)
                    Catch ex As UnauthorizedAccessException
                    End Try
                Next
            End If
        End If
    End Sub


    'This is how you define custom events on a component.
    'New in VB 2005!
    Public Delegate Sub DirEventDeleGate(ByVal name As DirectoryInfo)
    Public Delegate Sub MatchEventDeleGate(ByVal name As FileInfo)
    Public Delegate Sub NotMatchEventDeleGate(ByVal name As FileInfo)

    Public Event Dir As DirEventDeleGate
    Public Event Match As MatchEventDeleGate
    Public Event NotMatch As NotMatchEventDeleGate

    'And raising these is little different than raising
    'events on a form.
    Private Sub RaiseEvDir(ByVal name As DirectoryInfo)
        RaiseEvent Dir(name)
    End Sub

    Private Sub RaiseEvMatch(ByVal name As FileInfo)
        RaiseEvent Match(name)
    End Sub

    Private Sub RaiseEvNotMatch(ByVal name As FileInfo)
        RaiseEvent NotMatch(name)
    End Sub

    Private Sub OnNotMatch(ByVal name As String)
        Monitor.Enter(Me)
        Try
            Me.FireAsync(New NotMatchEventDeleGate(AddressOf Me.RaiseEvNotMatch), New FileInfo(name))
        Finally
            Monitor.Exit(Me)
        End Try
    End Sub

    Private Sub OnMatch(ByVal name As String)
        Monitor.Enter(Me)
        Try
            Me.FireAsync(New MatchEventDeleGate(AddressOf Me.RaiseEvMatch), New FileInfo(name))
        Finally
            Monitor.Exit(Me)
        End Try
    End Sub

    Private Sub OnDir(ByVal name As String)
        Monitor.Enter(Me)
        Try
            Me.FireAsync(New DirEventDeleGate(AddressOf Me.RaiseEvDir), New DirectoryInfo(name))
        Finally
            Monitor.Exit(Me)
        End Try
    End Sub

End Class
