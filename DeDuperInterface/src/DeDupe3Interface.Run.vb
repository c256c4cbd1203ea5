' Runs a dedupe from the form's settings and shows its outcome. The start handler copies the
' folder, action, extension, thread and priority choices into oDeduper, starts it, and waits in a
' message-pumping loop. It then passes the deduper's item list to ProcessDeDupeFileList, which
' fills the result grid with shortened paths and full-path tooltips. The subfolder priority grid
' is built by btnPopSub_Click through the recursive ProcessFolders walk, and it must be filled
' before a run reads its hidden full-path column. bRunning and oDeduper are shared between a run
' and a re-entrant cancel click, and SaveToolSettings stores the choices before each start-button
' click and on quit.
Option Strict Off
Option Explicit On

Imports System.Text.RegularExpressions
Imports DeDuper

Partial Public Class DeDupe3Interface
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler both starts and cancels. With bRunning False it configures and runs a whole
    ''' dedupe. While that run's polling loop pumps messages, a second click re-enters here with
    ''' bRunning True and only asks the deduper to cancel. The first call then sees the run end,
    ''' shows whatever results exist and releases oDeduper.
    ''' </summary>
    Private Sub btnStartDedupe_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Settings are written before every start or cancel, so the choices made for a run are
        ' kept even when it is cancelled.
        SaveToolSettings()
        If bRunning = False Then
            ' A cancelled run keeps oDeduper until its polling below has ended. A start click
            ' before then is ignored, or the new run would drop the deduper the old one polls.
            If oDeduper IsNot Nothing Then Exit Sub
            lblMsg.Text = "Dedupe Started"
            ' The skip list is cleared so a previous run's skipped files are never offered for
            ' this one.
            sSkipList = ""
            bRunning = True
            btnCancel.Visible = True
            SetPanelButton(btnResults, System.EventArgs.Empty)
            btnStartDedupe.Text = "Cancel"
            Dim tButton As Button
            ' Every button in ButtonList is disabled for the run and re-enabled on each way out
            ' below, so the settings they open cannot change mid-run.
            For Each tButton In ButtonList
                tButton.Enabled = False
            Next tButton
            Me.Cursor = Cursors.WaitCursor
            ' DoEvents lets the wait cursor and new captions paint before InitDedupe, which the
            ' following lines rely on to have created oDeduper.
            Application.DoEvents()
            InitDedupe()
            Dim iItmCount As Integer = 0
            oDeduper.MaxThreadsCount = CInt(iMaxThreads.Value)

            ' A folder that does not exist skips the whole run: the buttons are restored and
            ' nothing is written to Results.
            If IO.Directory.Exists(txtProcessingFolder.Text) Then
                Results.Text = "Processing " & txtProcessingFolder.Text & vbCrLf
                If chkAutoResults.Checked Then
                    ' With auto results checked, the log goes to "!dedupelog.txt" inside the
                    ' processed folder, and the path box is ignored.
                    oDeduper.ResultTextFileOutputPath = IO.Path.Combine(txtProcessingFolder.Text, "!dedupelog.txt")
                Else
                    oDeduper.ResultTextFileOutputPath = ResultTextFileOutputPath.Text
                End If
                Dim sFolder As String = txtProcessingFolder.Text
                Dim Folder As String = ""
                If Not IO.Path.IsPathRooted(sFolder) Then
                    Folder = System.IO.Path.GetFullPath(sFolder)
                Else
                    Folder = sFolder
                End If
                If Strings.Right(Folder, 1) <> "\" Then Folder = Folder & "\"
                oDeduper.DeDupingAction = iDupeAction
                ' The central backup folder is passed only for the mirror-subfolder action, and
                ' every other action gets an empty string. CheckDupeAction5 follows the same rule
                ' and hides that folder box for the other actions.
                If iDupeAction = DupeAction.MoveToMirrorSubDirsStruct Then
                    oDeduper.CentralDupeBackupFolder = CentralDupeBackFolder.Text
                Else
                    oDeduper.CentralDupeBackupFolder = ""
                End If
                If Extensions.Text <> "" Then
                    ' A trailing vbCrLf makes the split always end with an empty element, which
                    ' the loop bound UBound - 1 drops. For example "jpg" & vbCrLf & "png" splits
                    ' into {"jpg","png",""} and the loop reads indexes 0 and 1. Lines that are
                    ' blank after trimming are skipped.
                    Dim sExt As String() = Split(Extensions.Text & vbCrLf, vbCrLf)
                    ExtList = New ArrayList
                    For iItmCount = 0 To UBound(sExt) - 1
                        If Trim(sExt(iItmCount)) <> "" Then ExtList.Add(Trim(sExt(iItmCount)))
                    Next
                    ' The one list goes to either the included or the excluded extensions,
                    ' depending on InclExt. With an empty box, neither property is set here.
                    If InclExt.Checked Then
                        oDeduper.IncludedExtensions = ExtList
                    Else
                        oDeduper.ExcludedExtensions = ExtList
                    End If
                End If
                ' The priorities below are read from the subfolder grid, so that grid is filled
                ' first if it has not been filled yet.
                If InclSub.Checked And bSubFoldersPopulated = False Then
                    btnPopSub_Click(Nothing, System.EventArgs.Empty)
                    bSubFoldersPopulated = True
                End If
                ' The flag stays True from here until the result grid has been refilled below.
                LogGridIsUpdating = True
                DataGridView2.Rows.Clear()
                Application.DoEvents()
                Dim FolderPriorities() As FolderPrio
                ' Priorities are sent only when subfolders are included and at least one was
                ' found. The array has iNumFolders slots while the loop runs over grid rows, so
                ' both counts must match; btnPopSub_Click gives one row per found folder. Column 2
                ' is the hidden full path, because column 0 holds only shortened display text.
                If InclSub.Checked = True And iNumFolders > 0 Then
                    ReDim FolderPriorities(iNumFolders - 1)
                    For iItmCount = 0 To DataGridView1.Rows.Count - 1
                        FolderPriorities(iItmCount).Folder = String.Copy(DataGridView1.Rows(iItmCount).Cells(2).Value)
                        FolderPriorities(iItmCount).Priority = DataGridView1.Rows(iItmCount).Cells(1).Value
                    Next
                    oDeduper.FolderPrioritiesList = FolderPriorities
                End If
                oDeduper.Debug = EnableDebug.Checked
                sUseAlgo = hashAlgo.Text
                oDeduper.DedupeFilesInFolder(txtProcessingFolder.Text, InclSub.Checked, sUseAlgo)
                ' Waits until isRunning turns False, checking every 100 ms. DoEvents keeps the
                ' form responsive and lets a cancel click re-enter the handler meanwhile.
                Do While oDeduper.isRunning = True
                    System.Threading.Thread.Sleep(100)
                    Application.DoEvents()
                Loop
                FileCountCheckedForDupes.Text = oDeduper.FileCountFileListAdded
                FileCountDuplicates.Text = oDeduper.FileCountDuplicates
                Dim DeDupeList As DeDuper.DedupeItem() = oDeduper.DedupeFilesList
                sSkipList = oDeduper.SkippedFiles
                If oDeduper.FileCountDupeFinalizeError > 0 Then
                    ' Space(30) with every space replaced gives a 30-dash rule under the error
                    ' heading.
                    Results.Text = Results.Text & oDeduper.FileCountDupeFinalizeError.ToString & " Errors During Dupe Processing:" & vbCrLf & Replace(Space(30), " ", "-", , , CompareMethod.Text) & vbCrLf & oDeduper.ErrorProcDupe & vbCrLf
                End If
                txtWorkRoot.Text = oDeduper.WorkRoot
                txtDupeRoot.Text = oDeduper.DupeRoot
                ' The work and dupe roots are passed so that tooltips for relative paths in the
                ' list can be given a full prefix.
                ProcessDeDupeFileList(DeDupeList, oDeduper.WorkRoot, oDeduper.DupeRoot)
                LogGridIsUpdating = False
                Results.Text = Results.Text & "done!" & vbCrLf & oDeduper.ResultTextFileOutputPath
                bRunning = False
                btnCancel.Visible = False
                btnStartDedupe.Text = "DeDupe"
                Dim tButton2 As Button
                For Each tButton2 In ButtonList
                    tButton2.Enabled = True
                Next tButton2
            Else
                bRunning = False
                btnCancel.Visible = False
                btnStartDedupe.Text = "DeDupe"
                Dim tButton2 As Button
                For Each tButton2 In ButtonList
                    tButton2.Enabled = True
                Next tButton2
            End If
            ' Both the finished run and the missing-folder case reach here. Releasing oDeduper is
            ' what lets the guard above accept the next start.
            lblMsg.Text = "Dedupe Finished"
            oDeduper = Nothing
        Else
            ' This branch is reached only by a click made while the running call polls. The
            ' buttons are reset at once, but oDeduper stays set until that loop sees the deduper
            ' stop.
            If MsgBox("Are you sure that you want to cancel the current process?", vbYesNo, "Cancel DeDupe") = vbYes Then
                oDeduper.CancelProcessing()
                bRunning = False
                btnCancel.Visible = False
                btnStartDedupe.Text = "DeDupe"
                Dim tButton2 As Button
                For Each tButton2 In ButtonList
                    tButton2.Enabled = True
                Next tButton2
                lblMsg.Text = "Dedupe Cancelled"
            End If
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' Under Option Strict Off the label text is compared to 0 as a number. The handler is
        ' always removed before it is added, so GetSkipList is attached at most once however many
        ' runs finish, and a single click never shows the prompt twice.
        If FileCountFileListSkipped.Text = 0 Then
            FileCountFileListSkipped.Cursor = Cursors.Default
            RemoveHandler FileCountFileListSkipped.Click, AddressOf GetSkipList
        Else
            FileCountFileListSkipped.Cursor = Cursors.Hand
            RemoveHandler FileCountFileListSkipped.Click, AddressOf GetSkipList
            AddHandler FileCountFileListSkipped.Click, AddressOf GetSkipList
        End If
    End Sub

    ''' <summary>
    ''' Fills the result grid with one row per item: a zero-padded number, then the original,
    ''' duplicate, action, moved-to path and hash. Each path cell shows a copy shortened with an
    ''' ellipsis to fit its column, while its tooltip keeps the full path, prefixed with a root
    ''' where needed. The list is typed Object, so length and indexing are resolved at run time.
    ''' </summary>
    Sub ProcessDeDupeFileList(ByVal DedupeFilesList As Object, Optional ByVal workroot As String = "", Optional ByVal duperoot As String = "")
        DataGridView2.Rows.Clear()
        Application.DoEvents()
        Dim iRows As Integer = 0
        Dim ColWidth As Integer = DataGridView2.Width - 350
        Dim griStyle As DataGridViewCellStyle = New DataGridViewCellStyle
        Dim iCount As Integer = 0
        Dim tDedupeItem As DeDuper.DedupeItem
        DataGridView2.EditMode = DataGridViewEditMode.EditOnEnter
        ' The digit count of the list length sizes both the number column and its padding. For
        ' example, 250 items give 3, so rows read "001" to "250".
        Dim iDigits As Integer = DedupeFilesList.length.ToString.Length 'Get number of digits for list length
        Dim tstr As String = ""
        If DedupeFilesList.length > 0 Then
            If bShowHashColumn = True Then
                DataGridView2.Columns(5).Visible = True
            Else
                DataGridView2.Columns(5).Visible = False
            End If
            DataGridView2.Columns(0).ValueType = GetType(System.Int32)
            DataGridView2.Columns(1).ValueType = GetType(System.String)
            DataGridView2.Columns(2).ValueType = GetType(System.String)
            DataGridView2.Columns(3).ValueType = GetType(System.String)
            DataGridView2.Columns(4).ValueType = GetType(System.String)
            DataGridView2.Columns(5).ValueType = GetType(System.String)
            For iCount = 0 To DedupeFilesList.length - 1
                tDedupeItem = DedupeFilesList(iCount)
                Dim UserRow As New DataGridViewRow()
                UserRow.CreateCells(DataGridView2)
                ' Mono draws no text in a row too low for its whole line, so rows get the font's room.
                UserRow.Height = DataGridView2.RowsDefaultCellStyle.Font.Height + 8
                ' An item without a hash ends the listing, so neither it nor any later item gets a
                ' row.
                If tDedupeItem.Hash Is Nothing Then
                    Exit For
                End If
                ' Column sizes are set once, from the first item, each at least its MinimumWidth.
                ' Every hash is assumed to be as long as the first one; a 64-character hash gives
                ' 64*8+16 = 528 px.
                If iCount = 0 Then
                    DataGridView2.Columns(0).Width = Math.Max((8 * iDigits) + 16, DataGridView2.Columns(0).MinimumWidth)
                    DataGridView2.Columns(3).Width = 65
                    DataGridView2.Columns(5).Width = Math.Max((tDedupeItem.Hash.Length * 8) + 16, DataGridView2.Columns(5).MinimumWidth)
                    ' Grid width minus the number and action columns and a 50 px margin is split
                    ' in thirds among the three path columns. The hash column is not counted,
                    ' hence both scroll bars. Example: width 1000 with a 40 px number column gives
                    ' 1000 - 40 - 65 - 50 = 845, and each third, 281.67, rounds to 282 as an
                    ' Integer.
                    Dim tColWidth As Integer = DataGridView2.Width - DataGridView2.Columns(0).Width - DataGridView2.Columns(3).Width - 50
                    DataGridView2.Columns(1).Width = tColWidth / 3
                    DataGridView2.Columns(2).Width = tColWidth / 3
                    DataGridView2.Columns(4).Width = tColWidth / 3
                    DataGridView2.Columns(0).Resizable = DataGridViewTriState.False
                    DataGridView2.Columns(3).Resizable = DataGridViewTriState.False
                    DataGridView2.Columns(5).Resizable = DataGridViewTriState.False
                    DataGridView2.ScrollBars = ScrollBars.Both
                End If
                With UserRow
                    ' Pads with iDigits zeros and then keeps the rightmost iDigits characters.
                    ' With iDigits 3 and the seventh item, "000" & 7 = "0007" becomes "007".
                    .Cells(0).Value = Strings.Right(Replace(Space(iDigits), " ", "0", , , CompareMethod.Text) & (iCount + 1), iDigits)
                    .Cells(0).ReadOnly = True
                    .Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Cells(0).Style.BackColor = Drawing.Color.FromArgb(255, 0, 0, 255)
                    .Cells(0).Style.ForeColor = Drawing.Color.White()
                    ' The number, action and hash cells all use the grid font 3 points smaller.
                    .Cells(0).Style.Font = New Font(DataGridView2.DefaultCellStyle.Font.FontFamily, DataGridView2.DefaultCellStyle.Font.Size - 3, FontStyle.Bold)
                    ' This matches absolute paths: a \\server\share UNC root, a drive letter, or on
                    ' Unix a leading "/", with "\" or "/" between the parts. A path that does not
                    ' match is treated as relative, and the tooltip gets the work or dupe root
                    ' prefixed.
                    Dim r As New Regex("^((\\\\[a-zA-Z0-9-]+\\[a-zA-Z0-9`~!@#$%^&(){}'._-]+([ ]+[a-zA-Z0-9`~!@#$%^&(){}'._-]+)*)|([a-zA-Z]:)|(?=/))([\\/][^ \\/:*?""<>|]+([ ]+[^ \\/:*?""<>|]+)*)*[\\/]?$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                    ' The tooltip is taken from the full value before the text is shortened below.
                    .Cells(1).ToolTipText = String.Copy(tDedupeItem.Original)
                    If r.IsMatch(tDedupeItem.Original) = False And workroot <> "" Then .Cells(1).ToolTipText = workroot & .Cells(1).ToolTipText
                    tstr = String.Copy(tDedupeItem.Original)
                    ' With ModifyString, MeasureText rewrites tstr in place into the
                    ' ellipsis-shortened path that fits the column width and row height; the
                    ' returned size is not used. The rewritten text can be followed by a null
                    ' character, so only the part before the first null is kept.
                    TextRenderer.MeasureText(tstr, If(UserRow.Cells(1).Style.Font, DataGridView2.Font), New Size(DataGridView2.Columns(1).Width, UserRow.Height), TextFormatFlags.PathEllipsis Or TextFormatFlags.ModifyString)
                    If tstr.IndexOf(vbNullChar) >= 0 Then
                        tDedupeItem.Original = tstr.Substring(0, tstr.IndexOf(vbNullChar))
                    Else
                        tDedupeItem.Original = tstr
                    End If
                    ' The shortened path is both shown and kept in Tag, so the full path exists
                    ' only in the tooltip.
                    .Cells(1).Value = tDedupeItem.Original
                    .Cells(1).Tag = .Cells(1).Value
                    .Cells(2).ToolTipText = String.Copy(tDedupeItem.Duplicate)
                    If r.IsMatch(tDedupeItem.Duplicate) = False And workroot <> "" Then .Cells(2).ToolTipText = workroot & .Cells(2).ToolTipText
                    tstr = String.Copy(tDedupeItem.Duplicate)
                    TextRenderer.MeasureText(tstr, If(UserRow.Cells(2).Style.Font, DataGridView2.Font), New Size(DataGridView2.Columns(2).Width, UserRow.Height), TextFormatFlags.PathEllipsis Or TextFormatFlags.ModifyString)
                    If tstr.IndexOf(vbNullChar) >= 0 Then
                        tDedupeItem.Duplicate = tstr.Substring(0, tstr.IndexOf(vbNullChar))
                    Else
                        tDedupeItem.Duplicate = tstr
                    End If
                    .Cells(2).Value = tDedupeItem.Duplicate
                    .Cells(2).Tag = .Cells(2).Value
                    .Cells(3).Value = tDedupeItem.Action
                    .Cells(3).ReadOnly = True
                    .Cells(3).Style.BackColor = Drawing.Color.FromArgb(255, 220, 220, 220)
                    .Cells(3).Style.Font = New Font(DataGridView2.DefaultCellStyle.Font.FontFamily, DataGridView2.DefaultCellStyle.Font.Size - 3, DataGridView2.DefaultCellStyle.Font.Style)
                    .Cells(4).ToolTipText = String.Copy(tDedupeItem.MovedTo)
                    ' A log cuts the central folder, which has no closing separator, from MovedTo, so
                    ' on Unix its relative "/name" looks absolute: it gets the dupe root too when
                    ' that names a file.
                    If (r.IsMatch(tDedupeItem.MovedTo) = False Or System.IO.File.Exists(duperoot & tDedupeItem.MovedTo)) And duperoot <> "" Then .Cells(4).ToolTipText = duperoot & .Cells(4).ToolTipText
                    tstr = String.Copy(tDedupeItem.MovedTo)
                    TextRenderer.MeasureText(tstr, If(UserRow.Cells(4).Style.Font, DataGridView2.Font), New Size(DataGridView2.Columns(4).Width, UserRow.Height), TextFormatFlags.PathEllipsis Or TextFormatFlags.ModifyString)
                    If tstr.IndexOf(vbNullChar) >= 0 Then
                        tDedupeItem.MovedTo = tstr.Substring(0, tstr.IndexOf(vbNullChar))
                    Else
                        tDedupeItem.MovedTo = tstr
                    End If
                    .Cells(4).Value = tDedupeItem.MovedTo
                    .Cells(4).Tag = .Cells(4).Value
                    ' The moved-to text turns red whenever no file exists at its full tooltip
                    ' path, which includes an empty MovedTo.
                    If System.IO.File.Exists(.Cells(4).ToolTipText) = False Then
                        .Cells(4).Style.ForeColor = Drawing.Color.FromArgb(255, 200, 0, 0)
                    End If
                    .Cells(5).Value = String.Copy(tDedupeItem.Hash)
                    .Cells(5).ReadOnly = True
                    .Cells(5).Style.BackColor = Drawing.Color.FromArgb(255, 220, 220, 220)
                    .Cells(5).Style.Font = New Font(DataGridView2.DefaultCellStyle.Font.FontFamily, DataGridView2.DefaultCellStyle.Font.Size - 3, DataGridView2.DefaultCellStyle.Font.Style)
                End With
                ' Each row is added and then messages are pumped, so a long list appears row by
                ' row and the form stays responsive.
                iRows = DataGridView2.Rows.Add(UserRow)
                Application.DoEvents()
            Next iCount
        End If
    End Sub

    ''' <summary>
    ''' Attached to the skipped-count label only while that count is not zero. It appends the list
    ''' under a 30-dash rule to Results and switches to the log panel. Nothing happens when the list
    ''' is empty or the answer is No.
    ''' </summary>
    Private Sub GetSkipList(ByVal sender As Object, ByVal e As System.EventArgs)
        If sSkipList = "" Then Exit Sub
        If MsgBox("Are you sure that you want to see the skipped files list?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Get Skipped Files List") = MsgBoxResult.Yes Then
            With Results
                .Text = .Text & "Skipped Files List" & vbCrLf & Replace(Space(30), " ", "-", , , CompareMethod.Text) & vbCrLf & sSkipList & vbCrLf
            End With
            SetPanelButton(btnLog, System.EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' The central folder label, box and browse button are shown only for the mirror-subfolder
    ''' action. That is the one action for which the start handler passes the folder on.
    ''' </summary>
    Private Sub CheckDupeAction5()
        If iDupeAction = DupeAction.MoveToMirrorSubDirsStruct Then
            lblCentralDup.Visible = True
            CentralDupeBackFolder.Visible = True
            btnCentralDup.Visible = True
        Else
            lblCentralDup.Visible = False
            CentralDupeBackFolder.Visible = False
            btnCentralDup.Visible = False
        End If
    End Sub
    Private Sub DupeAction_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The sender is read late-bound, and only a sender whose checked is True acts, since
        ' CheckedChanged is also raised on unchecking. Its Tag holds the action value, and
        ' pDupeAction.Tag stores the same value as an Integer.
        If sender.checked = True Then
            iDupeAction = sender.tag
            pDupeAction.Tag = CInt(sender.tag)
            CheckDupeAction5()
        End If
    End Sub

    ''' <summary>
    ''' The dialog opens at the current folder when that folder exists. With ShowNewFolderButton
    ''' False, only an existing folder can be picked. bCentralSelected is set only on OK, and a
    ''' cancelled dialog leaves the box unchanged.
    ''' </summary>
    Private Sub btnCentralDup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim resp As Integer = 0
        If CentralDupeBackFolder.Text <> "" AndAlso My.Computer.FileSystem.DirectoryExists(CentralDupeBackFolder.Text) Then
            FolderBrowserDialog1.SelectedPath = CentralDupeBackFolder.Text
        End If
        FolderBrowserDialog1.Description = "Select the Folder to Move Duplicates to."
        FolderBrowserDialog1.ShowNewFolderButton = False
        resp = FolderBrowserDialog1.ShowDialog()
        If resp = System.Windows.Forms.DialogResult.OK Then
            CentralDupeBackFolder.Text = FolderBrowserDialog1.SelectedPath
            bCentralSelected = True
        End If
    End Sub
    Private Sub btnReportOut_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim InitFileDir As String = ""
        Dim resp As Integer = 0
        ' Seeds the dialog in one of three ways. An existing file opens at its parent with that
        ' name. An existing folder opens there with "[DedupeLog].txt". A path whose parent exists
        ' opens at the parent with the last name. Any other non-empty text leaves the dialog as
        ' last used.
        If ResultTextFileOutputPath.Text <> "" Then
            If My.Computer.FileSystem.FileExists(ResultTextFileOutputPath.Text) Then
                InitFileDir = My.Computer.FileSystem.GetParentPath(ResultTextFileOutputPath.Text)
                Me.SaveFileDialog1.InitialDirectory = InitFileDir
                SaveFileDialog1.FileName = ResultTextFileOutputPath.Text
            ElseIf My.Computer.FileSystem.DirectoryExists(ResultTextFileOutputPath.Text) Then
                InitFileDir = ResultTextFileOutputPath.Text
                Me.SaveFileDialog1.InitialDirectory = InitFileDir
                SaveFileDialog1.FileName = "[DedupeLog].txt"
            ElseIf My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.GetParentPath(ResultTextFileOutputPath.Text)) Then
                InitFileDir = My.Computer.FileSystem.GetParentPath(ResultTextFileOutputPath.Text)
                Me.SaveFileDialog1.InitialDirectory = InitFileDir
                SaveFileDialog1.FileName = My.Computer.FileSystem.GetName(ResultTextFileOutputPath.Text)
            End If
        Else
            SaveFileDialog1.FileName = "[DedupeLog].txt"
        End If
        SaveFileDialog1.AddExtension = True
        SaveFileDialog1.DefaultExt = "txt"
        SaveFileDialog1.Filter = "Text File|*.txt|All Files|*.*"
        SaveFileDialog1.CheckPathExists = True
        resp = SaveFileDialog1.ShowDialog()
        ' Any result other than Cancel or Abort is accepted, and an empty file name leaves the box
        ' unchanged.
        If resp <> System.Windows.Forms.DialogResult.Cancel And resp <> System.Windows.Forms.DialogResult.Abort Then
            If SaveFileDialog1.FileName <> "" Then ResultTextFileOutputPath.Text = SaveFileDialog1.FileName

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the folder grid with three columns: a read-only display column, a Priority combo,
    ''' and a hidden read-only column that holds each full path. The start handler reads priorities
    ''' from column 1 and paths from column 2, so this column order must be kept.
    ''' </summary>
    Private Sub btnPopSub_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim iCount As Integer = 0
        Dim C As Integer
        Me.Cursor = Cursors.WaitCursor
        lblSubFolderCount.Text = 0
        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()
        DataGridView1.Columns.Add("Folder", "Folder")
        Application.DoEvents()
        Dim ComboColumn As New DataGridViewComboBoxColumn
        ComboColumn.HeaderText = "Priority"
        ' Adds the 41 strings "-20" to "20" as the combo items.
        For iCount = -20 To 20
            ComboColumn.Items.Add(CStr(iCount))
        Next

        DataGridView1.Columns.Add(ComboColumn)
        DataGridView1.Columns.Add("F", "")
        DataGridView1.Columns(0).ReadOnly = True
        DataGridView1.Columns(1).Width = 100
        DataGridView1.Columns(0).Width = DataGridView1.Width - 150
        DataGridView1.Columns(2).Visible = False
        DataGridView1.Columns(2).ReadOnly = True
        If IO.Directory.Exists(txtProcessingFolder.Text) Then
            ' sFolders is reset to one empty slot and the count to zero before the walk.
            ' ProcessFolders writes index 0 without growing the array.
            sFolders = Nothing
            ReDim sFolders(0)
            iNumFolders = 0
            lblSubFolderCount.Text = 0
            ProcessFolders(txtProcessingFolder.Text)
            Dim tempstr As String = ""
            If iNumFolders > 0 Then
                For iCount = 0 To iNumFolders - 1
                    Dim UserRow As New DataGridViewRow()
                    Dim tstr As String
                    UserRow.CreateCells(DataGridView1)
                    With UserRow
                        ' The hidden column gets the full path before sFolders(iCount) is
                        ' overwritten below with its shortened form.
                        tstr = String.Intern(sFolders(iCount))
                        TextRenderer.MeasureText(tstr, If(UserRow.Cells(2).Style.Font, DataGridView1.Font), New Size(DataGridView1.Columns(2).Width, UserRow.Height), TextFormatFlags.NoClipping)
                        .Cells(2).Value = tstr
                        .Cells(0).ToolTipText = tstr
                        tempstr = String.Copy(sFolders(iCount))
                        ' As in the result grid, the path is shortened in place to fit column 0
                        ' and cut at the first null character. After this, sFolders holds display
                        ' text only, and column 2 is the one source of full paths.
                        TextRenderer.MeasureText(tempstr, If(UserRow.Cells(0).Style.Font, DataGridView1.Font), New Size(DataGridView1.Columns(0).Width, UserRow.Height), TextFormatFlags.PathEllipsis Or TextFormatFlags.ModifyString)
                        If tempstr.IndexOf(vbNullChar) >= 0 Then
                            sFolders(iCount) = tempstr.Substring(0, tempstr.IndexOf(vbNullChar))
                        Else
                            sFolders(iCount) = tempstr
                        End If
                        .Cells(0).Value = sFolders(iCount)
                        ' Every folder starts at "-1", which is one of the combo's items, so the
                        ' cell always holds a valid choice.
                        .Cells(1).Value = "-1"
                    End With
                    C = DataGridView1.Rows.Add(UserRow)
                    ' Under Option Strict Off, the label text plus 1 adds as numbers, so the label
                    ' counts up by one per row.
                    lblSubFolderCount.Text = lblSubFolderCount.Text + 1
                    Application.DoEvents()
                Next iCount
            End If
        End If
        ' This is set even when the processing folder is missing, and the start handler then does
        ' not repopulate.
        bSubFoldersPopulated = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' This is a depth-first walk, so each folder is listed before its own subfolders. A folder
    ''' named [deduped] (any case) is skipped with its whole subtree. A folder that cannot be read
    ''' is listed without subfolders.
    ''' </summary>
    Private Sub ProcessFolders(ByVal sFolder As String)
        Dim sSubFolders() As String
        Dim sFolder2 As String
        Try
            ' Only UnauthorizedAccessException is caught here; any other error from GetDirectories
            ' goes to the caller.
            sSubFolders = System.IO.Directory.GetDirectories(sFolder)
        Catch ex As UnauthorizedAccessException
            Exit Sub
        End Try
        For Each sFolder2 In sSubFolders
            If LCase(DirectoryName(sFolder2)) <> "[deduped]" Then
                ' Index 0 already exists from the caller's ReDim sFolders(0), so the array grows
                ' by one only from the second folder on. The count rises before the recursive
                ' call, so the parent takes its slot first.
                If iNumFolders > 0 Then
                    ReDim Preserve sFolders(iNumFolders)
                End If
                sFolders(iNumFolders) = sFolder2
                iNumFolders = iNumFolders + 1
                ProcessFolders(sFolder2)
            End If
        Next sFolder2
    End Sub

    ''' <summary>
    ''' Returns the last part of a backslash-separated path, after dropping one trailing backslash.
    ''' For example "C:\a\b\" becomes "C:\a\b" and yields "b". Text with no backslash is returned
    ''' whole.
    ''' </summary>
    Private Function DirectoryName(ByVal sDirname As String) As String
        If Strings.Right(sDirname, 1) = "\" Then
            sDirname = Strings.Left(sDirname, Len(sDirname) - 1)
        End If
        If InStrRev(sDirname, "\", , CompareMethod.Text) > 0 Then
            DirectoryName = Strings.Right(sDirname, Len(sDirname) - InStrRev(sDirname, "\", , CompareMethod.Text))
        Else
            DirectoryName = sDirname
        End If
    End Function

    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Settings are saved before the form closes.
        SaveToolSettings()
        Me.Close()
    End Sub

    ''' <summary>
    ''' SaveSetting stores each value as a string in the Visual Basic per-user registry settings,
    ''' under application "DeDuper" and section "Interface", keyed by the names below. It runs on
    ''' each start-button click and on quit.
    ''' </summary>
    Private Sub SaveToolSettings()
        SaveSetting("DeDuper", "Interface", "iDupeAction", iDupeAction)
        SaveSetting("DeDuper", "Interface", "iInclExcl", iInclExcl)
        SaveSetting("DeDuper", "Interface", "CentralDupeBackFolder", CentralDupeBackFolder.Text)
        SaveSetting("DeDuper", "Interface", "ResultTextFileOutputPath", ResultTextFileOutputPath.Text)
        SaveSetting("DeDuper", "Interface", "Extensions", Extensions.Text)
        SaveSetting("DeDuper", "Interface", "InclSub", InclSub.Checked)
        SaveSetting("DeDuper", "Interface", "ProcessingFolder", txtProcessingFolder.Text)
        SaveSetting("DeDuper", "Interface", "chkAutoResults", chkAutoResults.Checked)
        SaveSetting("DeDuper", "Interface", "NumThreads", iMaxThreads.Value)
        SaveSetting("DeDuper", "Interface", "HashAlgo", hashAlgo.Text)
        SaveSetting("DeDuper", "Interface", "Debug", EnableDebug.Checked)
        SaveSetting("DeDuper", "Interface", "ShowHash", chkShowHash.Checked)
    End Sub
End Class
