' Finds files with identical content under one folder and renames, moves, deletes or only reports
' the extra copies. Settings, counters and results are exposed through the _Dedupe COM interface
' on a single shared form instance. DedupeFilesInFolder checks the settings and starts a
' DirSearchWorker, whose Match events fill the shared ProcessList. When the search completes,
' ContinueProcessing hashes only files whose size another file shares, on HashWorker threads that
' each own a slice of the list. The list is then sorted by hash, and FindDuplicates walks each run
' of equal hashes, using swaporg to pick the file that stays and DupeHandling to act on the other,
' before writing an optional text report. Progress goes out through
' EventHandlers.CountUpdatesEvent, and bRunning refuses a second run while one is in progress.
Imports System
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal


Imports AsyncUtils
Imports System.ComponentModel

Imports System.Threading

<ClassInterface(ClassInterfaceType.None), _
   Guid("25342CDB-4E00-43e3-8595-6F8EEE906135"), ProgId("DeDuper.Dedupe")> _
Partial Public Class Dedupe
    Inherits System.Windows.Forms.Form
    Implements _Dedupe

    Public DeDupe As Object()

    ''' <summary>
    ''' The one shared instance handed out by GetInstance; Main and Init(True) replace it.
    ''' </summary>
    Friend Shared WithEvents m_Dedupe As Dedupe = Nothing
    ''' <summary>
    ''' Handle of the most recently constructed instance, set in the constructor.
    ''' </summary>
    Friend Shared hwnd As System.IntPtr
    ''' <summary>
    ''' Shared so that the nested HashWorker threads read the same list. ItemComplete events carry
    ''' an index into it, so its order must not change while hashing runs.
    ''' </summary>
    Friend Shared ProcessList As New List(Of FileItem)

    ''' <summary>
    ''' Shared by all instances and read by ContinueProcessing for every worker; a non-empty sAlgo
    ''' passed to DedupeFilesInFolder overrides it. Names other than CRC32, MD5 and SHA1/256/384/512
    ''' end up as MD5 in HashWorker.
    ''' </summary>
    Friend Shared HashAlgorythm As String = "SHA1"


#Region "Private Variables"

    ''' <summary>
    ''' True from the start of DedupeFilesInFolder until ContinueProcessing ends, the search is
    ''' cancelled or fails, or the start folder is rejected; while set, a new call is refused with
    ''' error -5.
    ''' </summary>
    Private bRunning As Boolean = False

    ''' <summary>
    ''' Upper bound on hash threads. Threads is sized from it here, in Init and in MaxThreadsCount,
    ''' and ContinueProcessing never starts more threads than this.
    ''' </summary>
    Private MaxThreads As Integer = 75
    Private NumThreads As Integer = MaxThreads
    Private Threads(MaxThreads - 1) As ThreadList

    ''' <summary>
    ''' Run counters, all reset by Init and read together by GetStatus.
    ''' </summary>
    Private m_FileCountFileListAdded As Integer = 0
    Private m_FileCountFileListSkipped As Integer = 0
    Private m_FileCountUniqueSize As Integer = 0
    Private m_FileCountHashError As Integer = 0
    Private m_FileCountHashCalced As Integer = 0
    Private m_FileCountCheckedForDupes As Integer = 0
    Private m_FileCountDuplicates As Integer = 0
    Private m_FileCountDupeFinalizeError As Integer = 0

    Private IncludeSub As Boolean = False
    Private bDebug As Boolean = False
    Private slSize As String = ""
    Private ErrNum As Integer = 0
    Private ErrText As String = ""
    ''' <summary>
    ''' Built per run from FolderPrioritiesArr: lowercased full folder path mapped to its priority,
    ''' consulted first by swaporg.
    ''' </summary>
    Private FolderPriorities As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Result rows, grown one at a time by AddDupe; after Init it holds one empty entry.
    ''' </summary>
    Private DedupeListArr() As DedupeItem

    Private FolderPrioritiesArr() As FolderPrio
    Private ResultTextFilePath As String = ""

    Private ExclExtensions As New ArrayList
    Private InclExtensions As New ArrayList
    Private CentralDupeBackFolder As String = ""
    ''' <summary>
    ''' One of the DupeAction values; the comment in DupeHandling lists what each one does.
    ''' </summary>
    Private DeDupeAction As Integer = DupeAction.MoveToLocalSubDirOnly
    Private Shared currSearch As DirSearchWorker

#End Region

#Region "Properties"


    Public ReadOnly Property isRunning As Boolean
        Get
            Return bRunning
        End Get
    End Property

    Public Property Debug As Boolean Implements _Dedupe.Debug
        Get
            Return bDebug
        End Get
        Set(ByVal value As Boolean)
            bDebug = value
        End Set
    End Property


    ''' <summary>
    ''' Backed by a shared field, so setting it changes the algorithm for every instance.
    ''' </summary>
    Public Property HashAlgo As String Implements _Dedupe.HashAlgo
        Get
            Return HashAlgorythm
        End Get
        Set(ByVal value As String)
            HashAlgorythm = value
        End Set
    End Property

    Public ReadOnly Property FileCountFileListAdded() As Integer Implements _Dedupe.FileCountFileListAdded
        Get
            Return m_FileCountFileListAdded
        End Get
    End Property

    ''' <summary>
    ''' Only a positive value that differs takes effect. ReDim without Preserve discards the current
    ''' ThreadList entries, so change it between runs.
    ''' </summary>
    Public Property MaxThreadsCount As Integer Implements _Dedupe.MaxThreadsCount
        Get
            Return MaxThreads
        End Get
        Set(ByVal value As Integer)
            ' Example: with MaxThreads 75, setting 75 or 0 leaves Threads untouched, and setting 8
            ' re-creates it with 8 empty entries.
            If value <> MaxThreads And value > 0 Then
                MaxThreads = value
                ReDim Threads(MaxThreads - 1)
            End If
        End Set
    End Property

    Public Property DeDupingAction As Integer Implements _Dedupe.DeDupingAction
        Get
            Return DeDupeAction
        End Get
        Set(ByVal value As Integer)
            DeDupeAction = value
        End Set
    End Property

    Public Property CentralDupeBackupFolder As String Implements _Dedupe.CentralDupeBackupFolder
        Get
            Return CentralDupeBackFolder
        End Get
        Set(ByVal value As String)
            CentralDupeBackFolder = value
        End Set
    End Property


    Public ReadOnly Property ErrorNumber() As Integer Implements _Dedupe.ErrorNumber
        Get
            Return ErrNum
        End Get
    End Property

    Public ReadOnly Property ErrorText() As String Implements _Dedupe.ErrorText
        Get
            Return ErrText
        End Get
    End Property

    ''' <summary>
    ''' Returns the shared list copied into a new array.
    ''' </summary>
    Public ReadOnly Property ProcessingList() As FileItem() Implements _Dedupe.ProcessingList
        Get
            Return ProcessList.ToArray
        End Get
    End Property

    Public ReadOnly Property FileCountCheckedForDupes() As Integer Implements _Dedupe.FileCountCheckedForDupes
        Get
            Return m_FileCountCheckedForDupes
        End Get
    End Property

    Public ReadOnly Property FileCountFileListSkipped() As Integer Implements _Dedupe.FileCountFileListSkipped
        Get
            Return m_FileCountFileListSkipped
        End Get
    End Property

    Public ReadOnly Property FileCountHashCalced() As Integer Implements _Dedupe.FileCountHashCalced
        Get
            Return m_FileCountHashCalced
        End Get
    End Property

    Public ReadOnly Property FileCountUniqueSize() As Integer Implements _Dedupe.FileCountUniqueSize
        Get
            Return m_FileCountUniqueSize
        End Get
    End Property

    Public ReadOnly Property FileCountDuplicates() As Integer Implements _Dedupe.FileCountDuplicates
        Get
            Return m_FileCountDuplicates
        End Get
    End Property


    Public ReadOnly Property FileCountHashError() As Integer Implements _Dedupe.FileCountHashError
        Get
            Return m_FileCountHashError
        End Get
    End Property

    Public ReadOnly Property FileCountDupeFinalizeError() As Integer Implements _Dedupe.FileCountDupeFinalizeError
        Get
            Return m_FileCountDupeFinalizeError
        End Get
    End Property

    Public Property IncludeSubDirs() As Boolean Implements _Dedupe.IncludeSubDirs
        Get
            Return IncludeSub
        End Get
        Set(ByVal value As Boolean)
            IncludeSub = value
        End Set
    End Property

    Public Property FolderPrioritiesList() As FolderPrio() Implements _Dedupe.FolderPrioritiesList
        Get
            Return FolderPrioritiesArr
        End Get
        Set(ByVal value As FolderPrio())
            FolderPrioritiesArr = value
        End Set
    End Property

    ''' <summary>
    ''' Holds one default entry after a run that found no duplicates, because Init leaves a single
    ''' slot.
    ''' </summary>
    Public ReadOnly Property DedupeFilesList() As DedupeItem() Implements _Dedupe.DedupeFilesList
        Get
            Return DedupeListArr
        End Get
    End Property

    Public Property ExcludedExtensions() As ArrayList Implements _Dedupe.ExcludedExtensions
        Get
            Return ExclExtensions
        End Get
        Set(ByVal value As ArrayList)
            ExclExtensions = value
        End Set
    End Property

    Public Property IncludedExtensions() As ArrayList Implements _Dedupe.IncludedExtensions
        Get
            Return InclExtensions
        End Get
        Set(ByVal value As ArrayList)
            InclExtensions = value
        End Set
    End Property

    Public Property ResultTextFileOutputPath() As String Implements _Dedupe.ResultTextFileOutputPath
        Get
            Return ResultTextFilePath
        End Get
        Set(ByVal value As String)
            ResultTextFilePath = value
        End Set
    End Property

    ''' <summary>
    ''' Despite its name, after a run this holds the elapsed run time as a TimeSpan string; Init
    ''' sets it to "0".
    ''' </summary>
    Public ReadOnly Property strLSize() As String Implements _Dedupe.strLSize
        Get
            Return slSize
        End Get
    End Property

    ''' <summary>
    ''' Returns the same array as DedupeFilesList.
    ''' </summary>
    Public ReadOnly Property objLog() As Object Implements _Dedupe.objLog
        Get
            Return DedupeListArr
        End Get
    End Property

