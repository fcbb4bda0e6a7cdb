' Main window's tab handlers: startup, Join, mixed Join, Split, MultiHash checksum, directory
' sources, shell integration, About and Close. Load fills the title and presets, then reads the
' command-line arguments to open a checksum or part file and arm a timer to process it. The Join
' and Split handlers keep the shared Me.Join and Me.Split objects in step with their text boxes,
' so each path or size change reaches the operation object at once and its part count is logged.
' The mixed join copies the list view into JoinMixed.FileParts only when it starts. Checksum input
' goes straight to Checksum.AddFile.
Imports System.ComponentModel
Imports VellaZa.Suite.Core.Registry
Imports VellaZa.Suite.FileSystem
Imports VellaZa.Update
Imports FileOps.Common
Imports FileOps.[Interface]
Imports FileOps.Operations

Namespace Forms

    Partial Public Class frmMain
        Inherits System.Windows.Forms.Form

#Region " Form Functionality "

        ''' <summary>
        ''' Order matters here: presets load before they fill the combo box, and DoingStartup is
        ''' cleared before the checksum mode radio is toggled.
        ''' </summary>
        Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            Me.Icon = Icon.FromHandle(My.Resources.toolbox32.GetHicon())
            ' Publishes this instance through the shared Common.Forms.Main reference so other code
            ' can reach the main window.
            Common.Forms.Main = Me

            Me.Text = "FileOps v" & Application.ProductVersion.Substring(0, 4) & " Beta"
            labVersion.Text = Me.Text

            rtbStart_Information.Rtf = My.Resources.Introduction

            FileOps.Split.Presets.Load()

            FileOps.Split.Presets.PopulateComboBox(cboSplit_Presets)

            Startup.DoingStartup = False

            ' Setting Checked to False and then True makes CheckedChanged fire even if the
            ' designer already checked the radio. State.Checksum.Mode and UpdateChecksumFileState
            ' therefore run once at startup.
            radChecksum_ModeVerify.Checked = False
            radChecksum_ModeVerify.Checked = True

            ' Runs last, so a file passed on the command line lands on a fully set-up form.
            HandlePars()
        End Sub

        ''' <summary>
        ''' Stops both command-line timers before the operation objects are dropped. Without this, a
        ''' pending tick could still reach Me.Join or Me.Split after they are set to Nothing.
        ''' </summary>
        Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
            tmrCmdLineAutoJoinFiles.Enabled = False
            tmrCmdLineAutoVerifyChecksums.Enabled = False
            Me.Join = Nothing
            Me.Split = Nothing
        End Sub

#End Region

#Region " Start up Parameter Handling "

        ''' <summary>
        ''' Element 0 of Startup.Parameters is treated as the program path and element 1 as the file
        ''' to open. Any further elements are ignored.
        ''' </summary>
        Private Sub HandlePars()
            Dim passedFile As String = ""
            Dim extension As String = ""

            ' A lone argument ending in ".exe" means nothing was passed. A lone argument that does
            ' not end in ".exe" also does nothing, because passedFile stays empty.
            If Startup.Parameters.Length = 1 AndAlso Startup.Parameters(0).ToLower().EndsWith(".exe") Then
                Return
            End If

            If Startup.Parameters.Length >= 2 Then
                passedFile = Startup.Parameters(1)
            End If

            If passedFile.Length > 0 Then

                ' The extension is lowercased, so "SUMS.SFV" and "sums.sfv" both match the
                ' checksum case.
                extension = IO.Path.GetExtension(passedFile).ToLower

                Select Case extension
                    Case ".foc", ".sfv", ".md5", ".lst"
                        txtChecksum_OutputFile.Text = passedFile
                        tabMain.SelectedTab = pagChecksum
                        UpdateChecksumFileState()
                        ' DoEvents lets the tab switch and text box updates paint first. Enabling
                        ' the timer then leaves further work to its Tick, after Load has returned
                        ' and the form is showing.
                        Application.DoEvents()
                        tmrCmdLineAutoVerifyChecksums.Enabled = True
                    ' Only the first part file of a numbered set is accepted. An argument ending
                    ' in ".002" falls to the unknown-format message.
                    Case ".001"
                        txtJoin_FirstFile.Text = passedFile
                        txtJoin_OutputPath.Text = IO.Path.GetDirectoryName(passedFile)
                        tabMain.SelectedTab = pagJoin
                        Application.DoEvents()
                        Me.Join.InputFile = txtJoin_FirstFile.Text
                        ' The output name is the part name without its last extension, in the same
                        ' folder. For example, "C:\x\movie.avi.001" becomes "C:\x\movie.avi".
                        Me.Join.OutputFile = IO.Path.Combine(IO.Path.GetDirectoryName(txtJoin_FirstFile.Text), IO.Path.GetFileNameWithoutExtension(txtJoin_FirstFile.Text))
                        FileOps.Logging.Join.Add(IO.Path.GetFileNameWithoutExtension(txtJoin_FirstFile.Text) & " has " & Me.Join.GetFileParts.ToString & " file parts for joining.")
                        ' Integer division by 1024 twice gives whole megabytes, rounded down. For
                        ' example, 5,368,709,120 bytes gives 5120, shown as "5,120MB". Parts
                        ' totalling under 1 MB show "0MB".
                        FileOps.Logging.Join.Add("Total filesize of all the parts is " & Format(Me.Join.GetFilePartsSize \ 1024 \ 1024, "###,###,###,##0") & "MB.")
                        tmrCmdLineAutoJoinFiles.Enabled = True
                    Case Else
                        Feedback.Status("Unknown file format passed: " & extension)
                End Select

            End If

        End Sub

