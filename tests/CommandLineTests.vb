''' <summary>
''' The command line program's jobs, each run as its users run it on a folder the test makes.
''' </summary>
Public Class CommandLineTests

    <Theory>
    <InlineData("/?")>
    <InlineData("/h")>
    <InlineData("")>
    Public Sub HelpIsShownWhenAskedOrWithoutFolder(ByVal sArg As String)
        Dim sOut As String = ""
        ' An empty string makes RunCli pass no argument at all, since RunCli quotes every argument
        ' it gets; so the help must appear both for /? and /h and when no folder is named.
        RunCli(sOut, "", If(sArg = "", New String() {}, {sArg}))
        Assert.Contains("Usage:", sOut)
        Assert.Contains("/folderpriolist:", sOut)
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("/")>
    Public Sub DefaultRunMovesDupesUnderDedupedWritesTheLogAndWaitsForEnter(ByVal sClosing As String)
        Dim sRoot As String = MakeTree(), sOut As String = ""
        ' The vbLf on standard input answers the closing Enter prompt, so the process can exit;
        ' the "/" case checks that a trailing separator on the folder still gives the same run.
        Assert.Equal(0, RunCli(sOut, vbLf, sRoot & sClosing))
        ' Each dupe keeps its relative path below one "[Deduped]" folder at the root, for example
        ' other/d - Copy.txt ends up as [Deduped]/other/d - Copy.txt.
        Assert.Equal(Sorted(Kept, Dupes.Select(Function(f) Path.Combine("[Deduped]", f)).ToArray()), FilesIn(sRoot))
        ' MakeTree writes 3+2+2+2+2+1 = 12 files in six content groups, so 12 - 6 = 6 files are
        ' dupes.
        Assert.Contains("Files Processed: 12 in 00:", sOut)
        Assert.Contains("Dupes Found & Dealt With: 6", sOut)
        Assert.Contains("Processing Time: ", sOut)
        Assert.Contains("-- Press Enter to Continue --", sOut)
        Dim sLog As String = File.ReadAllText(Path.Combine(sRoot, "!dedupelog.txt"))
        Assert.Contains("#DUPE ROOT#" & vbTab & Path.Combine(sRoot, "[Deduped]"), sLog)
        ' The log names dupes by their path relative to the root, with forward slashes.
        Assert.Contains("other/d - Copy.txt", sLog)
    End Sub

    <Fact>
    Public Sub EveryDupeIsFoundUnderALowOpenFileLimit()
        Dim sRoot As String = Path.Combine(Path.GetTempPath(), "dedupe-many-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sRoot)
        For i As Integer = 1 To 3000
            File.WriteAllText(Path.Combine(sRoot, "f" & i & ".bin"), New String(Chr(48 + i Mod 7), 64))
        Next
        ' Contents cycle through seven characters of 64 bytes each, so 3000 files hold 7 distinct
        ' contents and 3000 - 7 = 2993 dupes. The shell caps open descriptors at 400, far below
        ' the file count.
        Assert.Contains("Dupes Found & Dealt With: 2993", RunCliUnder("ulimit -n 400; exec", """" & sRoot & """ /action:6 /pause:no"))
    End Sub

    <Theory>
    <InlineData(1, "Moved")>
    <InlineData(2, "Moved")>
    <InlineData(3, "Moved")>
    <InlineData(4, "Deleted")>
    <InlineData(6, "Reported")>
    Public Sub EachActionHandlesTheDupesAsItsHelpSays(ByVal iAction As Integer, ByVal sLogAction As String)
        Dim sRoot As String = MakeTree(), sOut As String = ""
        ' A renamed dupe stays in its folder as keptName_keptExt_dupeName[DEDUPED].dupeExt, for
        ' example c.bak, whose kept twin is other/c.txt, becomes c_txt_c[DEDUPED].bak.
        Dim renamed As String() = {"a_txt_a[DEDUPED].txt", "b_doc_b - Copy[DEDUPED].doc", "c_txt_c[DEDUPED].bak", "a_txt_Copy of a[DEDUPED].txt", "other/d_txt_d - Copy[DEDUPED].txt", "x_txt_x[2][DEDUPED].txt"}
        ' Indexed by action - 1: 1 renames in place, 2 renames into a "[Deduped]" folder beside, 3
        ' moves there, 4 deletes, 6 leaves files alone; action 5 needs a central folder and is
        ' tested on its own, so its slot is Nothing.
        Dim expected As String()() = {renamed, InDeduped(renamed), InDeduped(Dupes), New String() {}, Nothing, Dupes}
        Assert.Equal(0, RunCli(sOut, "", sRoot, "/pause:no", "/action:" & iAction))
        Assert.Equal(Sorted(Kept, expected(iAction - 1)), FilesIn(sRoot))
        ' The log pads the action word to 10 characters between tabs, and all six dupes must carry
        ' it; renames are logged as Moved.
        Assert.Equal(6, File.ReadAllLines(Path.Combine(sRoot, "!dedupelog.txt")).Count(Function(l) l.Contains(vbTab & sLogAction.PadRight(10) & vbTab)))
        ' A second run leaves the dupes already dealt with, renamed or in "[Deduped]", alone.
        RunCli(sOut, "", sRoot, "/pause:no", "/action:" & iAction)
        Assert.Equal(Sorted(Kept, expected(iAction - 1)), FilesIn(sRoot))
    End Sub

    <Fact>
    Public Sub CentralFolderGetsTheDupesInTheirRelativeTree()
        Dim sRoot As String = MakeTree(), sOut As String = ""
        ' The central folder is a sibling of the root, outside the tree being searched.
        Dim sCentral As String = sRoot & "-central"
        ' With action 5 the root keeps only the kept copies, and the central folder mirrors each
        ' dupe's relative path.
        Assert.Equal(0, RunCli(sOut, "", sRoot, "/pause:no", "/action:5", "/centraldupefolder:" & sCentral))
        Assert.Equal(Sorted(Kept), FilesIn(sRoot))
        Assert.Equal(Sorted(Dupes), FilesIn(sCentral))
    End Sub

    <Fact>
    Public Sub InvalidCentralFolderPrintsTheErrorAndExitsWithItsNumber()
        Dim sRoot As String = MakeTree(), sOut As String = ""
        ' A folder cannot be made under /proc; the process exit code is the error number masked to
        ' one byte, -5 And &HFF = 251.
        Assert.Equal(-5 And &HFF, RunCli(sOut, "", sRoot, "/pause:no", "/centraldupefolder:/proc/dedupe-central"))
        Assert.Contains("An Error Occurred. Error Number -5", sOut)
        Assert.Contains("Could not Create Destination Folder", sOut)
        ' The error stops the run before any dupe is touched.
        Assert.Equal(Sorted(Kept, Dupes), FilesIn(sRoot))
    End Sub

    <Fact>
    Public Sub FailedSearchEndsTheRunWithItsError()
        Dim sRoot As String = MakeTree(), sOut As String = ""
        ' A folder nested past the system's longest path cannot be listed.
        Process.Start("bash", "-c 'cd """ & sRoot & """ && for i in $(seq 20); do mkdir " & New String("d"c, 250) & " && cd " & New String("d"c, 250) & "; done'").WaitForExit()
        ' -6 And &HFF = 250.
        Assert.Equal(-6 And &HFF, RunCli(sOut, "", sRoot, "/pause:no"))
        Assert.Contains("An Error Occurred. Error Number -6", sOut)
        ' A failed search ends the run before any action and before the log is written.
        Assert.True(Dupes.All(Function(f) File.Exists(Path.Combine(sRoot, f))))
        Assert.False(File.Exists(Path.Combine(sRoot, "!dedupelog.txt")))
    End Sub

    <Fact>
    Public Sub ASubfolderThatCannotBeReadIsPassedOver()
        Dim sRoot As String = MakeTree()
        ' The locked folder is empty; the shell sets its mode to 000 before the program starts,
        ' and the run must still find all six dupes.
        Directory.CreateDirectory(Path.Combine(sRoot, "locked"))
        ' Root reads any folder, so the program runs as nobody, on a display of its own.
        Assert.Contains("Dupes Found & Dealt With: 6", RunCliUnder("chmod 000 """ & sRoot & "/locked"" && exec setpriv --reuid=65534 --regid=65534 --clear-groups env HOME=/tmp xvfb-run -a", """" & sRoot & """ /pause:no /action:6 ""/result:" & sRoot & "-result.txt"""))
    End Sub

    <Fact>
    Public Sub WithoutSubfoldersOnlyTheTopFolderIsSearched()
        Dim sRoot As String = MakeTree(), sOut As String = ""
        RunCli(sOut, "", sRoot, "/pause:no", "/action:6", "/inclsub:no")
        Dim sLog As String = File.ReadAllText(Path.Combine(sRoot, "!dedupelog.txt"))
        ' Counting splits counts Reported entries. Only top-level files are seen: a.txt/Copy of
        ' a.txt, b.doc/b - Copy.doc and x.txt/x[2].txt pair up, while c.bak loses its twin in
        ' other, so 3 dupes.
        Assert.Equal(3, sLog.Split({vbTab & "Reported"}, StringSplitOptions.None).Length - 1)
        Assert.DoesNotContain("sub/", sLog)
    End Sub

    <Fact>
    Public Sub IncludedExtensionsAloneAreProcessedAndASingleDupeIsListed()
        Dim sRoot As String = MakeTree(), sOut As String = ""
        ' The uppercase DOC still matches .doc, leaving only the b pair, so the exit code, which
        ' /returnresults makes the dupe count, is 1.
        Assert.Equal(1, RunCli(sOut, "", sRoot, "/pause:no", "/action:6", "/inclext:DOC", "/returnresults:yes"))
        ' Each listed result is dupe, original, action and more, separated by tabs.
        Assert.Contains(Path.Combine(sRoot, "b - Copy.doc") & vbTab & Path.Combine(sRoot, "b.doc") & vbTab & "Reported" & vbTab, sOut)
    End Sub

    <Fact>
    Public Sub ReturnResultsListsTheDupesAndExitsWithTheirCount()
        Dim sRoot As String = MakeTree(), sOut As String = ""
        ' The exit code equals the number of dupes when results are returned.
        Assert.Equal(6, RunCli(sOut, "", sRoot, "/pause:no", "/action:6", "/threads:1", "/returnresults:yes"))
        Assert.Contains(Path.Combine(sRoot, "b - Copy.doc") & vbTab & Path.Combine(sRoot, "b.doc") & vbTab & "Reported" & vbTab, sOut)
        Assert.Equal(6, sOut.Split({vbTab & "Reported" & vbTab}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub ResultFileGoesWhereResultSays()
        Dim sRoot As String = MakeTree(), sOut As String = ""
        Dim sResult As String = sRoot & "-result.txt"
        RunCli(sOut, "", sRoot, "/pause:no", "/action:6", "/result:" & sResult)
        ' The result file starts with the work-root header line.
        Assert.Contains("#WORK ROOT#", File.ReadAllText(sResult))
        Assert.False(File.Exists(Path.Combine(sRoot, "!dedupelog.txt")))
    End Sub

    <Fact>
    Public Sub ChosenAlgorithmHashesAndNamesTheResultColumn()
        Dim sRoot As String = MakeTree(), sOut As String = ""
        RunCli(sOut, "", sRoot, "/pause:no", "/action:6", "/algo:MD5")
        Dim sLog As String = File.ReadAllText(Path.Combine(sRoot, "!dedupelog.txt"))
        ' The hash column is headed by the chosen algorithm's name.
        Assert.Contains(vbTab & "MD5 ", sLog)
        ' A 32-digit uppercase hex value, the width of an MD5 digest, must appear among the
        ' hashes.
        Assert.Contains(vbTab & "B1946AC92492D2347C6235B4D2611184", sLog)
    End Sub

    <Fact>
    Public Sub FolderPriorityListKeepsTheCopyInTheHigherFolder()
        Dim sRoot As String = MakeTree(), sOut As String = ""
        Dim sList As String = sRoot & "-prio.txt"
        ' Each list line is priority|folder; the root gets 5 and other gets 1.
        File.WriteAllText(sList, "5|" & sRoot & vbCrLf & "1|" & Path.Combine(sRoot, "other") & vbCrLf)
        ' The expected row has other/c.txt as the dupe and c.bak as the original, so the root's 5
        ' outranks other's 1.
        RunCli(sOut, "", sRoot, "/pause:no", "/action:6", "/returnresults:yes", "/folderpriolist:" & sList)
        ' The name and subfolder rules alone keep other/c.txt over c.bak.
        Assert.Contains(Path.Combine(sRoot, "other", "c.txt") & vbTab & Path.Combine(sRoot, "c.bak") & vbTab, sOut)
    End Sub

    <Fact>
    Public Sub ExcludedExtensionsAreSkippedInAnyCase()
        Dim sRoot As String = MakeTree(), sOut As String = ""
        ' Uppercase .TXT files must be excluded by the lowercase /exclext:txt.
        File.WriteAllText(Path.Combine(sRoot, "e.TXT"), "eee" & vbLf)
        File.WriteAllText(Path.Combine(sRoot, "e - Copy.TXT"), "eee" & vbLf)
        ' A dot in a folder name is not the extension's.
        Directory.CreateDirectory(Path.Combine(sRoot, "v1.2"))
        ' The folder's ".2" must not hide these files' .txt extension from the exclusion.
        File.WriteAllText(Path.Combine(sRoot, "v1.2", "f.txt"), "fff" & vbLf)
        File.WriteAllText(Path.Combine(sRoot, "v1.2", "g.txt"), "fff" & vbLf)
        ' With every .txt excluded, c.bak has no twin left and only the .doc pair remains, so one
        ' dupe.
        Assert.Equal(1, RunCli(sOut, "", sRoot, "/pause:no", "/action:6", "/returnresults:yes", "/exclext:txt"))
        Assert.Contains(Path.Combine(sRoot, "b - Copy.doc") & vbTab, sOut)
    End Sub

End Class