#End Region


#Region "Members"
    ''' <summary>
    ''' One full path per line, filled by Search_Skipped.
    ''' </summary>
    Private m_SkippedFiles As New StringBuilder(32)
    ''' <summary>
    ''' One tab-separated line per failed move or delete, filled by DupeHandling.
    ''' </summary>
    Private m_ErrorProcDupe As New StringBuilder(32)

    Public ReadOnly Property SkippedFiles() As String
        Get
            Return m_SkippedFiles.ToString()
        End Get
    End Property

    Public ReadOnly Property ErrorProcDupe() As String
        Get
            Return m_ErrorProcDupe.ToString()
        End Get
    End Property

    Private m_DupeRoot As String = ""
    ''' <summary>
    ''' Filled only by FindDuplicates when a result file is written; Init does not reset it.
    ''' </summary>
    Public ReadOnly Property WorkRoot() As String
        Get
            Return m_WorkRoot
        End Get
    End Property

    Private m_WorkRoot As String = ""
    ''' <summary>
    ''' Filled only by FindDuplicates when a result file is written: RootDir for actions 2 and 3,
    ''' the central folder for action 5.
    ''' </summary>
    Public ReadOnly Property DupeRoot() As String
        Get
            Return m_DupeRoot
        End Get
    End Property

    Private aPaths() As String
    Private aPath() As String
    Private sMediaExt As String = ""
    Private itoProcCount As Integer = 0
    Private iCounterX As Integer = 0
    ''' <summary>
    ''' Set by CancelProcessing, cleared by Init.
    ''' </summary>
    Private bCancel As Boolean = False
    Private DebugPath As String = Path.GetDirectoryName(Directory.GetCurrentDirectory())
    ''' <summary>
    ''' Chooses how WriteFile deals with an existing file when it is not forced to overwrite;
    ''' WriteFile describes the values 0 to 4.
    ''' </summary>
    Private iOutExists As Integer = 0
    Private RootDir As String = ""
    Private lSize As Long = 0
    Private dtStart As Date
    Private DebugOn As Boolean = False

    ''' <summary>
    ''' Creates the form on first use. The constructor is private, so code outside the class gets an
    ''' instance through here.
    ''' </summary>
    Public Shared ReadOnly Property GetInstance() As Dedupe
        Get
            If m_Dedupe Is Nothing Then m_Dedupe = New Dedupe
            Return m_Dedupe
        End Get
    End Property

    ''' <summary>
    ''' Snapshot of the eight counters in the order ItemCounts takes them; every progress event in
    ''' this class sends one.
    ''' </summary>
    Public Function GetStatus() As ItemCounts
        Dim oItmCnt As New ItemCounts(m_FileCountFileListAdded, m_FileCountFileListSkipped, m_FileCountUniqueSize, m_FileCountHashError, m_FileCountHashCalced, m_FileCountCheckedForDupes, m_FileCountDuplicates, m_FileCountDupeFinalizeError)
        Return oItmCnt
    End Function


#End Region


