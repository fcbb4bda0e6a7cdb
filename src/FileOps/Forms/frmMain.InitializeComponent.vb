Namespace Forms
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.tabMain = New XPTabControl.TabControlXP
        Me.pagStart = New XPTabControl.TabPageXP
        Me.panelStart = New System.Windows.Forms.Panel
        Me.rtbStart_Information = New System.Windows.Forms.RichTextBox
        Me.picStart_Logo = New System.Windows.Forms.PictureBox
        Me.pagJoin = New XPTabControl.TabPageXP
        Me.lvwJoinLog = New System.Windows.Forms.ListView
        Me.colJoinTime = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colJoinEvent = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.txtJoin_OutputPath = New System.Windows.Forms.TextBox
        Me.labJoin_OutputFile = New System.Windows.Forms.Label
        Me.txtJoin_FirstFile = New System.Windows.Forms.TextBox
        Me.labJoin_FirstFile = New System.Windows.Forms.Label
        Me.cmdJoin_OutputFileDirectorySelect = New VellaZa.Controls.GraphicButton
        Me.cmdJoin_FirstFileSelect = New VellaZa.Controls.GraphicButton
        Me.pagJoinMixed = New XPTabControl.TabPageXP
        Me.cmdJoinedMixed_MoveDown = New System.Windows.Forms.Button
        Me.cmdJoinedMixed_MoveUp = New System.Windows.Forms.Button
        Me.cmdJoinMixed_OutputFileSelect = New VellaZa.Controls.GraphicButton
        Me.sepJoinMixed = New VellaZa.Suite.Controls.Seperator
        Me.labJoinMixed_OutputFile = New System.Windows.Forms.Label
        Me.lvwJoinMixedLog = New System.Windows.Forms.ListView
        Me.colJoinMixedTime = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colJoinMixedEvent = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.txtJoinMixed_OutputFile = New System.Windows.Forms.TextBox
        Me.cmdJoinMixed_SourceFiles_Clear = New System.Windows.Forms.Button
        Me.cmdJoinMixed_SourceFiles_Remove = New System.Windows.Forms.Button
        Me.cmdJoinMixed_SourceFiles_Add = New System.Windows.Forms.Button
        Me.lvwJoinedMixed_SourceFiles = New System.Windows.Forms.ListView
        Me.colJoinMixed_SourceFiles = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.pagSplit = New XPTabControl.TabPageXP
        Me.chkSplit_CreateBatchFile = New System.Windows.Forms.CheckBox
        Me.txtSplit_OutputPath = New System.Windows.Forms.TextBox
        Me.labSplit_OutputPath = New System.Windows.Forms.Label
        Me.cmdSplit_OutputPath = New VellaZa.Controls.GraphicButton
        Me.lvwSplitLog = New System.Windows.Forms.ListView
        Me.colSplitTime = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colSplitEvent = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.labSplit_Presets = New System.Windows.Forms.Label
        Me.cboSplit_Presets = New System.Windows.Forms.ComboBox
        Me.radSplit_SizeTypeMB = New System.Windows.Forms.RadioButton
        Me.radSplit_SizeTypeKB = New System.Windows.Forms.RadioButton
        Me.txtSplit_SplitSize = New System.Windows.Forms.TextBox
        Me.labSplit_SplitSize = New System.Windows.Forms.Label
        Me.txtSplit_File = New System.Windows.Forms.TextBox
        Me.labSplit_File = New System.Windows.Forms.Label
        Me.cmdSplit_File = New VellaZa.Controls.GraphicButton
        Me.pagChecksum = New XPTabControl.TabPageXP
        Me.sepChecksum_Files = New VellaZa.Suite.Controls.Seperator
        Me.cmdChecksum_FilesClearAll = New System.Windows.Forms.Button
        Me.cmdChecksum_FilesRemoveSelected = New System.Windows.Forms.Button
        Me.grpChecksum_ChecksumsToCreate = New System.Windows.Forms.GroupBox
        Me.chkChecksum_CreateSHA1 = New System.Windows.Forms.CheckBox
        Me.chkChecksum_CreateMD5 = New System.Windows.Forms.CheckBox
        Me.chkChecksum_CreateCRC32 = New System.Windows.Forms.CheckBox
        Me.grpChecksum_Mode = New System.Windows.Forms.GroupBox
        Me.radChecksum_ModeCreate = New System.Windows.Forms.RadioButton
        Me.radChecksum_ModeVerify = New System.Windows.Forms.RadioButton
        Me.txtChecksum_OutputFile = New System.Windows.Forms.TextBox
        Me.labChecksum_OutputFile = New System.Windows.Forms.Label
        Me.cmdChecksum_FilesAdd = New System.Windows.Forms.Button
        Me.cmdChecksum_OutputFile = New VellaZa.Controls.GraphicButton
        Me.lvwChecksum_Files = New System.Windows.Forms.ListView
        Me.colChecksum_Filename = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colChecksum_Status = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.pagSettings = New XPTabControl.TabPageXP
        Me.chkSettings_Join_DeleteParts = New System.Windows.Forms.CheckBox
        Me.grpSettings_ShellIntegration = New System.Windows.Forms.GroupBox
        Me.cmdSettings_DisintegrateWithShell = New System.Windows.Forms.Button
        Me.cmdSettings_IntegrateWithShell = New System.Windows.Forms.Button
        Me.labSettings_Notice = New System.Windows.Forms.Label
        Me.picSettings = New System.Windows.Forms.PictureBox
        Me.pagAbout = New XPTabControl.TabPageXP
        Me.labAbout_Description = New System.Windows.Forms.Label
        Me.lnkAbout_CheckForUpdate = New System.Windows.Forms.LinkLabel
        Me.labAbout_Date = New System.Windows.Forms.Label
        Me.lnkAbout_Website = New System.Windows.Forms.LinkLabel
        Me.labVersion = New System.Windows.Forms.Label
        Me.picAbout_Logo = New System.Windows.Forms.PictureBox
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdClose = New System.Windows.Forms.Button
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdStart = New System.Windows.Forms.Button
        Me.labStatus = New System.Windows.Forms.Label
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.sepStartClose = New VellaZa.Suite.Controls.Seperator
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.tmrCmdLineAutoVerifyChecksums = New System.Windows.Forms.Timer(Me.components)
        Me.picStatus = New System.Windows.Forms.PictureBox
        Me.graBanner = New VellaZa.Suite.Controls.GradientPanel
        Me.tmrCmdLineAutoJoinFiles = New System.Windows.Forms.Timer(Me.components)
        Me.tabMain.SuspendLayout()
        Me.pagStart.SuspendLayout()
        Me.panelStart.SuspendLayout()
        CType(Me.picStart_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pagJoin.SuspendLayout()
        Me.pagJoinMixed.SuspendLayout()
        Me.pagSplit.SuspendLayout()
        Me.pagChecksum.SuspendLayout()
        Me.grpChecksum_ChecksumsToCreate.SuspendLayout()
        Me.grpChecksum_Mode.SuspendLayout()
        Me.pagSettings.SuspendLayout()
        Me.grpSettings_ShellIntegration.SuspendLayout()
        CType(Me.picSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pagAbout.SuspendLayout()
        CType(Me.picAbout_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.pagStart)
        Me.tabMain.Controls.Add(Me.pagJoin)
        Me.tabMain.Controls.Add(Me.pagJoinMixed)
        Me.tabMain.Controls.Add(Me.pagSplit)
        Me.tabMain.Controls.Add(Me.pagChecksum)
        Me.tabMain.Controls.Add(Me.pagSettings)
        Me.tabMain.Controls.Add(Me.pagAbout)
        Me.tabMain.ImageList = Me.imlImages
        Me.tabMain.Location = New System.Drawing.Point(5, 72)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(581, 339)
        Me.tabMain.TabIndex = 1
        '
        'pagStart
        '
        Me.pagStart.BackColor = System.Drawing.SystemColors.Control
        Me.pagStart.Controls.Add(Me.panelStart)
        Me.pagStart.ImageIndex = 0
        Me.pagStart.Location = New System.Drawing.Point(4, 23)
        Me.pagStart.Name = "pagStart"
        Me.pagStart.Size = New System.Drawing.Size(573, 312)
        Me.pagStart.TabIndex = 0
        Me.pagStart.Tag = "Start"
        Me.pagStart.Text = "Start"
        Me.pagStart.UseXPStyles = True
        '
        'panelStart
        '
        Me.panelStart.BackColor = System.Drawing.Color.White
        Me.panelStart.Controls.Add(Me.rtbStart_Information)
        Me.panelStart.Controls.Add(Me.picStart_Logo)
        Me.panelStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelStart.Location = New System.Drawing.Point(0, 0)
        Me.panelStart.Name = "panelStart"
        Me.panelStart.Size = New System.Drawing.Size(573, 312)
        Me.panelStart.TabIndex = 0
        '
        'rtbStart_Information
        '
        Me.rtbStart_Information.BackColor = System.Drawing.Color.White
        Me.rtbStart_Information.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbStart_Information.Location = New System.Drawing.Point(80, 22)
        Me.rtbStart_Information.Name = "rtbStart_Information"
        Me.rtbStart_Information.ReadOnly = True
        Me.rtbStart_Information.Size = New System.Drawing.Size(468, 268)
        Me.rtbStart_Information.TabIndex = 10
        Me.rtbStart_Information.Text = ""
        '
        'picStart_Logo
        '
        Me.picStart_Logo.Image = Global.FileOps.My.Resources.Resources.home
        Me.picStart_Logo.Location = New System.Drawing.Point(19, 22)
        Me.picStart_Logo.Name = "picStart_Logo"
        Me.picStart_Logo.Size = New System.Drawing.Size(48, 48)
        Me.picStart_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picStart_Logo.TabIndex = 0
        Me.picStart_Logo.TabStop = False
        '
        'pagJoin
        '
        Me.pagJoin.Controls.Add(Me.lvwJoinLog)
        Me.pagJoin.Controls.Add(Me.txtJoin_OutputPath)
        Me.pagJoin.Controls.Add(Me.labJoin_OutputFile)
        Me.pagJoin.Controls.Add(Me.txtJoin_FirstFile)
        Me.pagJoin.Controls.Add(Me.labJoin_FirstFile)
        Me.pagJoin.Controls.Add(Me.cmdJoin_OutputFileDirectorySelect)
        Me.pagJoin.Controls.Add(Me.cmdJoin_FirstFileSelect)
        Me.pagJoin.ImageIndex = 6
        Me.pagJoin.Location = New System.Drawing.Point(4, 23)
        Me.pagJoin.Name = "pagJoin"
        Me.pagJoin.Size = New System.Drawing.Size(573, 312)
        Me.pagJoin.TabIndex = 1
        Me.pagJoin.Tag = "Join"
        Me.pagJoin.Text = "Join"
        Me.pagJoin.UseXPStyles = True
        '
        'lvwJoinLog
        '
        Me.lvwJoinLog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvwJoinLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colJoinTime, Me.colJoinEvent})
        Me.lvwJoinLog.FullRowSelect = True
        Me.lvwJoinLog.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwJoinLog.Location = New System.Drawing.Point(2, 69)
        Me.lvwJoinLog.MultiSelect = False
        Me.lvwJoinLog.Name = "lvwJoinLog"
        Me.lvwJoinLog.Size = New System.Drawing.Size(567, 239)
        Me.lvwJoinLog.TabIndex = 2
        Me.lvwJoinLog.UseCompatibleStateImageBehavior = False
        Me.lvwJoinLog.View = System.Windows.Forms.View.Details
        '
        'colJoinTime
        '
        Me.colJoinTime.Text = "Time"
        Me.colJoinTime.Width = 67
        '
        'colJoinEvent
        '
        Me.colJoinEvent.Text = "Event"
        Me.colJoinEvent.Width = 470
        '
        'txtJoin_OutputPath
        '
        Me.txtJoin_OutputPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtJoin_OutputPath.Location = New System.Drawing.Point(89, 40)
        Me.txtJoin_OutputPath.Name = "txtJoin_OutputPath"
        Me.txtJoin_OutputPath.Size = New System.Drawing.Size(441, 21)
        Me.txtJoin_OutputPath.TabIndex = 1
        '
        'labJoin_OutputFile
        '
        Me.labJoin_OutputFile.AutoSize = True
        Me.labJoin_OutputFile.BackColor = System.Drawing.Color.Transparent
        Me.labJoin_OutputFile.Location = New System.Drawing.Point(22, 43)
        Me.labJoin_OutputFile.Name = "labJoin_OutputFile"
        Me.labJoin_OutputFile.Size = New System.Drawing.Size(66, 13)
        Me.labJoin_OutputFile.TabIndex = 3
        Me.labJoin_OutputFile.Text = "Output Path"
        '
        'txtJoin_FirstFile
        '
        Me.txtJoin_FirstFile.AllowDrop = True
        Me.txtJoin_FirstFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtJoin_FirstFile.Location = New System.Drawing.Point(89, 12)
        Me.txtJoin_FirstFile.Name = "txtJoin_FirstFile"
        Me.txtJoin_FirstFile.Size = New System.Drawing.Size(441, 21)
        Me.txtJoin_FirstFile.TabIndex = 0
        '
        'labJoin_FirstFile
        '
        Me.labJoin_FirstFile.AutoSize = True
        Me.labJoin_FirstFile.BackColor = System.Drawing.Color.Transparent
        Me.labJoin_FirstFile.Location = New System.Drawing.Point(39, 15)
        Me.labJoin_FirstFile.Name = "labJoin_FirstFile"
        Me.labJoin_FirstFile.Size = New System.Drawing.Size(47, 13)
        Me.labJoin_FirstFile.TabIndex = 0
        Me.labJoin_FirstFile.Text = "First File"
        '
        'cmdJoin_OutputFileDirectorySelect
        '
        Me.cmdJoin_OutputFileDirectorySelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdJoin_OutputFileDirectorySelect.AutoDrawBorder = False
        Me.cmdJoin_OutputFileDirectorySelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdJoin_OutputFileDirectorySelect.BorderColor = System.Drawing.Color.DarkGoldenrod
        Me.cmdJoin_OutputFileDirectorySelect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdJoin_OutputFileDirectorySelect.DrawBorder = False
        Me.cmdJoin_OutputFileDirectorySelect.DrawToolBarStyle = False
        Me.cmdJoin_OutputFileDirectorySelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdJoin_OutputFileDirectorySelect.HoverImage = CType(resources.GetObject("cmdJoin_OutputFileDirectorySelect.HoverImage"), System.Drawing.Image)
        Me.cmdJoin_OutputFileDirectorySelect.Location = New System.Drawing.Point(538, 41)
        Me.cmdJoin_OutputFileDirectorySelect.Name = "cmdJoin_OutputFileDirectorySelect"
        Me.cmdJoin_OutputFileDirectorySelect.NormalImage = Global.FileOps.My.Resources.Resources.folder_closed
        Me.cmdJoin_OutputFileDirectorySelect.PressedImage = CType(resources.GetObject("cmdJoin_OutputFileDirectorySelect.PressedImage"), System.Drawing.Image)
        Me.cmdJoin_OutputFileDirectorySelect.SetButtonState = VellaZa.Controls.GraphicButton.ButtonState.Normal
        Me.cmdJoin_OutputFileDirectorySelect.Size = New System.Drawing.Size(21, 21)
        Me.cmdJoin_OutputFileDirectorySelect.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.cmdJoin_OutputFileDirectorySelect, "Select the folder to output the joined file to")
        '
        'cmdJoin_FirstFileSelect
        '
        Me.cmdJoin_FirstFileSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdJoin_FirstFileSelect.AutoDrawBorder = False
        Me.cmdJoin_FirstFileSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdJoin_FirstFileSelect.BorderColor = System.Drawing.Color.DarkGoldenrod
        Me.cmdJoin_FirstFileSelect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdJoin_FirstFileSelect.DrawBorder = False
        Me.cmdJoin_FirstFileSelect.DrawToolBarStyle = False
        Me.cmdJoin_FirstFileSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdJoin_FirstFileSelect.HoverImage = CType(resources.GetObject("cmdJoin_FirstFileSelect.HoverImage"), System.Drawing.Image)
        Me.cmdJoin_FirstFileSelect.Location = New System.Drawing.Point(538, 13)
        Me.cmdJoin_FirstFileSelect.Name = "cmdJoin_FirstFileSelect"
        Me.cmdJoin_FirstFileSelect.NormalImage = Global.FileOps.My.Resources.Resources.folder_closed
        Me.cmdJoin_FirstFileSelect.PressedImage = CType(resources.GetObject("cmdJoin_FirstFileSelect.PressedImage"), System.Drawing.Image)
        Me.cmdJoin_FirstFileSelect.SetButtonState = VellaZa.Controls.GraphicButton.ButtonState.Normal
        Me.cmdJoin_FirstFileSelect.Size = New System.Drawing.Size(21, 21)
        Me.cmdJoin_FirstFileSelect.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.cmdJoin_FirstFileSelect, "Select the first base join file")
        '
        'pagJoinMixed
        '
        Me.pagJoinMixed.Controls.Add(Me.cmdJoinedMixed_MoveDown)
        Me.pagJoinMixed.Controls.Add(Me.cmdJoinedMixed_MoveUp)
        Me.pagJoinMixed.Controls.Add(Me.cmdJoinMixed_OutputFileSelect)
        Me.pagJoinMixed.Controls.Add(Me.sepJoinMixed)
        Me.pagJoinMixed.Controls.Add(Me.labJoinMixed_OutputFile)
        Me.pagJoinMixed.Controls.Add(Me.lvwJoinMixedLog)
        Me.pagJoinMixed.Controls.Add(Me.txtJoinMixed_OutputFile)
        Me.pagJoinMixed.Controls.Add(Me.cmdJoinMixed_SourceFiles_Clear)
        Me.pagJoinMixed.Controls.Add(Me.cmdJoinMixed_SourceFiles_Remove)
        Me.pagJoinMixed.Controls.Add(Me.cmdJoinMixed_SourceFiles_Add)
        Me.pagJoinMixed.Controls.Add(Me.lvwJoinedMixed_SourceFiles)
        Me.pagJoinMixed.ImageIndex = 1
        Me.pagJoinMixed.Location = New System.Drawing.Point(4, 23)
        Me.pagJoinMixed.Name = "pagJoinMixed"
        Me.pagJoinMixed.Size = New System.Drawing.Size(573, 312)
        Me.pagJoinMixed.TabIndex = 6
        Me.pagJoinMixed.Tag = "Join - Mixed"
        Me.pagJoinMixed.Text = "Join - Mixed"
        Me.pagJoinMixed.UseXPStyles = True
        '
        'cmdJoinedMixed_MoveDown
        '
        Me.cmdJoinedMixed_MoveDown.Image = Global.FileOps.My.Resources.Resources.arrow_down_blue
        Me.cmdJoinedMixed_MoveDown.Location = New System.Drawing.Point(531, 5)
        Me.cmdJoinedMixed_MoveDown.Name = "cmdJoinedMixed_MoveDown"
        Me.cmdJoinedMixed_MoveDown.Size = New System.Drawing.Size(20, 24)
        Me.cmdJoinedMixed_MoveDown.TabIndex = 14
        Me.cmdJoinedMixed_MoveDown.UseVisualStyleBackColor = True
        '
        'cmdJoinedMixed_MoveUp
        '
        Me.cmdJoinedMixed_MoveUp.Image = Global.FileOps.My.Resources.Resources.arrow_up_green
        Me.cmdJoinedMixed_MoveUp.Location = New System.Drawing.Point(512, 5)
        Me.cmdJoinedMixed_MoveUp.Name = "cmdJoinedMixed_MoveUp"
        Me.cmdJoinedMixed_MoveUp.Size = New System.Drawing.Size(20, 24)
        Me.cmdJoinedMixed_MoveUp.TabIndex = 13
        Me.cmdJoinedMixed_MoveUp.UseVisualStyleBackColor = True
        '
        'cmdJoinMixed_OutputFileSelect
        '
        Me.cmdJoinMixed_OutputFileSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdJoinMixed_OutputFileSelect.AutoDrawBorder = False
        Me.cmdJoinMixed_OutputFileSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdJoinMixed_OutputFileSelect.BorderColor = System.Drawing.Color.DarkGoldenrod
        Me.cmdJoinMixed_OutputFileSelect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdJoinMixed_OutputFileSelect.DrawBorder = False
        Me.cmdJoinMixed_OutputFileSelect.DrawToolBarStyle = False
        Me.cmdJoinMixed_OutputFileSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdJoinMixed_OutputFileSelect.HoverImage = Global.FileOps.My.Resources.Resources.folder
        Me.cmdJoinMixed_OutputFileSelect.Location = New System.Drawing.Point(545, 151)
        Me.cmdJoinMixed_OutputFileSelect.Name = "cmdJoinMixed_OutputFileSelect"
        Me.cmdJoinMixed_OutputFileSelect.NormalImage = Global.FileOps.My.Resources.Resources.folder_closed
        Me.cmdJoinMixed_OutputFileSelect.PressedImage = Global.FileOps.My.Resources.Resources.folder_closed
        Me.cmdJoinMixed_OutputFileSelect.SetButtonState = VellaZa.Controls.GraphicButton.ButtonState.Normal
        Me.cmdJoinMixed_OutputFileSelect.Size = New System.Drawing.Size(21, 21)
        Me.cmdJoinMixed_OutputFileSelect.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.cmdJoinMixed_OutputFileSelect, "Select the output file for these joined parts")
        '
        'sepJoinMixed
        '
        Me.sepJoinMixed.Alignment = VellaZa.Suite.Controls.Seperator.AlignmentFlag.Right
        Me.sepJoinMixed.BackColor = System.Drawing.Color.Transparent
        Me.sepJoinMixed.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sepJoinMixed.Location = New System.Drawing.Point(206, 150)
        Me.sepJoinMixed.Name = "sepJoinMixed"
        Me.sepJoinMixed.SeperatorStyle = VellaZa.Suite.Controls.Seperator.StyleFlag.Solid
        Me.sepJoinMixed.Size = New System.Drawing.Size(4, 20)
        Me.sepJoinMixed.TabIndex = 11
        Me.sepJoinMixed.TextString = Nothing
        '
        'labJoinMixed_OutputFile
        '
        Me.labJoinMixed_OutputFile.AutoSize = True
        Me.labJoinMixed_OutputFile.BackColor = System.Drawing.Color.Transparent
        Me.labJoinMixed_OutputFile.Location = New System.Drawing.Point(216, 153)
        Me.labJoinMixed_OutputFile.Name = "labJoinMixed_OutputFile"
        Me.labJoinMixed_OutputFile.Size = New System.Drawing.Size(60, 13)
        Me.labJoinMixed_OutputFile.TabIndex = 10
        Me.labJoinMixed_OutputFile.Text = "Output File"
        '
        'lvwJoinMixedLog
        '
        Me.lvwJoinMixedLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwJoinMixedLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colJoinMixedTime, Me.colJoinMixedEvent})
        Me.lvwJoinMixedLog.FullRowSelect = True
        Me.lvwJoinMixedLog.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwJoinMixedLog.Location = New System.Drawing.Point(2, 180)
        Me.lvwJoinMixedLog.MultiSelect = False
        Me.lvwJoinMixedLog.Name = "lvwJoinMixedLog"
        Me.lvwJoinMixedLog.Size = New System.Drawing.Size(567, 129)
        Me.lvwJoinMixedLog.TabIndex = 9
        Me.lvwJoinMixedLog.UseCompatibleStateImageBehavior = False
        Me.lvwJoinMixedLog.View = System.Windows.Forms.View.Details
        '
        'colJoinMixedTime
        '
        Me.colJoinMixedTime.Text = "Time"
        Me.colJoinMixedTime.Width = 67
        '
        'colJoinMixedEvent
        '
        Me.colJoinMixedEvent.Text = "Event"
        Me.colJoinMixedEvent.Width = 470
        '
        'txtJoinMixed_OutputFile
        '
        Me.txtJoinMixed_OutputFile.AllowDrop = True
        Me.txtJoinMixed_OutputFile.Location = New System.Drawing.Point(278, 150)
        Me.txtJoinMixed_OutputFile.Name = "txtJoinMixed_OutputFile"
        Me.txtJoinMixed_OutputFile.Size = New System.Drawing.Size(262, 21)
        Me.txtJoinMixed_OutputFile.TabIndex = 8
        '
        'cmdJoinMixed_SourceFiles_Clear
        '
        Me.cmdJoinMixed_SourceFiles_Clear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdJoinMixed_SourceFiles_Clear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdJoinMixed_SourceFiles_Clear.Location = New System.Drawing.Point(132, 148)
        Me.cmdJoinMixed_SourceFiles_Clear.Name = "cmdJoinMixed_SourceFiles_Clear"
        Me.cmdJoinMixed_SourceFiles_Clear.Size = New System.Drawing.Size(61, 25)
        Me.cmdJoinMixed_SourceFiles_Clear.TabIndex = 7
        Me.cmdJoinMixed_SourceFiles_Clear.Text = "Clear"
        Me.ToolTip.SetToolTip(Me.cmdJoinMixed_SourceFiles_Clear, "Clear the entire files list")
        '
        'cmdJoinMixed_SourceFiles_Remove
        '
        Me.cmdJoinMixed_SourceFiles_Remove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdJoinMixed_SourceFiles_Remove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdJoinMixed_SourceFiles_Remove.Location = New System.Drawing.Point(65, 148)
        Me.cmdJoinMixed_SourceFiles_Remove.Name = "cmdJoinMixed_SourceFiles_Remove"
        Me.cmdJoinMixed_SourceFiles_Remove.Size = New System.Drawing.Size(65, 25)
        Me.cmdJoinMixed_SourceFiles_Remove.TabIndex = 6
        Me.cmdJoinMixed_SourceFiles_Remove.Text = "Remove"
        Me.ToolTip.SetToolTip(Me.cmdJoinMixed_SourceFiles_Remove, "Remove the selected files from the files list")
        '
        'cmdJoinMixed_SourceFiles_Add
        '
        Me.cmdJoinMixed_SourceFiles_Add.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdJoinMixed_SourceFiles_Add.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdJoinMixed_SourceFiles_Add.Location = New System.Drawing.Point(2, 148)
        Me.cmdJoinMixed_SourceFiles_Add.Name = "cmdJoinMixed_SourceFiles_Add"
        Me.cmdJoinMixed_SourceFiles_Add.Size = New System.Drawing.Size(61, 25)
        Me.cmdJoinMixed_SourceFiles_Add.TabIndex = 5
        Me.cmdJoinMixed_SourceFiles_Add.Text = "Add"
        Me.ToolTip.SetToolTip(Me.cmdJoinMixed_SourceFiles_Add, "Add (a) new file(s) to the files list")
        '
        'lvwJoinedMixed_SourceFiles
        '
        Me.lvwJoinedMixed_SourceFiles.AllowDrop = True
        Me.lvwJoinedMixed_SourceFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colJoinMixed_SourceFiles})
        Me.lvwJoinedMixed_SourceFiles.FullRowSelect = True
        Me.lvwJoinedMixed_SourceFiles.GridLines = True
        Me.lvwJoinedMixed_SourceFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwJoinedMixed_SourceFiles.HideSelection = False
        Me.lvwJoinedMixed_SourceFiles.Location = New System.Drawing.Point(2, 4)
        Me.lvwJoinedMixed_SourceFiles.Name = "lvwJoinedMixed_SourceFiles"
        Me.lvwJoinedMixed_SourceFiles.Size = New System.Drawing.Size(567, 137)
        Me.lvwJoinedMixed_SourceFiles.TabIndex = 0
        Me.lvwJoinedMixed_SourceFiles.UseCompatibleStateImageBehavior = False
        Me.lvwJoinedMixed_SourceFiles.View = System.Windows.Forms.View.Details
        '
        'colJoinMixed_SourceFiles
        '
        Me.colJoinMixed_SourceFiles.Text = "Files to Join"
        Me.colJoinMixed_SourceFiles.Width = 507
        '
        'pagSplit
        '
        Me.pagSplit.Controls.Add(Me.chkSplit_CreateBatchFile)
        Me.pagSplit.Controls.Add(Me.txtSplit_OutputPath)
        Me.pagSplit.Controls.Add(Me.labSplit_OutputPath)
        Me.pagSplit.Controls.Add(Me.cmdSplit_OutputPath)
        Me.pagSplit.Controls.Add(Me.lvwSplitLog)
        Me.pagSplit.Controls.Add(Me.labSplit_Presets)
        Me.pagSplit.Controls.Add(Me.cboSplit_Presets)
        Me.pagSplit.Controls.Add(Me.radSplit_SizeTypeMB)
        Me.pagSplit.Controls.Add(Me.radSplit_SizeTypeKB)
        Me.pagSplit.Controls.Add(Me.txtSplit_SplitSize)
        Me.pagSplit.Controls.Add(Me.labSplit_SplitSize)
        Me.pagSplit.Controls.Add(Me.txtSplit_File)
        Me.pagSplit.Controls.Add(Me.labSplit_File)
        Me.pagSplit.Controls.Add(Me.cmdSplit_File)
        Me.pagSplit.ImageIndex = 2
        Me.pagSplit.Location = New System.Drawing.Point(4, 23)
        Me.pagSplit.Name = "pagSplit"
        Me.pagSplit.Size = New System.Drawing.Size(573, 312)
        Me.pagSplit.TabIndex = 2
        Me.pagSplit.Tag = "Split"
        Me.pagSplit.Text = "Split"
        Me.pagSplit.UseXPStyles = True
        '
        'chkSplit_CreateBatchFile
        '
        Me.chkSplit_CreateBatchFile.BackColor = System.Drawing.Color.Transparent
        Me.chkSplit_CreateBatchFile.Location = New System.Drawing.Point(257, 69)
        Me.chkSplit_CreateBatchFile.Name = "chkSplit_CreateBatchFile"
        Me.chkSplit_CreateBatchFile.Size = New System.Drawing.Size(104, 24)
        Me.chkSplit_CreateBatchFile.TabIndex = 3
        Me.chkSplit_CreateBatchFile.Text = "Generate Batch"
        Me.ToolTip.SetToolTip(Me.chkSplit_CreateBatchFile, "Generate a batch script to auto-join the file parts")
        Me.chkSplit_CreateBatchFile.UseVisualStyleBackColor = False
        '
        'txtSplit_OutputPath
        '
        Me.txtSplit_OutputPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSplit_OutputPath.Location = New System.Drawing.Point(89, 40)
        Me.txtSplit_OutputPath.Name = "txtSplit_OutputPath"
        Me.txtSplit_OutputPath.Size = New System.Drawing.Size(441, 21)
        Me.txtSplit_OutputPath.TabIndex = 1
        '
        'labSplit_OutputPath
        '
        Me.labSplit_OutputPath.AutoSize = True
        Me.labSplit_OutputPath.BackColor = System.Drawing.Color.Transparent
        Me.labSplit_OutputPath.Location = New System.Drawing.Point(22, 43)
        Me.labSplit_OutputPath.Name = "labSplit_OutputPath"
        Me.labSplit_OutputPath.Size = New System.Drawing.Size(66, 13)
        Me.labSplit_OutputPath.TabIndex = 13
        Me.labSplit_OutputPath.Text = "Output Path"
        '
        'cmdSplit_OutputPath
        '
        Me.cmdSplit_OutputPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSplit_OutputPath.AutoDrawBorder = False
        Me.cmdSplit_OutputPath.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdSplit_OutputPath.BorderColor = System.Drawing.Color.DarkGoldenrod
        Me.cmdSplit_OutputPath.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSplit_OutputPath.DrawBorder = False
        Me.cmdSplit_OutputPath.DrawToolBarStyle = False
        Me.cmdSplit_OutputPath.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSplit_OutputPath.HoverImage = CType(resources.GetObject("cmdSplit_OutputPath.HoverImage"), System.Drawing.Image)
        Me.cmdSplit_OutputPath.Location = New System.Drawing.Point(538, 41)
        Me.cmdSplit_OutputPath.Name = "cmdSplit_OutputPath"
        Me.cmdSplit_OutputPath.NormalImage = CType(resources.GetObject("cmdSplit_OutputPath.NormalImage"), System.Drawing.Image)
        Me.cmdSplit_OutputPath.PressedImage = CType(resources.GetObject("cmdSplit_OutputPath.PressedImage"), System.Drawing.Image)
        Me.cmdSplit_OutputPath.SetButtonState = VellaZa.Controls.GraphicButton.ButtonState.Normal
        Me.cmdSplit_OutputPath.Size = New System.Drawing.Size(21, 21)
        Me.cmdSplit_OutputPath.TabIndex = 15
        Me.ToolTip.SetToolTip(Me.cmdSplit_OutputPath, "Select the destination of the split files")
        '
        'lvwSplitLog
        '
        Me.lvwSplitLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwSplitLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colSplitTime, Me.colSplitEvent})
        Me.lvwSplitLog.FullRowSelect = True
        Me.lvwSplitLog.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwSplitLog.Location = New System.Drawing.Point(2, 99)
        Me.lvwSplitLog.MultiSelect = False
        Me.lvwSplitLog.Name = "lvwSplitLog"
        Me.lvwSplitLog.Size = New System.Drawing.Size(567, 209)
        Me.lvwSplitLog.TabIndex = 4
        Me.lvwSplitLog.UseCompatibleStateImageBehavior = False
        Me.lvwSplitLog.View = System.Windows.Forms.View.Details
        '
        'colSplitTime
        '
        Me.colSplitTime.Text = "Time"
        Me.colSplitTime.Width = 67
        '
        'colSplitEvent
        '
        Me.colSplitEvent.Text = "Event"
        Me.colSplitEvent.Width = 470
        '
        'labSplit_Presets
        '
        Me.labSplit_Presets.AutoSize = True
        Me.labSplit_Presets.BackColor = System.Drawing.Color.Transparent
        Me.labSplit_Presets.Location = New System.Drawing.Point(363, 73)
        Me.labSplit_Presets.Name = "labSplit_Presets"
        Me.labSplit_Presets.Size = New System.Drawing.Size(43, 13)
        Me.labSplit_Presets.TabIndex = 11
        Me.labSplit_Presets.Text = "Presets"
        '
        'cboSplit_Presets
        '
        Me.cboSplit_Presets.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSplit_Presets.Location = New System.Drawing.Point(409, 70)
        Me.cboSplit_Presets.Name = "cboSplit_Presets"
        Me.cboSplit_Presets.Size = New System.Drawing.Size(121, 21)
        Me.cboSplit_Presets.TabIndex = 10
        Me.ToolTip.SetToolTip(Me.cboSplit_Presets, "Select from a list of preset part sizes")
        '
        'radSplit_SizeTypeMB
        '
        Me.radSplit_SizeTypeMB.BackColor = System.Drawing.Color.Transparent
        Me.radSplit_SizeTypeMB.Enabled = False
        Me.radSplit_SizeTypeMB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radSplit_SizeTypeMB.Location = New System.Drawing.Point(196, 69)
        Me.radSplit_SizeTypeMB.Name = "radSplit_SizeTypeMB"
        Me.radSplit_SizeTypeMB.Size = New System.Drawing.Size(40, 24)
        Me.radSplit_SizeTypeMB.TabIndex = 9
        Me.radSplit_SizeTypeMB.Text = "MB"
        Me.radSplit_SizeTypeMB.UseVisualStyleBackColor = False
        '
        'radSplit_SizeTypeKB
        '
        Me.radSplit_SizeTypeKB.BackColor = System.Drawing.Color.Transparent
        Me.radSplit_SizeTypeKB.Checked = True
        Me.radSplit_SizeTypeKB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radSplit_SizeTypeKB.Location = New System.Drawing.Point(156, 69)
        Me.radSplit_SizeTypeKB.Name = "radSplit_SizeTypeKB"
        Me.radSplit_SizeTypeKB.Size = New System.Drawing.Size(40, 24)
        Me.radSplit_SizeTypeKB.TabIndex = 8
        Me.radSplit_SizeTypeKB.TabStop = True
        Me.radSplit_SizeTypeKB.Text = "KB"
        Me.radSplit_SizeTypeKB.UseVisualStyleBackColor = False
        '
        'txtSplit_SplitSize
        '
        Me.txtSplit_SplitSize.Location = New System.Drawing.Point(89, 69)
        Me.txtSplit_SplitSize.Name = "txtSplit_SplitSize"
        Me.txtSplit_SplitSize.Size = New System.Drawing.Size(60, 21)
        Me.txtSplit_SplitSize.TabIndex = 2
        Me.txtSplit_SplitSize.Text = "1"
        Me.txtSplit_SplitSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.txtSplit_SplitSize, "Size of each split part")
        '
        'labSplit_SplitSize
        '
        Me.labSplit_SplitSize.AutoSize = True
        Me.labSplit_SplitSize.BackColor = System.Drawing.Color.Transparent
        Me.labSplit_SplitSize.Location = New System.Drawing.Point(35, 71)
        Me.labSplit_SplitSize.Name = "labSplit_SplitSize"
        Me.labSplit_SplitSize.Size = New System.Drawing.Size(49, 13)
        Me.labSplit_SplitSize.TabIndex = 6
        Me.labSplit_SplitSize.Text = "Split Size"
        '
        'txtSplit_File
        '
        Me.txtSplit_File.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSplit_File.Location = New System.Drawing.Point(89, 12)
        Me.txtSplit_File.Name = "txtSplit_File"
        Me.txtSplit_File.Size = New System.Drawing.Size(441, 21)
        Me.txtSplit_File.TabIndex = 0
        '
        'labSplit_File
        '
        Me.labSplit_File.AutoSize = True
        Me.labSplit_File.BackColor = System.Drawing.Color.Transparent
        Me.labSplit_File.Location = New System.Drawing.Point(25, 15)
        Me.labSplit_File.Name = "labSplit_File"
        Me.labSplit_File.Size = New System.Drawing.Size(59, 13)
        Me.labSplit_File.TabIndex = 3
        Me.labSplit_File.Text = "File to Split"
        '
        'cmdSplit_File
        '
        Me.cmdSplit_File.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSplit_File.AutoDrawBorder = False
        Me.cmdSplit_File.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdSplit_File.BorderColor = System.Drawing.Color.DarkGoldenrod
        Me.cmdSplit_File.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSplit_File.DrawBorder = False
        Me.cmdSplit_File.DrawToolBarStyle = False
        Me.cmdSplit_File.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSplit_File.HoverImage = CType(resources.GetObject("cmdSplit_File.HoverImage"), System.Drawing.Image)
        Me.cmdSplit_File.Location = New System.Drawing.Point(538, 13)
        Me.cmdSplit_File.Name = "cmdSplit_File"
        Me.cmdSplit_File.NormalImage = CType(resources.GetObject("cmdSplit_File.NormalImage"), System.Drawing.Image)
        Me.cmdSplit_File.PressedImage = CType(resources.GetObject("cmdSplit_File.PressedImage"), System.Drawing.Image)
        Me.cmdSplit_File.SetButtonState = VellaZa.Controls.GraphicButton.ButtonState.Normal
        Me.cmdSplit_File.Size = New System.Drawing.Size(21, 21)
        Me.cmdSplit_File.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.cmdSplit_File, "Select the file to split into parts")
        '
        'pagChecksum
        '
        Me.pagChecksum.Controls.Add(Me.sepChecksum_Files)
        Me.pagChecksum.Controls.Add(Me.cmdChecksum_FilesClearAll)
        Me.pagChecksum.Controls.Add(Me.cmdChecksum_FilesRemoveSelected)
        Me.pagChecksum.Controls.Add(Me.grpChecksum_ChecksumsToCreate)
        Me.pagChecksum.Controls.Add(Me.grpChecksum_Mode)
        Me.pagChecksum.Controls.Add(Me.txtChecksum_OutputFile)
        Me.pagChecksum.Controls.Add(Me.labChecksum_OutputFile)
        Me.pagChecksum.Controls.Add(Me.cmdChecksum_FilesAdd)
        Me.pagChecksum.Controls.Add(Me.cmdChecksum_OutputFile)
        Me.pagChecksum.Controls.Add(Me.lvwChecksum_Files)
        Me.pagChecksum.ImageIndex = 3
        Me.pagChecksum.Location = New System.Drawing.Point(4, 23)
        Me.pagChecksum.Name = "pagChecksum"
        Me.pagChecksum.Size = New System.Drawing.Size(573, 312)
        Me.pagChecksum.TabIndex = 3
        Me.pagChecksum.Tag = "Checksum"
        Me.pagChecksum.Text = "Checksum"
        Me.pagChecksum.UseXPStyles = True
        '
        'sepChecksum_Files
        '
        Me.sepChecksum_Files.Alignment = VellaZa.Suite.Controls.Seperator.AlignmentFlag.Left
        Me.sepChecksum_Files.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sepChecksum_Files.BackColor = System.Drawing.Color.Transparent
        Me.sepChecksum_Files.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sepChecksum_Files.Location = New System.Drawing.Point(373, 119)
        Me.sepChecksum_Files.Name = "sepChecksum_Files"
        Me.sepChecksum_Files.SeperatorStyle = VellaZa.Suite.Controls.Seperator.StyleFlag.Solid
        Me.sepChecksum_Files.Size = New System.Drawing.Size(196, 14)
        Me.sepChecksum_Files.TabIndex = 22
        Me.sepChecksum_Files.TextString = Nothing
        '
        'cmdChecksum_FilesClearAll
        '
        Me.cmdChecksum_FilesClearAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdChecksum_FilesClearAll.Location = New System.Drawing.Point(248, 115)
        Me.cmdChecksum_FilesClearAll.Name = "cmdChecksum_FilesClearAll"
        Me.cmdChecksum_FilesClearAll.Size = New System.Drawing.Size(120, 25)
        Me.cmdChecksum_FilesClearAll.TabIndex = 3
        Me.cmdChecksum_FilesClearAll.Text = "Clear All"
        Me.ToolTip.SetToolTip(Me.cmdChecksum_FilesClearAll, "Clear the entire files list")
        '
        'cmdChecksum_FilesRemoveSelected
        '
        Me.cmdChecksum_FilesRemoveSelected.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdChecksum_FilesRemoveSelected.Location = New System.Drawing.Point(125, 115)
        Me.cmdChecksum_FilesRemoveSelected.Name = "cmdChecksum_FilesRemoveSelected"
        Me.cmdChecksum_FilesRemoveSelected.Size = New System.Drawing.Size(120, 25)
        Me.cmdChecksum_FilesRemoveSelected.TabIndex = 2
        Me.cmdChecksum_FilesRemoveSelected.Text = "Remove Selected"
        Me.ToolTip.SetToolTip(Me.cmdChecksum_FilesRemoveSelected, "Remove the selected file entries")
        '
        'grpChecksum_ChecksumsToCreate
        '
        Me.grpChecksum_ChecksumsToCreate.BackColor = System.Drawing.Color.Transparent
        Me.grpChecksum_ChecksumsToCreate.Controls.Add(Me.chkChecksum_CreateSHA1)
        Me.grpChecksum_ChecksumsToCreate.Controls.Add(Me.chkChecksum_CreateMD5)
        Me.grpChecksum_ChecksumsToCreate.Controls.Add(Me.chkChecksum_CreateCRC32)
        Me.grpChecksum_ChecksumsToCreate.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.grpChecksum_ChecksumsToCreate.Location = New System.Drawing.Point(342, 39)
        Me.grpChecksum_ChecksumsToCreate.Name = "grpChecksum_ChecksumsToCreate"
        Me.grpChecksum_ChecksumsToCreate.Size = New System.Drawing.Size(188, 49)
        Me.grpChecksum_ChecksumsToCreate.TabIndex = 19
        Me.grpChecksum_ChecksumsToCreate.TabStop = False
        Me.grpChecksum_ChecksumsToCreate.Text = "Checksums to Create"
        '
        'chkChecksum_CreateSHA1
        '
        Me.chkChecksum_CreateSHA1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkChecksum_CreateSHA1.Location = New System.Drawing.Point(130, 18)
        Me.chkChecksum_CreateSHA1.Name = "chkChecksum_CreateSHA1"
        Me.chkChecksum_CreateSHA1.Size = New System.Drawing.Size(56, 23)
        Me.chkChecksum_CreateSHA1.TabIndex = 2
        Me.chkChecksum_CreateSHA1.Text = "SHA-1"
        Me.ToolTip.SetToolTip(Me.chkChecksum_CreateSHA1, "Add a SHA-1 checksum to the generated file")
        '
        'chkChecksum_CreateMD5
        '
        Me.chkChecksum_CreateMD5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkChecksum_CreateMD5.Location = New System.Drawing.Point(75, 18)
        Me.chkChecksum_CreateMD5.Name = "chkChecksum_CreateMD5"
        Me.chkChecksum_CreateMD5.Size = New System.Drawing.Size(48, 23)
        Me.chkChecksum_CreateMD5.TabIndex = 1
        Me.chkChecksum_CreateMD5.Text = "MD5"
        Me.ToolTip.SetToolTip(Me.chkChecksum_CreateMD5, "Add a MD5 checksum to the generated file")
        '
        'chkChecksum_CreateCRC32
        '
        Me.chkChecksum_CreateCRC32.Checked = True
        Me.chkChecksum_CreateCRC32.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkChecksum_CreateCRC32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkChecksum_CreateCRC32.Location = New System.Drawing.Point(11, 18)
        Me.chkChecksum_CreateCRC32.Name = "chkChecksum_CreateCRC32"
        Me.chkChecksum_CreateCRC32.Size = New System.Drawing.Size(59, 23)
        Me.chkChecksum_CreateCRC32.TabIndex = 0
        Me.chkChecksum_CreateCRC32.Text = "CRC32"
        Me.ToolTip.SetToolTip(Me.chkChecksum_CreateCRC32, "Add a CRC32 checksum to the generated file")
        '
        'grpChecksum_Mode
        '
        Me.grpChecksum_Mode.BackColor = System.Drawing.Color.Transparent
        Me.grpChecksum_Mode.Controls.Add(Me.radChecksum_ModeCreate)
        Me.grpChecksum_Mode.Controls.Add(Me.radChecksum_ModeVerify)
        Me.grpChecksum_Mode.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.grpChecksum_Mode.Location = New System.Drawing.Point(89, 39)
        Me.grpChecksum_Mode.Name = "grpChecksum_Mode"
        Me.grpChecksum_Mode.Size = New System.Drawing.Size(248, 49)
        Me.grpChecksum_Mode.TabIndex = 18
        Me.grpChecksum_Mode.TabStop = False
        Me.grpChecksum_Mode.Text = "Mode"
        '
        'radChecksum_ModeCreate
        '
        Me.radChecksum_ModeCreate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radChecksum_ModeCreate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radChecksum_ModeCreate.Location = New System.Drawing.Point(126, 15)
        Me.radChecksum_ModeCreate.Name = "radChecksum_ModeCreate"
        Me.radChecksum_ModeCreate.Size = New System.Drawing.Size(114, 25)
        Me.radChecksum_ModeCreate.TabIndex = 1
        Me.radChecksum_ModeCreate.Text = "Create Checksums"
        Me.ToolTip.SetToolTip(Me.radChecksum_ModeCreate, "Create a file containing a list of the checksums for the files below")
        '
        'radChecksum_ModeVerify
        '
        Me.radChecksum_ModeVerify.Checked = True
        Me.radChecksum_ModeVerify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radChecksum_ModeVerify.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radChecksum_ModeVerify.Location = New System.Drawing.Point(11, 15)
        Me.radChecksum_ModeVerify.Name = "radChecksum_ModeVerify"
        Me.radChecksum_ModeVerify.Size = New System.Drawing.Size(114, 25)
        Me.radChecksum_ModeVerify.TabIndex = 0
        Me.radChecksum_ModeVerify.TabStop = True
        Me.radChecksum_ModeVerify.Text = "Verify Checksums"
        Me.ToolTip.SetToolTip(Me.radChecksum_ModeVerify, "Verify an existing list of file checksums")
        '
        'txtChecksum_OutputFile
        '
        Me.txtChecksum_OutputFile.AllowDrop = True
        Me.txtChecksum_OutputFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChecksum_OutputFile.Location = New System.Drawing.Point(89, 12)
        Me.txtChecksum_OutputFile.Name = "txtChecksum_OutputFile"
        Me.txtChecksum_OutputFile.Size = New System.Drawing.Size(441, 21)
        Me.txtChecksum_OutputFile.TabIndex = 0
        '
        'labChecksum_OutputFile
        '
        Me.labChecksum_OutputFile.BackColor = System.Drawing.Color.Transparent
        Me.labChecksum_OutputFile.Location = New System.Drawing.Point(14, 15)
        Me.labChecksum_OutputFile.Name = "labChecksum_OutputFile"
        Me.labChecksum_OutputFile.Size = New System.Drawing.Size(72, 17)
        Me.labChecksum_OutputFile.TabIndex = 15
        Me.labChecksum_OutputFile.Text = "Output File"
        Me.labChecksum_OutputFile.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdChecksum_FilesAdd
        '
        Me.cmdChecksum_FilesAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdChecksum_FilesAdd.Location = New System.Drawing.Point(2, 115)
        Me.cmdChecksum_FilesAdd.Name = "cmdChecksum_FilesAdd"
        Me.cmdChecksum_FilesAdd.Size = New System.Drawing.Size(120, 25)
        Me.cmdChecksum_FilesAdd.TabIndex = 1
        Me.cmdChecksum_FilesAdd.Text = "Add Files"
        Me.ToolTip.SetToolTip(Me.cmdChecksum_FilesAdd, "Add new files to the list")
        '
        'cmdChecksum_OutputFile
        '
        Me.cmdChecksum_OutputFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChecksum_OutputFile.AutoDrawBorder = False
        Me.cmdChecksum_OutputFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdChecksum_OutputFile.BorderColor = System.Drawing.Color.DarkGoldenrod
        Me.cmdChecksum_OutputFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdChecksum_OutputFile.DrawBorder = False
        Me.cmdChecksum_OutputFile.DrawToolBarStyle = False
        Me.cmdChecksum_OutputFile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChecksum_OutputFile.HoverImage = Global.FileOps.My.Resources.Resources.folder
        Me.cmdChecksum_OutputFile.Location = New System.Drawing.Point(538, 13)
        Me.cmdChecksum_OutputFile.Name = "cmdChecksum_OutputFile"
        Me.cmdChecksum_OutputFile.NormalImage = Global.FileOps.My.Resources.Resources.folder_closed
        Me.cmdChecksum_OutputFile.PressedImage = Global.FileOps.My.Resources.Resources.folder_closed
        Me.cmdChecksum_OutputFile.SetButtonState = VellaZa.Controls.GraphicButton.ButtonState.Normal
        Me.cmdChecksum_OutputFile.Size = New System.Drawing.Size(21, 21)
        Me.cmdChecksum_OutputFile.TabIndex = 17
        Me.ToolTip.SetToolTip(Me.cmdChecksum_OutputFile, "Select the file to work on")
        '
        'lvwChecksum_Files
        '
        Me.lvwChecksum_Files.AllowDrop = True
        Me.lvwChecksum_Files.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwChecksum_Files.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colChecksum_Filename, Me.colChecksum_Status})
        Me.lvwChecksum_Files.FullRowSelect = True
        Me.lvwChecksum_Files.GridLines = True
        Me.lvwChecksum_Files.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwChecksum_Files.Location = New System.Drawing.Point(2, 143)
        Me.lvwChecksum_Files.MultiSelect = False
        Me.lvwChecksum_Files.Name = "lvwChecksum_Files"
        Me.lvwChecksum_Files.Size = New System.Drawing.Size(567, 165)
        Me.lvwChecksum_Files.TabIndex = 4
        Me.lvwChecksum_Files.UseCompatibleStateImageBehavior = False
        Me.lvwChecksum_Files.View = System.Windows.Forms.View.Details
        '
        'colChecksum_Filename
        '
        Me.colChecksum_Filename.Text = "Filename"
        Me.colChecksum_Filename.Width = 376
        '
        'colChecksum_Status
        '
        Me.colChecksum_Status.Text = "Status"
        Me.colChecksum_Status.Width = 163
        '
        'pagSettings
        '
        Me.pagSettings.Controls.Add(Me.chkSettings_Join_DeleteParts)
        Me.pagSettings.Controls.Add(Me.grpSettings_ShellIntegration)
        Me.pagSettings.Controls.Add(Me.labSettings_Notice)
        Me.pagSettings.Controls.Add(Me.picSettings)
        Me.pagSettings.ImageIndex = 4
        Me.pagSettings.Location = New System.Drawing.Point(4, 23)
        Me.pagSettings.Name = "pagSettings"
        Me.pagSettings.Size = New System.Drawing.Size(573, 312)
        Me.pagSettings.TabIndex = 4
        Me.pagSettings.Text = "Settings"
        Me.pagSettings.UseXPStyles = True
        '
        'chkSettings_Join_DeleteParts
        '
        Me.chkSettings_Join_DeleteParts.AutoSize = True
        Me.chkSettings_Join_DeleteParts.BackColor = System.Drawing.Color.Transparent
        Me.chkSettings_Join_DeleteParts.Location = New System.Drawing.Point(79, 96)
        Me.chkSettings_Join_DeleteParts.Name = "chkSettings_Join_DeleteParts"
        Me.chkSettings_Join_DeleteParts.Size = New System.Drawing.Size(287, 17)
        Me.chkSettings_Join_DeleteParts.TabIndex = 4
        Me.chkSettings_Join_DeleteParts.Text = "Delete .partXXX files after a successful Join operation."
        Me.chkSettings_Join_DeleteParts.UseVisualStyleBackColor = False
        '
        'grpSettings_ShellIntegration
        '
        Me.grpSettings_ShellIntegration.BackColor = System.Drawing.Color.Transparent
        Me.grpSettings_ShellIntegration.Controls.Add(Me.cmdSettings_DisintegrateWithShell)
        Me.grpSettings_ShellIntegration.Controls.Add(Me.cmdSettings_IntegrateWithShell)
        Me.grpSettings_ShellIntegration.Location = New System.Drawing.Point(409, 212)
        Me.grpSettings_ShellIntegration.Name = "grpSettings_ShellIntegration"
        Me.grpSettings_ShellIntegration.Size = New System.Drawing.Size(150, 86)
        Me.grpSettings_ShellIntegration.TabIndex = 3
        Me.grpSettings_ShellIntegration.TabStop = False
        Me.grpSettings_ShellIntegration.Text = "Windows Shell Integration"
        '
        'cmdSettings_DisintegrateWithShell
        '
        Me.cmdSettings_DisintegrateWithShell.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSettings_DisintegrateWithShell.Location = New System.Drawing.Point(21, 49)
        Me.cmdSettings_DisintegrateWithShell.Name = "cmdSettings_DisintegrateWithShell"
        Me.cmdSettings_DisintegrateWithShell.Size = New System.Drawing.Size(108, 23)
        Me.cmdSettings_DisintegrateWithShell.TabIndex = 1
        Me.cmdSettings_DisintegrateWithShell.Text = "Dis-integrate"
        '
        'cmdSettings_IntegrateWithShell
        '
        Me.cmdSettings_IntegrateWithShell.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSettings_IntegrateWithShell.Location = New System.Drawing.Point(21, 21)
        Me.cmdSettings_IntegrateWithShell.Name = "cmdSettings_IntegrateWithShell"
        Me.cmdSettings_IntegrateWithShell.Size = New System.Drawing.Size(108, 23)
        Me.cmdSettings_IntegrateWithShell.TabIndex = 0
        Me.cmdSettings_IntegrateWithShell.Text = "Integrate"
        '
        'labSettings_Notice
        '
        Me.labSettings_Notice.AutoSize = True
        Me.labSettings_Notice.BackColor = System.Drawing.Color.Transparent
        Me.labSettings_Notice.Location = New System.Drawing.Point(76, 28)
        Me.labSettings_Notice.Name = "labSettings_Notice"
        Me.labSettings_Notice.Size = New System.Drawing.Size(293, 13)
        Me.labSettings_Notice.TabIndex = 0
        Me.labSettings_Notice.Text = "This section is incomplete. Settings are not currently saved."
        '
        'picSettings
        '
        Me.picSettings.BackColor = System.Drawing.Color.Transparent
        Me.picSettings.Image = Global.FileOps.My.Resources.Resources.sign_warning
        Me.picSettings.Location = New System.Drawing.Point(15, 14)
        Me.picSettings.Name = "picSettings"
        Me.picSettings.Size = New System.Drawing.Size(48, 48)
        Me.picSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSettings.TabIndex = 2
        Me.picSettings.TabStop = False
        '
        'pagAbout
        '
        Me.pagAbout.Controls.Add(Me.labAbout_Description)
        Me.pagAbout.Controls.Add(Me.lnkAbout_CheckForUpdate)
        Me.pagAbout.Controls.Add(Me.labAbout_Date)
        Me.pagAbout.Controls.Add(Me.lnkAbout_Website)
        Me.pagAbout.Controls.Add(Me.labVersion)
        Me.pagAbout.Controls.Add(Me.picAbout_Logo)
        Me.pagAbout.ImageIndex = 5
        Me.pagAbout.Location = New System.Drawing.Point(4, 23)
        Me.pagAbout.Name = "pagAbout"
        Me.pagAbout.Size = New System.Drawing.Size(573, 312)
        Me.pagAbout.TabIndex = 5
        Me.pagAbout.Text = "About"
        Me.pagAbout.UseXPStyles = True
        '
        'labAbout_Description
        '
        Me.labAbout_Description.BackColor = System.Drawing.Color.Transparent
        Me.labAbout_Description.Location = New System.Drawing.Point(89, 94)
        Me.labAbout_Description.Name = "labAbout_Description"
        Me.labAbout_Description.Size = New System.Drawing.Size(464, 45)
        Me.labAbout_Description.TabIndex = 5
        Me.labAbout_Description.Text = resources.GetString("labAbout_Description.Text")
        '
        'lnkAbout_CheckForUpdate
        '
        Me.lnkAbout_CheckForUpdate.AutoSize = True
        Me.lnkAbout_CheckForUpdate.BackColor = System.Drawing.Color.Transparent
        Me.lnkAbout_CheckForUpdate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkAbout_CheckForUpdate.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkAbout_CheckForUpdate.Location = New System.Drawing.Point(461, 44)
        Me.lnkAbout_CheckForUpdate.Name = "lnkAbout_CheckForUpdate"
        Me.lnkAbout_CheckForUpdate.Size = New System.Drawing.Size(91, 13)
        Me.lnkAbout_CheckForUpdate.TabIndex = 4
        Me.lnkAbout_CheckForUpdate.TabStop = True
        Me.lnkAbout_CheckForUpdate.Text = "Check for Update"
        '
        'labAbout_Date
        '
        Me.labAbout_Date.AutoSize = True
        Me.labAbout_Date.BackColor = System.Drawing.Color.Transparent
        Me.labAbout_Date.Location = New System.Drawing.Point(467, 26)
        Me.labAbout_Date.Name = "labAbout_Date"
        Me.labAbout_Date.Size = New System.Drawing.Size(86, 13)
        Me.labAbout_Date.TabIndex = 3
        Me.labAbout_Date.Text = "16th July, 2009."
        '
        'lnkAbout_Website
        '
        Me.lnkAbout_Website.AutoSize = True
        Me.lnkAbout_Website.BackColor = System.Drawing.Color.Transparent
        Me.lnkAbout_Website.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkAbout_Website.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkAbout_Website.Location = New System.Drawing.Point(89, 44)
        Me.lnkAbout_Website.Name = "lnkAbout_Website"
        Me.lnkAbout_Website.Size = New System.Drawing.Size(111, 13)
        Me.lnkAbout_Website.TabIndex = 2
        Me.lnkAbout_Website.TabStop = True
        Me.lnkAbout_Website.Text = "www.IxveMex.example"
        '
        'labVersion
        '
        Me.labVersion.AutoSize = True
        Me.labVersion.BackColor = System.Drawing.Color.Transparent
        Me.labVersion.Location = New System.Drawing.Point(89, 26)
        Me.labVersion.Name = "labVersion"
        Me.labVersion.Size = New System.Drawing.Size(19, 13)
        Me.labVersion.TabIndex = 0
        Me.labVersion.Text = "..."
        '
        'picAbout_Logo
        '
        Me.picAbout_Logo.BackColor = System.Drawing.Color.Transparent
        Me.picAbout_Logo.Image = CType(resources.GetObject("picAbout_Logo.Image"), System.Drawing.Image)
        Me.picAbout_Logo.Location = New System.Drawing.Point(21, 22)
        Me.picAbout_Logo.Name = "picAbout_Logo"
        Me.picAbout_Logo.Size = New System.Drawing.Size(48, 48)
        Me.picAbout_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picAbout_Logo.TabIndex = 1
        Me.picAbout_Logo.TabStop = False
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        Me.imlImages.Images.SetKeyName(0, "home.png")
        Me.imlImages.Images.SetKeyName(1, "16_Defragger.png")
        Me.imlImages.Images.SetKeyName(2, "cut.png")
        Me.imlImages.Images.SetKeyName(3, "check2.png")
        Me.imlImages.Images.SetKeyName(4, "16_ControlPanel.png")
        Me.imlImages.Images.SetKeyName(5, "information.png")
        Me.imlImages.Images.SetKeyName(6, "16_PieChart.png")
        Me.imlImages.Images.SetKeyName(7, "")
        Me.imlImages.Images.SetKeyName(8, "cd_gold.png")
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(495, 416)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(91, 25)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "Close"
        Me.ToolTip.SetToolTip(Me.cmdClose, "Exit the application")
        '
        'cmdStart
        '
        Me.cmdStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStart.Enabled = False
        Me.cmdStart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdStart.Location = New System.Drawing.Point(388, 416)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(91, 25)
        Me.cmdStart.TabIndex = 4
        Me.cmdStart.Text = "Start"
        Me.ToolTip.SetToolTip(Me.cmdStart, "Perform the selected operation")
        '
        'labStatus
        '
        Me.labStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labStatus.AutoSize = True
        Me.labStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.labStatus.Location = New System.Drawing.Point(33, 421)
        Me.labStatus.Name = "labStatus"
        Me.labStatus.Size = New System.Drawing.Size(55, 13)
        Me.labStatus.TabIndex = 6
        Me.labStatus.Text = "Waiting..."
        Me.ToolTip.SetToolTip(Me.labStatus, "Current application status...")
        '
        'sepStartClose
        '
        Me.sepStartClose.Alignment = VellaZa.Suite.Controls.Seperator.AlignmentFlag.Right
        Me.sepStartClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sepStartClose.BackColor = System.Drawing.Color.Transparent
        Me.sepStartClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sepStartClose.Location = New System.Drawing.Point(486, 418)
        Me.sepStartClose.Name = "sepStartClose"
        Me.sepStartClose.SeperatorStyle = VellaZa.Suite.Controls.Seperator.StyleFlag.Solid
        Me.sepStartClose.Size = New System.Drawing.Size(4, 21)
        Me.sepStartClose.TabIndex = 5
        Me.sepStartClose.TextString = Nothing
        '
        'tmrCmdLineAutoVerifyChecksums
        '
        Me.tmrCmdLineAutoVerifyChecksums.Interval = 500
        '
        'picStatus
        '
        Me.picStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picStatus.BackColor = System.Drawing.Color.Transparent
        Me.picStatus.Image = Global.FileOps.My.Resources.Resources.about2
        Me.picStatus.Location = New System.Drawing.Point(11, 420)
        Me.picStatus.Name = "picStatus"
        Me.picStatus.Size = New System.Drawing.Size(16, 16)
        Me.picStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picStatus.TabIndex = 7
        Me.picStatus.TabStop = False
        '
        'graBanner
        '
        Me.graBanner.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graBanner.Body = ""
        Me.graBanner.BorderColor = System.Drawing.Color.Black
        Me.graBanner.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graBanner.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graBanner.DisplayBottomBorder = True
        Me.graBanner.DisplayTopBorder = False
        Me.graBanner.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graBanner.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.graBanner.HorizontalAlignment = System.Drawing.StringAlignment.Center
        Me.graBanner.Image = CType(resources.GetObject("graBanner.Image"), System.Drawing.Image)
        Me.graBanner.ImageOffsetX = 13
        Me.graBanner.ImageOffsetY = 8
        Me.graBanner.LeftColor = System.Drawing.Color.LightBlue
        Me.graBanner.Location = New System.Drawing.Point(-4, -3)
        Me.graBanner.MiddleColor = System.Drawing.Color.DodgerBlue
        Me.graBanner.Name = "graBanner"
        Me.graBanner.PanelStyle = VellaZa.Suite.Controls.GradientPanel.GradientStyle.Vertical
        Me.graBanner.RightColor = System.Drawing.Color.LightSkyBlue
        Me.graBanner.Size = New System.Drawing.Size(606, 70)
        Me.graBanner.TabIndex = 0
        Me.graBanner.Text3D = False
        Me.graBanner.TextColor = System.Drawing.Color.White
        Me.graBanner.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        Me.graBanner.TextString = "FileOps"
        Me.graBanner.Title = ""
        Me.graBanner.TitleBodyOffsetX = 74
        Me.graBanner.TitleBodyOffsetY = 10
        Me.graBanner.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.graBanner.VerticalAlignment = System.Drawing.StringAlignment.Center
        '
        'tmrCmdLineAutoJoinFiles
        '
        Me.tmrCmdLineAutoJoinFiles.Interval = 500
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(592, 446)
        Me.Controls.Add(Me.picStatus)
        Me.Controls.Add(Me.labStatus)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.graBanner)
        Me.Controls.Add(Me.sepStartClose)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.cmdClose)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FileOps"
        Me.tabMain.ResumeLayout(False)
        Me.pagStart.ResumeLayout(False)
        Me.panelStart.ResumeLayout(False)
        Me.panelStart.PerformLayout()
        CType(Me.picStart_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pagJoin.ResumeLayout(False)
        Me.pagJoin.PerformLayout()
        Me.pagJoinMixed.ResumeLayout(False)
        Me.pagJoinMixed.PerformLayout()
        Me.pagSplit.ResumeLayout(False)
        Me.pagSplit.PerformLayout()
        Me.pagChecksum.ResumeLayout(False)
        Me.pagChecksum.PerformLayout()
        Me.grpChecksum_ChecksumsToCreate.ResumeLayout(False)
        Me.grpChecksum_Mode.ResumeLayout(False)
        Me.pagSettings.ResumeLayout(False)
        Me.pagSettings.PerformLayout()
        Me.grpSettings_ShellIntegration.ResumeLayout(False)
        CType(Me.picSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pagAbout.ResumeLayout(False)
        Me.pagAbout.PerformLayout()
        CType(Me.picAbout_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