#End Region

#Region " Join Tab "

        ''' <summary>
        ''' Does the same setup as the ".001" command-line case, minus the tab switch and timer. A
        ''' change to one should be copied to the other and to the drag-drop handler.
        ''' </summary>
        Private Sub cmdJoin_FirstFileSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdJoin_FirstFileSelect.Click
            dlgOpen.Title = "Select the file to join..."
            dlgOpen.Filter = "Multi-Part file (*.001)|*.001|All Files (*.*)|*.*"
            If dlgOpen.ShowDialog() = DialogResult.OK Then
                txtJoin_FirstFile.Text = dlgOpen.FileName
                txtJoin_OutputPath.Text = IO.Path.GetDirectoryName(dlgOpen.FileName)
                Me.Join.InputFile = txtJoin_FirstFile.Text
                Me.Join.OutputFile = IO.Path.Combine(IO.Path.GetDirectoryName(txtJoin_FirstFile.Text), IO.Path.GetFileNameWithoutExtension(txtJoin_FirstFile.Text))
                FileOps.Logging.Join.Add(IO.Path.GetFileNameWithoutExtension(txtJoin_FirstFile.Text) & " has " & Me.Join.GetFileParts.ToString & " file parts for joining.")
                FileOps.Logging.Join.Add("Total filesize of all the parts is " & Format(Me.Join.GetFilePartsSize \ 1024 \ 1024, "###,###,###,##0") & "MB.")
            End If
        End Sub

        Private Sub cmdJoin_OutputFileDirectorySelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdJoin_OutputFileDirectorySelect.Click
            dlgFolder.Description = "Select the directory that the joined file should be placed into."
            ' Starts the folder browser at the current output path only when that path exists, so
            ' a stale or typed-in path is not passed to the dialog.
            If VellaZa.Suite.FileSystem.Path.Exists(txtJoin_OutputPath.Text) Then dlgFolder.SelectedPath = txtJoin_OutputPath.Text
            If dlgFolder.ShowDialog() = DialogResult.OK Then
                txtJoin_OutputPath.Text = dlgFolder.SelectedPath
                ' Keeps the joined file's name taken from the first part and changes only its
                ' folder. For example, choosing "D:\out" with "C:\x\a.bin.001" gives
                ' "D:\out\a.bin".
                Me.Join.OutputFile = IO.Path.Combine(dlgFolder.SelectedPath, IO.Path.GetFileNameWithoutExtension(txtJoin_FirstFile.Text))
            End If
        End Sub

        ''' <summary>
        ''' Shows the copy cursor only for file drops; any other data is refused with None.
        ''' </summary>
        Private Sub txtJoin_FirstFile_DragEnter(ByVal sender As System.Object, ByVal e As DragEventArgs) Handles txtJoin_FirstFile.DragEnter
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End Sub

        Private Sub txtJoin_FirstFile_DragDrop(ByVal sender As System.Object, ByVal e As DragEventArgs) Handles txtJoin_FirstFile.DragDrop
            ' Only the first dropped path is used; any other dropped files are ignored.
            Dim droppedFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())

            ' Checks the ending ".lnk" without regard to case and skips the dropped path when it
            ' matches. A non-shortcut drop runs the same Join setup as the browse button.
            If Not droppedFiles(0).ToLower.EndsWith(".lnk") Then
                txtJoin_FirstFile.Text = droppedFiles(0)
                txtJoin_OutputPath.Text = IO.Path.GetDirectoryName(droppedFiles(0))
                Me.Join.InputFile = txtJoin_FirstFile.Text
                Me.Join.OutputFile = IO.Path.Combine(IO.Path.GetDirectoryName(txtJoin_FirstFile.Text), IO.Path.GetFileNameWithoutExtension(txtJoin_FirstFile.Text))
                FileOps.Logging.Join.Add(IO.Path.GetFileNameWithoutExtension(txtJoin_FirstFile.Text) & " has " & Me.Join.GetFileParts.ToString & " file parts for joining.")
                FileOps.Logging.Join.Add("Total filesize of all the parts is " & Format(Me.Join.GetFilePartsSize \ 1024 \ 1024, "###,###,###,##0") & "MB.")
            Else
                MessageBox.Show("Please drop the actual file(s) themselves and not their shortcuts." & ControlChars.NewLine & "Any non-shortcuts have been added.", "Shortcut(s) Detected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub

#End Region

#Region " Join - Mixed Tab "

        Private Sub cmdJoinMixed_SourceFiles_Add_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdJoinMixed_SourceFiles_Add.Click
            ' The open dialog is shared across tabs, so its Multiselect setting is saved here and
            ' restored at the end. The single-file pickers elsewhere then keep getting one file.
            Dim save_state As Boolean = dlgOpen.Multiselect
            dlgOpen.Title = "Select the files to add to the source list..."
            dlgOpen.Filter = "All Files (*.*)|*.*"
            dlgOpen.Multiselect = True
            If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
                Dim file As String
                Dim list_file As ListViewItem

                ' New files are added at the end of the list. List order is the order the parts
                ' are joined in, and the move up and move down buttons change it.
                For Each file In dlgOpen.FileNames
                    list_file = New ListViewItem(file)
                    lvwJoinedMixed_SourceFiles.Items.Add(list_file)
                Next

                ' The suggested output name comes from the first file chosen in this batch, not
                ' from the first item already in the list.
                If dlgOpen.FileNames.Length > 0 Then
                    CreateJoinMixedOutputFilename(dlgOpen.FileNames(0))
                End If
            End If

            dlgOpen.Multiselect = save_state
        End Sub

        Private Sub cmdJoinMixed_OutputFileSelect_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdJoinMixed_OutputFileSelect.Click
            dlgSave.Title = "Enter the filename for the output file..."
            dlgSave.Filter = "All Files (*.*)|*.*"
            If dlgSave.ShowDialog(Me) = DialogResult.OK Then
                txtJoinMixed_OutputFile.Text = dlgSave.FileName
            End If
        End Sub

        Private Sub cmdJoinMixed_SourceFiles_Remove_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdJoinMixed_SourceFiles_Remove.Click
            ' Loops backwards because each Remove takes the item out of SelectedItems. Going
            ' backwards keeps the lower indexes valid: with three selected, items 2, 1 and 0 are
            ' removed in that order.
            For i = lvwJoinedMixed_SourceFiles.SelectedItems.Count - 1 To 0 Step -1
                lvwJoinedMixed_SourceFiles.SelectedItems.Item(i).Remove()
            Next
        End Sub

        Private Sub cmdJoinMixed_SourceFiles_Clear_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdJoinMixed_SourceFiles_Clear.Click
            lvwJoinedMixed_SourceFiles.Items.Clear()
        End Sub

        ''' <summary>
        ''' Shortcut paths are skipped, and every other dropped path is added in the order dropped.
        ''' </summary>
        Private Sub lvwJoinedMixed_SourceFiles_DragDrop(ByVal sender As System.Object, ByVal e As DragEventArgs) Handles lvwJoinedMixed_SourceFiles.DragDrop
            Dim shortcut As Boolean = False
            Dim droppedFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            Dim droppedFile As String

            For i = 0 To droppedFiles.Length - 1
                droppedFile = droppedFiles(i)
                If Not droppedFile.ToLower.EndsWith(".lnk") Then
                    lvwJoinedMixed_SourceFiles.Items.Add(droppedFile)
                Else
                    shortcut = True
                End If
            Next

            ' The output name is only suggested when no shortcut was in the drop.
            If shortcut Then
                MessageBox.Show("Please drop the actual file(s) themselves and not their shortcuts." & ControlChars.NewLine & "Any non-shortcuts have been added.", "Shortcut(s) Detected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf droppedFiles.Length > 0 Then
                CreateJoinMixedOutputFilename(droppedFiles(0))
            End If

        End Sub

        Private Sub lvwJoinedMixed_SourceFiles_DragEnter(ByVal sender As System.Object, ByVal e As DragEventArgs) Handles lvwJoinedMixed_SourceFiles.DragEnter
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End Sub

        Private Sub txtJoinMixed_OutputFile_DragEnter(ByVal sender As System.Object, ByVal e As DragEventArgs) Handles txtJoinMixed_OutputFile.DragEnter
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End Sub

        Private Sub txtJoinMixed_OutputFile_DragDrop(ByVal sender As System.Object, ByVal e As DragEventArgs) Handles txtJoinMixed_OutputFile.DragDrop
            Dim droppedFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' Only the first dropped path becomes the output file name.
            If Not droppedFiles(0).ToLower.EndsWith(".lnk") Then
                txtJoinMixed_OutputFile.Text = droppedFiles(0)
            Else
                MessageBox.Show("Please drop the actual file(s) themselves and not their shortcuts." & ControlChars.NewLine & "Any non-shortcuts have been added.", "Shortcut(s) Detected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub

        ''' <summary>
        ''' Only the first selected item is moved, even when several are selected.
        ''' </summary>
        Private Sub cmdJoinedMixed_MoveUp_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdJoinedMixed_MoveUp.Click
            If lvwJoinedMixed_SourceFiles.SelectedItems.Count > 0 Then
                VellaZa.Suite.Controls.Common.ListView.MoveItemUp(lvwJoinedMixed_SourceFiles, lvwJoinedMixed_SourceFiles.SelectedItems(0))
            End If
        End Sub

        Private Sub cmdJoinedMixed_MoveDown_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdJoinedMixed_MoveDown.Click
            If lvwJoinedMixed_SourceFiles.SelectedItems.Count > 0 Then
                VellaZa.Suite.Controls.Common.ListView.MoveItemDown(lvwJoinedMixed_SourceFiles, lvwJoinedMixed_SourceFiles.SelectedItems(0))
            End If
        End Sub

        ''' <summary>
        ''' Checks run in this order: at least two list items, then a non-empty output name, then an
        ''' overwrite prompt if the file exists. Answering No leaves JoinMixed untouched.
        ''' </summary>
        Private Sub StartJoinMixed()
            If lvwJoinedMixed_SourceFiles.Items.Count < 2 Then
                MessageBox.Show("Please add at least two files to join before continuing.", "Join - Mixed", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If txtJoinMixed_OutputFile.Text.Length = 0 Then
                MessageBox.Show("Please enter an output file for the joined file.", "Join - Mixed", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                If VellaZa.Suite.FileSystem.File.General.Exists(txtJoinMixed_OutputFile.Text) Then
                    If MessageBox.Show("The output file already exists. Overwrite?", "Join Mixed", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        Exit Sub
                    End If
                End If
            End If

            ' FileParts is cleared and refilled from the list each run, so parts from an earlier
            ' join do not carry over.
            JoinMixed.FileParts.Clear()

            Dim list_file As ListViewItem
            For Each list_file In lvwJoinedMixed_SourceFiles.Items
                JoinMixed.FileParts.Add(list_file.Text)
            Next

            JoinMixed.OutputFile = txtJoinMixed_OutputFile.Text
            ' IsMixedJoin is True only while Perform runs, then it is reset.
            JoinMixed.IsMixedJoin = True
            JoinMixed.Perform()
            JoinMixed.IsMixedJoin = False
        End Sub

#End Region

#Region " Split Tab "

        Private Sub cmdSplit_File_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdSplit_File.Click
            dlgOpen.Title = "Select the file to split..."
            dlgOpen.Filter = "All Files (*.*)|*.*"
            If dlgOpen.ShowDialog() = DialogResult.OK Then
                txtSplit_File.Text = dlgOpen.FileName
                ' InputFilename must be set before SplitSize, whose setter counts the parts. Until
                ' the size text holds a whole number of at least 1 KB, no parts are counted.
                Me.Split.InputFilename = txtSplit_File.Text
                Dim SizeKB As Long
                ' A size like "abc", "0" or "-5" skips SplitSize and sets TotalSplitParts to 0.
                ' The part count is then not logged below.
                If Long.TryParse(txtSplit_SplitSize.Text, SizeKB) AndAlso SizeKB > 0 Then Me.Split.SplitSize = SizeKB Else Me.Split.TotalSplitParts = 0

                ' The output folder defaults to the source file's folder only when the user has
                ' not already chosen one. A folder set earlier is kept when another file is
                ' picked.
                If txtSplit_OutputPath.Text.Length = 0 Then
                    txtSplit_OutputPath.Text = IO.Path.GetDirectoryName(dlgOpen.FileName)
                End If

                Me.Split.OutputDirectory = txtSplit_OutputPath.Text

                ' A part count of zero means no valid size or file yet, so nothing is logged.
                If Me.Split.TotalSplitParts = 0 Then
                    Exit Sub
                End If

                FileOps.Logging.Split.Add("Using the current settings, there should be " & Me.Split.TotalSplitParts.ToString & " parts.")
            End If
        End Sub

        Private Sub cmdSplit_OutputPath_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdSplit_OutputPath.Click
            dlgFolder.Description = "Select the directory that the split files should be placed into."
            If dlgFolder.ShowDialog() = DialogResult.OK Then
                txtSplit_OutputPath.Text = dlgFolder.SelectedPath
                Me.Split.OutputDirectory = txtSplit_OutputPath.Text

                ' Free space is checked on the drive root of the chosen folder, against the file
                ' named in the split input box. A shortage only warns; the folder is still kept.
                If Not Drive.EnoughSpaceOnDriveForFileInBytes(IO.Path.GetPathRoot(dlgFolder.SelectedPath), txtSplit_File.Text) Then
                    MessageBox.Show("There is not enough free space on the selected" & ControlChars.NewLine & _
                                    "drive for it to contain the split file parts.", _
                                    "Please Select Another Drive", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End Sub

        Private Sub cboSplit_Presets_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles cboSplit_Presets.SelectedIndexChanged
            ' Each combo item is a preset object added by PopulateComboBox at load. Its Size goes
            ' to both the text box and Me.Split, so the two stay in step.
            Dim preset As FileOps.Split.Collection = CType(cboSplit_Presets.SelectedItem, FileOps.Split.Collection)
            txtSplit_SplitSize.Text = preset.Size
            Me.Split.SplitSize = preset.Size

            ' The expected part count is logged only when an input file is set and the count is
            ' non-zero.
            If txtSplit_File.Text.Length = 0 Then
                Exit Sub
            End If
            If Me.Split.TotalSplitParts = 0 Then
                Exit Sub
            End If
            FileOps.Logging.Split.Add("Using the current settings, there should be " & Me.Split.TotalSplitParts.ToString & " parts.")
        End Sub

        Private Sub radSplit_SizeTypeKB_CheckedChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles radSplit_SizeTypeKB.CheckedChanged
            If Startup.DoingStartup Then
                Exit Sub
            End If
        End Sub

        Private Sub radSplit_SizeTypeMB_CheckedChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles radSplit_SizeTypeMB.CheckedChanged
            If Startup.DoingStartup Then
                Exit Sub
            End If
        End Sub

#End Region

#Region " MultiHash Tab "

        Private Sub cmdChecksum_OutputFile_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdChecksum_OutputFile.Click
            ' Verify mode opens an existing checksum file and refreshes the file state. Create
            ' mode asks for a new file name to save to.
            If radChecksum_ModeVerify.Checked Then
                dlgOpen.Title = "Select the file to verify..."
                ' SupportedChecksumFilter is used as both the label suffix and the pattern of the
                ' first filter entry, so "All Known FileTypes" matches the same list used for
                ' shell integration.
                dlgOpen.Filter = _
                    "All Known FileTypes " & SupportedChecksumFilter & "|" & SupportedChecksumFilter & _
                    "|Simple Verification File (*.sfv)|*.sfv|FileOps Checksum (*.foc)|*.foc|" & _
                    "MD5Sum (*.lst;*.md5)|*.lst;*.md5"
                If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
                    txtChecksum_OutputFile.Text = dlgOpen.FileName
                    UpdateChecksumFileState()
                End If
            Else
                dlgSave.Title = "Enter filename for the checksum file..."
                dlgSave.Filter = "FileOps Checksum File (*.foc)|*.foc|All Files (*.*)|*.*"
                If dlgSave.ShowDialog(Me) = DialogResult.OK Then
                    ' The extension is forced to ".foc" whatever is typed or chosen, so "sums.txt"
                    ' becomes "sums.foc".
                    txtChecksum_OutputFile.Text = IO.Path.ChangeExtension(dlgSave.FileName, ".foc")
                End If
            End If
        End Sub

        Private Sub cmdChecksum_AddFiles_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdChecksum_FilesAdd.Click
            ' Multiselect is set back to False afterwards, not restored to its earlier value.
            dlgOpen.Multiselect = True
            dlgOpen.Filter = "All Files (*.*)|*.*"

            If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
                Dim files() As String = dlgOpen.FileNames
                Dim lastIndex As Integer = files.Length - 1
                Dim i As Integer

                Feedback.Status("Adding files...")

                ' The checksum base folder is taken from the first selected file, before any file
                ' is added.
                Checksum.CurrentDirectory = IO.Path.GetDirectoryName(files(0))

                For i = 0 To lastIndex
                    Checksum.AddFile(files(i))
                Next

                ' The count is the number of files selected, for example "3 file(s) added." for
                ' three files.
                Feedback.Status((lastIndex + 1).ToString & " file(s) added.")
            End If

            dlgOpen.Multiselect = False
        End Sub

        ''' <summary>
        ''' Switching between the two mode radios raises CheckedChanged on both, so
        ''' State.Checksum.Mode and UpdateChecksumFileState can run twice per switch.
        ''' </summary>
        Private Sub radChecksum_ModeCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles radChecksum_ModeVerify.CheckedChanged
            State.Checksum.Mode()
            UpdateChecksumFileState()
        End Sub

        Private Sub radChecksum_ModeCreate_CheckedChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles radChecksum_ModeCreate.CheckedChanged
            ' The output name is cleared only when Create becomes checked. The file list is
            ' cleared on every change of this radio, either way.
            If radChecksum_ModeCreate.Checked = True Then txtChecksum_OutputFile.Text = ""
            lvwChecksum_Files.Items.Clear()
            State.Checksum.Mode()
            UpdateChecksumFileState()
        End Sub

        Private Sub cmdChecksum_FilesClearAll_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdChecksum_FilesClearAll.Click
            lvwChecksum_Files.Items.Clear()
        End Sub

        Private Sub cmdChecksum_FilesRemoveSelected_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdChecksum_FilesRemoveSelected.Click
            ' An empty selection returns early. The backward loop that follows removes each
            ' selected item without skipping any.
            If lvwChecksum_Files.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            For i = lvwChecksum_Files.SelectedItems.Count - 1 To 0 Step -1
                lvwChecksum_Files.SelectedItems.Item(i).Remove()
            Next
        End Sub

        Private Sub lvwChecksum_Files_DragEnter(ByVal sender As System.Object, ByVal e As DragEventArgs) Handles lvwChecksum_Files.DragEnter
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End Sub

        ''' <summary>
        ''' Each non-shortcut drop goes straight to Checksum.AddFile, in drop order. Unlike the add
        ''' button, this path does not set Checksum.CurrentDirectory.
        ''' </summary>
        Private Sub lvwChecksum_Files_DragDrop(ByVal sender As System.Object, ByVal e As DragEventArgs) Handles lvwChecksum_Files.DragDrop
            Dim shortcut As Boolean = False
            Dim droppedFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            Dim droppedFile As String

            For i = 0 To droppedFiles.Length - 1
                droppedFile = droppedFiles(i)

                If Not droppedFile.ToLower.EndsWith(".lnk") Then
                    Checksum.AddFile(droppedFile)
                Else
                    shortcut = True
                End If
            Next

            If shortcut Then
                MessageBox.Show("Please drop the actual file(s) themselves and not their shortcuts." & ControlChars.NewLine & "Any non-shortcuts have been added.", "Shortcut(s) Detected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub

        Private Sub txtChecksum_OutputFile_DragEnter(ByVal sender As System.Object, ByVal e As DragEventArgs) Handles txtChecksum_OutputFile.DragEnter
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End Sub

        Private Sub txtChecksum_OutputFile_DragDrop(ByVal sender As System.Object, ByVal e As DragEventArgs) Handles txtChecksum_OutputFile.DragDrop
            Dim droppedFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())

            ' A dropped checksum file is loaded the same way as one picked in verify mode, through
            ' UpdateChecksumFileState.
            If Not droppedFiles(0).ToLower.EndsWith(".lnk") Then
                txtChecksum_OutputFile.Text = droppedFiles(0)
                UpdateChecksumFileState()
            Else
                MessageBox.Show("Please drop the actual file(s) themselves and not their shortcuts." & ControlChars.NewLine & "Any non-shortcuts have been added.", "Shortcut(s) Detected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub

#End Region

#Region " Filler Tab "

        ''' <summary>
        ''' Adds a folder to Operations.SpaceFill.Sources. Contains makes sure the same path string
        ''' is never added twice.
        ''' </summary>
        Private Sub cmdFiller_AddDirectory_Click(ByVal sender As System.Object, ByVal e As EventArgs)
            dlgFolder.Description = "Select the directory you would like to scan for files."

            If dlgFolder.ShowDialog(Me) = DialogResult.OK Then
                If Not Operations.SpaceFill.Sources.Contains(dlgFolder.SelectedPath) Then
                    Operations.SpaceFill.Sources.Add(dlgFolder.SelectedPath)
                End If
            End If
        End Sub

#End Region

#Region " Settings Tab "

        Private Sub cmdSettings_IntegrateWithShell_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSettings_IntegrateWithShell.Click
            Dim status_file_checksum As Boolean
            Dim status_file_join As Boolean
            ' The ",0" suffix follows the Windows shell icon-location form: program path, then
            ' icon index 0.
            Dim registry_icon_location As String = Locations.File.Application & ",0"

            ' The stars are removed from the filter, so a "*.sfv" pattern becomes ".sfv" before it
            ' is registered. The checksum and ".001" registrations run independently, and the two
            ' Boolean results pick one of four messages.
            status_file_checksum = ShellAssociation.AddToContextMenu(SupportedChecksumFilter.Replace("*", ""), "FileOps_Checksum_File", "&FileOps Verify", registry_icon_location, Locations.File.Application)
            status_file_join = ShellAssociation.AddToContextMenu(".001", "FileOps_Join_File", "&FileOps Join", registry_icon_location, Locations.File.Application)
            If status_file_checksum AndAlso status_file_join Then
                MessageBox.Show("Checksum and .001 part files will now be processed with FileOps.", "Shell Integration", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf status_file_checksum Then
                MessageBox.Show("Checksum files will now be processed with FileOps." & ControlChars.NewLine & ControlChars.NewLine & "There was an error while trying to register FileOps for .001 part file shell integration.", "Shell Integration", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf status_file_join Then
                MessageBox.Show(".001 part files will now be processed with FileOps." & ControlChars.NewLine & ControlChars.NewLine & "There was an error while trying to register FileOps for checksum shell integration.", "Shell Integration", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("There was an error while trying to register FileOps for checksum and .001 part file shell integration.", "Shell Integration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Sub

        ''' <summary>
        ''' Uses the same key names as the add handler, "FileOps_Checksum_File" and
        ''' "FileOps_Join_File". The message is shown whatever the two removal calls return.
        ''' </summary>
        Private Sub cmdSettings_DisintegrateWithShell_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSettings_DisintegrateWithShell.Click
            ShellAssociation.RemoveFromContextMenu(SupportedChecksumFilter.Replace("*", ""), "FileOps_Checksum_File")
            ShellAssociation.RemoveFromContextMenu(".001", "FileOps_Join_File")
            MessageBox.Show("Checksum and .001 part files are now not processed via FileOps.", "Shell Integration", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

#End Region

#Region " About Tab "

        Private Sub lnkAbout_Website_LinkClicked(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkAbout_Website.LinkClicked
            VellaZa.Suite.FileSystem.General.LaunchBrowser("http://www.vendor.example")
        End Sub

        Private Sub lnkAbout_CheckForUpdate_LinkClicked(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkAbout_CheckForUpdate.LinkClicked
            ' Passes the same four-character version prefix as the window title, so both show the
            ' same version.
            Dim update_checker As Updater = New Updater(Me, "fileops", "http://www.vendor.example", "FileOps", Application.ProductVersion.Substring(0, 4))
            update_checker.CheckForUpdate()
        End Sub

#End Region

#Region " Form Buttons "

        ''' <summary>
        ''' Close raises the Closing event, which stops the timers and releases the Join and Split
        ''' objects.
        ''' </summary>
        Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdClose.Click
            Me.Close()
        End Sub

#End Region

    End Class

End Namespace