#Region "Methods"


    ''' <summary>
    ''' Stores this form's handle in the shared hwnd and resets state with Init(False). Passing True
    ''' here would build another instance from inside the constructor.
    ''' </summary>
    Private Sub New()
        MyBase.New()
        InitializeComponent()
        hwnd = Me.Handle
        ExclExtensions.Clear()
        InclExtensions.Clear()

        Call Init(False)
    End Sub

    ''' <summary>
    ''' Clears counters, logs, the shared ProcessList, the result array and the run state, and
    ''' re-creates Threads at MaxThreads. With bNew True, the default, the shared m_Dedupe is
    ''' replaced by a newly built form whose constructor runs Init(False) and clears the shared list
    ''' again. The instance that called Init keeps running with its own fields.
    ''' </summary>
    Public Sub Init(Optional ByVal bNew As Boolean = True)
        m_FileCountFileListAdded = 0
        m_FileCountFileListSkipped = 0
        m_FileCountUniqueSize = 0
        m_FileCountHashError = 0
        m_FileCountHashCalced = 0
        m_FileCountCheckedForDupes = 0
        m_FileCountDuplicates = 0
        m_FileCountDupeFinalizeError = 0

        ' Removing the full length empties the builders but keeps the objects that SkippedFiles
        ' and ErrorProcDupe read.
        m_ErrorProcDupe.Remove(0, m_ErrorProcDupe.Length)
        m_SkippedFiles.Remove(0, m_SkippedFiles.Length)

        ProcessList.Clear()
        ProcessList = New List(Of FileItem)
        ' The priority list is a setting like the others and survives Init once it exists.
        If FolderPrioritiesArr Is Nothing Then ReDim FolderPrioritiesArr(0)
        DedupeListArr = Nothing
        ' One empty slot, which AddDupe overwrites on the first duplicate.
        ReDim DedupeListArr(0)

        slSize = 0
        RootDir = ""

        sDebug = ""
        bAllFinished = False
        bCancel = False
        bRunning = False
        ErrText = ""
        ErrNum = 0
        ' Zero until ContinueProcessing splits the list, so the wait loop there sees no threads
        ' before they exist.
        NumThreads = 0
        currSearch = Nothing
        ReDim Threads(MaxThreads - 1)

        If bNew Then
            m_Dedupe = Nothing
            m_Dedupe = GetInstance
        End If

    End Sub


    ''' <summary>
    ''' Starts a run. Settings are checked and normalized, then ProcessFolders starts the background
    ''' search and returns. The rest of the run continues from the search events, so isRunning, not
    ''' the return of this call, tells when the run is over.
    ''' </summary>
    Public Sub DedupeFilesInFolder(ByVal sFolder As String, Optional ByVal bInclSub As Boolean = False, Optional ByVal sAlgo As String = "") Implements _Dedupe.DedupeFilesInFolder
        If Not bRunning Then
            If sAlgo <> "" Then HashAlgorythm = sAlgo

            Init()

            bRunning = True
            dtStart = Date.Now

            Dim i As Integer = 0
            Dim sTmpFolder As String = ""
            Dim iTmpPrio As Integer = 0
            Dim sFolderKey As String = ""

            ' A bad start folder ends the call with ErrNum -1 or -2 and bRunning cleared.
            If Not FolderIsOkay(sFolder, True) Then
                bRunning = False
                Exit Sub
            End If

            ' Errors -3 and -4 are only recorded and the run goes on; for -3, ProcessFolders lets
            ' the include list win.
            If InclExtensions.Count > 0 And ExclExtensions.Count > 0 Then
                ErrNum = -3
                ErrText = "Configuring Extensions to Exclude and Extensions to Include Conflicts Each Other."
            End If

            ' bCheckExists is False: a central folder that does not exist yet is accepted, since
            ' DupeHandling creates destination folders, and only invalid characters fail here.
            If DeDupeAction = DupeAction.MoveToMirrorSubDirsStruct And CentralDupeBackFolder <> "" And Not FolderIsOkay(CentralDupeBackFolder, False, False) Then
                ErrNum = -4
                ErrText = "Option was Set to Move Dupes to Centralized Folder Location, but the specified Location is invalid."
            End If

            ' Example: "C:\Data" and "C:\Data\" both end up as RootDir "C:\Data\".
            If Not Path.IsPathRooted(sFolder) Then
                RootDir = Path.GetFullPath(sFolder)
            Else
                RootDir = sFolder
            End If
            ' RootDir always ends in a backslash, which takes the place of a closing separator of
            ' this system. Relative paths are cut from full paths by its length, and that length
            ' must include the separator.
            If Strings.Right(RootDir, 1) = Path.DirectorySeparatorChar Then RootDir = Strings.Left(RootDir, RootDir.Length - 1)
            If Strings.Right(RootDir, 1) <> "\" Then RootDir = RootDir & "\"


            ' Each usable entry becomes a FolderPriorities key, lowercased and, when relative,
            ' joined to RootDir. Blank entries and those failing FolderIsOkay are dropped without
            ' an error. Two entries that resolve to the same key make Dictionary.Add throw.
            For i = 0 To UBound(FolderPrioritiesArr)
                sTmpFolder = LCase(FolderPrioritiesArr(i).Folder)
                If sTmpFolder <> "" And sTmpFolder Is Nothing = False Then
                    If FolderIsOkay(sTmpFolder, False, True) Then
                        iTmpPrio = FolderPrioritiesArr(i).Priority

                        If Not Path.IsPathRooted(sTmpFolder) Then
                            sTmpFolder = LCase(Path.Combine(RootDir, sTmpFolder))
                        End If

                        FolderPriorities.Add(sTmpFolder, iTmpPrio)
                    End If
                End If
            Next


            If ExclExtensions.Count > 0 Then
                ' Walks backwards because each changed entry is removed and its uppercase form
                ' appended at the end, which leaves lower indices in place. Example: {"jpg","PNG"}
                ' becomes {"PNG","JPG"}.
                For i = ExclExtensions.Count - 1 To 0 Step -1
                    sTmpFolder = ExclExtensions(i)
                    If UCase(sTmpFolder) <> sTmpFolder Then
                        ExclExtensions.Remove(sTmpFolder)
                        ExclExtensions.Add(UCase(sTmpFolder))
                    End If
                Next
            End If

            ' Same uppercasing as for the exclude list.
            If InclExtensions.Count > 0 Then
                For i = InclExtensions.Count - 1 To 0 Step -1
                    sTmpFolder = InclExtensions(i)
                    If UCase(sTmpFolder) <> sTmpFolder Then
                        InclExtensions.Remove(sTmpFolder)
                        InclExtensions.Add(UCase(sTmpFolder))
                    End If
                Next
            End If
            ' The bInclSub argument replaces whatever IncludeSubDirs was set to, on every call.
            IncludeSub = bInclSub

            ' Action 5 without a central folder falls back to moving duplicates into a "[Deduped]"
            ' folder under the scanned root, as both programs' defaults do.
            If DeDupeAction = DupeAction.MoveToMirrorSubDirsStruct AndAlso (CentralDupeBackFolder = "" Or CentralDupeBackFolder Is Nothing) Then CentralDupeBackFolder = RootDir & "[Deduped]"

            ' ProcessFolders only starts the search; hashing and duplicate handling follow later
            ' from Search_Finished.
            ProcessList = New List(Of FileItem)
            Call ProcessFolders(RootDir)

        Else
            ' A rejected call does not run Init, so the counters and results of the running job
            ' stay as they are.
            ErrNum = -5
            ErrText = "There is already a DeDuper Process Running."
        End If

    End Sub

    ''' <summary>
    ''' Runs on a hash worker's thread. ItemID is the item's index in the key-sorted ProcessList,
    ''' and the workers' ranges do not overlap, so each entry is written by one worker only.
    ''' </summary>
    Public Sub ThreadItemCompleteEventHandler(ItemID As Integer, sHash As String, ThreadID As Integer)
        ProcessList(ItemID).UpdateMD5(sHash)
    End Sub

    ''' <summary>
    ''' Counts a successful hash and advances that thread's progress index. The test holds only at
    ''' multiples of 100, so an update goes out at 100 and 200 but not at 150, where 1.5 rounds to
    ''' 2.
    ''' </summary>
    Public Sub ThreadIncrementEventHandler(ByVal ThreadID As Integer)
        m_FileCountHashCalced += 1

        Threads(ThreadID).CurrID += 1

        If m_FileCountHashCalced / 100 = CInt(m_FileCountHashCalced / 100) Then
            Call EventHandlers.CountUpdatesEvent(GetStatus)
            Application.DoEvents()
        End If
    End Sub


    ''' <summary>
    ''' Same as ThreadIncrementEventHandler, for files whose hashing threw; the counter is
    ''' FileCountHashError.
    ''' </summary>
    Public Sub ThreadIncrementSkipEventHandler(ByVal ThreadID As Integer)
        m_FileCountHashError += 1

        Threads(ThreadID).CurrID += 1

        If m_FileCountHashError / 100 = CInt(m_FileCountHashError / 100) Then
            Call EventHandlers.CountUpdatesEvent(GetStatus)
            Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' Files is not used; the Finished flag is what the wait loop in ContinueProcessing polls.
    ''' </summary>
    Public Sub ThreadCompleteEventHandler(ByVal Files As List(Of FileItem), ByVal ThreadID As Integer)
        Threads(ThreadID).Finished = True
    End Sub

    ''' <summary>
    ''' Both checks run, and either one clears the result. With bRaiseErr, a failed existence check
    ''' writes -2 over an earlier -1. With bCheckExists False only the characters are tested.
    ''' </summary>
    Private Function FolderIsOkay(ByVal sFolderPath As String, Optional ByVal bRaiseErr As Boolean = False, Optional ByVal bCheckExists As Boolean = True) As Boolean
        Dim bRet As Boolean = True

        If sFolderPath.IndexOfAny(Path.GetInvalidPathChars()) >= 0 Then
            bRet = False
            If bRaiseErr Then
                ErrNum = -1
                ErrText = "Input Path Contains Invalid Characters."
            End If

        End If
        If bCheckExists Then
            If Directory.Exists(sFolderPath) = False Then
                bRet = False
                If bRaiseErr Then
                    ErrNum = -2
                    ErrText = "Input Path is Invalid or does not exist."
                End If
            End If
        End If

        Return bRet
    End Function

    Private Sub ProcessFolders(ByVal sFolder As String)
        ' Only one filter applies: the include list wins over the exclude list. Entries are
        ' inserted into the regex unescaped and without a leading dot, since the pattern already
        ' supplies "\.". Each pattern starts with sNotDeduped, which leaves out every path that
        ' holds "[deduped]" in any case, so a "[Deduped]" folder or a renamed "[DEDUPED]" file is
        ' not dealt with again.
        Dim sNotDeduped As String = "^(?!.*(?i:\[deduped\]))"
        ' With neither list set, the pattern asks only that the text hold a dot after the
        ' [deduped] test.
        Dim sPattern As String = sNotDeduped & ".*\..*$"
        If InclExtensions.Count > 0 Then
            ' Example: InclExtensions {"JPG","PNG"} ends the pattern in (\.(?i)(JPG|PNG))$, which
            ' matches "a.jpg" in any case but not "a.jpg.txt".
            sPattern = sNotDeduped & ".*([^\s]+(\.(?i)(" & Join(InclExtensions.ToArray, "|") & "))$)"

        ElseIf ExcludedExtensions.Count > 0 Then
            ' The dot is the last one of the path, so a dot in a folder or earlier in the name
            ' does not stand in for it, and each entry is the whole extension.
            sPattern = sNotDeduped & ".*\.(?i)(?!" & Replace(Join(ExcludedExtensions.ToArray, "|"), "|", "$|", 1, -1, vbTextCompare) & "$)[^.\\/]*$"

        End If


        ' In the exclude branch, {"TMP","BAK"} gives (?!TMP$|BAK$)[^.\\/]*$, so "a.tmp" is
        ' rejected and "a.tmpl" kept. The finished pattern goes to the worker with the folder and
        ' IncludeSub.
        currSearch = New DirSearchWorker(Me, sFolder, sPattern, IncludeSub)

        ' Subscribe to the various search events.

        AddHandler currSearch.Cancelled, AddressOf Search_Cancelled
        ' The worker raises these as it runs: Search_Finished carries on into hashing, while
        ' Cancelled and Failed end the run.
        AddHandler currSearch.Completed, AddressOf Search_Finished
        AddHandler currSearch.Match, AddressOf Search_Result
        AddHandler currSearch.NotMatch, AddressOf Search_Skipped
        AddHandler currSearch.Dir, AddressOf Search_Dir
        AddHandler currSearch.Failed, AddressOf Search_Failed

        ' Commence searching in the background.
        currSearch.Start()
    End Sub

    ''' <summary>
    ''' True when the name holds none of \ / : * ? " &lt; &gt; | and does not start or end with a
    ''' space: "a b.txt" passes, " a.txt" and "a:b" fail, and so does an empty string.
    ''' </summary>
    Private Function FileNameTest(ByVal sFileName As String) As Boolean
        Dim sTest As String = "(^[^ \\/:*?""<>|]+([ ]+[^ \\/:*?""<>|]+)*$)"
        Dim r As Regex

        r = New Regex(sTest)
        Return r.IsMatch(sFileName)
    End Function

    ''' <summary>
    ''' isGlobal is not used, because Matches returns every match anyway. Multiline and IgnoreCase
    ''' are added and cast to RegexOptions, where IgnoreCase is 1 and Multiline is 2, so the (0, 1,
    ''' 1) used by swaporg means IgnoreCase alone.
    ''' </summary>
    Private Function RegExMatch(ByVal sStr As String, ByVal sPattern As String, ByVal Multiline As Integer, ByVal isGlobal As Integer, ByVal IgnoreCase As Integer) As MatchCollection
        Dim r As Regex
        Dim mc As MatchCollection
        Dim opts As RegexOptions = RegexOptions.None

        Dim iOptions As Integer = 0

        iOptions += Multiline
        iOptions += IgnoreCase

        r = New Regex(sPattern, iOptions)
        mc = r.Matches(sStr)
        Return mc
    End Function

    ''' <summary>
    ''' Uses the same option arithmetic as RegExMatch; isGlobal has no effect on IsMatch.
    ''' </summary>
    Private Function RegExTest(ByVal sStr As String, ByVal sPattern As String, ByVal Multiline As Integer, ByVal isGlobal As Integer, ByVal IgnoreCase As Integer) As Boolean
        Dim r As Regex
        Dim opts As RegexOptions = RegexOptions.None
        Dim iOptions As Integer = 0

        iOptions += Multiline
        iOptions += IgnoreCase

        r = New Regex(sPattern, iOptions)
        Return r.IsMatch(sStr)
    End Function
    ''' <summary>
    ''' An isGlobal of 1 replaces every match; any other value replaces only the first.
    ''' </summary>
    Private Function RegExReplace(ByVal sStr As String, ByVal sRet As String, ByVal sPattern As String, ByVal Multiline As Integer, ByVal isGlobal As Integer, ByVal IgnoreCase As Integer) As String
        Dim r As Regex
        Dim opts As RegexOptions = RegexOptions.None
        Dim iOptions As Integer = 0
        Dim sString As String

        iOptions += Multiline
        iOptions += IgnoreCase

        r = New Regex(sPattern, iOptions)

        If isGlobal = 1 Then
            sString = r.Replace(sStr, sRet)
        Else
            sString = r.Replace(sStr, sRet, 1)
        End If

        Return sString
    End Function
    ''' <summary>
    ''' Writes sStr to OutFileName and returns three strings: a code from 0 to 7 saying how an
    ''' existing file was dealt with, the path written (empty when skipped) and a message.
    ''' bForceOverwrite deletes any existing file first. Otherwise iOutExists picks overwrite (0),
    ''' skip (1), asking the user (2), a numbered name for the new file (3) or moving the existing
    ''' file to a numbered name (4).
    ''' </summary>
    Private Function WriteFile(ByVal OutFileName As String, ByVal sStr As String, Optional ByVal bForceOverwrite As Boolean = False) As String()
        Dim bRet As Boolean = True
        Dim aRet(2) As String
        Dim sFilenameOnly As String = ""
        Dim sPathOnly As String = ""
        Dim sExtension As String = ""
        Dim sBasename As String = ""
        Dim i As Integer = 1
        Dim sTmpFile As String = ""
        Dim re As StreamWriter

        If File.Exists(OutFileName) Then
            If bForceOverwrite Then
                File.Delete(OutFileName)
                bRet = True
                aRet(0) = "1"
                aRet(1) = OutFileName
                aRet(2) = "Force Overwrite enabled. Existing Output file overwritten."
            Else

                Select Case iOutExists
                    Case 0
                        File.Delete(OutFileName)
                        bRet = True
                        aRet(0) = "2"
                        aRet(1) = OutFileName
                        aRet(2) = "Program Setting 'Overwrite Existing Output Files'. Existing Output file overwritten."

                    Case 1
                        bRet = False
                        aRet(0) = "3"
                        aRet(1) = ""
                        aRet(2) = "Program Setting 'Skip Existing Output Files'. Output '" & OutFileName & "' Skipped."

                    Case 2
                        If MsgBox("Output File: " & OutFileName & " already exists. Do you want to overwrite it?", MsgBoxStyle.YesNo, "File Exists") = MsgBoxResult.Yes Then
                            File.Delete(OutFileName)
                            bRet = True
                            aRet(0) = "4"
                            aRet(1) = OutFileName
                            aRet(2) = "Manual Decision 'Overwrite Existing Output File'. Existing Output file overwritten."
                        Else
                            bRet = False
                            aRet(0) = "5"
                            aRet(1) = ""
                            aRet(2) = "Manual Decision 'Skip Existing Output File'. Output '" & OutFileName & "' Skipped."
                        End If

                    Case Else
                        sFilenameOnly = Path.GetFileNameWithoutExtension(OutFileName) & Path.GetExtension(OutFileName)
                        sPathOnly = Strings.Left(OutFileName, Len(OutFileName) - Len(sFilenameOnly) - 1)
                        sExtension = Path.GetExtension(OutFileName)
                        sBasename = Strings.Left(sFilenameOnly, Len(sFilenameOnly) - Len(sExtension) - 1)

                        i = 1

                        sTmpFile = OutFileName
                        ' Candidate names start at [2] and count up until no file of that name
                        ' exists.
                        Do While File.Exists(sTmpFile)
                            i += 1
                            sTmpFile = Path.Combine(sPathOnly, sBasename & "[" & i & "]." & sExtension)
                        Loop
                        If iOutExists = 3 Then
                            aRet(0) = "6"
                            aRet(1) = sTmpFile
                            aRet(2) = "Program Setting 'Auto-Rename New Output Files'. Original Output file name: '" & OutFileName & "'."
                            OutFileName = sTmpFile
                        End If

                        If iOutExists = 4 Then
                            aRet(0) = "7"
                            aRet(1) = OutFileName
                            aRet(2) = "Program Setting 'Auto-Rename Existing Output Files'. Exisiting File Renamed to: '" & sTmpFile & "'."

                            File.Move(OutFileName, sTmpFile)
                        End If

                        bRet = True
                End Select
            End If
        Else
            bRet = True
            aRet(0) = "0"
            aRet(1) = OutFileName
            aRet(2) = ""

        End If

        System.Windows.Forms.Application.DoEvents()

        ' Nothing is written when the existing file was skipped; the Using block closes the
        ' writer, which flushes the text.
        If bRet = True Then
            re = New StreamWriter(OutFileName)
            Using re
                re.Write(sStr)
            End Using
        End If

        Return aRet
    End Function

    Private Function BooleanToInt(ByVal Bool As Boolean) As Integer
        Return IIf(Bool, 1, 0)
    End Function


    Private Function IntToBoolean(ByVal Inte As Integer) As Boolean
        Return IIf(Inte = 0, False, True)
    End Function

    ''' <summary>
    ''' Returns the whole text, or an empty string when reading throws, after printing the message
    ''' to the console.
    ''' </summary>
    Private Function ReadFile(ByVal sFile As String) As String
        Dim sTmp As String = ""

        Try
            Using DLF As StreamReader = New StreamReader(sFile)
                sTmp = DLF.ReadToEnd
            End Using

        Catch e As Exception
            Console.WriteLine("The file could not be read:")
            Console.WriteLine(e.Message)
        End Try

        Return sTmp

    End Function

    ''' <summary>
    ''' Counts non-overlapping occurrences, with the function name serving as a counter that starts
    ''' at 0. A nonzero fCaseSensitive selects binary comparison. Example: "Photos\2019\" with "\"
    ''' finds positions 7 and 12 and returns 2. An empty strFind returns 0.
    ''' </summary>
    Private Function dhCountIn(ByVal strText As String, ByVal strFind As String, ByVal fCaseSensitive As Integer) As Integer
        Dim intPos As Integer
        If Len(strFind) > 0 Then
            Dim intCmpMode As Integer
            intCmpMode = IIf(fCaseSensitive, vbBinaryCompare, vbTextCompare)
            intPos = 1
            Do
                intPos = InStr(intPos, strText, strFind, intCmpMode)
                If intPos > 0 Then
                    dhCountIn = dhCountIn + 1
                    ' Jumping past the whole match keeps the count non-overlapping: "aaaa"
                    ' searched for "aa" gives 2.
                    intPos = intPos + strFind.Length
                End If
            Loop Until intPos = 0
        Else
            dhCountIn = 0
        End If
    End Function

    Private sDebug As String = ""
    Private iSwapTrigger As Integer = 0
    Private iSwapTriggerFalse As Integer = 0
    Private Shared NumFilesMutex As Object() = New Object() {}
    Private Shared WaitObject As Object() = New Object() {}
    Private bAllFinished As Boolean = False

    ''' <summary>
    ''' Appends a header, the FileItem column names and one line per ProcessList item to sDebug,
    ''' then returns all of it. sDebug keeps growing across calls until Init clears it.
    ''' </summary>
    Private Function DebugDump() As String
        Dim itm As New FileItem


        sDebug &= "------------------------------------------------" & vbNewLine
        sDebug &= "ProcessList Debug Dump Array Loop Version" & vbNewLine
        sDebug &= "------------------------------------------------" & vbNewLine

        sDebug &= itm.Names & vbNewLine

        sDebug &= "------------------------------------------------" & vbNewLine

        For i As Integer = 0 To ProcessList.Count - 1
            sDebug &= ProcessList(i).ToString & vbNewLine
        Next

        Return sDebug
    End Function


    ''' <summary>
    ''' For two files with the same hash, decides whether oDupe should be kept instead of oOrg; True
    ''' makes FindDuplicates swap them. Folder priority decides first. Next, a dupe in a subfolder
    ''' of the original's folder wins. After that come marks in the original's name, and a final
    ''' veto applies when the dupe carries such a mark itself. iSwapTrigger and iSwapTriggerFalse
    ''' record which rule fired, for the debug output.
    ''' </summary>
    Private Function swaporg(ByVal oDupe As FileItem, ByVal oOrg As FileItem) As Boolean
        Dim bRet As Boolean = False
        ' Matches base names that end in digits inside brackets or parentheses, such as "REPORT
        ' (2)" or "REPORT[3]". The quantifier sits on the named group, so for "REPORT (12)" the
        ' group keeps only its last capture, 2.
        Dim sPattern As String = "^.*[\[|\(](?<nummer>([0-9])){1,}[\]|\)]$"

        Dim sDupeName As String = oDupe.FullPath
        Dim sOrgName As String = oOrg.FullPath

        Dim iOrgPrio As Integer = 0
        Dim iDupePrio As Integer = 0
        Dim sBakDirName As String = ""
        Dim iOrgNum As Integer
        Dim iDupeNum As Integer

        Dim sOrg As String
        Dim sDupe As String
        Dim sOrgExt As String
        Dim sDupeExt As String
        Dim sDupeBase As String
        Dim sOrgBase As String

        iSwapTrigger = 0
        iSwapTriggerFalse = 0

        ' Keys are lowercased full directories without a closing separator, so DirectoryFull is
        ' looked up without its own. A directory without an entry gets priority 0 from
        ' TryGetValue.
        FolderPriorities.TryGetValue(LCase(oOrg.DirectoryFull).TrimEnd("\"c, "/"c), iOrgPrio)
        FolderPriorities.TryGetValue(LCase(oDupe.DirectoryFull).TrimEnd("\"c, "/"c), iDupePrio)

        ' Example: with priorities {"c:\data\keep" → 5}, a dupe in C:\Data\Keep\ against an
        ' original elsewhere, which gets 0, returns True at once. Equal priorities, including two
        ' folders without an entry, fall through.
        If iDupePrio <> iOrgPrio Then
            If iDupePrio > iOrgPrio Then
                iSwapTrigger = -1
                Return True
            Else
                iSwapTriggerFalse = -1
                Return False
            End If
        End If

        ' Directory is relative to RootDir and closes with a backslash, or is "" at the root, so
        ' an original at the root counts as a parent of every deeper dupe. Example: an original in
        ' "" and a dupe in "Photos\" keep the Photos copy. The closing backslash keeps "Photo\"
        ' from matching "Photos\".
        If oDupe.Directory.Length > oOrg.Directory.Length Then
            If Strings.Left(oDupe.Directory, oOrg.Directory.Length) = oOrg.Directory Then
                bRet = True
                iSwapTrigger = -2
            End If

            If bRet Then
                sBakDirName = DirectoryName(oDupe.Directory)

                ' Only the last folder name is tested. A name that contains Dupe, Temp, Tmp or
                ' Backup in any case, or is exactly bak, loses the subfolder rule and falls
                ' through to the name rules.
                If InStr(1, sBakDirName, "Dupe", vbTextCompare) > 0 Or InStr(1, sBakDirName, "Temp", vbTextCompare) > 0 Or InStr(1, sBakDirName, "Tmp", vbTextCompare) > 0 Or InStr(1, sBakDirName, "Backup", vbTextCompare) > 0 Or LCase(sBakDirName) = "bak" Then
                    bRet = False
                    iSwapTriggerFalse = -2
                End If

                If bRet Then
                    iSwapTrigger = -3
                    Return True
                End If
            End If
        End If

        sDupe = oDupe.Name
        sOrg = oOrg.Name
        sDupeExt = UCase(oDupe.Extension)
        sOrgExt = UCase(oOrg.Extension)
        sDupeBase = UCase(oDupe.BaseName)
        sOrgBase = UCase(oOrg.BaseName)

        'Temp or Backup Files have highest priority

        If sOrgExt = "BAK" And sDupeExt <> "BAK" Then
            ' Each rule from here on can set bRet True for a mark on the original that the dupe
            ' lacks. Later rules only overwrite iSwapTrigger, and none sets bRet back to False
            ' before the veto below.
            bRet = True
            iSwapTrigger = 1
        End If

        If sOrgExt = "TMP" And sDupeExt <> "TMP" Then
            bRet = True
            iSwapTrigger = 2
        End If


        'WIn7 useses double brackets in dialog with any number specified
        If RegExTest(sOrgBase, sPattern, 0, 1, 1) = True And RegExTest(sDupeBase, sPattern, 0, 1, 1) = False Then
            ' Example: an original "REPORT (2)" against a dupe "REPORT" fires rule 3.
            bRet = True
            iSwapTrigger = 3

        ElseIf RegExTest(sOrgBase, sPattern, 0, 1, 1) = True And RegExTest(sDupeBase, sPattern, 0, 1, 1) = True Then
            ' When both names carry a number, the original is flagged only when its number is
            ' larger.
            Dim r As MatchCollection = RegExMatch(sOrgBase, sPattern, 0, 1, 1)
            Dim m As Match

            If r.Count >= 1 Then
                m = r(0)

                If m.Groups.Count >= 1 Then
                    iOrgNum = CInt(m.Groups("nummer").ToString)
                End If
            End If

            r = RegExMatch(sDupeBase, sPattern, 0, 1, 1)

            If r.Count >= 1 Then
                m = r(0)

                If m.Groups.Count >= 1 Then
                    iDupeNum = CInt(m.Groups("nummer").ToString)
                End If
            End If

            If IsNumeric(iOrgNum) And IsNumeric(iDupeNum) Then
                If Int(iOrgNum) > Int(iDupeNum) Then
                    bRet = True
                    iSwapTrigger = 4
                End If
            End If

        End If


        ' Rules 5 to 7 test the uppercased base names: a "COPY OF " prefix, a " - COPY" suffix, or
        ' COPY, BACKUP, SAVE or TEMP anywhere, each counting only when the dupe lacks it.
        If Strings.Left(sOrgBase, 8) = "COPY OF " And Strings.Left(sDupeBase, 8) <> "COPY OF " Then
            bRet = True
            iSwapTrigger = 5

        End If

        If Strings.Right(sOrgBase, 7) = " - COPY" And Strings.Right(sDupeBase, 7) <> " - COPY" Then
            bRet = True
            iSwapTrigger = 6

        End If

        If (InStr(1, sOrgBase, "COPY", vbTextCompare) > 0 Or InStr(1, sOrgBase, "BACKUP", vbTextCompare) > 0 Or InStr(1, sOrgBase, "SAVE", vbTextCompare) > 0 Or InStr(1, sOrgBase, "TEMP", vbTextCompare) > 0) And (InStr(1, sDupeBase, "COPY", vbTextCompare) = 0 And InStr(1, sDupeBase, "BACKUP", vbTextCompare) = 0 And InStr(1, sDupeBase, "SAVE", vbTextCompare) = 0 And InStr(1, sDupeBase, "TEMP", vbTextCompare) = 0) Then
            bRet = True
            iSwapTrigger = 7
        End If

        If bRet Then    'Check if False
            ' The veto: however the original was flagged, a dupe with any of these marks or a TMP
            ' or BAK extension is not preferred. Example: an original "REPORT (2)" against "COPY
            ' OF REPORT" fires rule 3, and the dupe's COPY then turns the result back to False.
            If InStr(1, sDupeBase, "COPY", vbTextCompare) > 0 Or InStr(1, sDupeBase, "BACKUP", vbTextCompare) > 0 Or InStr(1, sDupeBase, "SAVE", vbTextCompare) > 0 Or InStr(1, sDupeBase, "TEMP", vbTextCompare) > 0 Or RegExTest(sDupeBase, sPattern, 0, 1, 1) Or sDupeExt = "TMP" Or sDupeExt = "BAK" Or Strings.Left(sDupeBase, 8) = "COPY OF " Or Strings.Right(sDupeBase, 7) = " - COPY" Then
                bRet = False
                iSwapTriggerFalse = 1
            End If
        ElseIf sOrgBase.Length < sDupeBase.Length Then
            If InStr(1, sDupeBase, "COPY", vbTextCompare) = 0 And InStr(1, sDupeBase, "BACKUP", vbTextCompare) = 0 And InStr(1, sDupeBase, "SAVE", vbTextCompare) = 0 And InStr(1, sDupeBase, "TEMP", vbTextCompare) = 0 And RegExTest(sDupeBase, sPattern, 0, 1, 1) = False And sDupeExt <> "TMP" And sDupeExt <> "BAK" And Strings.Left(sDupeBase, 8) <> "COPY OF " And Strings.Right(sDupeBase, 7) <> " - COPY" Then
                bRet = True
                iSwapTrigger = 9
            End If
        End If

        Return bRet

    End Function

    ''' <summary>
    ''' Returns the last path segment after dropping one closing backslash: "Photos\Backup\" gives
    ''' "Backup", and text without a backslash comes back whole.
    ''' </summary>
    Private Function DirectoryName(ByVal sDirname As String) As String
        Dim sRet As String

        If Strings.Right(sDirname, 1) = "\" Then
            'remove last "\"
            sDirname = Strings.Left(sDirname, sDirname.Length - 1)
        End If

        If InStrRev(sDirname, "\", -1, vbTextCompare) > 0 Then
            sRet = Strings.Right(sDirname, sDirname.Length - InStrRev(sDirname, "\", -1, vbTextCompare))
        Else
            sRet = sDirname
        End If

        Return sRet
    End Function

    ''' <summary>
    ''' Requires ProcessList sorted by hash, so that equal hashes sit next to each other. The first
    ''' file of each run of equal hashes is the current original, each later one is compared with it
    ''' through swaporg, and the loser goes to DupeHandling. Example with hashes A, A, A, B: if
    ''' swaporg prefers the second A, the first is handled as the duplicate and the second stays the
    ''' original for the third A; B then starts a new run.
    ''' </summary>
    Private Sub FindDuplicates()
        Dim i As Integer = 0
        Dim U As Integer = 0
        Dim iUnique As Integer
        Dim oOrg As FileItem
        Dim oTmp As FileItem
        Dim oDupe As FileItem
        Dim sHash As String = ""

        iUnique = 0
        oOrg = Nothing
        oTmp = Nothing
        oDupe = Nothing

        Dim sOutStr As String = ""
        Dim sHashMem As String = ""
        sHashMem = ""

        For i = 0 To ProcessList.Count - 1
            'For each item, get hash from massive filelist
            If ProcessList(i).MD5 <> "" Then
                sHash = ProcessList(i).MD5

                'Work On Item i
                If sHash <> "" Then
                    If sHashMem = "" Then
                        'Original Set for first time
                        sHashMem = sHash
                        oOrg = ProcessList(i)

                    ElseIf sHash = sHashMem Then
                        'Fond a Duplicate to what's already in memory
                        oDupe = ProcessList(i)

                        ' After a swap, the former original is the file moved or deleted, and the
                        ' winner stays in oOrg for the rest of the run.
                        If swaporg(oDupe, oOrg) Then
                            If bDebug Then
                                Console.WriteLine("Swapped O:" & oOrg.FullPath & ", D:" & oDupe.FullPath & ", SW: " & iSwapTrigger.ToString & ", SWOFF: " & iSwapTriggerFalse.ToString)
                            End If
                            oTmp = oOrg
                            oOrg = oDupe
                            oDupe = oTmp
                        Else
                            If bDebug Then
                                Console.WriteLine("No Swap O:" & oOrg.FullPath & ", D:" & oDupe.FullPath & ", SW: " & iSwapTrigger.ToString & ", SWOFF: " & iSwapTriggerFalse.ToString)
                            End If
                        End If

                        Call DupeHandling(oDupe, oOrg)

                    Else
                        'New hash, this file is the new Original
                        sHashMem = sHash
                        oOrg = ProcessList(i)

                    End If

                End If

                m_FileCountCheckedForDupes += 1
                ' Cancellation is noticed only here, at multiples of 100 checked files, so more
                ' duplicates may be handled after CancelProcessing until the next such count.
                If m_FileCountCheckedForDupes / 100 = CInt(m_FileCountCheckedForDupes / 100) Then
                    Call EventHandlers.CountUpdatesEvent(GetStatus)
                    Application.DoEvents()
                    If bCancel Then Exit For
                End If
            End If
        Next

        Call EventHandlers.CountUpdatesEvent(GetStatus)
        Application.DoEvents()

        'Write Dupe Table to Resulttext file

        If ResultTextFilePath <> "" And (m_FileCountDuplicates > 0 Or ErrNum <> 0) And bCancel = False Then
            ' A report is written only with an output path, at least one duplicate or error, and
            ' no cancellation; WriteFile is told to overwrite any existing file.
            sOutStr = ""

            If m_FileCountDuplicates > 0 Then
                'Dupe Root Dir
                If DeDupeAction = DupeAction.RenameAndMoveToLocalSubDir Or DeDupeAction = DupeAction.MoveToLocalSubDirOnly Then
                    ' Actions 2 and 3 move duplicates below the scanned folder, so a single root
                    ' serves as both work root and dupe root.
                    sOutStr &= "#WORK'N DUPE ROOT#" & vbTab & RootDir & vbNewLine
                    m_WorkRoot = RootDir
                    m_DupeRoot = RootDir
                Else
                    sOutStr &= "#WORK ROOT#" & vbTab & RootDir & vbNewLine
                    m_WorkRoot = RootDir
                End If
                If DeDupeAction = DupeAction.MoveToMirrorSubDirsStruct Then
                    sOutStr &= "#DUPE ROOT#" & vbTab & CentralDupeBackFolder & vbNewLine
                    m_DupeRoot = CentralDupeBackupFolder
                End If

                Dim aRes(,) As String
                Dim iWidth(4) As Integer

                ' Each of the five rows holds one field. Once any duplicate was added,
                ' DedupeListArr has exactly m_FileCountDuplicates entries, so its upper bound fits
                ' the loop.
                ReDim aRes(4, UBound(DedupeListArr))

                For U = 0 To m_FileCountDuplicates - 1
                    ' Paths are shown relative to the root by cutting RootDir's length, which
                    ' depends on RootDir closing with a backslash: "C:\Data\Old\a.pdf" becomes
                    ' "Old\a.pdf".
                    aRes(0, U) = Strings.Right(DedupeListArr(U).Duplicate, DedupeListArr(U).Duplicate.Length - RootDir.Length)
                    If aRes(0, U).Length > iWidth(0) Then iWidth(0) = aRes(0, U).Length

                    aRes(1, U) = Strings.Right(DedupeListArr(U).Original, DedupeListArr(U).Original.Length - RootDir.Length)
                    If aRes(1, U).Length > iWidth(1) Then iWidth(1) = aRes(1, U).Length

                    aRes(2, U) = DedupeListArr(U).Action
                    iWidth(2) = 10

                    ' The Moved To column is cut relative to the central folder for action 5 and
                    ' to RootDir for actions 2 and 3. Action 1 keeps the full path, while delete
                    ' and report leave it empty.
                    If DeDupeAction = DupeAction.MoveToMirrorSubDirsStruct Then
                        aRes(3, U) = Strings.Right(DedupeListArr(U).MovedTo, DedupeListArr(U).MovedTo.Length - CentralDupeBackFolder.Length)
                    Else
                        If DeDupeAction = DupeAction.RenameAndMoveToLocalSubDir Or DeDupeAction = DupeAction.MoveToLocalSubDirOnly Then
                            aRes(3, U) = Strings.Right(DedupeListArr(U).MovedTo, DedupeListArr(U).MovedTo.Length - RootDir.Length)
                        Else
                            aRes(3, U) = DedupeListArr(U).MovedTo
                        End If
                    End If
                    If aRes(3, U).Length > iWidth(3) Then iWidth(3) = aRes(3, U).Length

                    aRes(4, U) = DedupeListArr(U).Hash
                    ' The hash column width follows the length of the last non-empty hash; every
                    ' hash of one run has the same length.
                    iWidth(4) = IIf(aRes(4, U).Length > 0, aRes(4, U).Length, iWidth(4))
                Next

                ' Each cell is padded with spaces and cut to its column width by Left(text &
                ' Space(w), w). The Action column is fixed at 10 to match "Action    ", and the
                ' dash line is the five widths plus 26 characters.
                sOutStr &= Strings.Left("Duplicate" & Space(iWidth(0)), iWidth(0)) & vbTab &
                    Strings.Left("Original" & Space(iWidth(1)), iWidth(1)) & vbTab &
                    "Action    " & vbTab &
                    Strings.Left("Moved To" & Space(iWidth(3)), iWidth(3)) & vbTab &
                    Strings.Left(HashAlgorythm & Space(iWidth(4)), iWidth(4)) &
                    vbNewLine & Replace(Space(iWidth(0) + iWidth(1) + iWidth(2) + iWidth(3) + iWidth(4) + 26), " ", "-", 1, -1, vbTextCompare) & vbNewLine

                For U = 0 To m_FileCountDuplicates - 1
                    sOutStr &= Strings.Left(aRes(0, U) & Space(iWidth(0)), iWidth(0)) & vbTab &
                        Strings.Left(aRes(1, U) & Space(iWidth(1)), iWidth(1)) & vbTab &
                        Strings.Left(aRes(2, U) & Space(iWidth(2)), iWidth(2)) & vbTab &
                        Strings.Left(aRes(3, U) & Space(iWidth(3)), iWidth(3)) & vbTab &
                        Strings.Left(aRes(4, U) & Space(iWidth(4)), iWidth(4)) &
                        vbNewLine
                Next
            End If


            ' ErrText, including the per-file move failures that DupeHandling adds, is appended
            ' after the table.
            If ErrNum <> 0 Then
                sOutStr &= vbNewLine & "----------------------------------------------------------" & vbNewLine & "Errors !" & vbNewLine & "----------------------------------------------------------" & vbNewLine & "ErrNumber: " & ErrNum & vbNewLine & vbNewLine & ErrText & vbNewLine
            End If

            Call WriteFile(ResultTextFilePath, sOutStr, True)

        End If
    End Sub

    ''' <summary>
    ''' Acts on one duplicate according to DeDupeAction. Only successful moves and deletes, plus
    ''' report-only entries, reach AddDupe, so the result list holds only what took place. Problems
    ''' found before a move go to ErrText with ErrNum -5; exceptions from the move or delete go to
    ''' ErrorProcDupe and FileCountDupeFinalizeError.
    ''' </summary>
    Private Sub DupeHandling(ByVal oDup As FileItem, ByVal oOrg As FileItem)
        Dim sDest As String = ""
        Dim sDupeFileNew As String = ""
        Dim sFrom As String = ""
        Dim sTo As String = ""
        Dim iFileOp As Integer = 0
        Dim bFileExistsDupe As Boolean = False

        iFileOp = 0
        ' Action codes: 1 renames in place, 2 moves into a "[Deduped]" subfolder and renames, 3
        ' moves into that subfolder keeping the name, 4 deletes, 5 moves under
        ' CentralDupeBackFolder, 6 only reports. iFileOp selects the shared tail: 1 is a move, 2 is
        ' a delete, 0 is nothing further.
        Select Case DeDupeAction
            Case DupeAction.RenameDupeFile
                '1: Rename Dupe in its own Directory + [deduped]
                sDupeFileNew = BuildDupeFileName(oDup, oOrg)
                ' DirectoryFull closes with a backslash. Example: original report.pdf and dupe
                ' C:\Data\Old\report.pdf give C:\Data\Old\report_pdf_report[DEDUPED].pdf.
                sDest = oDup.DirectoryFull & sDupeFileNew
                iFileOp = 1
            Case DupeAction.RenameAndMoveToLocalSubDir
                '2: Move Dupe to a [Deduped] Subfolder of the Dupe's dir and rename it
                sDupeFileNew = BuildDupeFileName(oDup, oOrg)
                sDest = oDup.DirectoryFull & "[Deduped]\" & sDupeFileNew
                iFileOp = 1
            Case DupeAction.MoveToLocalSubDirOnly
                '3: Move Dupe to a [Deduped] Subfolder of the Dupe's dir without renaming
                sDest = oDup.DirectoryFull & "[Deduped]\" & oDup.Name
                iFileOp = 1
            Case DupeAction.DeleteDupeFile
                '4: Delete Dupe
                iFileOp = 2
            Case DupeAction.MoveToMirrorSubDirsStruct
                '5: Move Dupe to a centralised Dupe Folder (keap Subtree)
                sDest = Path.GetFullPath(Path.Combine(CentralDupeBackFolder, oDup.Directory, oDup.Name))
                iFileOp = 1
            Case DupeAction.ReportOnly
                '6: Report Only
                sFrom = oDup.FullPath
                sTo = oOrg.FullPath
                Call AddDupe(sFrom, sTo, "", "Reported", oOrg.MD5)
        End Select

        Application.DoEvents()

        If iFileOp = 1 Then
            Call CreateDestinationFolder(Path.GetDirectoryName(sDest))

            If Directory.Exists(Path.GetDirectoryName(sDest)) = False Then
                ErrNum = -5
                ErrText = ErrText & "Could not Create Destination Folder to Move Duplicate! Org: " & oOrg.FullPath & ", Dupe Src: , " & oDup.FullPath & ", Dest: " & sDest & vbNewLine
            Else
                ' An existing target is not overwritten: the case is logged and the duplicate
                ' stays where it is.
                If File.Exists(sDest) Then
                    ErrNum = -5
                    ErrText = ErrText & "Rename Failed! Org: " & oOrg.FullPath & ", Dupe Src: , " & oDup.FullPath & ", Dest: " & sDest & vbNewLine
                Else
                    ' A source file that has disappeared since the scan is passed over without any
                    ' record.
                    If File.Exists(oDup.FullPath) Then
                        sFrom = oDup.FullPath
                        sTo = oOrg.FullPath
                        Try
                            File.Move(sFrom, sDest)
                            Call AddDupe(sFrom, sTo, sDest, "Moved", oOrg.MD5)
                        Catch ex As Exception
                            m_FileCountDupeFinalizeError += 1
                            m_ErrorProcDupe.AppendLine("MOVE" & vbTab & sFrom & vbTab & sDest)
                        End Try
                    End If
                End If
            End If

        End If

        Application.DoEvents()

        If iFileOp = 2 Then
            If File.Exists(oDup.FullPath) Then
                sFrom = oDup.FullPath
                sTo = oOrg.FullPath
                Try
                    File.Delete(sFrom)
                    Call AddDupe(sFrom, sTo, "", "Deleted", oOrg.MD5)
                Catch ex As Exception
                    m_ErrorProcDupe.AppendLine("DELETE" & vbTab & sFrom)
                    m_FileCountDupeFinalizeError += 1
                End Try
            End If
        End If

        ' Reports at multiples of 100 finalize errors; while the count is still 0 the test holds
        ' too, so each call then sends an update.
        If m_FileCountDupeFinalizeError / 100 = CInt(m_FileCountDupeFinalizeError / 100) Then
            Call EventHandlers.CountUpdatesEvent(GetStatus)
            Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' Appends one result row, growing DedupeListArr by one with ReDim Preserve; the first row
    ''' reuses the single slot Init left. m_FileCountDuplicates is both the index of the new row and
    ''' the count afterwards.
    ''' </summary>
    Public Sub AddDupe(ByVal sDupe As String, ByVal sOriginal As String, ByVal sDestination As String, ByVal sAction As String, Optional ByVal sHash As String = "")
        If m_FileCountDuplicates = 0 Then
            ReDim DedupeListArr(0)
        Else
            ReDim Preserve DedupeListArr(m_FileCountDuplicates)
        End If
        DedupeListArr(m_FileCountDuplicates).Duplicate = sDupe
        DedupeListArr(m_FileCountDuplicates).Original = sOriginal
        DedupeListArr(m_FileCountDuplicates).MovedTo = sDestination
        DedupeListArr(m_FileCountDuplicates).Action = sAction
        DedupeListArr(m_FileCountDuplicates).Hash = sHash

        m_FileCountDuplicates += 1
    End Sub

    ''' <summary>
    ''' Example: original report.pdf and dupe report - Copy.pdf give report_pdf_report -
    ''' Copy[DEDUPED].pdf. The [DEDUPED] mark keeps the renamed file out of later scans through the
    ''' pattern in ProcessFolders.
    ''' </summary>
    Public Function BuildDupeFileName(ByVal oDup As FileItem, ByVal oOrg As FileItem) As String
        Return oOrg.BaseName & "_" & oOrg.Extension & "_" & oDup.BaseName & "[DEDUPED]." & oDup.Extension
    End Function

    ''' <summary>
    ''' Returns True only when this call created the folder; an existing folder also gives False.
    ''' For that reason DupeHandling checks Directory.Exists rather than this result.
    ''' </summary>
    Public Function CreateDestinationFolder(ByVal pFolderPath As String) As Boolean
        Dim bRet As Boolean = False

        ' A folder that cannot be created leaves bRet False; DupeHandling then reports it.
        If Directory.Exists(pFolderPath) = False Then
            Try
                Directory.CreateDirectory(pFolderPath)
                bRet = True
            Catch ex As Exception
            End Try
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Shows a message box with the exception message, the given module name, the name of the
    ''' throwing method from TargetSite and an optional extra line. The title carries the assembly's
    ''' Major.Minor.Revision version.
    ''' </summary>
    Friend Sub HandleException(ByVal strModule As String, ByVal e As Exception, Optional ByVal sExtra As String = "")
        Dim strError, strTitle As String
        Dim vVersion As Version

        Try
            strError = "Exception: " & e.Message & "" & vbCrLf &
                       vbCrLf & "Module: " & strModule & "" & vbCrLf &
                       "Method: " & e.TargetSite.Name & "" & vbCrLf & vbCrLf

            If sExtra <> "" Then strError = strError & "Extra: " & sExtra & vbCrLf

            vVersion = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version
            strTitle = "Unexpected Exception! Version: " & vVersion.Major & "." & vVersion.Minor & "." & vVersion.Revision
            vVersion = Nothing

            MsgBox(strError, MsgBoxStyle.Exclamation, strTitle)

        Finally
        End Try
    End Sub

    ''' <summary>
    ''' True when the file exists but cannot be opened for writing with no sharing, whatever the
    ''' cause; a missing file gives False.
    ''' </summary>
    Private Function ISFileLockedForWriting(ByVal filePath As String) As Boolean
        Dim bRet As Boolean = False

        Try
            If File.Exists(filePath) Then
                Using fs As Stream = File.Open(filePath, FileMode.Open, FileAccess.Write, FileShare.None)
                    fs.Close()
                    bRet = False
                End Using
            End If
        Catch ex As Exception
            bRet = True
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Sets the flag that ContinueProcessing and FindDuplicates read, then stops the search and
    ''' waits for it. Hash workers do not read the flag, so a hashing phase already started runs to
    ''' its end before the run stops.
    ''' </summary>
    Public Sub CancelProcessing()
        bCancel = True
        If currSearch IsNot Nothing Then currSearch.CancelAndWait()
    End Sub

    ''' <summary>
    ''' The run's second phase, once the file list is complete. A file whose size no other file
    ''' shares is not hashed. The rest are hashed by up to MaxThreads HashWorker threads, each over
    ''' its own FromID..ToID range of ProcessList, and this waits until all are Finished. Sorted by
    ''' hash, the list then goes to FindDuplicates, unless the run was cancelled meanwhile.
    ''' </summary>
    Private Sub ContinueProcessing()
        Dim i As Integer
        Dim iPerThread As Integer = 0

        ' Key is the size zero-padded to 20 digits, so this sort has to bring equal sizes
        ' together; the loop below compares only neighbours.
        ProcessList.Sort(New FileItemKeySorter)

        For i = 0 To ProcessList.Count - 1
            ' A file needs a hash only when a neighbour has the same key. Example: sizes 10, 20,
            ' 20, 30 flag only the two 20-byte files and add 2 to FileCountUniqueSize.
            ProcessList(i).UpdateCalcMD5((i > 0 AndAlso ProcessList(i - 1).Key = ProcessList(i).Key) OrElse (i < ProcessList.Count - 1 AndAlso ProcessList(i + 1).Key = ProcessList(i).Key))
            If Not ProcessList(i).CalcMD5 Then m_FileCountUniqueSize += 1
        Next

        Call EventHandlers.CountUpdatesEvent(GetStatus)
        Application.DoEvents()

        NumThreads = 0
        If ProcessList.Count > 0 Then
            ' Example: 1000 files with MaxThreads 75 give 14 per thread and 72 threads, and the
            ' last thread covers 994 to 999. The ranges cover every index, including unflagged
            ' ones, which the workers pass over.
            iPerThread = CInt(Math.Ceiling(ProcessList.Count / MaxThreads))
            NumThreads = CInt(Math.Ceiling(ProcessList.Count / iPerThread))
        End If

        For i = 0 To NumThreads - 1
            Threads(i).FromID = i * iPerThread
            Threads(i).ToID = Math.Min(Threads(i).FromID + iPerThread, ProcessList.Count) - 1
            Threads(i).CurrID = Threads(i).FromID
            Threads(i).Finished = False
            Threads(i).WorkClass = New HashWorker
            With Threads(i).WorkClass
                .ThreadID = i
                .FromID = Threads(i).FromID
                .ToID = Threads(i).ToID
                .CurrID = Threads(i).FromID
                .UseAlgo = HashAlgorythm
                AddHandler .ItemComplete, AddressOf ThreadItemCompleteEventHandler
                AddHandler .IncrHashCounter, AddressOf ThreadIncrementEventHandler
                AddHandler .IncrSkipCounter, AddressOf ThreadIncrementSkipEventHandler
                AddHandler .ThreadComplete, AddressOf ThreadCompleteEventHandler
            End With
            ' As background threads they do not keep the process alive on exit.
            Threads(i).Thread = New Thread(AddressOf Threads(i).WorkClass.StartProc)
            Threads(i).Thread.IsBackground = True
            Threads(i).Thread.Start()
        Next

        ' Polls the Finished flags set by ThreadCompleteEventHandler every 10 ms, pumping messages
        ' so the form stays responsive. Init cleared bAllFinished beforehand; with no files,
        ' NumThreads is 0 and the loop ends on its first pass.
        Do Until bAllFinished
            bAllFinished = True
            For i = 0 To NumThreads - 1
                If Not Threads(i).Finished Then bAllFinished = False
            Next
            Application.DoEvents()
            Thread.Sleep(10)
        Loop

        ' Re-sorting is done only after every worker is finished, because ItemComplete indexes
        ' ProcessList by position.
        ProcessList.Sort(New FileItemMD5Sorter)
        If Not bCancel Then Call FindDuplicates()

        ' The elapsed time since DedupeFilesInFolder started is recorded even after a
        ' cancellation.
        slSize = (Date.Now - dtStart).ToString
        Call EventHandlers.CountUpdatesEvent(GetStatus)
        bRunning = False
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Runs when the search completes and carries on into hashing and duplicate handling within the
    ''' same call.
    ''' </summary>
    Private Sub Search_Finished(ByVal sender As Object, ByVal e As EventArgs)
        m_FileCountFileListAdded = ProcessingList.Count

        Call EventHandlers.CountUpdatesEvent(GetStatus)
        Application.DoEvents()

        Call ContinueProcessing()
    End Sub

    ''' <summary>
    ''' A cancelled search ends the run: nothing is hashed, moved or written.
    ''' </summary>
    Private Sub Search_Cancelled(ByVal sender As Object, ByVal e As EventArgs)
        ' A cancelled search clears bRunning without hashing, moving or writing anything.
        Call EventHandlers.CountUpdatesEvent(GetStatus)
        bRunning = False
    End Sub

    ''' <summary>
    ''' The run ends with ErrNum -6, and files already listed are not processed.
    ''' </summary>
    Private Sub Search_Failed(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        ErrNum = -6
        ErrText = "Searching the Folder Failed: " & e.Exception.Message
        Call EventHandlers.CountUpdatesEvent(GetStatus)
        bRunning = False
    End Sub

    Private Sub ResetCtls()

    End Sub

    ''' <summary>
    ''' Called for entries the pattern rejected. Directories are ignored; files are counted and
    ''' listed in SkippedFiles, with an update every 50. SyncLock Me serialises this with
    ''' Search_Result.
    ''' </summary>
    Private Sub Search_Skipped(ByVal sFile As System.IO.FileInfo)
        SyncLock Me
            If Directory.Exists(sFile.FullName) Then
                Exit Sub
            End If

            m_FileCountFileListSkipped += 1
            m_SkippedFiles.AppendLine(sFile.FullName)

            If m_FileCountFileListSkipped / 50 = CInt(m_FileCountFileListSkipped / 50) Then
                Call EventHandlers.CountUpdatesEvent(GetStatus)
                Application.DoEvents()
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Turns a matching file into a FileItem and appends it to ProcessList under the lock. Example
    ''' with RootDir C:\Data\ and a 1234-byte C:\Data\Photos\a.jpg: Directory "Photos\",
    ''' DirectoryFull "C:\Data\Photos\", Level 1, Extension "jpg" and Key "00000000000000001234".
    ''' </summary>
    Private Sub Search_Result(ByVal sFile As System.IO.FileInfo)
        Dim itmT As New FileItem
        Dim sDirectory As String

        SyncLock Me
            Try
                itmT.FullPath = sFile.FullName
                itmT.Name = sFile.Name
                itmT.BaseName = Path.GetFileNameWithoutExtension(sFile.Name)
                If sFile.Extension <> "" Then
                    itmT.Extension = Strings.Right(sFile.Extension, sFile.Extension.Length - 1)
                Else
                    itmT.Extension = ""
                End If
                itmT.DateTimeCreated = sFile.CreationTime
                itmT.DateTimeModified = sFile.LastWriteTime

                ' Cutting RootDir's length relies on every path found starting with RootDir
                ' exactly as DedupeFilesInFolder built it.
                sDirectory = Strings.Right(sFile.FullName, sFile.FullName.Length - RootDir.Length)
                sDirectory = Strings.Left(sDirectory, sDirectory.Length - sFile.Name.Length)


                itmT.Directory = sDirectory
                itmT.DirectoryFull = Strings.Left(sFile.FullName, sFile.FullName.Length - sFile.Name.Length)
                ' Level is the number of backslashes in the relative folder, so files directly in
                ' the root get 0.
                itmT.Level = dhCountIn(sDirectory, "\", 0)
                itmT.Size = sFile.Length

                ' Twenty digits hold any Long size, so comparing keys as text orders them the same
                ' way as the sizes.
                itmT.Key = Strings.Right(Replace(Space(20), " ", "0", 1, -1, vbTextCompare) & sFile.Length.ToString, 20)
                itmT.CalcMD5 = False

                ' Running total of bytes found; Init does not reset it.
                lSize += sFile.Length

                ProcessList.Add(itmT)
                m_FileCountFileListAdded = ProcessingList.Count


                If m_FileCountFileListAdded / 250 = CInt(m_FileCountFileListAdded / 250) Then
                    Call EventHandlers.CountUpdatesEvent(GetStatus)
                    System.Windows.Forms.Application.DoEvents()
                End If

            Catch ex As Exception
                ' A failure while reading the file's details counts it as skipped and keeps it out
                ' of the list.
                m_FileCountFileListSkipped += 1

            End Try
        End SyncLock
    End Sub

    Private Sub Search_Dir(ByVal name As System.IO.DirectoryInfo)
        ' Note: This will not theoretically fire unless the initial FindFiles
        '       search pattern is modified to accomodate directory names.
    End Sub

#End Region

#Region "Main"

    Private Shared Sub Main()
        m_Dedupe = GetInstance
    End Sub

    ''' <summary>
    ''' Hashes the slice FromID..ToID of the shared ProcessList on its own thread and reports
    ''' through events, which run on that thread. ItemComplete carries the list index and the hash,
    ''' the counter events feed the status counts, and ThreadComplete marks the slice done.
    ''' </summary>
    Friend Class HashWorker
        Private m_Files As New List(Of FileItem)
        Public ThreadID As Integer
        Public FromID As Integer
        Public CurrID As Integer
        Public ToID As Integer

        ''' <summary>
        ''' Overwritten by ContinueProcessing with the run's algorithm.
        ''' </summary>
        Public UseAlgo As String = "CRC32"

        Property Files() As FileItem()
            Get
                Return m_Files.ToArray
            End Get
            Set(ByVal value As FileItem())
                m_Files = value.ToList
            End Set
        End Property

        Public Event ThreadComplete(ByVal Files As List(Of FileItem), ByVal ThreadID As Integer)
        Public Event ItemComplete(ByVal ItemID As Integer, ByVal sHash As String, ByVal ThreadID As Integer)
        Public Event IncrHashCounter(ByVal ThreadID As Integer)
        Public Event IncrSkipCounter(ByVal ThreadID As Integer)

        Public Sub StartProc()
            Dim i As Integer
            Dim sHash As String = ""

            For i = FromID To ToID
                ' Only flagged items are hashed. A file missing on disk gets an empty hash and
                ' raises neither counter event.
                If ProcessList(i).CalcMD5 Then
                    sHash = ""
                    Try
                        If File.Exists(ProcessList(i).FullPath) Then
                            sHash = HashFromFile(ProcessList(i).FullPath, UseAlgo)
                        End If
                    Catch ex As Exception

                    End Try

                    RaiseEvent ItemComplete(i, sHash, ThreadID)
                End If

                CurrID += 1
            Next

            ' Raised once per slice, after every index in it has been visited; it passes Nothing
            ' for Files.
            RaiseEvent ThreadComplete(Nothing, ThreadID)
        End Sub

        ''' <summary>
        ''' Two uppercase hex digits per byte: byte 10 becomes "0A", so a 20-byte SHA1 value gives
        ''' 40 characters.
        ''' </summary>
        Private Function HashToString(ByVal Hash() As Byte) As String
            Dim SB As New StringBuilder()
            Dim bByte As Byte
            For Each bByte In Hash
                SB.Append(String.Format("{0:X2}", bByte))
            Next

            Return SB.ToString()
        End Function

        ''' <summary>
        ''' Reads the file in shared read mode with an 8192-byte buffer. Success raises
        ''' IncrHashCounter. Any exception raises IncrSkipCounter and returns an empty string, which
        ''' FindDuplicates treats as no hash. The test for CRC32 is case-sensitive, unlike the names
        ''' in GetHashAlgotithm.
        ''' </summary>
        Private Function HashFromFile(ByVal sSource As String, ByVal HashAlgorithmName As String) As String
            Dim sRet As String
            Dim file As FileStream
            Dim hasher As HashAlgorithm

            Try
                file = New FileStream(sSource, FileMode.Open, FileAccess.Read, FileShare.Read, 8192)
                If HashAlgorithmName = "CRC32" Then
                    'use Crc32 Class
                    hasher = New Crc32()
                Else
                    ' use it for real   
                    hasher = GetHashAlgotithm(HashAlgorithmName)
                End If
                sRet = HashToString(hasher.ComputeHash(file))
                RaiseEvent IncrHashCounter(ThreadID)

            Catch e As Exception
                RaiseEvent IncrSkipCounter(ThreadID)
                sRet = ""
            Finally
                If file IsNot Nothing Then file.Close()
                If hasher IsNot Nothing Then hasher.Dispose()
            End Try

            Return sRet

        End Function

        ''' <summary>
        ''' Matches names without regard to case; any name not listed yields MD5.
        ''' </summary>
        Private Function GetHashAlgotithm(ByVal HashAlgorithmName As String) As HashAlgorithm
            Select Case HashAlgorithmName.ToUpper()
                Case "MD5" : Return New MD5CryptoServiceProvider()
                Case "SHA1" : Return New SHA1CryptoServiceProvider()
                Case "SHA256" : Return New SHA256CryptoServiceProvider()
                Case "SHA384" : Return New SHA384CryptoServiceProvider()
                Case "SHA512" : Return New SHA512CryptoServiceProvider()
                Case Else : Return New MD5CryptoServiceProvider()
            End Select
        End Function

    End Class

#End Region

End Class
