' Plain data types shared by the deduplication code: the action to take on a duplicate, a folder
' with its priority, one duplicate-report record, and the bookkeeping for one hashing thread with
' its ID range and progress.
Imports System.Threading
Imports System.Security.Cryptography

#Region "Helper types"

Public Enum DupeAction
    RenameDupeFile = 1
    RenameAndMoveToLocalSubDir = 2
    MoveToLocalSubDirOnly = 3
    DeleteDupeFile = 4
    MoveToMirrorSubDirsStruct = 5
    ReportOnly = 6
End Enum

Public Structure FolderPrio
    Dim Folder As String
    Dim Priority As Integer
End Structure

Public Structure DedupeItem
    Dim Duplicate, Original, Action, MovedTo, Hash As String
End Structure

Friend Structure ThreadList
    Friend Thread As System.Threading.Thread
    Friend WorkClass As Dedupe.HashWorker
    Friend FromID As Integer
    Friend ToID As Integer
    Friend CurrID As Integer
    Friend Finished As Boolean


End Structure

#End Region
