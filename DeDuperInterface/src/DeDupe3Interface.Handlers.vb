' Event handlers for the deduplication form. They toggle option controls, load a saved dedupe log
' back into the results grid, restore or delete the files behind selected result rows, and let the
' borderless window be dragged by a panel. LoadDedupeLog parses tab-separated log lines into
' DeDuper.DedupeItem objects and passes them to ProcessDeDupeFileList, with LogGridIsUpdating
' raised for that call. ResultAction reads file paths back from grid cell tooltips, acts on each
' selected row, hides it, and then removes folders the files left empty. Dragging shares oldloc,
' oldcur and DraggingStart: MouseDown records the window and cursor positions and starts Timer1,
' each tick moves the window and re-records them, and MouseUp stops the timer.
Partial Public Class DeDupe3Interface
    Inherits System.Windows.Forms.Form

    'winform move

    Private Delegate Sub UpdateCountersDelegate(ByVal sender As DeDuper.ItemCounts)

#Region "SubFolder Setup Handlers"

    ''' <summary>
    ''' When subfolders are excluded, the grid and its labels are hidden and lblNoFolderSett is
    ''' stretched over their area. Its top matches the count label, its left and width match the
    ''' grid, and its height runs from the count label's top to the grid's bottom. For example, a
    ''' count label top of 100, a grid top of 130 and a grid height of 200 give a height of 30 + 200
    ''' = 230.
    ''' </summary>
    Private Sub InclSub_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If InclSub.Checked = True Then
            lblFolderPrio.Visible = True
            btnPopSub.Visible = True
            DataGridView1.Visible = True
            lblNumSubFolders.Visible = True
            lblSubFolderCount.Visible = True
            lblNoFolderSett.Visible = False

        Else
            lblFolderPrio.Visible = False
            btnPopSub.Visible = False
            DataGridView1.Visible = False
            lblNumSubFolders.Visible = False
            lblSubFolderCount.Visible = False
            lblNoFolderSett.Visible = True
            lblNoFolderSett.Top = lblSubFolderCount.Top

            lblNoFolderSett.Left = DataGridView1.Left
            lblNoFolderSett.Width = DataGridView1.Width
            lblNoFolderSett.Height = (DataGridView1.Top - lblSubFolderCount.Top) + DataGridView1.Height
        End If
    End Sub

    ''' <summary>
    ''' The include/exclude mode value is carried in each radio button's Tag. It is copied to the
    ''' panel's Tag and then to iInclExcl; sender is typed Object, so Tag is read late-bound.
    ''' </summary>
    Private Sub InclExt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        pInclExcl.Tag = sender.tag
        iInclExcl = pInclExcl.Tag
    End Sub

    ''' <summary>
    ''' Automatic results turn off manual entry of the output path. The silver background and flat
    ''' border make the box look inactive, and white with a 3D border restores it.
    ''' </summary>
    Private Sub chkAutoResults_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If chkAutoResults.Checked = True Then
            ResultTextFileOutputPath.Enabled = False
            ResultTextFileOutputPath.BackColor = Color.Silver
            ResultTextFileOutputPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            btnReportOut.Enabled = False
        Else
            ResultTextFileOutputPath.Enabled = True
            ResultTextFileOutputPath.BackColor = Color.White
            ResultTextFileOutputPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            btnReportOut.Enabled = True
        End If
    End Sub

    Private Sub ExclExt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        pInclExcl.Tag = sender.tag
        iInclExcl = pInclExcl.Tag
    End Sub
#End Region

#Region "Folder Processing Event Handlers"

    ''' <summary>
    ''' The backup folder follows the processing folder as a "[Deduped]" child until a central
    ''' folder has been chosen (bCentralSelected). For example, "C:\Photos" gives
    ''' "C:\Photos\[Deduped]". Any edit also marks the subfolder list as not populated for the new
    ''' folder.
    ''' </summary>
    Private Sub txtProcessingFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If bCentralSelected = False Then
            CentralDupeBackFolder.Text = System.IO.Path.Combine(txtProcessingFolder.Text, "[Deduped]")
        End If
        bSubFoldersPopulated = False
    End Sub
#End Region

#Region "Dedupe Action From Log File"

    ''' <summary>
    ''' Lines without a tab are ignored. Two-field lines are root headers, and lines with four or
    ''' five fields are dedupe entries; every other field count is skipped. The roots and the
    ''' collected items are shown and handed to ProcessDeDupeFileList only after the whole file has
    ''' been read.
    ''' </summary>
    Private Sub LoadDedupeLog(ByVal sFileName As String)
        ResetCounters()

        Dim sMovedTo As String
        Dim sAction As String
        Dim originalFrom As String
        Dim sHash As String
        Dim sDuplicate As String
        Dim sWorkRoot As String = ""
        Dim sDupeRoot As String = ""
        Dim saData() As String = Nothing
        Dim tDupeItems As New ArrayList
        Dim tTempDupeItem As New DeDuper.DedupeItem
        Dim lngCtr As Integer

        SetPanelButton(btnResults, EventArgs.Empty)

        Application.DoEvents()
        Results.Text &= "Loading Dupe Log : " & sFileName & vbCrLf
        lblMsg.Text = "Loading Log File"
        Application.DoEvents()
        Me.Cursor = Cursors.WaitCursor
        ' The whole log is read into memory in one call before parsing starts.
        saData = IO.File.ReadAllLines(sFileName)

        For lngCtr = 0 To saData.Length - 1

            If InStr(saData(lngCtr), vbTab, CompareMethod.Text) > 0 Then
                Dim temp() As String = Split(saData(lngCtr), vbTab)

                ' "#WORK'N DUPE ROOT#" sets both roots at once. A later header line overwrites an
                ' earlier one, so the last value of each root wins.
                If temp.Length = 2 Then
                    Select Case Trim(temp(0))
                        Case "#WORK'N DUPE ROOT#"
                            sWorkRoot = Trim(temp(1))
                            sDupeRoot = Trim(temp(1))
                        Case "#WORK ROOT#"
                            sWorkRoot = Trim(temp(1))
                        Case "#DUPE ROOT#"
                            sDupeRoot = Trim(temp(1))
                    End Select
                    'ignore the Dupe Header !!! Goddam bug (V 3.1)
                ElseIf (temp.Length = 4 Or temp.Length = 5) AndAlso (
                        (Not temp(0).ToUpper().Trim() = "Duplicate".ToUpper()) And
                        (Not temp(1).ToUpper().Trim() = "Original".ToUpper())
                    ) Then

                    ' Fields are taken in order: duplicate path, original path, action
                    ' (upper-cased), moved-to path, and a hash only when there is a fifth field.
                    ' For example, "a.jpg", "b.jpg", "moved to", "D\a.jpg" gives action "MOVED TO"
                    ' and an empty hash.
                    sDuplicate = Trim(temp(0)) 'File Dedupe Action File"
                    originalFrom = Trim(temp(1)) 'File is Dupe of"
                    sAction = UCase(Trim(temp(2))) '"Moved to"
                    sMovedTo = Trim(temp(3))
                    If temp.Length = 5 Then
                        sHash = Trim(temp(4))
                    Else
                        sHash = ""
                    End If

                    tTempDupeItem = New DeDuper.DedupeItem
                    tTempDupeItem.Original = originalFrom
                    tTempDupeItem.MovedTo = sMovedTo
                    tTempDupeItem.Duplicate = sDuplicate
                    tTempDupeItem.Action = sAction
                    tTempDupeItem.Hash = sHash
                    tDupeItems.Add(tTempDupeItem)
                    ' The duplicate count lives only as label text: VB converts the text to a
                    ' number, adds one and writes the result back. The label must therefore hold
                    ' numeric text, and btnLoadLog_Click sets it to 0 before loading.
                    FileCountDuplicates.Text = FileCountDuplicates.Text + 1
                End If
            End If

            ' lngCtr / 20 is floating-point division, and it equals its rounded value only on
            ' exact multiples (0, 20, 40, ...). The UI is therefore pumped once every 20 lines of
            ' the log.
            If lngCtr / 20 = CInt(lngCtr / 20) Then
                Application.DoEvents()
            End If
        Next


        txtWorkRoot.Text = sWorkRoot
        txtDupeRoot.Text = sDupeRoot

        ' LogGridIsUpdating is true only for the duration of the ProcessDeDupeFileList call.
        ' ArrayList.ToArray passes the items as an Object array.
        LogGridIsUpdating = True
        ProcessDeDupeFileList(tDupeItems.ToArray(), sWorkRoot, sDupeRoot)
        LogGridIsUpdating = False
        lblMsg.Text = "Log File Loaded"

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' The six counter labels are zeroed before the dialog opens, so they are cleared even when the
    ''' user cancels.
    ''' </summary>
    Private Sub btnLoadLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        FileCountFileListAdded.Text = 0
        FileCountCheckedForDupes.Text = 0
        FileCountHashCalced.Text = 0
        FileCountUniqueSize.Text = 0
        FileCountDuplicates.Text = 0
        FileCountFileListSkipped.Text = 0

        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.AddExtension = False
        OpenFileDialog1.DefaultExt = "txt"
        OpenFileDialog1.Filter = "Text File|*.txt|All Files|*.*"
        OpenFileDialog1.FileName = "!dedupelog.txt"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LoadDedupeLog(OpenFileDialog1.FileName)
        End If
    End Sub
#End Region

#Region "Window Handlers"
    Private Sub btnWinMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btnWindowsX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' New location = last window location + the cursor's movement since the last tick.
    ''' UpdatePositions then re-records both, so the next tick measures only fresh movement. For
    ''' example, window (100,100) with the cursor moving from (300,200) to (310,205) ends at
    ''' (110,105).
    ''' </summary>
    Private Sub timer1_tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Location = oldloc - oldcur + Windows.Forms.Cursor.Position
        UpdatePositions()
    End Sub

    Private Sub UpdatePositions()
        oldloc = Location
        oldcur = Windows.Forms.Cursor.Position
    End Sub

    ''' <summary>
    ''' DraggingStart stops a repeated MouseDown from resetting the baseline mid-drag. An interval
    ''' of 1 asks for the fastest tick, though the real rate is limited by the Windows Forms timer's
    ''' resolution.
    ''' </summary>
    Private Sub pTabs_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If DraggingStart = False Then
            DraggingStart = True
            oldloc = Location
            oldcur = Windows.Forms.Cursor.Position
            Timer1.Interval = 1
            Timer1.Enabled = True
        End If
        sender.Cursor = Cursors.NoMove2D
    End Sub

    ''' <summary>
    ''' Stopping the timer ends the cursor-following; DraggingStart is cleared so the next MouseDown
    ''' records a fresh baseline.
    ''' </summary>
    Private Sub pTabs_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Timer1.Enabled = False
        sender.Cursor = Cursors.Hand
        DraggingStart = False
    End Sub
