Imports System.Reflection
Imports DeDuper_Interface

''' <summary>
''' The window's jobs, on the form as its Main creates it (My.Forms.DeDupe3Interface), shown on the
''' tests' UI thread. Jobs that only a modal dialog can finish are left to the by-hand check.
''' </summary>
Public Class InterfaceTests

    ''' <summary>
    ''' Shows the window as Main does, runs body on it, then closes it with its X button.
    ''' </summary>
    Private Shared Sub WithWindow(ByVal body As Action(Of DeDupe3Interface))
        ' The form is created and shown on the tests' STA thread, whose message loop keeps running
        ' between tests.
        OnUiThread(Sub()
                       ' The My.Forms default instance is reused until the form is closed; after
                       ' that the next access makes a new one, so each WithWindow call starts a
                       ' fresh window.
                       Dim f As DeDupe3Interface = DeDuper_Interface.My.MyProject.Forms.DeDupe3Interface
                       f.Show()
                       ' Lets the form's load and show handlers run before body inspects it.
                       Application.DoEvents()
                       Try
                           body(f)
                       Finally
                           ' Closing in Finally runs even when an assertion fails, so the next
                           ' test does not inherit this window.
                           f.btnWindowsX.PerformClick()
                           Application.DoEvents()
                       End Try
                   End Sub)
    End Sub

    ''' <summary>
    ''' Loads a log as the Load Log button does once its Open dialog has named the file.
    ''' </summary>
    Private Shared Sub LoadLog(ByVal f As DeDupe3Interface, ByVal sLog As String)
        ' Calls the private LoadDedupeLog through reflection, skipping the Open dialog.
        GetType(DeDupe3Interface).GetMethod("LoadDedupeLog", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {sLog})
    End Sub

    Private Shared Function Tips(ByVal f As DeDupe3Interface, ByVal iCol As Integer) As String()
        ' The tooltip of column iCol in each row; the tests read full paths from columns 1
        ' (original), 2 (dupe) and 4 (moved to).
        Return f.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(iCol).ToolTipText).ToArray()
    End Function

    <Fact>
    Public Sub DeDupeRunsOnTheFolderAndFillsTheResultsGrid()
        Dim sRoot As String = MakeTree()
        WithWindow(Sub(f)
                       ' A missing folder must leave the grid empty and the start button back at
                       ' its idle caption.
                       f.txtProcessingFolder.Text = sRoot & "-missing"
                       f.btnStartDedupe.PerformClick()
                       Assert.Equal(0, f.DataGridView2.Rows.Count)
                       Assert.Equal("DeDupe", f.btnStartDedupe.Text)
                       f.btnMain.PerformClick()
                       ' The checks after the click rely on PerformClick returning only once the
                       ' run has ended.
                       f.txtProcessingFolder.Text = sRoot
                       ' Action 3 moves each dupe into a "[Deduped]" folder beside it.
                       f.DupeAction3.Checked = True
                       f.chkAutoResults.Checked = True
                       f.Extensions.Text = ""
                       f.btnStartDedupe.PerformClick()
                       Assert.Equal(6, f.DataGridView2.Rows.Count)
                       Assert.Equal("6", f.FileCountDuplicates.Text)
                       ' On success the Results box ends with "done!" and the log's path.
                       Assert.Contains("done!" & vbCrLf & Path.Combine(sRoot, "!dedupelog.txt"), f.Results.Text)
                       Assert.Contains(Path.Combine(sRoot, "b - Copy.doc"), Tips(f, 2))
                       ' Every moved-to tooltip names a file that now exists.
                       Assert.True(Tips(f, 4).All(Function(t) File.Exists(t)))
                       Assert.Equal("Moved", f.DataGridView2.Rows(0).Cells(3).Value)
                       ' Toggling the check box must toggle the hash column to match, whichever
                       ' state it started in.
                       f.chkShowHash.Checked = Not f.chkShowHash.Checked
                       Assert.Equal(f.chkShowHash.Checked, f.DataGridView2.Columns(5).Visible)
                   End Sub)
        ' The priority grid lists each subfolder at -1, below the unlisted top folder's 0.
        Dim moved As String() = {"Copy of a.txt", "sub/a.txt", "b - Copy.doc", "other/c.txt", "other/d - Copy.txt", "x[2].txt"}
        ' The window's run keeps a.txt and c.bak in the top folder, so sub/a.txt and other/c.txt
        ' are moved instead, unlike the command line's action 3.
        Assert.Equal(Sorted({"a.txt", "b.doc", "c.bak", "other/d.txt", "u.txt", "x.txt"}, InDeduped(moved)), FilesIn(sRoot))
    End Sub

    <Fact>
    Public Sub StartRightAfterACancelWaitsForTheCancelledRun()
        Dim sRoot As String = MakeTree()
        WithWindow(Sub(f)
                       f.txtProcessingFolder.Text = sRoot
                       f.DupeAction6.Checked = True
                       ' One timer answers Yes to the cancel question, the other clicks Cancel and
                       ' then, on the Main tab, DeDupe again once the run is under way.
                       Dim tAnswer As New Timer With {.Interval = 20}, tUser As New Timer With {.Interval = 20}
                       ' Every 20 ms, any open "Cancel DeDupe" box gets its Yes button clicked;
                       ' "&" is dropped from the caption so a mnemonic does not stop the match.
                       AddHandler tAnswer.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Text = "Cancel DeDupe").SelectMany(Function(o) o.Controls.OfType(Of Button)).Where(Function(b) b.Text.Replace("&", "") = "Yes").ToList().ForEach(Sub(b) b.PerformClick())
                       AddHandler tUser.Tick, Sub()
                                                  ' Waits until the Results box shows that the run is
                                                  ' under way.
                                                  If Not f.Results.Text.StartsWith("Processing") Then Return
                                                  ' Stopped first so this tick acts only once.
                                                  tUser.Stop()
                                                  f.btnCancel.PerformClick()
                                                  f.btnMain.PerformClick()
                                                  ' Asks for a new run while the cancelled one may
                                                  ' still be ending.
                                                  f.btnStartDedupe.PerformClick()
                                              End Sub
                       tAnswer.Start()
                       tUser.Start()
                       ' The timers tick while the run pumps messages, so this call returns only
                       ' after the cancel and the second start are done.
                       f.btnStartDedupe.PerformClick()
                       tAnswer.Stop()
                       ' The idle caption shows that no run is left active.
                       Assert.Equal("DeDupe", f.btnStartDedupe.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub WindowOpensOnMainAndItsTabsSwitchPanels()
        WithWindow(Sub(f)
                       Assert.True(f.pMain.Visible)
                       Assert.Contains("DeDupe 4.1.0.0", f.lblVersion.Text)
                       For Each oTab As Button In {f.btnSettings, f.btnResults, f.btnLog, f.btnMain}
                           oTab.PerformClick()
                           ' Each tab button must show its own panel and hide the other three.
                           Assert.Equal({oTab Is f.btnMain, oTab Is f.btnSettings, oTab Is f.btnResults, oTab Is f.btnLog}, {f.pMain.Visible, f.pSettings.Visible, f.pResults.Visible, f.pLog.Visible})
                       Next
                   End Sub)
        ' After the X button no DeDupe3Interface is left open.
        OnUiThread(Sub() Assert.False(Application.OpenForms.OfType(Of DeDupe3Interface).Any()))
    End Sub

    <Fact>
    Public Sub IncludedExtensionsRunAndTheSkippedCountBecomesClickable()
        Dim sRoot As String = MakeTree()
        WithWindow(Sub(f)
                       f.txtProcessingFolder.Text = sRoot
                       f.DupeAction6.Checked = True
                       f.InclExt.Checked = True
                       ' The trailing line break in the list must not add an empty extension.
                       f.Extensions.Text = "doc" & vbCrLf
                       f.btnStartDedupe.PerformClick()
                       Assert.Equal(1, f.DataGridView2.Rows.Count)
                       ' 12 files minus the 2 .doc files = 10 skipped.
                       Assert.Equal("10", f.FileCountFileListSkipped.Text)
                       ' The hand cursor marks the skipped count as clickable.
                       Assert.Equal(Cursors.Hand, f.FileCountFileListSkipped.Cursor)
                   End Sub)
        ' Action 6 only reports, so every file stays where MakeTree wrote it.
        Assert.Equal(Sorted(Kept, Dupes), FilesIn(sRoot))
    End Sub

    <Fact>
    Public Sub LoadedLogFillsTheGridAndRootsAndItsRelativePathsGetTheirRoot()
        Dim sRoot As String = MakeTree(), sOut As String = ""
        ' Makes a log of a default command line run, with "[Deduped]" as its dupe root.
        RunCli(sOut, "", sRoot, "/pause:no")
        WithWindow(Sub(f)
                       ' The user clicks into the first row's Original cell while the grid fills.
                       AddHandler f.DataGridView2.RowsAdded, Sub(s, e) If e.RowIndex = 0 Then f.DataGridView2.CurrentCell = f.DataGridView2.Rows(0).Cells(1)
                       LoadLog(f, Path.Combine(sRoot, "!dedupelog.txt"))
                       Assert.Equal(6, f.DataGridView2.Rows.Count)
                       ' The selected cell's Tag must still equal its Value after the fill.
                       Assert.Equal(f.DataGridView2.Rows(0).Cells(1).Tag, f.DataGridView2.Rows(0).Cells(1).Value)
                       ' The work root read from the log is shown with a backslash appended.
                       Assert.Equal(sRoot & "\", f.txtWorkRoot.Text)
                       Assert.Equal(Path.Combine(sRoot, "[Deduped]"), f.txtDupeRoot.Text)
                       ' The log's relative dupe paths are joined to that work root.
                       Assert.True(Tips(f, 2).All(Function(t) t.StartsWith(sRoot & "\")))
                       Assert.True(Tips(f, 4).All(Function(t) File.Exists(t)))
                   End Sub)
    End Sub

    <Fact>
    Public Sub ShowHashTickedAtTheStartShowsTheHashColumn()
        Dim sRoot As String = MakeTree(), sOut As String = ""
        RunCli(sOut, "", sRoot, "/pause:no", "/action:6")
        ' Stored before the window opens, so the form reads it at start.
        SaveSetting("DeDuper", "Interface", "ShowHash", "True")
        WithWindow(Sub(f)
                       Assert.True(f.chkShowHash.Checked)
                       LoadLog(f, Path.Combine(sRoot, "!dedupelog.txt"))
                       Assert.True(f.DataGridView2.Columns(5).Visible)
                   End Sub)
    End Sub

    <Fact>
    Public Sub LogLinesWithTwoFourAndFiveFieldsAndTheHeaderLine()
        Dim sLog As String = Path.Combine(Path.GetTempPath(), "dedupe-log-" & Guid.NewGuid().ToString("N") & ".txt")
        ' Two root lines, the column header, a five-field row, a four-field row with an empty
        ' moved-to, then one line without a tab and a three-field line.
        File.WriteAllLines(sLog, {"#WORK ROOT#" & vbTab & "/w/", "#DUPE ROOT#" & vbTab & "/d", "Duplicate" & vbTab & "Original" & vbTab & "Action    " & vbTab & "Moved To" & vbTab & "SHA1",
                                  "a.txt" & vbTab & "sub/a.txt" & vbTab & "Moved" & vbTab & "/a.txt" & vbTab & "F572", "b.txt" & vbTab & "b0.txt" & vbTab & "Deleted" & vbTab, "no tab here", "x" & vbTab & "y" & vbTab & "z"})
        WithWindow(Sub(f)
                       LoadLog(f, sLog)
                       ' Only the five- and four-field lines become rows.
                       Assert.Equal(2, f.DataGridView2.Rows.Count)
                       ' The work root already ends with "/", so each relative path is appended as
                       ' it stands.
                       Assert.Equal({"/w/sub/a.txt", "/w/b0.txt"}, Tips(f, 1))
                       Assert.Equal({"/w/a.txt", "/w/b.txt"}, Tips(f, 2))
                       ' The deleted row has no moved-to field, so its tooltip falls back to the
                       ' dupe root.
                       Assert.Equal({"/a.txt", "/d"}, Tips(f, 4))
                       ' Actions are shown in upper case.
                       Assert.Equal({"MOVED", "DELETED"}, f.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(3).Value))
                       Assert.Equal("F572", f.DataGridView2.Rows(0).Cells(5).Value)
                   End Sub)
    End Sub

    <Fact>
    Public Sub SettingsAreSavedOnQuitAndComeBackAtTheNextStart()
        Dim sRoot As String = MakeTree()
        WithWindow(Sub(f)
                       f.txtProcessingFolder.Text = sRoot
                       ' Choosing action 5 shows the central folder box.
                       f.DupeAction5.Checked = True
                       Assert.True(f.CentralDupeBackFolder.Visible)
                       f.hashAlgo.Text = "MD5"
                       f.iMaxThreads.Value = 7
                       f.ExclExt.Checked = True
                       ' Quit saves the settings that the next window must load.
                       f.btnQuit.PerformClick()
                   End Sub)
        ' A new default instance, which loads the saved settings.
        WithWindow(Sub(f)
                       Assert.Equal(sRoot, f.txtProcessingFolder.Text)
                       Assert.True(f.DupeAction5.Checked)
                       Assert.Equal("MD5", f.hashAlgo.Text)
                       Assert.Equal(7D, f.iMaxThreads.Value)
                       Assert.True(f.ExclExt.Checked)
                       f.DupeAction3.Checked = True
                       ' Leaving action 5 hides the central folder box again.
                       Assert.False(f.CentralDupeBackFolder.Visible)
                       f.ExclExt.Checked = False
                       f.InclExt.Checked = True
                       f.btnQuit.PerformClick()
                   End Sub)
    End Sub

End Class
