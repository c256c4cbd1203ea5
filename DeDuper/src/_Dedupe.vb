' Declares the late-bound IDispatch interface of the deduplicator, with a fixed GUID and a
' dispatch ID on every member. Scripting clients bind by these numbers, so changing either breaks
' already-built callers. A single method runs the search over a folder, with optional subfolders
' and a hash algorithm name. The properties configure the run, such as priorities, action, backup
' folder, extension filters, output path and thread limit. Others expose the results, the counters
' and the last error.
Imports System.Runtime.InteropServices

<Guid("984B039A-DA8A-44b1-ABD8-7C43B5863A26"), _
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface _Dedupe
    ''' <summary>
    ''' Late-bound callers may omit both options, getting no subfolders and an empty algorithm name.
    ''' </summary>
    <DispId(1)> Sub DedupeFilesInFolder(ByVal sFolder As String, Optional ByVal bInclSub As Boolean = False, Optional ByVal sAlgo As String = "")
    <DispId(2)> Property FolderPrioritiesList() As FolderPrio()
    <DispId(3)> ReadOnly Property DedupeFilesList() As DedupeItem()
    <DispId(4)> ReadOnly Property FileCountFileListAdded() As Integer
    ''' <summary>
    ''' Typed as Integer rather than DupeAction, so COM callers pass the numeric value, e.g. 4 for
    ''' DeleteDupeFile.
    ''' </summary>
    <DispId(5)> Property DeDupingAction() As Integer
    <DispId(6)> Property CentralDupeBackupFolder() As String
    <DispId(7)> ReadOnly Property ErrorNumber() As Integer
    <DispId(8)> ReadOnly Property ErrorText() As String
    <DispId(9)> ReadOnly Property ProcessingList() As FileItem()
    <DispId(10)> ReadOnly Property FileCountCheckedForDupes() As Integer
    <DispId(11)> ReadOnly Property FileCountHashCalced() As Integer
    <DispId(12)> ReadOnly Property FileCountDuplicates() As Integer
    <DispId(13)> Property IncludeSubDirs() As Boolean
    <DispId(14)> Property ExcludedExtensions() As ArrayList
    <DispId(15)> Property IncludedExtensions() As ArrayList
    <DispId(16)> Property ResultTextFileOutputPath() As String
    <DispId(17)> ReadOnly Property strLSize() As String
    <DispId(18)> ReadOnly Property objLog() As Object
    <DispId(19)> ReadOnly Property FileCountFileListSkipped() As Integer
    <DispId(20)> Property MaxThreadsCount() As Integer
    <DispId(21)> ReadOnly Property FileCountUniqueSize() As Integer
    <DispId(22)> Property Debug() As Boolean
    <DispId(23)> Property HashAlgo() As String
    <DispId(24)> ReadOnly Property FileCountHashError() As Integer
    <DispId(25)> ReadOnly Property FileCountDupeFinalizeError() As Integer
End Interface
