' Reads command-line switches into settings on the shared Dedupe instance, runs a dedupe over one
' folder, and exits with a status code. During the run a fixed console panel shows counters, and
' UpdateCounters redraws it from CountUpdates events. All switches are applied before
' DedupeFilesInFolder is called, and the handler is attached before that call too. The default
' backup folder and log path are filled in only after parsing, because they depend on the chosen
' folder and action. The exit code is -99 when no folder was given, the run's error number on
' failure, or the duplicate count when /returnresults:yes is set.
Imports System.IO
Imports DeDuper

Module DedupeCmd
    Private Const gsVersion As String = "V4.1.0.0"
    Private Const gsYear As String = "2011/12"

    ''' <summary>
    ''' Last values drawn in the panel. UpdateCounters compares each incoming count with these so
    ''' that only changed cells are redrawn, and it also uses them to compute the totals shown after
    ''' the slash.
    ''' </summary>
    Private FileCountFileListAdded As Integer
    Private FileCountFileListSkipped As Integer
    Private FileCountUniqueSize As Integer
    Private FileCountHashError As Integer
    Private FileCountHashCalced As Integer
    Private FileCountCheckedForDupes As Integer
    Private FileCountDuplicates As Integer
    Private FileCountDupeFinalizeError As Integer

    ''' <summary>
    ''' Passed to DedupeFilesInFolder and shown as the label of the hash row. /algo: replaces it
    ''' only with one of the six accepted names.
    ''' </summary>
    Private sAlgo As String = "SHA1"  ' Hash Algo

    ''' <summary>
    ''' Set while UpdateCounters is drawing, so a call that arrives during a redraw returns at once
    ''' instead of moving the cursor mid-write.
    ''' </summary>
    Private m_Updating As Boolean = False


    Public Sub Main()
        ' init
        Dim dp() As DeDuper.DedupeItem, sFolder As String, s() As String, s1() As String, sTimeTotal As String
        Dim m As Integer = 0
        Dim ma As Integer = 0
        Dim iValue As Integer = 0
        Dim g As Double = 0
        Dim bIsSwitch As Boolean = False
        Dim bReturnResults As Boolean = False
        Dim ArrList As ArrayList
        Dim sArg As String = ""
        Dim sSwitch As String = ""
        Dim sValue As String = ""
        Dim bIncludeSubs As Boolean = True  ' include subfolders, true=include, false=exclude
        Dim iPrioCount As Integer = 0
        Dim iMaxThreadsCount As Integer = 50

        Dim bPause As Boolean = True
        Dim bShowHelp As Boolean = False
        Dim tStart As DateTime
        Dim tFinish As DateTime
        Dim tTime As TimeSpan

        tStart = Date.Now

        Dim iArgCount As Integer = My.Application.CommandLineArgs.Count
        Dim d = Dedupe.GetInstance

        ' The default is set before parsing so that /action: can override it. The default-folder
        ' rule after parsing also checks this value.
        d.DeDupingAction = DupeAction.MoveToMirrorSubDirsStruct
        Dim dArr() As DeDuper.FolderPrio

        ' parameters
        For m = 0 To iArgCount - 1
            bIsSwitch = False
            sArg = My.Application.CommandLineArgs(m)
            ' A switch must start with "/" and have its colon after the second character.
            ' sSwitch keeps the colon, so "/algo:SHA256" gives "/algo:" here and "SHA256" as
            ' the value.
            If Left(sArg, 1) = "/" And InStr(sArg, ":", CompareMethod.Text) > 2 Then
                sSwitch = Left(sArg, InStr(sArg, ":", CompareMethod.Text))
                bIsSwitch = True
            End If

            If bIsSwitch Then
                ' LCase makes switch names case-insensitive. A switch that is not listed here is
                ' ignored and is not treated as the folder.
                Select Case LCase(sSwitch)
                    Case "/inclext:"
                        ' Extension Include List
                        sValue = Right(sArg, sArg.Length - sSwitch.Length)
                        ' The added "|" makes Split end with an empty element, so the loop to
                        ' UBound-1 covers every real item. For example, "JPG|GIF" becomes
                        ' {"JPG","GIF",""} and the loop visits indexes 0 and 1. Blank items are
                        ' skipped.
                        s1 = Split(sValue & "|", "|")
                        ArrList = New ArrayList
                        For ma = 0 To UBound(s1) - 1
                            If Not Trim(s1(ma)) = "" Then ArrList.Add(Trim(s1(ma)))
                        Next

                        ' Setting one list clears the other, so include and exclude never apply
                        ' together, and whichever of /inclext: or /exclext: comes last wins.
                        d.IncludedExtensions = ArrList
                        d.ExcludedExtensions.Clear()
                    Case "/exclext:"
                        ' Extension Exclude lIST
                        sValue = Right(sArg, sArg.Length - sSwitch.Length)
                        s1 = Split(sValue & "|", "|")
                        ArrList = New ArrayList

                        For ma = 0 To UBound(s1) - 1
                            If Not Trim(s1(ma)) = "" Then ArrList.Add(Trim(s1(ma)))
                        Next

                        d.ExcludedExtensions = ArrList
                        d.IncludedExtensions.Clear()

                    Case "/inclsub:"
                        ' include subfolders yes/no
                        sValue = Right(sArg, sArg.Length - sSwitch.Length)
                        sValue = Trim(LCase(sValue))
                        ' Only "no" turns subfolders off; any other value keeps the default of
                        ' including them.
                        If sValue = "no" Then bIncludeSubs = False
                    Case "/action:"
                        ' Dedupe action
                        If IsNumeric(Right(sArg, sArg.Length - sSwitch.Length)) Then
                            iValue = CInt(Right(sArg, sArg.Length - sSwitch.Length))
                            ' The number must lie between the RenameDupeFile and ReportOnly enum
                            ' values. A non-numeric or out-of-range value leaves the current
                            ' action unchanged.
                            If iValue >= DupeAction.RenameDupeFile And iValue <= DupeAction.ReportOnly Then d.DeDupingAction = iValue
                        End If

                    Case "/threads:"
                        ' border hash threadscount
                        If IsNumeric(Right(sArg, sArg.Length - sSwitch.Length)) Then
                            iValue = CInt(Right(sArg, sArg.Length - sSwitch.Length))
                            ' A value outside 1 to 200 is ignored, leaving the instance's own
                            ' thread count.
                            If iValue >= 1 And iValue <= 200 Then d.MaxThreadsCount = iValue ' set it
                        End If

                    Case "/algo:"
                        ' hash algo
                        sValue = Right(sArg, sArg.Length - sSwitch.Length)
                        ' Upper-casing makes the name case-insensitive, so "sha256" is accepted.
                        ' An unrecognised name leaves sAlgo as it was.
                        sValue = sValue.ToUpper
                        ' check Parameter
                        If sValue = "CRC32" Or sValue = "MD5" Or sValue = "SHA1" Or sValue = "SHA256" Or sValue = "SHA384" Or sValue = "SHA512" Then
                            sAlgo = sValue
                        End If

                    Case "/centraldupefolder:"
                        ' central dupe folder
                        sValue = Right(sArg, sArg.Length - sSwitch.Length)
                        d.CentralDupeBackupFolder = sValue

                    Case "/result:"
                        ' result file path
                        sValue = Right(sArg, sArg.Length - sSwitch.Length)
                        d.ResultTextFileOutputPath = sValue

                    Case "/folderpriolist:"
                        ' Folder priority list file 
                        sValue = Right(sArg, sArg.Length - sSwitch.Length)

                        ' A missing file is skipped silently. If reading throws, l stays empty and
                        ' no priorities are applied.
                        If File.Exists(sValue) Then
                            ' get list
                            Dim l As String = ""

                            Try
                                Using tr As New StreamReader(sValue)
                                    l = tr.ReadToEnd()
                                End Using

                            Catch ex As System.Exception

                            End Try

                            If Not l = "" Then
                                ReDim dArr(0)
                                ' Lines must be separated by CRLF. The added vbCrLf works like the
                                ' "|" trick above, giving a trailing empty element that the loop
                                ' stops before.
                                s = Split(l & vbCrLf, vbCrLf)

                                For ma = 0 To UBound(s) - 1
                                    If Not Trim(s(ma)) = "" And InStr(s(ma), "|", CompareMethod.Text) > 0 Then
                                        ' The text before the first "|" is the priority and the
                                        ' text after it is the folder; further fields are ignored.
                                        ' For example, "1|C:\Temp\More" is stored as Folder
                                        ' "c:\temp\more" with Priority 1. The folder must exist at
                                        ' parse time.
                                        s1 = Split(Trim(s(ma)), "|")
                                        If IsNumeric(s1(0)) And Directory.Exists(Trim(s1(1))) Then
                                            ' dArr(0) already exists after ReDim, so the array
                                            ' grows only from the second valid entry. iPrioCount
                                            ' ends as the count of entries kept.
                                            If iPrioCount > 0 Then ReDim Preserve dArr(iPrioCount)
                                            dArr(iPrioCount).Folder = LCase(Trim(s1(1)))
                                            dArr(iPrioCount).Priority = CInt(s1(0))
                                            iPrioCount += 1
                                        End If
                                    End If
                                Next
                                ' The list is handed over only when at least one line passed the
                                ' checks.
                                If iPrioCount > 0 Then d.FolderPrioritiesList = dArr
                            End If
                        End If

                    Case "/returnresults:"
                        ' Return Reuslts yes/no
                        sValue = Right(sArg, sArg.Length - sSwitch.Length)
                        sValue = Trim(LCase(sValue))
                        ' Only "yes" turns the result listing on.
                        If sValue = "yes" Then bReturnResults = True
                    Case "/pause:"
                        ' Pause yes/no
                        sValue = Right(sArg, sArg.Length - sSwitch.Length)
                        sValue = Trim(LCase(sValue))
                        If sValue = "no" Then bPause = False
                End Select
            Else
                Select Case LCase(sArg)
                Case "/?"
                    bShowHelp = True
                Case "/h"
                    bShowHelp = True
                Case Else
                    ' Any argument that is not a switch is taken as the folder, and a later one
                    ' replaces an earlier one.
                    sFolder = sArg
                End Select
            End If
        Next

        ' With no folder, the help is printed and the exit code is -99. When help was asked for
        ' with a folder present, the code is 0 and nothing is processed.
        If bShowHelp Or sFolder = "" Then
            Call ShowHelp()
            If sFolder = "" Then
                Environment.Exit(-99)
            Else
                Environment.Exit(0)
            End If
        ElseIf Not sFolder = "" And Directory.Exists(sFolder) Then
            With d

                ' Only for the mirror-move action without /centraldupefolder: does the backup
                ' folder default to "[Deduped]" inside the processed folder.
                If .DeDupingAction = DupeAction.MoveToMirrorSubDirsStruct And .CentralDupeBackupFolder = "" Then .CentralDupeBackupFolder = Path.Combine(sFolder, "[Deduped]")
                If .ResultTextFileOutputPath = "" Then .ResultTextFileOutputPath = Path.Combine(sFolder, "!dedupelog.txt")

                Console.WriteLine("Dedupe  " & gsVersion & " by Zendedex/JALRINIX " & gsYear)
                Console.WriteLine("-----------------------------------------------------------------")
                Console.WriteLine("Processing Folder: ")
                Console.WriteLine(" " & sFolder)
                ' Rows 7 to 14 hold the counter panel. Each label ends in "[" at column 19, so
                ' UpdateCounters writes a 10-wide value starting at column 20 and the total after
                ' the slash at column 32.
                Console.SetCursorPosition(1, 7)
                Console.Write("     Files Added: [         0]")
                Console.SetCursorPosition(1, 8)
                Console.Write("   Files Skipped: [         0]")
                Console.SetCursorPosition(1, 9)
                Console.Write("     Unique Size: [         0]")
                Console.SetCursorPosition(1, 10)
                Console.Write("      Hash Error: [         0]")
                Console.SetCursorPosition(1, 11)
                ' Right(Space(6) & sAlgo, 6) right-aligns the name in six columns, so "MD5"
                ' becomes "   MD5". This keeps the bracket in the same column as the other rows.
                Console.Write("          " & Right(Space(6) & sAlgo, 6) & ": [         0/        N/A]")
                Console.SetCursorPosition(1, 12)
                Console.Write("   Chk For Dupes: [         0/        N/A]")
                Console.SetCursorPosition(1, 13)
                Console.Write(" Dupes Processed: [         0]")
                Console.SetCursorPosition(1, 14)
                Console.Write("  Dupes Proc Err: [         0]")
                ' The cursor is hidden so it does not flicker while UpdateCounters jumps between
                ' cells.
                Console.CursorVisible = False

                ' continue
                AddHandler EventHandlers.CountUpdates, AddressOf UpdateCounters
                ' Completion is judged by polling isRunning below, checked once per second, rather
                ' than by this call returning.
                .DedupeFilesInFolder(sFolder, bIncludeSubs, sAlgo)

                Do Until .isRunning = False
                    System.Threading.Thread.Sleep(1000)
                    ' Processes pending Windows Forms messages for this thread between checks.
                    System.Windows.Forms.Application.DoEvents()
                Loop

                ' The text from strLSize is what the summary prints after "in". The processing
                ' time shown later comes from the local clock instead.
                sTimeTotal = .strLSize
                tFinish = Date.Now
                tTime = tFinish - tStart

                ' Row 16 is below the panel, so the messages that follow do not overwrite
                ' counters.
                Console.SetCursorPosition(1, 16)
                Console.CursorVisible = True

                ' A nonzero ErrorNumber is written to standard error and becomes the exit code.
                ' The pause and the result listing are then skipped.
                If .ErrorNumber <> 0 Then
                    Console.Error.WriteLine("An Error Occurred. Error Number " & .ErrorNumber)
                    Console.Error.WriteLine(.ErrorText)
                    Environment.Exit(.ErrorNumber)
                    End
                Else
                    Console.WriteLine("")
                    Console.WriteLine("Files Processed: " & .FileCountFileListAdded & " in " & sTimeTotal)
                    Console.WriteLine("Dupes Found & Dealt With: " & .FileCountDuplicates)
                    Console.WriteLine("")
                    Console.WriteLine("Processing Time: " & tTime.ToString())

                End If
                If bPause Then
                    Console.WriteLine("")
                    Console.WriteLine("-- Press Enter to Continue --")
                    Console.ReadLine()
                End If
                ' With /returnresults:yes the screen is cleared and one tab-separated line is
                ' printed per item: duplicate, original, action, moved-to. The exit code is then
                ' the duplicate count, so a calling script can read it.
                If bReturnResults Then
                    Console.Clear()
                    dp = .DedupeFilesList
                    If .FileCountDuplicates > 0 Then
                        ' The list is walked only when duplicates were counted, from index 0 to
                        ' UBound(dp).
                        For ma = 0 To UBound(dp)

                            Console.WriteLine(dp(ma).Duplicate & vbTab & dp(ma).Original & vbTab & dp(ma).Action & vbTab & dp(ma).MovedTo)
                        Next
                    End If
                    System.Environment.Exit(.FileCountDuplicates)
                Else
                    System.Environment.Exit(0)
                End If
            End With
        End If

    End Sub


    ' Print Help
    Private Sub ShowHelp()

        Console.WriteLine("")
        Console.WriteLine("Dedupe Files Command Line " & gsVersion & " by Zendedex/JALRINIX in " & gsYear)
        Console.WriteLine("")
        Console.WriteLine("------------------------------")
        Console.WriteLine("Usage:")
        Console.WriteLine("------------------------------")
        Console.WriteLine("Dedupe.exe <FOLDER>")
        Console.WriteLine("<FOLDER> = the folder to process for example c:\temp ")
        Console.WriteLine("")
        Console.WriteLine("------------------------------")
        Console.WriteLine("Parameters:")
        Console.WriteLine("------------------------------")
        Console.WriteLine("")
        Console.WriteLine("/? or /h  = This help screen")
        Console.WriteLine("")
        Console.WriteLine("/inclsub: yes|no  =  Inlcude Sub Directories (Default: yes)")
        Console.WriteLine("")
        Console.WriteLine("/result: <filename> = Report with Dedupe Results ")
        Console.WriteLine("               (Default: <FOLDER>\!dedupelog.txt)")
        Console.WriteLine("")
        Console.WriteLine("/returnresults: yes|no  = Return Results (Default: no)")
        Console.WriteLine("")
        Console.WriteLine("/threads: 1-200 = Max. # of Threads for Hash Calc (Default: 50)")
        Console.WriteLine("")
        Console.WriteLine("/algo: CRC32|MD5|SHA1|SHA256|SHA384|SHA512 = Hash Algorithm to use")
        Console.WriteLine("               (Default: SHA1) ")
        Console.WriteLine("")
        Console.WriteLine("/action: 1|2|3|4|5|6  = Dedupe Action (Default: 5)")
        Console.WriteLine("")
        Console.WriteLine("Specifies the action to take for the dupes that are found")
        Console.WriteLine("1 = rename dupe to aFile1_EXT_bFile2[DEDUPED].EXT where aFile1 is the")
        Console.WriteLine("    original file followed by '_' and its EXT(ension), '_'")
        Console.WriteLine("    bFile2 is the original base file name of the Dupe followed by ")
        Console.WriteLine("   [DEDUPED] and the dupe files original .EXT(ension)")
        Console.WriteLine("2 = Rename dupes as in 1, but MOVE to a new sub folder '[Deduped]' of")
        Console.WriteLine("    the path being processed")
        Console.WriteLine("3 = Don't rename dupes, just MOVE to a new sub folder '[Deduped]'")
        Console.WriteLine("4 = delete dupes (gone for good, unless you enabled 'Recycled Bin' to")
        Console.WriteLine("    be able to recover deleted files")
        Console.WriteLine("5 = Move to Central Dupe Folder Location (/centraldupefolder: parameter)")
        Console.WriteLine("    Mirroring the origianal folder structure and keeping the original")
        Console.WriteLine("    File names.")
        Console.WriteLine("6 = Report Only, don't rename or move anything")

        Console.WriteLine("")
        Console.WriteLine("/exclext: <EXTENSIONS> = Exclude files with specified extensions from processing")
        Console.WriteLine("/inclext: <EXTENSIONS> = Only process files with the specified extensions")
        Console.WriteLine("<EXTENSIONS> is a list of extensions separated by '|'. e.G.: 'JPG' or 'JPG|GIF' ")
        Console.WriteLine("")
        Console.WriteLine("/folderpriolist: <LISTFILE>  = Folder Priority List File")
        Console.WriteLine("each sub folder has by default a priority of -1")
        Console.WriteLine("you can change this with the Folder Priority List File")
        Console.WriteLine("Dupes in a folder with higher priority are kept over one with a lower priority")
        Console.WriteLine("")
        Console.WriteLine("The Priority List File has the follwing format:")
        Console.WriteLine("(each folder in a separate line)")
        Console.WriteLine("<PRIORITY1>|<FOLDER1>")
        Console.WriteLine("<PRIORITY2>|<FOLDER2>")
        Console.WriteLine("")
        Console.WriteLine("For example:")
        Console.WriteLine("1|C:\Temp\More Important")
        Console.WriteLine("0|C:\Temp\Less Important")
        Console.WriteLine("-2|C:\Temp\Least Important")
        Console.WriteLine("")
        Console.WriteLine("/pause: yes|no  - Pause after Results (Wait for Key Pressed)")
        Console.WriteLine("                  To prevent Command window from closing. (Default: yes)")
        Console.WriteLine("")

    End Sub

    ' Update counters
    Private Sub UpdateCounters(ByVal sender As DeDuper.ItemCounts)

        ' guard against reentrancy
        If m_Updating = True Then Return
        m_Updating = True

        ' The cache is updated before drawing, so each cell is written only when its count differs
        ' from the last value shown.
        If Not sender.FileCountFileListAdded = FileCountFileListAdded Then
            FileCountFileListAdded = sender.FileCountFileListAdded
            Console.SetCursorPosition(20, 7)
            ' FormatNumber with zero decimals adds group separators. Padding with ten spaces and
            ' taking Right(...,10) right-aligns the value, so 1234 shows as "     1,234" under a
            ' culture that uses commas. Longer text loses its leftmost characters.
            Console.Write(Right(Space(10) & FormatNumber(FileCountFileListAdded, 0).ToString, 10))
        End If

        If Not sender.FileCountFileListSkipped = FileCountFileListSkipped Then
            FileCountFileListSkipped = sender.FileCountFileListSkipped
            Console.SetCursorPosition(20, 8)
            Console.Write(Right(Space(10) & FormatNumber(FileCountFileListSkipped, 0).ToString, 10))
        End If

        If Not sender.FileCountUniqueSize = FileCountUniqueSize Then
            FileCountUniqueSize = sender.FileCountUniqueSize
            Console.SetCursorPosition(20, 9)
            Console.Write(Right(Space(10) & FormatNumber(FileCountUniqueSize, 0).ToString, 10))
        End If

        If Not sender.FileCountHashError = FileCountHashError Then
            FileCountHashError = sender.FileCountHashError
            Console.SetCursorPosition(20, 10)
            Console.Write(Right(Space(10) & FormatNumber(FileCountHashError, 0).ToString, 10))
        End If

        If Not sender.FileCountHashCalced = FileCountHashCalced Then
            ' The first change of the hash count also writes the hash total: files added minus
            ' unique-size files, using the cached values at that moment. For example, 100 added
            ' and 30 unique size gives 70. The total is not redrawn afterwards.
            If FileCountHashCalced = 0 Then
                Console.SetCursorPosition(32, 11)
                Console.Write(Right(Space(10) & FormatNumber(FileCountFileListAdded - FileCountUniqueSize, 0).ToString, 10))
            End If
            FileCountHashCalced = sender.FileCountHashCalced
            Console.SetCursorPosition(20, 11)
            Console.Write(Right(Space(10) & FormatNumber(FileCountHashCalced, 0).ToString, 10))
        End If

        If Not sender.FileCountCheckedForDupes = FileCountCheckedForDupes Then
            ' On the first change of this count, the total is the cached hash count at that
            ' moment, for example 70 when 70 hashes have been counted. Like the hash total, it is
            ' written once.
            If FileCountCheckedForDupes = 0 Then
                Console.SetCursorPosition(32, 12)
                Console.Write(Right(Space(10) & FormatNumber(FileCountHashCalced, 0).ToString, 10))
            End If
            FileCountCheckedForDupes = sender.FileCountCheckedForDupes
            Console.SetCursorPosition(20, 12)
            Console.Write(Right(Space(10) & FormatNumber(FileCountCheckedForDupes, 0).ToString, 10))
        End If

        If Not sender.FileCountDuplicates = FileCountDuplicates Then
            FileCountDuplicates = sender.FileCountDuplicates
            Console.SetCursorPosition(20, 13)
            Console.Write(Right(Space(10) & FormatNumber(FileCountDuplicates, 0).ToString, 10))
        End If

        If Not sender.FileCountDupeFinalizeError = FileCountDupeFinalizeError Then
            FileCountDupeFinalizeError = sender.FileCountDupeFinalizeError
            Console.SetCursorPosition(20, 14)
            Console.Write(Right(Space(10) & FormatNumber(FileCountDupeFinalizeError, 0).ToString, 10))
        End If

        ' Cleared at the end so the next event can redraw.
        m_Updating = False

    End Sub

End Module
