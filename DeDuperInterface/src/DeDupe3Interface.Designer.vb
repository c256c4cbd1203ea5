Partial Class DeDupe3Interface
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeDupe3Interface))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnBrowseFolder = New System.Windows.Forms.Button
        Me.btnReportOut = New System.Windows.Forms.Button
        Me.btnCentralDup = New System.Windows.Forms.Button
        Me.btnPopSub = New System.Windows.Forms.Button
        Me.lblFolderPrio = New System.Windows.Forms.Label
        Me.lblDupeHandling = New System.Windows.Forms.Label
        Me.lblExtFilter = New System.Windows.Forms.Label
        Me.pStatus = New System.Windows.Forms.Panel
        Me.FileCountDupeFinalizeError = New System.Windows.Forms.Label
        Me.lblFileCountDupeFinalizeError = New System.Windows.Forms.Label
        Me.FileCountHashError = New System.Windows.Forms.Label
        Me.lblFileCountHashError = New System.Windows.Forms.Label
        Me.FileCountUniqueSize = New System.Windows.Forms.Label
        Me.lblFileCountUniqueSize = New System.Windows.Forms.Label
        Me.FileCountFileListSkipped = New System.Windows.Forms.Label
        Me.lblFileCountFileListSkipped = New System.Windows.Forms.Label
        Me.FileCountDuplicates = New System.Windows.Forms.Label
        Me.lblFileCountDuplicates = New System.Windows.Forms.Label
        Me.FileCountCheckedForDupes = New System.Windows.Forms.Label
        Me.lblFileCountCheckedForDupes = New System.Windows.Forms.Label
        Me.FileCountHashCalced = New System.Windows.Forms.Label
        Me.lblFileCountHashCalced = New System.Windows.Forms.Label
        Me.FileCountFileListAdded = New System.Windows.Forms.Label
        Me.lblFileCountFileListAdded = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblCentralDup = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblMaxThreads = New System.Windows.Forms.Label
        Me.lblNumSubFolders = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblHashAlgo = New System.Windows.Forms.Label
        Me.iMaxThreads = New System.Windows.Forms.NumericUpDown
        Me.ExclExt = New System.Windows.Forms.RadioButton
        Me.InclExt = New System.Windows.Forms.RadioButton
        Me.EnableDebug = New System.Windows.Forms.CheckBox
        Me.chkAutoResults = New System.Windows.Forms.CheckBox
        Me.InclSub = New System.Windows.Forms.CheckBox
        Me.btnLoadLog = New System.Windows.Forms.Button
        Me.btnRestore = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.pMain = New System.Windows.Forms.Panel
        Me.btnQuit = New System.Windows.Forms.Button
        Me.btnStartDedupe = New System.Windows.Forms.Button
        Me.ResultTextFileOutputPath = New System.Windows.Forms.TextBox
        Me.CentralDupeBackFolder = New System.Windows.Forms.TextBox
        Me.txtProcessingFolder = New System.Windows.Forms.TextBox
        Me.imgLogo = New System.Windows.Forms.PictureBox
        Me.pSettings = New System.Windows.Forms.Panel
        Me.hashAlgo = New System.Windows.Forms.ComboBox
        Me.pDupeAction = New System.Windows.Forms.Panel
        Me.DupeAction6 = New System.Windows.Forms.RadioButton
        Me.DupeAction5 = New System.Windows.Forms.RadioButton
        Me.DupeAction4 = New System.Windows.Forms.RadioButton
        Me.DupeAction3 = New System.Windows.Forms.RadioButton
        Me.DupeAction2 = New System.Windows.Forms.RadioButton
        Me.DupeAction1 = New System.Windows.Forms.RadioButton
        Me.pInclExcl = New System.Windows.Forms.Panel
        Me.lblExt = New System.Windows.Forms.Label
        Me.Extensions = New System.Windows.Forms.TextBox
        Me.pSubFolders = New System.Windows.Forms.Panel
        Me.lblNoFolderSett = New System.Windows.Forms.Label
        Me.lblSubFolderCount = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.pTabs = New System.Windows.Forms.Panel
        Me.chkShowHash = New System.Windows.Forms.CheckBox
        Me.lblVersion = New System.Windows.Forms.Label
        Me.btnWinMinimize = New System.Windows.Forms.Button
        Me.btnWindowsX = New System.Windows.Forms.Button
        Me.btnLog = New System.Windows.Forms.Button
        Me.btnResults = New System.Windows.Forms.Button
        Me.btnSettings = New System.Windows.Forms.Button
        Me.btnMain = New System.Windows.Forms.Button
        Me.pResults = New System.Windows.Forms.Panel
        Me.lblMsg = New System.Windows.Forms.Label
        Me.txtDupeRoot = New System.Windows.Forms.Label
        Me.txtWorkRoot = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblWorkPath = New System.Windows.Forms.Label
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.pLog = New System.Windows.Forms.Panel
        Me.Results = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Original = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Duplicate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Action = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MoveTo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Hash = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pStatus.SuspendLayout()
        CType(Me.iMaxThreads, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pMain.SuspendLayout()
        CType(Me.imgLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pSettings.SuspendLayout()
        Me.pDupeAction.SuspendLayout()
        Me.pInclExcl.SuspendLayout()
        Me.pSubFolders.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pTabs.SuspendLayout()
        Me.pResults.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 500
        Me.ToolTip1.BackColor = System.Drawing.Color.Yellow
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        Me.ToolTip1.ShowAlways = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Help:"
        '
        'btnBrowseFolder
        '
        Me.btnBrowseFolder.BackgroundImage = My.Resources.Resources.BG25pxg
        Me.btnBrowseFolder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBrowseFolder.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowseFolder.Location = New System.Drawing.Point(520, 51)
        Me.btnBrowseFolder.Name = "btnBrowseFolder"
        Me.btnBrowseFolder.Size = New System.Drawing.Size(22, 22)
        Me.btnBrowseFolder.TabIndex = 6
        Me.btnBrowseFolder.Text = ">"
        Me.ToolTip1.SetToolTip(Me.btnBrowseFolder, "Browse for Folder")
        Me.btnBrowseFolder.UseCompatibleTextRendering = True
        Me.btnBrowseFolder.UseVisualStyleBackColor = True
        '
        'btnReportOut
        '
        Me.btnReportOut.BackgroundImage = My.Resources.Resources.BG25pxg
        Me.btnReportOut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReportOut.Enabled = False
        Me.btnReportOut.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReportOut.Location = New System.Drawing.Point(520, 111)
        Me.btnReportOut.Name = "btnReportOut"
        Me.btnReportOut.Size = New System.Drawing.Size(22, 22)
        Me.btnReportOut.TabIndex = 21
        Me.btnReportOut.Text = ">"
        Me.ToolTip1.SetToolTip(Me.btnReportOut, "Browse for Results Report Location")
        Me.btnReportOut.UseCompatibleTextRendering = True
        Me.btnReportOut.UseVisualStyleBackColor = True
        '
        'btnCentralDup
        '
        Me.btnCentralDup.BackgroundImage = My.Resources.Resources.BG25pxg
        Me.btnCentralDup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCentralDup.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCentralDup.Location = New System.Drawing.Point(520, 81)
        Me.btnCentralDup.Name = "btnCentralDup"
        Me.btnCentralDup.Size = New System.Drawing.Size(22, 22)
        Me.btnCentralDup.TabIndex = 18
        Me.btnCentralDup.Text = ">"
        Me.ToolTip1.SetToolTip(Me.btnCentralDup, "Browse for Backup Folder Location")
        Me.btnCentralDup.UseCompatibleTextRendering = True
        Me.btnCentralDup.UseVisualStyleBackColor = True
        '
        'btnPopSub
        '
        Me.btnPopSub.BackgroundImage = My.Resources.Resources.BG25pxg
        Me.btnPopSub.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPopSub.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPopSub.Location = New System.Drawing.Point(140, 14)
        Me.btnPopSub.Name = "btnPopSub"
        Me.btnPopSub.Size = New System.Drawing.Size(171, 28)
        Me.btnPopSub.TabIndex = 22
        Me.btnPopSub.Text = "Populate from Source Folder"
        Me.ToolTip1.SetToolTip(Me.btnPopSub, "Read all Sub Folders " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in Source Folder to assign " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "priorities to each used for " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dupes processing")
        Me.btnPopSub.UseCompatibleTextRendering = True
        Me.btnPopSub.UseVisualStyleBackColor = True
        '
        'lblFolderPrio
        '
        Me.lblFolderPrio.BackColor = System.Drawing.Color.Transparent
        Me.lblFolderPrio.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblFolderPrio.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblFolderPrio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblFolderPrio.Location = New System.Drawing.Point(3, 22)
        Me.lblFolderPrio.Name = "lblFolderPrio"
        Me.lblFolderPrio.Size = New System.Drawing.Size(110, 20)
        Me.lblFolderPrio.TabIndex = 21
        Me.lblFolderPrio.Text = "Folder Priorities"
        Me.lblFolderPrio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblFolderPrio, "Dupes in Folders with " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Lower Priorities are moved first")
        Me.lblFolderPrio.UseCompatibleTextRendering = True
        '
        'lblDupeHandling
        '
        Me.lblDupeHandling.BackColor = System.Drawing.Color.Transparent
        Me.lblDupeHandling.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblDupeHandling.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDupeHandling.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblDupeHandling.Location = New System.Drawing.Point(496, 76)
        Me.lblDupeHandling.Name = "lblDupeHandling"
        Me.lblDupeHandling.Size = New System.Drawing.Size(140, 20)
        Me.lblDupeHandling.TabIndex = 44
        Me.lblDupeHandling.Text = "Dupe Handling"
        Me.lblDupeHandling.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDupeHandling, "Specify what you want " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to do with the duplicates " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that were found")
        Me.lblDupeHandling.UseCompatibleTextRendering = True
        '
        'lblExtFilter
        '
        Me.lblExtFilter.BackColor = System.Drawing.Color.Transparent
        Me.lblExtFilter.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblExtFilter.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExtFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblExtFilter.Location = New System.Drawing.Point(759, 76)
        Me.lblExtFilter.Name = "lblExtFilter"
        Me.lblExtFilter.Size = New System.Drawing.Size(185, 20)
        Me.lblExtFilter.TabIndex = 45
        Me.lblExtFilter.Text = "Input File Extension Filters"
        Me.lblExtFilter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblExtFilter, "Specify positive or negative " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "file filters to include or exclude " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "files with specific extensions " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from the dedupe process")
        Me.lblExtFilter.UseCompatibleTextRendering = True
        '
        'pStatus
        '
        Me.pStatus.BackColor = System.Drawing.Color.Transparent
        Me.pStatus.Controls.Add(Me.FileCountDupeFinalizeError)
        Me.pStatus.Controls.Add(Me.lblFileCountDupeFinalizeError)
        Me.pStatus.Controls.Add(Me.FileCountHashError)
        Me.pStatus.Controls.Add(Me.lblFileCountHashError)
        Me.pStatus.Controls.Add(Me.FileCountUniqueSize)
        Me.pStatus.Controls.Add(Me.lblFileCountUniqueSize)
        Me.pStatus.Controls.Add(Me.FileCountFileListSkipped)
        Me.pStatus.Controls.Add(Me.lblFileCountFileListSkipped)
        Me.pStatus.Controls.Add(Me.FileCountDuplicates)
        Me.pStatus.Controls.Add(Me.lblFileCountDuplicates)
        Me.pStatus.Controls.Add(Me.FileCountCheckedForDupes)
        Me.pStatus.Controls.Add(Me.lblFileCountCheckedForDupes)
        Me.pStatus.Controls.Add(Me.FileCountHashCalced)
        Me.pStatus.Controls.Add(Me.lblFileCountHashCalced)
        Me.pStatus.Controls.Add(Me.FileCountFileListAdded)
        Me.pStatus.Controls.Add(Me.lblFileCountFileListAdded)
        Me.pStatus.Location = New System.Drawing.Point(754, 10)
        Me.pStatus.Name = "pStatus"
        Me.pStatus.Size = New System.Drawing.Size(211, 205)
        Me.pStatus.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.pStatus, "Panel with File Counts during processing")
        '
        'FileCountDupeFinalizeError
        '
        Me.FileCountDupeFinalizeError.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FileCountDupeFinalizeError.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FileCountDupeFinalizeError.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileCountDupeFinalizeError.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.FileCountDupeFinalizeError.Location = New System.Drawing.Point(144, 180)
        Me.FileCountDupeFinalizeError.Name = "FileCountDupeFinalizeError"
        Me.FileCountDupeFinalizeError.Size = New System.Drawing.Size(55, 20)
        Me.FileCountDupeFinalizeError.TabIndex = 15
        Me.FileCountDupeFinalizeError.Text = "0"
        Me.FileCountDupeFinalizeError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.FileCountDupeFinalizeError.UseCompatibleTextRendering = True
        '
        'lblFileCountDupeFinalizeError
        '
        Me.lblFileCountDupeFinalizeError.BackColor = System.Drawing.Color.Transparent
        Me.lblFileCountDupeFinalizeError.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblFileCountDupeFinalizeError.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileCountDupeFinalizeError.ForeColor = System.Drawing.Color.White
        Me.lblFileCountDupeFinalizeError.Location = New System.Drawing.Point(5, 180)
        Me.lblFileCountDupeFinalizeError.Name = "lblFileCountDupeFinalizeError"
        Me.lblFileCountDupeFinalizeError.Size = New System.Drawing.Size(135, 20)
        Me.lblFileCountDupeFinalizeError.TabIndex = 14
        Me.lblFileCountDupeFinalizeError.Text = "Dupes Proc Err:"
        Me.lblFileCountDupeFinalizeError.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblFileCountDupeFinalizeError, "Number of duplicate " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "files found that could " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "not be processed (moved" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or deleted etc.)")
        Me.lblFileCountDupeFinalizeError.UseCompatibleTextRendering = True
        '
        'FileCountHashError
        '
        Me.FileCountHashError.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FileCountHashError.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FileCountHashError.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileCountHashError.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.FileCountHashError.Location = New System.Drawing.Point(144, 80)
        Me.FileCountHashError.Name = "FileCountHashError"
        Me.FileCountHashError.Size = New System.Drawing.Size(55, 20)
        Me.FileCountHashError.TabIndex = 13
        Me.FileCountHashError.Text = "0"
        Me.FileCountHashError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.FileCountHashError.UseCompatibleTextRendering = True
        '
        'lblFileCountHashError
        '
        Me.lblFileCountHashError.BackColor = System.Drawing.Color.Transparent
        Me.lblFileCountHashError.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblFileCountHashError.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileCountHashError.ForeColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lblFileCountHashError.Location = New System.Drawing.Point(5, 80)
        Me.lblFileCountHashError.Name = "lblFileCountHashError"
        Me.lblFileCountHashError.Size = New System.Drawing.Size(135, 20)
        Me.lblFileCountHashError.TabIndex = 12
        Me.lblFileCountHashError.Text = "Hash Error:"
        Me.lblFileCountHashError.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblFileCountHashError, "Number of files, where " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "hash calculation failed " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(e.g. 0 bytes files or protected" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "files with no permission or" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "exclusive locks)")
        Me.lblFileCountHashError.UseCompatibleTextRendering = True
        '
        'FileCountUniqueSize
        '
        Me.FileCountUniqueSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FileCountUniqueSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FileCountUniqueSize.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileCountUniqueSize.Location = New System.Drawing.Point(144, 55)
        Me.FileCountUniqueSize.Name = "FileCountUniqueSize"
        Me.FileCountUniqueSize.Size = New System.Drawing.Size(55, 20)
        Me.FileCountUniqueSize.TabIndex = 5
        Me.FileCountUniqueSize.Text = "0"
        Me.FileCountUniqueSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.FileCountUniqueSize.UseCompatibleTextRendering = True
        '
        'lblFileCountUniqueSize
        '
        Me.lblFileCountUniqueSize.BackColor = System.Drawing.Color.Transparent
        Me.lblFileCountUniqueSize.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblFileCountUniqueSize.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileCountUniqueSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(155, Byte), Integer))
        Me.lblFileCountUniqueSize.Location = New System.Drawing.Point(5, 55)
        Me.lblFileCountUniqueSize.Name = "lblFileCountUniqueSize"
        Me.lblFileCountUniqueSize.Size = New System.Drawing.Size(135, 20)
        Me.lblFileCountUniqueSize.TabIndex = 4
        Me.lblFileCountUniqueSize.Text = "Unique Size:"
        Me.lblFileCountUniqueSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblFileCountUniqueSize, "Number of files, where no " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "hash calculation was " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "necessary (unique file size)")
        Me.lblFileCountUniqueSize.UseCompatibleTextRendering = True
        '
        'FileCountFileListSkipped
        '
        Me.FileCountFileListSkipped.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FileCountFileListSkipped.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FileCountFileListSkipped.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileCountFileListSkipped.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.FileCountFileListSkipped.Location = New System.Drawing.Point(144, 30)
        Me.FileCountFileListSkipped.Name = "FileCountFileListSkipped"
        Me.FileCountFileListSkipped.Size = New System.Drawing.Size(55, 20)
        Me.FileCountFileListSkipped.TabIndex = 11
        Me.FileCountFileListSkipped.Text = "0"
        Me.FileCountFileListSkipped.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.FileCountFileListSkipped.UseCompatibleTextRendering = True
        '
        'lblFileCountFileListSkipped
        '
        Me.lblFileCountFileListSkipped.BackColor = System.Drawing.Color.Transparent
        Me.lblFileCountFileListSkipped.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblFileCountFileListSkipped.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileCountFileListSkipped.ForeColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.lblFileCountFileListSkipped.Location = New System.Drawing.Point(5, 30)
        Me.lblFileCountFileListSkipped.Name = "lblFileCountFileListSkipped"
        Me.lblFileCountFileListSkipped.Size = New System.Drawing.Size(135, 20)
        Me.lblFileCountFileListSkipped.TabIndex = 10
        Me.lblFileCountFileListSkipped.Text = "Files Skipped:"
        Me.lblFileCountFileListSkipped.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblFileCountFileListSkipped, "Number of files skipped " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "because of filters or read errors.")
        Me.lblFileCountFileListSkipped.UseCompatibleTextRendering = True
        '
        'FileCountDuplicates
        '
        Me.FileCountDuplicates.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FileCountDuplicates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FileCountDuplicates.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileCountDuplicates.Location = New System.Drawing.Point(144, 155)
        Me.FileCountDuplicates.Name = "FileCountDuplicates"
        Me.FileCountDuplicates.Size = New System.Drawing.Size(55, 20)
        Me.FileCountDuplicates.TabIndex = 9
        Me.FileCountDuplicates.Text = "0"
        Me.FileCountDuplicates.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.FileCountDuplicates.UseCompatibleTextRendering = True
        '
        'lblFileCountDuplicates
        '
        Me.lblFileCountDuplicates.BackColor = System.Drawing.Color.Transparent
        Me.lblFileCountDuplicates.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblFileCountDuplicates.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileCountDuplicates.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lblFileCountDuplicates.Location = New System.Drawing.Point(5, 155)
        Me.lblFileCountDuplicates.Name = "lblFileCountDuplicates"
        Me.lblFileCountDuplicates.Size = New System.Drawing.Size(135, 20)
        Me.lblFileCountDuplicates.TabIndex = 8
        Me.lblFileCountDuplicates.Text = "Dupes Processed:"
        Me.lblFileCountDuplicates.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblFileCountDuplicates, "Number of duplicate " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "files found and processed " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "so far")
        Me.lblFileCountDuplicates.UseCompatibleTextRendering = True
        '
        'FileCountCheckedForDupes
        '
        Me.FileCountCheckedForDupes.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FileCountCheckedForDupes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FileCountCheckedForDupes.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileCountCheckedForDupes.Location = New System.Drawing.Point(144, 130)
        Me.FileCountCheckedForDupes.Name = "FileCountCheckedForDupes"
        Me.FileCountCheckedForDupes.Size = New System.Drawing.Size(55, 20)
        Me.FileCountCheckedForDupes.TabIndex = 7
        Me.FileCountCheckedForDupes.Text = "0"
        Me.FileCountCheckedForDupes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.FileCountCheckedForDupes.UseCompatibleTextRendering = True
        '
        'lblFileCountCheckedForDupes
        '
        Me.lblFileCountCheckedForDupes.BackColor = System.Drawing.Color.Transparent
        Me.lblFileCountCheckedForDupes.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblFileCountCheckedForDupes.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileCountCheckedForDupes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.lblFileCountCheckedForDupes.Location = New System.Drawing.Point(5, 130)
        Me.lblFileCountCheckedForDupes.Name = "lblFileCountCheckedForDupes"
        Me.lblFileCountCheckedForDupes.Size = New System.Drawing.Size(135, 20)
        Me.lblFileCountCheckedForDupes.TabIndex = 6
        Me.lblFileCountCheckedForDupes.Text = "Checked 4 Dupes:"
        Me.lblFileCountCheckedForDupes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblFileCountCheckedForDupes, "Number of files " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "processed until now")
        Me.lblFileCountCheckedForDupes.UseCompatibleTextRendering = True
        '
        'FileCountHashCalced
        '
        Me.FileCountHashCalced.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FileCountHashCalced.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FileCountHashCalced.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileCountHashCalced.Location = New System.Drawing.Point(144, 105)
        Me.FileCountHashCalced.Name = "FileCountHashCalced"
        Me.FileCountHashCalced.Size = New System.Drawing.Size(55, 20)
        Me.FileCountHashCalced.TabIndex = 3
        Me.FileCountHashCalced.Text = "0"
        Me.FileCountHashCalced.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.FileCountHashCalced.UseCompatibleTextRendering = True
        '
        'lblFileCountHashCalced
        '
        Me.lblFileCountHashCalced.BackColor = System.Drawing.Color.Transparent
        Me.lblFileCountHashCalced.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblFileCountHashCalced.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileCountHashCalced.ForeColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.lblFileCountHashCalced.Location = New System.Drawing.Point(5, 105)
        Me.lblFileCountHashCalced.Name = "lblFileCountHashCalced"
        Me.lblFileCountHashCalced.Size = New System.Drawing.Size(135, 20)
        Me.lblFileCountHashCalced.TabIndex = 2
        Me.lblFileCountHashCalced.Text = "Hash Calculated:"
        Me.lblFileCountHashCalced.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblFileCountHashCalced, "Number of files were the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "hash was generated for" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to compare bejond equal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "file size of the files")
        Me.lblFileCountHashCalced.UseCompatibleTextRendering = True
        '
        'FileCountFileListAdded
        '
        Me.FileCountFileListAdded.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FileCountFileListAdded.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FileCountFileListAdded.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileCountFileListAdded.Location = New System.Drawing.Point(144, 5)
        Me.FileCountFileListAdded.Name = "FileCountFileListAdded"
        Me.FileCountFileListAdded.Size = New System.Drawing.Size(55, 20)
        Me.FileCountFileListAdded.TabIndex = 1
        Me.FileCountFileListAdded.Text = "0"
        Me.FileCountFileListAdded.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.FileCountFileListAdded.UseCompatibleTextRendering = True
        '
        'lblFileCountFileListAdded
        '
        Me.lblFileCountFileListAdded.BackColor = System.Drawing.Color.Transparent
        Me.lblFileCountFileListAdded.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblFileCountFileListAdded.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileCountFileListAdded.ForeColor = System.Drawing.Color.Black
        Me.lblFileCountFileListAdded.Location = New System.Drawing.Point(5, 5)
        Me.lblFileCountFileListAdded.Name = "lblFileCountFileListAdded"
        Me.lblFileCountFileListAdded.Size = New System.Drawing.Size(135, 20)
        Me.lblFileCountFileListAdded.TabIndex = 0
        Me.lblFileCountFileListAdded.Text = "Files Added:"
        Me.lblFileCountFileListAdded.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblFileCountFileListAdded, "Number of files found " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to check and maybe " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dedupe, depending on" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tool settings")
        Me.lblFileCountFileListAdded.UseCompatibleTextRendering = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Help
        Me.Label4.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(5, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 20)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Report:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label4, "Dedupe Results Report " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Output File Location")
        Me.Label4.UseCompatibleTextRendering = True
        '
        'lblCentralDup
        '
        Me.lblCentralDup.BackColor = System.Drawing.Color.Transparent
        Me.lblCentralDup.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblCentralDup.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCentralDup.ForeColor = System.Drawing.Color.Black
        Me.lblCentralDup.Location = New System.Drawing.Point(5, 81)
        Me.lblCentralDup.Name = "lblCentralDup"
        Me.lblCentralDup.Size = New System.Drawing.Size(105, 20)
        Me.lblCentralDup.TabIndex = 16
        Me.lblCentralDup.Text = "Backup Folder:"
        Me.lblCentralDup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCentralDup, "Central Dupe " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Backup Folder")
        Me.lblCentralDup.UseCompatibleTextRendering = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Help
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(5, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Folder:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label2, "Source folder " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "location to process")
        Me.Label2.UseCompatibleTextRendering = True
        '
        'lblMaxThreads
        '
        Me.lblMaxThreads.BackColor = System.Drawing.Color.Transparent
        Me.lblMaxThreads.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblMaxThreads.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblMaxThreads.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblMaxThreads.Location = New System.Drawing.Point(754, 25)
        Me.lblMaxThreads.Name = "lblMaxThreads"
        Me.lblMaxThreads.Size = New System.Drawing.Size(110, 20)
        Me.lblMaxThreads.TabIndex = 42
        Me.lblMaxThreads.Text = "Max # Threads:"
        Me.lblMaxThreads.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblMaxThreads, "Numer of parallel threats" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for calculating the MD5 hashes " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of files. More threads speed up " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the processing, but also increase " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the resources drain on your system.")
        Me.lblMaxThreads.UseCompatibleTextRendering = True
        '
        'lblNumSubFolders
        '
        Me.lblNumSubFolders.BackColor = System.Drawing.Color.Transparent
        Me.lblNumSubFolders.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblNumSubFolders.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblNumSubFolders.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblNumSubFolders.Location = New System.Drawing.Point(317, 20)
        Me.lblNumSubFolders.Name = "lblNumSubFolders"
        Me.lblNumSubFolders.Size = New System.Drawing.Size(101, 18)
        Me.lblNumSubFolders.TabIndex = 23
        Me.lblNumSubFolders.Text = "# Sub Folders:"
        Me.lblNumSubFolders.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblNumSubFolders, "Number of sub folders " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in selected processing folder")
        Me.lblNumSubFolders.UseCompatibleTextRendering = True
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BackgroundImage = My.Resources.Resources.RedBtnBack
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(494, 16)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(81, 24)
        Me.btnCancel.TabIndex = 50
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "Cancel the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "current process")
        Me.btnCancel.UseCompatibleTextRendering = True
        Me.btnCancel.UseVisualStyleBackColor = False
        Me.btnCancel.Visible = False
        '
        'lblHashAlgo
        '
        Me.lblHashAlgo.BackColor = System.Drawing.Color.Transparent
        Me.lblHashAlgo.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblHashAlgo.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblHashAlgo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHashAlgo.Location = New System.Drawing.Point(494, 25)
        Me.lblHashAlgo.Name = "lblHashAlgo"
        Me.lblHashAlgo.Size = New System.Drawing.Size(113, 20)
        Me.lblHashAlgo.TabIndex = 46
        Me.lblHashAlgo.Text = "Hash Algorithm:"
        Me.lblHashAlgo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblHashAlgo, "Hash Algorithm to use to " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "compare files of the same " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "file size to check, if they " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "are identical.")
        Me.lblHashAlgo.UseCompatibleTextRendering = True
        '
        'iMaxThreads
        '
        Me.iMaxThreads.Cursor = System.Windows.Forms.Cursors.Hand
        Me.iMaxThreads.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.iMaxThreads.Location = New System.Drawing.Point(868, 18)
        Me.iMaxThreads.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.iMaxThreads.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.iMaxThreads.Name = "iMaxThreads"
        Me.iMaxThreads.Size = New System.Drawing.Size(60, 26)
        Me.iMaxThreads.TabIndex = 43
        Me.iMaxThreads.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.iMaxThreads, "Maximum Number of " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Parallel Threads for " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Hash Calculation")
        Me.iMaxThreads.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'ExclExt
        '
        Me.ExclExt.BackColor = System.Drawing.Color.Transparent
        Me.ExclExt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ExclExt.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExclExt.Location = New System.Drawing.Point(95, 18)
        Me.ExclExt.Name = "ExclExt"
        Me.ExclExt.Size = New System.Drawing.Size(85, 17)
        Me.ExclExt.TabIndex = 1
        Me.ExclExt.Tag = "2"
        Me.ExclExt.Text = "Exclude Ext"
        Me.ToolTip1.SetToolTip(Me.ExclExt, "Process all Files except Files with specified Extensions")
        Me.ExclExt.UseCompatibleTextRendering = True
        Me.ExclExt.UseVisualStyleBackColor = False
        '
        'InclExt
        '
        Me.InclExt.BackColor = System.Drawing.Color.Transparent
        Me.InclExt.Checked = True
        Me.InclExt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.InclExt.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InclExt.Location = New System.Drawing.Point(10, 18)
        Me.InclExt.Name = "InclExt"
        Me.InclExt.Size = New System.Drawing.Size(78, 17)
        Me.InclExt.TabIndex = 0
        Me.InclExt.TabStop = True
        Me.InclExt.Tag = "1"
        Me.InclExt.Text = "Include Ext"
        Me.ToolTip1.SetToolTip(Me.InclExt, "Only Process Files with Specified Extensions")
        Me.InclExt.UseCompatibleTextRendering = True
        Me.InclExt.UseVisualStyleBackColor = False
        '
        'EnableDebug
        '
        Me.EnableDebug.BackColor = System.Drawing.Color.Transparent
        Me.EnableDebug.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EnableDebug.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnableDebug.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.EnableDebug.Location = New System.Drawing.Point(69, 219)
        Me.EnableDebug.Name = "EnableDebug"
        Me.EnableDebug.Size = New System.Drawing.Size(78, 21)
        Me.EnableDebug.TabIndex = 25
        Me.EnableDebug.Text = "&Debug?"
        Me.ToolTip1.SetToolTip(Me.EnableDebug, "Checked = Debug outputs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for trouble shooting. Slows" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "down process. It is -NOT- " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "recommened to enable " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "this option.")
        Me.EnableDebug.UseCompatibleTextRendering = True
        Me.EnableDebug.UseVisualStyleBackColor = False
        '
        'chkAutoResults
        '
        Me.chkAutoResults.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoResults.Checked = True
        Me.chkAutoResults.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoResults.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkAutoResults.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoResults.ForeColor = System.Drawing.Color.Black
        Me.chkAutoResults.Location = New System.Drawing.Point(552, 116)
        Me.chkAutoResults.Name = "chkAutoResults"
        Me.chkAutoResults.Size = New System.Drawing.Size(70, 17)
        Me.chkAutoResults.TabIndex = 22
        Me.chkAutoResults.Text = "&Auto"
        Me.ToolTip1.SetToolTip(Me.chkAutoResults, "Checked = Generates " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "!dedupelog.txt in " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Processing Folder")
        Me.chkAutoResults.UseCompatibleTextRendering = True
        Me.chkAutoResults.UseVisualStyleBackColor = True
        '
        'InclSub
        '
        Me.InclSub.BackColor = System.Drawing.Color.Transparent
        Me.InclSub.Checked = True
        Me.InclSub.CheckState = System.Windows.Forms.CheckState.Checked
        Me.InclSub.Cursor = System.Windows.Forms.Cursors.Hand
        Me.InclSub.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InclSub.ForeColor = System.Drawing.Color.Black
        Me.InclSub.Location = New System.Drawing.Point(548, 54)
        Me.InclSub.Name = "InclSub"
        Me.InclSub.Size = New System.Drawing.Size(157, 19)
        Me.InclSub.TabIndex = 7
        Me.InclSub.Text = "&Include Sub Folders"
        Me.ToolTip1.SetToolTip(Me.InclSub, "If checked, all files " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in sub folders of the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "selected processing " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "folder will also be " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "deduped")
        Me.InclSub.UseCompatibleTextRendering = True
        Me.InclSub.UseVisualStyleBackColor = True
        '
        'btnLoadLog
        '
        Me.btnLoadLog.BackgroundImage = My.Resources.Resources.BG30pxg
        Me.btnLoadLog.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoadLog.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLoadLog.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btnLoadLog.ForeColor = System.Drawing.Color.Navy
        Me.btnLoadLog.Location = New System.Drawing.Point(205, 153)
        Me.btnLoadLog.Name = "btnLoadLog"
        Me.btnLoadLog.Size = New System.Drawing.Size(200, 56)
        Me.btnLoadLog.TabIndex = 26
        Me.btnLoadLog.Text = "&Load / Revert"
        Me.ToolTip1.SetToolTip(Me.btnLoadLog, "Load the log file of a previous dedupe session. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Then you also can revert some or all of the actions, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "if this is still possible (files not deleted yet).")
        Me.btnLoadLog.UseCompatibleTextRendering = True
        Me.btnLoadLog.UseVisualStyleBackColor = True
        '
        'btnRestore
        '
        Me.btnRestore.BackgroundImage = My.Resources.Resources.BG30pxg
        Me.btnRestore.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRestore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRestore.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRestore.ForeColor = System.Drawing.Color.Green
        Me.btnRestore.Location = New System.Drawing.Point(528, 242)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(108, 36)
        Me.btnRestore.TabIndex = 35
        Me.btnRestore.Text = "&Restore"
        Me.ToolTip1.SetToolTip(Me.btnRestore, "Restore selected files back " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to their original location")
        Me.btnRestore.UseCompatibleTextRendering = True
        Me.btnRestore.UseVisualStyleBackColor = True
        Me.btnRestore.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.BackgroundImage = My.Resources.Resources.BG30pxg
        Me.btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDelete.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDelete.Location = New System.Drawing.Point(642, 242)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(108, 36)
        Me.btnDelete.TabIndex = 36
        Me.btnDelete.Text = "&Delete"
        Me.ToolTip1.SetToolTip(Me.btnDelete, "Delete Selected Files " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Permanently")
        Me.btnDelete.UseCompatibleTextRendering = True
        Me.btnDelete.UseVisualStyleBackColor = True
        Me.btnDelete.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'pMain
        '
        Me.pMain.BackColor = System.Drawing.Color.Transparent
        Me.pMain.Controls.Add(Me.btnLoadLog)
        Me.pMain.Controls.Add(Me.EnableDebug)
        Me.pMain.Controls.Add(Me.btnQuit)
        Me.pMain.Controls.Add(Me.btnStartDedupe)
        Me.pMain.Controls.Add(Me.chkAutoResults)
        Me.pMain.Controls.Add(Me.btnReportOut)
        Me.pMain.Controls.Add(Me.btnCentralDup)
        Me.pMain.Controls.Add(Me.ResultTextFileOutputPath)
        Me.pMain.Controls.Add(Me.CentralDupeBackFolder)
        Me.pMain.Controls.Add(Me.Label4)
        Me.pMain.Controls.Add(Me.lblCentralDup)
        Me.pMain.Controls.Add(Me.InclSub)
        Me.pMain.Controls.Add(Me.Label2)
        Me.pMain.Controls.Add(Me.btnBrowseFolder)
        Me.pMain.Controls.Add(Me.txtProcessingFolder)
        Me.pMain.Controls.Add(Me.imgLogo)
        Me.pMain.Location = New System.Drawing.Point(5, 46)
        Me.pMain.Name = "pMain"
        Me.pMain.Size = New System.Drawing.Size(975, 281)
        Me.pMain.TabIndex = 38
        '
        'btnQuit
        '
        Me.btnQuit.BackgroundImage = My.Resources.Resources.BG30pxg
        Me.btnQuit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnQuit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnQuit.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnQuit.Location = New System.Drawing.Point(411, 153)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(128, 56)
        Me.btnQuit.TabIndex = 24
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseCompatibleTextRendering = True
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'btnStartDedupe
        '
        Me.btnStartDedupe.BackgroundImage = My.Resources.Resources.BG30pxg
        Me.btnStartDedupe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnStartDedupe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStartDedupe.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btnStartDedupe.ForeColor = System.Drawing.Color.Green
        Me.btnStartDedupe.Location = New System.Drawing.Point(14, 154)
        Me.btnStartDedupe.Name = "btnStartDedupe"
        Me.btnStartDedupe.Size = New System.Drawing.Size(185, 55)
        Me.btnStartDedupe.TabIndex = 23
        Me.btnStartDedupe.Text = "&Start DeDupe"
        Me.btnStartDedupe.UseCompatibleTextRendering = True
        Me.btnStartDedupe.UseVisualStyleBackColor = True
        '
        'ResultTextFileOutputPath
        '
        Me.ResultTextFileOutputPath.BackColor = System.Drawing.Color.Silver
        Me.ResultTextFileOutputPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResultTextFileOutputPath.Enabled = False
        Me.ResultTextFileOutputPath.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResultTextFileOutputPath.Location = New System.Drawing.Point(117, 111)
        Me.ResultTextFileOutputPath.Name = "ResultTextFileOutputPath"
        Me.ResultTextFileOutputPath.Size = New System.Drawing.Size(400, 22)
        Me.ResultTextFileOutputPath.TabIndex = 20
        '
        'CentralDupeBackFolder
        '
        Me.CentralDupeBackFolder.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CentralDupeBackFolder.Location = New System.Drawing.Point(117, 81)
        Me.CentralDupeBackFolder.Name = "CentralDupeBackFolder"
        Me.CentralDupeBackFolder.Size = New System.Drawing.Size(400, 22)
        Me.CentralDupeBackFolder.TabIndex = 17
        '
        'txtProcessingFolder
        '
        Me.txtProcessingFolder.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProcessingFolder.Location = New System.Drawing.Point(117, 51)
        Me.txtProcessingFolder.Name = "txtProcessingFolder"
        Me.txtProcessingFolder.Size = New System.Drawing.Size(400, 22)
        Me.txtProcessingFolder.TabIndex = 5
        Me.txtProcessingFolder.Text = "G:\Dedupeesting"
        '
        'imgLogo
        '
        Me.imgLogo.BackColor = System.Drawing.Color.Transparent
        Me.imgLogo.BackgroundImage = My.Resources.Resources.Dedupe3b
        Me.imgLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.imgLogo.Location = New System.Drawing.Point(576, 68)
        Me.imgLogo.Name = "imgLogo"
        Me.imgLogo.Size = New System.Drawing.Size(384, 199)
        Me.imgLogo.TabIndex = 38
        Me.imgLogo.TabStop = False
        '
        'pSettings
        '
        Me.pSettings.BackColor = System.Drawing.Color.Transparent
        Me.pSettings.Controls.Add(Me.hashAlgo)
        Me.pSettings.Controls.Add(Me.lblHashAlgo)
        Me.pSettings.Controls.Add(Me.lblExtFilter)
        Me.pSettings.Controls.Add(Me.lblDupeHandling)
        Me.pSettings.Controls.Add(Me.lblMaxThreads)
        Me.pSettings.Controls.Add(Me.iMaxThreads)
        Me.pSettings.Controls.Add(Me.pDupeAction)
        Me.pSettings.Controls.Add(Me.pInclExcl)
        Me.pSettings.Controls.Add(Me.pSubFolders)
        Me.pSettings.Location = New System.Drawing.Point(5, 49)
        Me.pSettings.Name = "pSettings"
        Me.pSettings.Size = New System.Drawing.Size(972, 275)
        Me.pSettings.TabIndex = 41
        '
        'hashAlgo
        '
        Me.hashAlgo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.hashAlgo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.hashAlgo.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold)
        Me.hashAlgo.FormattingEnabled = True
        Me.hashAlgo.Items.AddRange(New Object() {"CRC32", "MD5", "SHA1", "SHA256", "SHA384", "SHA512"})
        Me.hashAlgo.Location = New System.Drawing.Point(613, 18)
        Me.hashAlgo.Name = "hashAlgo"
        Me.hashAlgo.Size = New System.Drawing.Size(112, 28)
        Me.hashAlgo.TabIndex = 47
        '
        'pDupeAction
        '
        Me.pDupeAction.BackgroundImage = My.Resources.Resources.BG25pxg
        Me.pDupeAction.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pDupeAction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pDupeAction.Controls.Add(Me.DupeAction6)
        Me.pDupeAction.Controls.Add(Me.DupeAction5)
        Me.pDupeAction.Controls.Add(Me.DupeAction4)
        Me.pDupeAction.Controls.Add(Me.DupeAction3)
        Me.pDupeAction.Controls.Add(Me.DupeAction2)
        Me.pDupeAction.Controls.Add(Me.DupeAction1)
        Me.pDupeAction.Location = New System.Drawing.Point(496, 97)
        Me.pDupeAction.Name = "pDupeAction"
        Me.pDupeAction.Size = New System.Drawing.Size(254, 164)
        Me.pDupeAction.TabIndex = 41
        Me.pDupeAction.Tag = "3"
        '
        'DupeAction6
        '
        Me.DupeAction6.BackColor = System.Drawing.Color.Transparent
        Me.DupeAction6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DupeAction6.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DupeAction6.Location = New System.Drawing.Point(16, 128)
        Me.DupeAction6.Name = "DupeAction6"
        Me.DupeAction6.Size = New System.Drawing.Size(230, 20)
        Me.DupeAction6.TabIndex = 5
        Me.DupeAction6.Tag = "6"
        Me.DupeAction6.Text = "Report Only"
        Me.DupeAction6.UseVisualStyleBackColor = False
        '
        'DupeAction5
        '
        Me.DupeAction5.BackColor = System.Drawing.Color.Transparent
        Me.DupeAction5.Checked = True
        Me.DupeAction5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DupeAction5.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DupeAction5.Location = New System.Drawing.Point(16, 104)
        Me.DupeAction5.Name = "DupeAction5"
        Me.DupeAction5.Size = New System.Drawing.Size(230, 20)
        Me.DupeAction5.TabIndex = 4
        Me.DupeAction5.TabStop = True
        Me.DupeAction5.Tag = "5"
        Me.DupeAction5.Text = "Move to Central Dupes Folder"
        Me.DupeAction5.UseVisualStyleBackColor = False
        '
        'DupeAction4
        '
        Me.DupeAction4.BackColor = System.Drawing.Color.Transparent
        Me.DupeAction4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DupeAction4.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DupeAction4.Location = New System.Drawing.Point(16, 80)
        Me.DupeAction4.Name = "DupeAction4"
        Me.DupeAction4.Size = New System.Drawing.Size(230, 20)
        Me.DupeAction4.TabIndex = 3
        Me.DupeAction4.Tag = "4"
        Me.DupeAction4.Text = "Delete Dupes"
        Me.DupeAction4.UseVisualStyleBackColor = False
        '
        'DupeAction3
        '
        Me.DupeAction3.BackColor = System.Drawing.Color.Transparent
        Me.DupeAction3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DupeAction3.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DupeAction3.Location = New System.Drawing.Point(16, 56)
        Me.DupeAction3.Name = "DupeAction3"
        Me.DupeAction3.Size = New System.Drawing.Size(230, 20)
        Me.DupeAction3.TabIndex = 2
        Me.DupeAction3.Tag = "3"
        Me.DupeAction3.Text = "Move to [Deduped]"
        Me.DupeAction3.UseVisualStyleBackColor = False
        '
        'DupeAction2
        '
        Me.DupeAction2.BackColor = System.Drawing.Color.Transparent
        Me.DupeAction2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DupeAction2.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DupeAction2.Location = New System.Drawing.Point(16, 32)
        Me.DupeAction2.Name = "DupeAction2"
        Me.DupeAction2.Size = New System.Drawing.Size(230, 20)
        Me.DupeAction2.TabIndex = 1
        Me.DupeAction2.Tag = "2"
        Me.DupeAction2.Text = "Rename dupes and move to [Deduped]"
        Me.DupeAction2.UseCompatibleTextRendering = True
        Me.DupeAction2.UseVisualStyleBackColor = False
        '
        'DupeAction1
        '
        Me.DupeAction1.BackColor = System.Drawing.Color.Transparent
        Me.DupeAction1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DupeAction1.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DupeAction1.Location = New System.Drawing.Point(16, 8)
        Me.DupeAction1.Name = "DupeAction1"
        Me.DupeAction1.Size = New System.Drawing.Size(230, 20)
        Me.DupeAction1.TabIndex = 0
        Me.DupeAction1.Tag = "1"
        Me.DupeAction1.Text = "Rename dupes"
        Me.DupeAction1.UseCompatibleTextRendering = True
        Me.DupeAction1.UseVisualStyleBackColor = False
        '
        'pInclExcl
        '
        Me.pInclExcl.BackgroundImage = My.Resources.Resources.BG25pxg
        Me.pInclExcl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pInclExcl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pInclExcl.Controls.Add(Me.lblExt)
        Me.pInclExcl.Controls.Add(Me.Extensions)
        Me.pInclExcl.Controls.Add(Me.ExclExt)
        Me.pInclExcl.Controls.Add(Me.InclExt)
        Me.pInclExcl.Location = New System.Drawing.Point(759, 97)
        Me.pInclExcl.Name = "pInclExcl"
        Me.pInclExcl.Size = New System.Drawing.Size(208, 164)
        Me.pInclExcl.TabIndex = 41
        Me.pInclExcl.Tag = "1"
        '
        'lblExt
        '
        Me.lblExt.BackColor = System.Drawing.Color.Transparent
        Me.lblExt.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExt.Location = New System.Drawing.Point(7, 48)
        Me.lblExt.Name = "lblExt"
        Me.lblExt.Size = New System.Drawing.Size(179, 35)
        Me.lblExt.TabIndex = 2
        Me.lblExt.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Extensions
        '
        Me.Extensions.Location = New System.Drawing.Point(7, 86)
        Me.Extensions.Multiline = True
        Me.Extensions.Name = "Extensions"
        Me.Extensions.Size = New System.Drawing.Size(188, 63)
        Me.Extensions.TabIndex = 3
        '
        'pSubFolders
        '
        Me.pSubFolders.BackColor = System.Drawing.Color.Transparent
        Me.pSubFolders.Controls.Add(Me.lblNoFolderSett)
        Me.pSubFolders.Controls.Add(Me.lblSubFolderCount)
        Me.pSubFolders.Controls.Add(Me.lblNumSubFolders)
        Me.pSubFolders.Controls.Add(Me.btnPopSub)
        Me.pSubFolders.Controls.Add(Me.DataGridView1)
        Me.pSubFolders.Controls.Add(Me.lblFolderPrio)
        Me.pSubFolders.Location = New System.Drawing.Point(5, 37)
        Me.pSubFolders.Name = "pSubFolders"
        Me.pSubFolders.Size = New System.Drawing.Size(485, 235)
        Me.pSubFolders.TabIndex = 40
        '
        'lblNoFolderSett
        '
        Me.lblNoFolderSett.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNoFolderSett.Font = New System.Drawing.Font("Arial Narrow", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoFolderSett.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblNoFolderSett.Location = New System.Drawing.Point(119, 26)
        Me.lblNoFolderSett.Name = "lblNoFolderSett"
        Me.lblNoFolderSett.Size = New System.Drawing.Size(10, 10)
        Me.lblNoFolderSett.TabIndex = 26
        Me.lblNoFolderSett.Text = "Processing of Sub Folders Disabled!"
        Me.lblNoFolderSett.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNoFolderSett.UseCompatibleTextRendering = True
        Me.lblNoFolderSett.Visible = False
        '
        'lblSubFolderCount
        '
        Me.lblSubFolderCount.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblSubFolderCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSubFolderCount.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblSubFolderCount.Location = New System.Drawing.Point(424, 18)
        Me.lblSubFolderCount.Name = "lblSubFolderCount"
        Me.lblSubFolderCount.Size = New System.Drawing.Size(58, 20)
        Me.lblSubFolderCount.TabIndex = 24
        Me.lblSubFolderCount.Text = "0"
        Me.lblSubFolderCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSubFolderCount.UseCompatibleTextRendering = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(4, 53)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(478, 171)
        Me.DataGridView1.TabIndex = 25
        '
        'pTabs
        '
        Me.pTabs.BackColor = System.Drawing.Color.Transparent
        Me.pTabs.Controls.Add(Me.chkShowHash)
        Me.pTabs.Controls.Add(Me.btnCancel)
        Me.pTabs.Controls.Add(Me.lblVersion)
        Me.pTabs.Controls.Add(Me.btnWinMinimize)
        Me.pTabs.Controls.Add(Me.btnWindowsX)
        Me.pTabs.Controls.Add(Me.btnLog)
        Me.pTabs.Controls.Add(Me.btnResults)
        Me.pTabs.Controls.Add(Me.btnSettings)
        Me.pTabs.Controls.Add(Me.btnMain)
        Me.pTabs.Location = New System.Drawing.Point(5, 0)
        Me.pTabs.Name = "pTabs"
        Me.pTabs.Size = New System.Drawing.Size(968, 50)
        Me.pTabs.TabIndex = 43
        '
        'chkShowHash
        '
        Me.chkShowHash.Checked = True
        Me.chkShowHash.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowHash.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkShowHash.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowHash.Location = New System.Drawing.Point(400, 20)
        Me.chkShowHash.Name = "chkShowHash"
        Me.chkShowHash.Size = New System.Drawing.Size(77, 16)
        Me.chkShowHash.TabIndex = 51
        Me.chkShowHash.Text = "Show Hash"
        Me.chkShowHash.UseVisualStyleBackColor = True
        Me.chkShowHash.Visible = False
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblVersion.Location = New System.Drawing.Point(581, 18)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(300, 20)
        Me.lblVersion.TabIndex = 49
        Me.lblVersion.Text = "Dedupe Version 4.1.0.0 by Jordan Blake 2011/12"
        Me.lblVersion.UseCompatibleTextRendering = True
        '
        'btnWinMinimize
        '
        Me.btnWinMinimize.BackgroundImage = My.Resources.Resources.WinMinimizeBtn
        Me.btnWinMinimize.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnWinMinimize.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnWinMinimize.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnWinMinimize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnWinMinimize.Location = New System.Drawing.Point(888, 18)
        Me.btnWinMinimize.Name = "btnWinMinimize"
        Me.btnWinMinimize.Size = New System.Drawing.Size(31, 17)
        Me.btnWinMinimize.TabIndex = 48
        Me.btnWinMinimize.UseVisualStyleBackColor = True
        '
        'btnWindowsX
        '
        Me.btnWindowsX.BackgroundImage = My.Resources.Resources.CloseBtn
        Me.btnWindowsX.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnWindowsX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnWindowsX.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnWindowsX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnWindowsX.Location = New System.Drawing.Point(926, 18)
        Me.btnWindowsX.Name = "btnWindowsX"
        Me.btnWindowsX.Size = New System.Drawing.Size(31, 17)
        Me.btnWindowsX.TabIndex = 47
        Me.btnWindowsX.UseVisualStyleBackColor = True
        '
        'btnLog
        '
        Me.btnLog.BackColor = System.Drawing.Color.LightGray
        Me.btnLog.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnLog.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLog.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnLog.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.btnLog.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnLog.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLog.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLog.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLog.ForeColor = System.Drawing.Color.Gray
        Me.btnLog.Location = New System.Drawing.Point(268, 12)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(70, 28)
        Me.btnLog.TabIndex = 46
        Me.btnLog.Text = "Log"
        Me.btnLog.UseCompatibleTextRendering = True
        Me.btnLog.UseVisualStyleBackColor = False
        '
        'btnResults
        '
        Me.btnResults.BackColor = System.Drawing.Color.LightGray
        Me.btnResults.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnResults.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnResults.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnResults.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.btnResults.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnResults.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnResults.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResults.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResults.ForeColor = System.Drawing.Color.Gray
        Me.btnResults.Location = New System.Drawing.Point(178, 12)
        Me.btnResults.Name = "btnResults"
        Me.btnResults.Size = New System.Drawing.Size(90, 28)
        Me.btnResults.TabIndex = 45
        Me.btnResults.Text = "Results"
        Me.btnResults.UseCompatibleTextRendering = True
        Me.btnResults.UseVisualStyleBackColor = False
        '
        'btnSettings
        '
        Me.btnSettings.BackColor = System.Drawing.Color.LightGray
        Me.btnSettings.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSettings.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSettings.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnSettings.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnSettings.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSettings.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSettings.ForeColor = System.Drawing.Color.Gray
        Me.btnSettings.Location = New System.Drawing.Point(88, 12)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(90, 28)
        Me.btnSettings.TabIndex = 44
        Me.btnSettings.Text = "Settings"
        Me.btnSettings.UseCompatibleTextRendering = True
        Me.btnSettings.UseVisualStyleBackColor = False
        '
        'btnMain
        '
        Me.btnMain.BackColor = System.Drawing.Color.Black
        Me.btnMain.BackgroundImage = My.Resources.Resources.BG25pxg
        Me.btnMain.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMain.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMain.Location = New System.Drawing.Point(3, 12)
        Me.btnMain.Name = "btnMain"
        Me.btnMain.Size = New System.Drawing.Size(85, 28)
        Me.btnMain.TabIndex = 43
        Me.btnMain.Text = "Main"
        Me.btnMain.UseCompatibleTextRendering = True
        Me.btnMain.UseVisualStyleBackColor = False
        '
        'pResults
        '
        Me.pResults.BackColor = System.Drawing.Color.Transparent
        Me.pResults.Controls.Add(Me.lblMsg)
        Me.pResults.Controls.Add(Me.btnDelete)
        Me.pResults.Controls.Add(Me.btnRestore)
        Me.pResults.Controls.Add(Me.txtDupeRoot)
        Me.pResults.Controls.Add(Me.txtWorkRoot)
        Me.pResults.Controls.Add(Me.Label1)
        Me.pResults.Controls.Add(Me.lblWorkPath)
        Me.pResults.Controls.Add(Me.pStatus)
        Me.pResults.Controls.Add(Me.DataGridView2)
        Me.pResults.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pResults.Location = New System.Drawing.Point(5, 46)
        Me.pResults.Name = "pResults"
        Me.pResults.Size = New System.Drawing.Size(975, 281)
        Me.pResults.TabIndex = 44
        '
        'lblMsg
        '
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMsg.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Yellow
        Me.lblMsg.Location = New System.Drawing.Point(754, 223)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(211, 52)
        Me.lblMsg.TabIndex = 37
        Me.lblMsg.Text = " ...."
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDupeRoot
        '
        Me.txtDupeRoot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDupeRoot.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDupeRoot.ForeColor = System.Drawing.Color.White
        Me.txtDupeRoot.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtDupeRoot.Location = New System.Drawing.Point(89, 262)
        Me.txtDupeRoot.Name = "txtDupeRoot"
        Me.txtDupeRoot.Size = New System.Drawing.Size(428, 14)
        Me.txtDupeRoot.TabIndex = 34
        Me.txtDupeRoot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtDupeRoot.UseCompatibleTextRendering = True
        '
        'txtWorkRoot
        '
        Me.txtWorkRoot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWorkRoot.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWorkRoot.ForeColor = System.Drawing.Color.White
        Me.txtWorkRoot.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtWorkRoot.Location = New System.Drawing.Point(89, 245)
        Me.txtWorkRoot.Name = "txtWorkRoot"
        Me.txtWorkRoot.Size = New System.Drawing.Size(428, 14)
        Me.txtWorkRoot.TabIndex = 33
        Me.txtWorkRoot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtWorkRoot.UseCompatibleTextRendering = True
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1.Location = New System.Drawing.Point(13, 262)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 14)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Dupe Root:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.UseCompatibleTextRendering = True
        '
        'lblWorkPath
        '
        Me.lblWorkPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWorkPath.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWorkPath.ForeColor = System.Drawing.Color.White
        Me.lblWorkPath.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblWorkPath.Location = New System.Drawing.Point(13, 242)
        Me.lblWorkPath.Name = "lblWorkPath"
        Me.lblWorkPath.Size = New System.Drawing.Size(75, 14)
        Me.lblWorkPath.TabIndex = 31
        Me.lblWorkPath.Text = "Work Root:"
        Me.lblWorkPath.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblWorkPath.UseCompatibleTextRendering = True
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToOrderColumns = True
        Me.DataGridView2.AllowUserToResizeRows = False
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.DataGridView2.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.DataGridView2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Padding = New System.Windows.Forms.Padding(2)
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.Original, Me.Duplicate, Me.Action, Me.MoveTo, Me.Hash})
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridView2.GridColor = System.Drawing.Color.Silver
        Me.DataGridView2.Location = New System.Drawing.Point(4, 10)
        Me.DataGridView2.Name = "DataGridView2"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.Red
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.Padding = New System.Windows.Forms.Padding(2)
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.RowsDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView2.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridView2.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridView2.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DataGridView2.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DataGridView2.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.ShowCellErrors = False
        Me.DataGridView2.ShowEditingIcon = False
        Me.DataGridView2.ShowRowErrors = False
        Me.DataGridView2.Size = New System.Drawing.Size(744, 229)
        Me.DataGridView2.TabIndex = 30
        '
        'pLog
        '
        Me.pLog.BackColor = System.Drawing.Color.Transparent
        Me.pLog.Controls.Add(Me.Results)
        Me.pLog.Location = New System.Drawing.Point(5, 49)
        Me.pLog.Name = "pLog"
        Me.pLog.Size = New System.Drawing.Size(975, 275)
        Me.pLog.TabIndex = 45
        '
        'Results
        '
        Me.Results.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Results.Location = New System.Drawing.Point(8, 7)
        Me.Results.Multiline = True
        Me.Results.Name = "Results"
        Me.Results.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Results.Size = New System.Drawing.Size(959, 262)
        Me.Results.TabIndex = 41
        '
        'ID
        '
        Me.ID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.Format = "N0"
        DataGridViewCellStyle1.NullValue = "0"
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ID.DefaultCellStyle = DataGridViewCellStyle1
        Me.ID.DividerWidth = 1
        Me.ID.Frozen = True
        Me.ID.HeaderText = "  #"
        Me.ID.MinimumWidth = 50
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ID.Width = 75
        '
        'Original
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Original.DefaultCellStyle = DataGridViewCellStyle2
        Me.Original.HeaderText = "Original"
        Me.Original.MinimumWidth = 150
        Me.Original.Name = "Original"
        Me.Original.Width = 200
        '
        'Duplicate
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Duplicate.DefaultCellStyle = DataGridViewCellStyle3
        Me.Duplicate.HeaderText = "Duplicate"
        Me.Duplicate.MinimumWidth = 150
        Me.Duplicate.Name = "Duplicate"
        Me.Duplicate.Width = 200
        '
        'Action
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Action.DefaultCellStyle = DataGridViewCellStyle4
        Me.Action.DividerWidth = 1
        Me.Action.HeaderText = "Action"
        Me.Action.MinimumWidth = 65
        Me.Action.Name = "Action"
        Me.Action.ReadOnly = True
        Me.Action.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Action.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Action.Width = 65
        '
        'MoveTo
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.MoveTo.DefaultCellStyle = DataGridViewCellStyle5
        Me.MoveTo.HeaderText = "Move To"
        Me.MoveTo.MinimumWidth = 150
        Me.MoveTo.Name = "MoveTo"
        Me.MoveTo.Width = 200
        '
        'Hash
        '
        Me.Hash.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Hash.DefaultCellStyle = DataGridViewCellStyle6
        Me.Hash.DividerWidth = 1
        Me.Hash.HeaderText = "Hash"
        Me.Hash.MinimumWidth = 100
        Me.Hash.Name = "Hash"
        Me.Hash.ReadOnly = True
        Me.Hash.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DeDupe3Interface
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.FormBg1
        Me.CancelButton = Me.btnWindowsX
        Me.ClientSize = New System.Drawing.Size(985, 330)
        Me.ControlBox = False
        Me.Controls.Add(Me.pTabs)
        Me.Controls.Add(Me.pResults)
        Me.Controls.Add(Me.pMain)
        Me.Controls.Add(Me.pLog)
        Me.Controls.Add(Me.pSettings)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DeDupe3Interface"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pStatus.ResumeLayout(False)
        CType(Me.iMaxThreads, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pMain.ResumeLayout(False)
        Me.pMain.PerformLayout()
        CType(Me.imgLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pSettings.ResumeLayout(False)
        Me.pDupeAction.ResumeLayout(False)
        Me.pInclExcl.ResumeLayout(False)
        Me.pInclExcl.PerformLayout()
        Me.pSubFolders.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pTabs.ResumeLayout(False)
        Me.pResults.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pLog.ResumeLayout(False)
        Me.pLog.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
