' Prepares the form when it loads and handles panel navigation, folder selection, the log grid's
' display and the live progress counters of a dedupe run. The Load handler wires control events,
' fills the button and panel lists that the navigation code walks, and restores saved settings
' from the "DeDuper"/"Interface" section before the user can act. SetPanelButton calls ResetPanel
' to hide every panel, then shows only the clicked button's Tag panel. The grid handlers share the
' LogGridIsUpdating flag, so the edit handlers stand aside while column resizing rewrites cell
' values. InitDedupe zeroes the counters and subscribes UpdateCounters before it fetches the
' dedupe instance.
Imports System.IO

Partial Public Class DeDupe3Interface
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are declared without an As clause, so they are typed Object; Load joins both into the
    ''' version label.
    ''' </summary>
    Public Shared sVersion = "4.1.0.0"
    Public Shared sYear = "2011/12"

    ''' <summary>
    ''' Wiring comes first, then the navigation lists, then settings restore, and the grid handlers
    ''' come last. Restoring settings sets control values, which fires the change handlers already
    ''' attached here.
    ''' </summary>
    Private Sub DeDupe3Interface_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        AddHandler btnQuit.Click, AddressOf btnQuit_Click
        AddHandler btnCancel.Click, AddressOf btnStartDedupe_Click
        AddHandler btnWinMinimize.Click, AddressOf btnWinMinimize_Click
        AddHandler btnWindowsX.Click, AddressOf btnWindowsX_Click
        AddHandler btnLoadLog.Click, AddressOf btnLoadLog_Click
        AddHandler btnCentralDup.Click, AddressOf btnCentralDup_Click
        AddHandler btnBrowseFolder.Click, AddressOf btnBrowseFolder_Click
        AddHandler btnStartDedupe.Click, AddressOf btnStartDedupe_Click
        AddHandler btnReportOut.Click, AddressOf btnReportOut_Click
        AddHandler btnPopSub.Click, AddressOf btnPopSub_Click

        AddHandler txtProcessingFolder.TextChanged, AddressOf txtProcessingFolder_TextChanged
        AddHandler ExclExt.CheckedChanged, AddressOf ExclExt_CheckedChanged
        AddHandler InclSub.CheckedChanged, AddressOf InclSub_CheckedChanged
        AddHandler InclExt.CheckedChanged, AddressOf InclExt_CheckedChanged
        AddHandler chkAutoResults.CheckedChanged, AddressOf chkAutoResults_CheckedChanged
        AddHandler hashAlgo.SelectedIndexChanged, AddressOf hashAlgo_SelectedIndexChanged

        ' All six action radio buttons share one handler, so that handler must work out which
        ' button raised the event.
        AddHandler DupeAction1.CheckedChanged, AddressOf DupeAction_CheckedChanged
        AddHandler DupeAction2.CheckedChanged, AddressOf DupeAction_CheckedChanged
        AddHandler DupeAction3.CheckedChanged, AddressOf DupeAction_CheckedChanged
        AddHandler DupeAction4.CheckedChanged, AddressOf DupeAction_CheckedChanged
        AddHandler DupeAction5.CheckedChanged, AddressOf DupeAction_CheckedChanged
        AddHandler DupeAction6.CheckedChanged, AddressOf DupeAction_CheckedChanged
        AddHandler Timer1.Tick, AddressOf timer1_tick

        AddHandler pTabs.MouseDown, AddressOf pTabs_MouseDown
        AddHandler pTabs.MouseUp, AddressOf pTabs_MouseUp

        ' Each navigation button carries its panel in Tag. ResetPanel and SetPanelButton cast Tag
        ' to Panel, so every button in lstNavPanels needs one.
        btnMain.Tag = pMain
        btnSettings.Tag = pSettings
        btnResults.Tag = pResults
        btnLog.Tag = pLog
        lstNavPanels = New List(Of Button)
        lstNavPanels.Add(btnMain)
        lstNavPanels.Add(btnSettings)
        lstNavPanels.Add(btnResults)
        lstNavPanels.Add(btnLog)

        AddHandler btnMain.Click, AddressOf SetPanelButton
        AddHandler btnSettings.Click, AddressOf SetPanelButton
        AddHandler btnResults.Click, AddressOf SetPanelButton
        AddHandler btnLog.Click, AddressOf SetPanelButton
        AddHandler hashAlgo.SelectedIndexChanged, AddressOf hashAlgo_SelectedIndexChanged

        AddHandler chkShowHash.CheckedChanged, AddressOf chkShowHash_CheckedChanged
        AddHandler btnDelete.Click, AddressOf btnDelete_Click
        AddHandler btnRestore.Click, AddressOf btnRestore_Click


        ' Both root text boxes share one click handler.
        AddHandler txtWorkRoot.Click, AddressOf txtRoot_Click
        AddHandler txtDupeRoot.Click, AddressOf txtRoot_Click

        'set version and year
        lblVersion.Text = "DeDupe " & sVersion & " by Example Dev " & sYear

        ' This is called directly with btnMain as sender, so the form opens on the main panel with
        ' the other three hidden.
        SetPanelButton(btnMain, EventArgs.Empty)
        lblExt.Text = "Enter Extensions (without the ""."")" & vbCrLf & "One Extension per Line"

        ' The folder array starts with one slot, and subfolders count as not yet gathered.
        ReDim sFolders(0)
        bSubFoldersPopulated = False
        ' This default uses the processing folder text before the saved value is restored, and the
        ' saved CentralDupeBackFolder setting can replace it.
        CentralDupeBackFolder.Text = Path.Combine(txtProcessingFolder.Text, "[Deduped]")

        'populate list of Actions for Dupes
        DAction = New List(Of RadioButton)
        DInclExcl = New List(Of RadioButton)
        ' List order matters: index n holds the button for action value n+1. Load reads it as
        ' DAction(iDupeAction - 1).
        DAction.Add(DupeAction1)
        DAction.Add(DupeAction2)
        DAction.Add(DupeAction3)
        DAction.Add(DupeAction4)
        DAction.Add(DupeAction5)
        DAction.Add(DupeAction6)
        DInclExcl.Add(InclExt)
        DInclExcl.Add(ExclExt)

        ButtonList = New List(Of Button)
        ButtonList.Add(btnPopSub)
        ButtonList.Add(btnReportOut)
        ButtonList.Add(btnCentralDup)
        ButtonList.Add(btnLoadLog)
        ButtonList.Add(btnBrowseFolder)
        ButtonList.Add(btnQuit)

        ' The enum value is the default, and a saved value overrides it. A saved 3 checks
        ' DupeAction3. A value outside 1 to 6 makes the list index throw.
        iDupeAction = DeDuper.DupeAction.MoveToLocalSubDirOnly
        iDupeAction = CInt(GetSetting("DeDuper", "Interface", "iDupeAction", CStr(iDupeAction)))
        DAction(iDupeAction - 1).Checked = True
        ' The panel's Tag keeps the current action number alongside the checked button.
        pDupeAction.Tag = iDupeAction
        CheckDupeAction5()

        ' A value of 1 selects InclExt and 2 selects ExclExt, matching their order in DInclExcl.
        iInclExcl = 1
        iInclExcl = CInt(GetSetting("DeDuper", "Interface", "iInclExcl", CStr(iInclExcl)))
        DInclExcl(iInclExcl - 1).Checked = True
        pInclExcl.Tag = iInclExcl

        ' Each GetSetting falls back to the control's current value, so the first run keeps the
        ' designer or derived text.
        CentralDupeBackFolder.Text = GetSetting("DeDuper", "Interface", "CentralDupeBackFolder", CentralDupeBackFolder.Text)
        ResultTextFileOutputPath.Text = GetSetting("DeDuper", "Interface", "ResultTextFileOutputPath", ResultTextFileOutputPath.Text)
        Extensions.Text = GetSetting("DeDuper", "Interface", "Extensions", Extensions.Text)
        InclSub.Checked = CBool(GetSetting("DeDuper", "Interface", "InclSub", CStr(InclSub.Checked)))
        ' Changing this text raises TextChanged, whose handler was attached above.
        txtProcessingFolder.Text = GetSetting("DeDuper", "Interface", "ProcessingFolder", txtProcessingFolder.Text)
        chkAutoResults.Checked = CBool(GetSetting("DeDuper", "Interface", "chkAutoResults", CStr(chkAutoResults.Checked)))
        hashAlgo.Text = GetSetting("DeDuper", "Interface", "HashAlgo", "SHA1")
        iMaxThreads.Value = CInt(GetSetting("DeDuper", "Interface", "NumThreads", "50"))

        EnableDebug.Checked = CBool(GetSetting("DeDuper", "Interface", "Debug", CStr(EnableDebug.Checked)))
        chkShowHash.Checked = CBool(GetSetting("DeDuper", "Interface", "ShowHash", CStr(chkShowHash.Checked)))
        ' The flag mirrors the restored checkbox so the hash column state is known before the grid
        ' is filled.
        bShowHashColumn = chkShowHash.Checked

        ' An empty saved algorithm name falls back to SHA1.
        If hashAlgo.Text = "" Then hashAlgo.Text = "SHA1"

        AddHandler DataGridView2.CellBeginEdit, AddressOf GridValueEditStart
        AddHandler DataGridView2.CellEndEdit, AddressOf GridValueEditEnd
        AddHandler DataGridView2.ColumnWidthChanged, AddressOf GridColumnWidthChanged
        AddHandler DataGridView2.SelectionChanged, AddressOf GridSelectionChanged

        ' With the flag cleared, the grid edit handlers act normally.
        LogGridIsUpdating = False
    End Sub

    Private Sub btnBrowseFolder_Click(sender As System.Object, e As System.EventArgs)
        Dim iOKPressed = 0
        ' The dialog starts at the current folder only when that folder still exists on disk.
        If txtProcessingFolder.Text <> "" AndAlso My.Computer.FileSystem.DirectoryExists(txtProcessingFolder.Text) Then FolderBrowserDialog1.SelectedPath = txtProcessingFolder.Text
        FolderBrowserDialog1.Description = "Select the Folder to process."
        FolderBrowserDialog1.ShowNewFolderButton = False
        'only get a single folder
        iOKPressed = CInt(FolderBrowserDialog1.ShowDialog())
        If iOKPressed = DialogResult.OK Then
            ' The central folder follows the new selection unless bCentralSelected is set.
            ' Choosing C:\Data gives C:\Data\[Deduped].
            txtProcessingFolder.Text = Me.FolderBrowserDialog1.SelectedPath
            'if bCentralSelected set, otherwise reset to below processing folder
            If Not bCentralSelected Then CentralDupeBackFolder.Text = Path.Combine(txtProcessingFolder.Text, "[Deduped]")
        End If

    End Sub

    ''' <summary>
    ''' The Restore and Delete buttons appear only while at least one log row is selected.
    ''' </summary>
    Public Sub GridSelectionChanged(sender As Object, e As EventArgs)

        'show or hide and/or relocate controls for log entries
        If CType(sender, DataGridView).SelectedRows.Count = 0 Then
            btnRestore.Visible = False
            btnDelete.Visible = False
        Else
            btnRestore.Visible = True
            btnDelete.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' After any edit, the cell goes back to the shortened text that GridColumnWidthChanged stored
    ''' in Tag, so edits never persist.
    ''' </summary>
    Public Sub GridValueEditEnd(sender As Object, e As DataGridViewCellEventArgs)

        If LogGridIsUpdating Then Return

        'reset cell value to original value stored in tag
        CType(sender, DataGridView).Rows(e.RowIndex).Cells(e.ColumnIndex).Value = CStr(CType(sender, DataGridView).Rows(e.RowIndex).Cells(e.ColumnIndex).Tag)

    End Sub

    ''' <summary>
    ''' When editing starts, the cell shows the full path kept in ToolTipText, so the whole value
    ''' can be read or copied.
    ''' </summary>
    Public Sub GridValueEditStart(sender As Object, e As DataGridViewCellCancelEventArgs)

        If LogGridIsUpdating Then Return

        CType(sender, DataGridView).Rows(e.RowIndex).Cells(e.ColumnIndex).Value = CType(sender, DataGridView).Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText

    End Sub

    ''' <summary>
    ''' This refits the path columns 1, 2 and 4 to the new width. Suppose the tip is
    ''' C:\Work\a\b\f.txt and the work root is C:\Work, which is 7 characters long. Dropping 7
    ''' characters leaves \a\b\f.txt, and path ellipsis may shorten that to \a\...\f.txt.
    ''' </summary>
    Public Sub GridColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs)

        If (e.Column.Index = 1 Or e.Column.Index = 2 Or e.Column.Index = 4) And Not LogGridIsUpdating And CType(sender, DataGridView).Rows.Count > 0 Then
            ' While the flag is set, both edit handlers and this handler return at once.
            LogGridIsUpdating = True
            Dim oRow As DataGridViewRow
            Dim sValue As String
            Dim sTip As String
            For i = 0 To CType(sender, DataGridView).Rows.Count - 1
                oRow = CType(sender, DataGridView).Rows(i)
                With oRow
                    sValue = ""
                    sTip = .Cells(e.Column.Index).ToolTipText
                    ' This drops as many leading characters as the root text has. Columns 1 and 2
                    ' use the work root, and column 4 uses the dupe root.
                    If e.Column.Index = 1 Or e.Column.Index = 2 Then If txtWorkRoot.Text <> "" Then sTip = Microsoft.VisualBasic.Right(sTip, sTip.Length - txtWorkRoot.Text.Length)
                    If e.Column.Index = 4 Then If txtDupeRoot.Text <> "" Then sTip = Microsoft.VisualBasic.Right(sTip, sTip.Length - txtDupeRoot.Text.Length)
                    ' ModifyString writes the shortened text into the buffer of the string it
                    ' receives, so a separate copy keeps sTip intact.
                    sValue = String.Copy(sTip)
                    TextRenderer.MeasureText(sValue, If(.Cells(e.Column.Index).Style.Font, CType(sender, DataGridView).Font), New Size(CType(sender, DataGridView).Columns(e.Column.Index).Width, oRow.Height), TextFormatFlags.ModifyString Or TextFormatFlags.PathEllipsis)
                    ' The shortened text can end in a null character, so only the part before the
                    ' first null is kept.
                    If sValue.IndexOf(vbNullChar) >= 0 Then
                        sTip = sValue.Substring(0, sValue.IndexOf(vbNullChar))
                    Else
                        sTip = sValue
                    End If
                    .Cells(e.Column.Index).Value = sTip
                    ' Tag keeps the shortened display value, which GridValueEditEnd restores after
                    ' an edit.
                    .Cells(e.Column.Index).Tag = .Cells(e.Column.Index).Value
                End With
            Next
            LogGridIsUpdating = False
        End If
    End Sub

    ''' <summary>
    ''' This restores every navigation button to the unselected flat gray look and hides its panel.
    ''' </summary>
    Private Sub ResetPanel()

        For Each oButton In lstNavPanels
            oButton.ForeColor = Color.Gray
            oButton.BackColor = Color.LightGray
            oButton.BackgroundImage = Nothing
            oButton.FlatStyle = FlatStyle.Flat
            oButton.FlatAppearance.BorderColor = Color.Black
            oButton.FlatAppearance.BorderSize = 1
            oButton.FlatAppearance.MouseDownBackColor = Color.FromArgb(128, 255, 128)
            oButton.FlatAppearance.MouseOverBackColor = Color.FromArgb(255, 255, 192)
            oButton.BackgroundImageLayout = ImageLayout.None
            CType(oButton.Tag, Panel).Visible = False
        Next

    End Sub

    ''' <summary>
    ''' The clicked button gets the tiled background and standard style, and only its panel is made
    ''' visible.
    ''' </summary>
    Private Sub SetPanelButton(sender As Object, e As EventArgs)

        Dim oButton As Button

        oButton = DirectCast(sender, Button)

        ResetPanel()

        oButton.BackgroundImage = My.Resources.BG25pxg
        oButton.BackgroundImageLayout = ImageLayout.Tile
        oButton.BackColor = Color.Black
        oButton.ForeColor = Color.Black
        oButton.FlatStyle = FlatStyle.Standard

        CType(oButton.Tag, Panel).Visible = True


        ' The show-hash checkbox is visible only while the Results panel is showing.
        If pResults.Visible Then chkShowHash.Visible = True Else chkShowHash.Visible = False
    End Sub

    ''' <summary>
    ''' When called from a worker thread, this queues itself onto the UI thread with BeginInvoke and
    ''' returns. The queued call then copies each count from the ItemCounts sender into its label.
    ''' </summary>
    Private Sub UpdateCounters(sender As Object)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New UpdateCountersDelegate(AddressOf UpdateCounters), New Object() {sender})
        Else
            FileCountFileListAdded.Text = CStr(CType(sender, DeDuper.ItemCounts).FileCountFileListAdded)
            FileCountFileListSkipped.Text = CStr(CType(sender, DeDuper.ItemCounts).FileCountFileListSkipped)
            FileCountUniqueSize.Text = CStr(CType(sender, DeDuper.ItemCounts).FileCountUniqueSize)
            FileCountHashError.Text = CStr(CType(sender, DeDuper.ItemCounts).FileCountHashError)
            FileCountHashCalced.Text = CStr(CType(sender, DeDuper.ItemCounts).FileCountHashCalced)
            FileCountCheckedForDupes.Text = CStr(CType(sender, DeDuper.ItemCounts).FileCountCheckedForDupes)
            FileCountDuplicates.Text = CStr(CType(sender, DeDuper.ItemCounts).FileCountDuplicates)
            FileCountDupeFinalizeError.Text = CStr(CType(sender, DeDuper.ItemCounts).FileCountDupeFinalizeError)
        End If


    End Sub

    ''' <summary>
    ''' Removing the handler first means the AddHandler in InitDedupe leaves one subscription, so
    ''' each update is handled once.
    ''' </summary>
    Private Sub ResetCounters()
        RemoveHandler DeDuper.EventHandlers.CountUpdates, AddressOf UpdateCounters
        FileCountFileListAdded.Text = "0"
        FileCountCheckedForDupes.Text = "0"
        FileCountHashCalced.Text = "0"
        FileCountUniqueSize.Text = "0"
        FileCountDuplicates.Text = "0"
        FileCountFileListSkipped.Text = "0"
        FileCountHashError.Text = "0"
        FileCountDupeFinalizeError.Text = "0"

    End Sub

    ''' <summary>
    ''' Call this before each run: it clears the counters, reattaches the count handler, gets the
    ''' dedupe instance and empties the results text.
    ''' </summary>
    Private Sub InitDedupe()

        ResetCounters()
        AddHandler DeDuper.EventHandlers.CountUpdates, AddressOf UpdateCounters

        oDeduper = Nothing
        oDeduper = DeDuper.Dedupe.GetInstance

        Results.Text = ""

    End Sub
End Class