#End Region

#Region "DataRoot Grid Event Handlers"

    Private Sub hashAlgo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sUseAlgo = hashAlgo.Text
    End Sub

    ''' <summary>
    ''' Column 5 is treated as the hash column. Its visibility changes only when the grid has rows;
    ''' on an empty grid the choice is only stored in bShowHashColumn.
    ''' </summary>
    Private Sub chkShowHash_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.bShowHashColumn = CType(sender, CheckBox).Checked
        If Me.bShowHashColumn = True And Me.DataGridView2.Rows.Count > 0 Then
            Me.DataGridView2.Columns(5).Visible = True
        End If
        If Me.bShowHashColumn = False And Me.DataGridView2.Rows.Count > 0 Then
            Me.DataGridView2.Columns(5).Visible = False
        End If
    End Sub
#End Region

#Region "Result Action"

    ''' <summary>
    ''' Nothing happens without a selected row or a Yes answer. Otherwise each selected row is
    ''' processed, with successes and failures shown live in two counter labels. The rows are then
    ''' hidden, emptied folders are removed, and a summary appears in lblMsg.
    ''' </summary>
    Private Sub ResultAction(ByVal sGroupAction As String)

        ResetCounters()

        Dim sMovedTo As String = ""
        Dim sOrigLoc As String = ""
        Dim sDuplicate As String = ""
        Dim sAction As String = ""
        Dim iLoopCtr As Integer = 0
        Dim iSuccessCount As Integer = 0
        Dim iFailCount As Integer = 0
        Dim sFolder As String = ""
        Dim sFolderStack As New Stack(Of String)
        Dim sMsg As String = ""
        Dim sTitle As String = ""

        If Me.DataGridView2.SelectedRows.Count > 0 Then
            If sGroupAction = "Restore" Then
                sMsg = "Are you sure that you want to move the selected items back to their original location?"
                sTitle = "Restore"
            Else
                sMsg = "Are you sure that you want to delete the selected items permanently? " & vbCrLf & vbCrLf & "Note: this action might be irreversible."
                sTitle = "Delete"
            End If
            If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, sTitle) = MsgBoxResult.Yes Then

                ' Each row supplies its action from cell 3's value, and three paths from the
                ' tooltips of cells 1, 4 and 2.
                For Each oSelectedRow As DataGridViewRow In DataGridView2.SelectedRows
                    sAction = oSelectedRow.Cells(3).Value
                    sOrigLoc = oSelectedRow.Cells(1).ToolTipText
                    sMovedTo = oSelectedRow.Cells(4).ToolTipText
                    sDuplicate = oSelectedRow.Cells(2).ToolTipText

                    ' A restore moves the file from the cell 4 path to the cell 2 path (held in
                    ' sDuplicate). It runs only when the source exists and the target does not, so
                    ' it never overwrites a file. Any other case counts as a failure.
                    If sGroupAction = "Restore" Then
                        Console.WriteLine("Restore: " & sMovedTo & " back to " & sDuplicate)
                        If System.IO.File.Exists(sMovedTo) And Not System.IO.File.Exists(sDuplicate) Then
                            Try
                                System.IO.File.Move(sMovedTo, sDuplicate)
                                iSuccessCount += 1
                            Catch ex As Exception
                                iFailCount += 1
                            End Try
                        Else
                            iFailCount += 1
                        End If
                    End If

                    ' Delete prefers the moved copy. If that copy is gone, the duplicate is
                    ' deleted in place only when the original still exists at a different path, so
                    ' the last remaining copy is not removed. Each other outcome, and any
                    ' exception, counts as a failure.
                    If sGroupAction = "Delete" Then
                        Try
                            If System.IO.File.Exists(sMovedTo) Then
                                'Mark for delete
                                System.IO.File.Delete(sMovedTo)
                                iSuccessCount += 1
                            Else
                                If System.IO.File.Exists(sDuplicate) And System.IO.File.Exists(sOrigLoc) And Not sDuplicate = sOrigLoc Then
                                    'Mark for Delete
                                    System.IO.File.Delete(sDuplicate)
                                    iSuccessCount += 1
                                Else
                                    'No need to do anything
                                    iFailCount += 1
                                End If
                            End If
                        Catch ex As Exception
                            iFailCount += 1
                        End Try
                    End If

                    'remember the folder the moved file was in
                    If Not sMovedTo = "" Then
                        ' A folder is pushed only when it differs from the previous row's folder,
                        ' so a run of rows from one folder pushes it once. A folder that comes
                        ' back later is pushed again, and its second check fails inside the Try
                        ' once it has been deleted.
                        If sFolder <> System.IO.Path.GetDirectoryName(sMovedTo) Then
                            sFolder = System.IO.Path.GetDirectoryName(sMovedTo)
                            sFolderStack.Push(sFolder)
                        End If
                    End If

                    'Mark These Records as done and remove them from the grid
                    Try
                        ' Handled rows are hidden and deselected rather than removed, so they
                        ' remain in DataGridView2.Rows.
                        oSelectedRow.Selected = False
                        oSelectedRow.Visible = False
                    Catch ex As Exception
                    End Try

                    FileCountFileListAdded.Text = iSuccessCount
                    FileCountFileListSkipped.Text = iFailCount
                    Application.DoEvents()
                Next

                'check if the folders left behind are empty
                While sFolderStack.Count > 0
                    Try
                        If sFolderStack.Count > 0 Then
                            sFolder = sFolderStack.Pop()
                        End If
                        Dim oCheckFolder As New System.IO.DirectoryInfo(sFolder)
                        If oCheckFolder.GetFiles.Length = 0 Then
                            Dim FolderUndeletable As Boolean = False
                            While oCheckFolder.GetFiles.Length = 0 And FolderUndeletable = False
                                Try
                                    oCheckFolder.Delete()
                                    oCheckFolder = System.IO.Directory.GetParent(oCheckFolder.FullName)
                                Catch ex As Exception
                                    FolderUndeletable = True
                                End Try
                            End While
                        End If
                    Catch ex As Exception
                        'Unable to remove the folder left behind
                    End Try

                    Application.DoEvents()
                End While

                ' The summary counts only the selected rows; both counts also stay in the two
                ' counter labels.
                If sGroupAction = "Restore" Then
                    lblMsg.Text = "Restore Complete. " & iSuccessCount.ToString & " moved back to their original location. "
                    If iFailCount > 0 Then
                        lblMsg.Text &= "Unable to restore " & iFailCount & " of the selected items."
                    End If
                End If
                If sGroupAction = "Delete" Then
                    lblMsg.Text = iSuccessCount.ToString & " items deleted. "
                    If iFailCount > 0 Then
                        lblMsg.Text &= "Unable to delete " & iFailCount & " of the selected items."
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ResultAction("Restore")
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ResultAction("Delete")
    End Sub
#End Region

#Region "Text Box Event Handlers"
    ''' <summary>
    ''' Clicking a root text box opens Explorer with that folder selected, and only when the text
    ''' names an existing directory.
    ''' </summary>
    Private Sub txtRoot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oSender As Windows.Forms.Control = CType(sender, Windows.Forms.Control)
        If Not oSender.Text = "" Then
            If System.IO.Directory.Exists(oSender.Text) Then
                Dim oProcessStart As New System.Diagnostics.Process
                Dim oStartInfo As New System.Diagnostics.ProcessStartInfo
                oStartInfo.FileName = "explorer.exe"
                ' "/select" opens the parent window with the folder highlighted. The path is
                ' quoted so spaces survive, without the root's closing "\", which would escape
                ' the closing quote where the arguments are split by the runtime.
                oStartInfo.Arguments = "/n: /select,""" & oSender.Text.TrimEnd("\"c) & """"
                ' Without the shell, explorer.exe is started directly as a process and is not
                ' waited on.
                oStartInfo.UseShellExecute = False
                oProcessStart.StartInfo = oStartInfo
                oProcessStart.Start()
            End If
        End If
    End Sub
#End Region

End Class
