' Drives the main form's operations. The selected tab sets the Start button's caption. A Start
' click checks the inputs, copies them onto the Join, Split, Checksum or SpaceFill objects and
' runs them. Those objects report back through events, and the handlers here write time-stamped
' lines to each tab's log. A multi-part 7-Zip or RAR archive that Join reports as the wrong format
' is passed to the installed 7-Zip or UnRAR program instead. Two one-shot timers press Start
' automatically, and in verify mode the checksum file's extension picks the hash reader.
Imports System.Convert
Imports FileOps.Operations
Imports VellaZa.Suite.Core
Imports VellaZa.Suite.FileSystem
Imports VellaZa.Suite.Controls
Imports VellaZa.Update

Namespace Forms
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Control Events"
    ''' <summary>
    ''' Switches on the tab's visible caption. The Start tab and any caption not listed leave the
    ''' button disabled and labelled "Start". cmdStart_Click still re-enables it when it finishes,
    ''' whatever tab is showing.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        Select Case tabMain.SelectedTab.Text
            Case "Start"
                cmdStart.Text = "Start"
                cmdStart.Enabled = False
            Case "Join"
                cmdStart.Text = "Start Join"
                cmdStart.Enabled = True
            Case "Join - Mixed"
                cmdStart.Text = "Start Join"
                cmdStart.Enabled = True
            Case "Split"
                cmdStart.Text = "Start Split"
                cmdStart.Enabled = True
            Case "Checksum"
                cmdStart.Text = "Start Checking"
                cmdStart.Enabled = True
            Case "Space Filler"
                cmdStart.Text = "Start Filling"
                cmdStart.Enabled = True
            Case Else
                cmdStart.Text = "Start"
                cmdStart.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Start and Close stay disabled for the whole run. The log writers call Application.DoEvents,
    ''' so clicks can be handled partway through an operation; with the buttons disabled, a second
    ''' click cannot start another run or close the form.
    ''' </summary>
    Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart.Click
        cmdStart.Enabled = False 'disable Start button
        cmdClose.Enabled = False 'disable Close button
        ' This is set on every Start, whichever tab is active, so the join sees the checkbox as it
        ' is at the moment of the click.
        Join.DeleteParts = chkSettings_Join_DeleteParts.Checked 'set the join behaviour
        ' This dispatch uses the tab's Tag string, not its caption, so each tab's Tag must hold
        ' one of these names.
        Select Case DirectCast(tabMain.SelectedTab.Tag, String) 'determine which tab is currently the focused one, and act on it as specified in the code below
            Case "Join"
                If CheckJoinRequirements() Then
                    ' The boxes may have been typed in, so the join reads them as they are now.
                    Join.InputFile = txtJoin_FirstFile.Text
                    ' The output is the chosen folder plus the first part's name with only its
                    ' last extension removed. For example, "C:\in\video.mkv.001" with "D:\out"
                    ' gives "D:\out\video.mkv".
                    Join.OutputFile = System.IO.Path.Combine(txtJoin_OutputPath.Text, System.IO.Path.GetFileNameWithoutExtension(txtJoin_FirstFile.Text))
                    Join.Perform()
                End If
            Case "Join - Mixed"
                StartJoinMixed()
            Case "Split"
                ' The file, folder and split size are set on Split before Perform, once
                ' CheckSplitRequirements has found a whole-number size such as "1423".
                If Me.CheckSplitRequirements Then
                    Me.Split.InputFilename = txtSplit_File.Text
                    Me.Split.OutputDirectory = txtSplit_OutputPath.Text
                    ' The text is passed on as the whole number that CheckSplitRequirements
                    ' accepted, without conversion.
                    Me.Split.SplitSize = ToInt64(txtSplit_SplitSize.Text)
                    Me.Split.Perform()
                End If
            Case "Checksum"
                ' Verify mode reads and checks an existing checksum file; otherwise a new one is
                ' created from the listed files.
                If radChecksum_ModeVerify.Checked = True Then
                    Checksum.SelectVerifyRoutine()
                Else
                    Checksum.Create()
                End If
            Case "Space Filler"
                SpaceFill.Perform()
            Case Else
                ' Reached only when the Tag matches none of the cases above. The message shows the
                ' caption, not the Tag.
                MessageBox.Show("An unknown operation was selected. Operation: " & tabMain.SelectedTab.Text, "tabMain()", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select
        cmdStart.Enabled = True 'enable Start button
        cmdClose.Enabled = True 'enable Close button
    End Sub
#End Region

#Region "Join Routines"
    Private Sub Join_PreallocatingDiskSpace(ByVal totalSize As Long) Handles Join.PreallocatingDiskSpace
        ' Integer division twice truncates to whole megabytes. For example, 5,767,168 bytes gives
        ' 5632 KB and then 5 MB, not 5.5.
        Logging.Join.Add("Pre-allocating " & (totalSize \ 1024 \ 1024).ToString & "MB of disk space...")
    End Sub

    Private Sub Join_JoiningStarted() Handles Join.JoiningStarted
        Logging.Join.Add("Joining has started...")
    End Sub

    Private Sub Join_JoiningProgress(ByVal Filename As String, ByVal CurrentPart As Integer, ByVal TotalParts As Integer) Handles Join.JoiningProgress
        Logging.Join.Add("Joining part " & CurrentPart.ToString & " of " & TotalParts & ": " & System.IO.Path.GetFileName(Filename))
    End Sub

    Private Sub Join_JoiningFinished(ByVal partsDeleted As Boolean) Handles Join.JoiningFinished
        Dim Text As String = " Part files have been deleted."
        ' The deletion note is added only when the join reports that the part files were removed.
        If Not partsDeleted Then Text = ""
        Logging.Join.Add("Joining has completed successfullly." & Text)
    End Sub

    Private Sub Join_JoiningErrorWrongFormat(ByVal Filename As String, ByVal Format As String, ByVal Text As String) Handles Join.JoiningErrorWrongFormat
        ' Only 7ZIP and RAR get an external-extractor fallback; any other format's message is
        ' logged as it is.
        If Format.ToUpper = "7ZIP" Then
            'it's a 7-Zip format, use the "x" parameter to force a joined extraction.
            Dim Path7zip As String = Registry.Common.GetKeyValue(Microsoft.Win32.Registry.LocalMachine, "Software\7-Zip\", "Path")
            ' The install folder comes from the 7-Zip key under HKEY_LOCAL_MACHINE. A missing
            ' value stops here, and a stale folder stops at the next check.
            If Path7zip Is Nothing Then
                Logging.Join.Add("7-Zip needs to be installed to join this multi-part 7-Zip file.")
                Return
            ElseIf Not Path.Exists(Path7zip) Then
                Logging.Join.Add("7-Zip does not appear to be installed anymore. It is required for joining this multi-part file.")
                Return
            End If
            Dim PathUnZip As String = System.IO.Path.Combine(Path7zip, "7z.exe")
            If Not File.General.Exists(PathUnZip) Then
                Logging.Join.Add("Couldn't locate the 7z.exe file within the 7-Zip directory. Aborted.")
            Else
                'if the file exists, try and extract the multi-part file using the "x" extraction routine
                Try
                    ' The 7-Zip "x" command extracts with full paths, "-o" names the join output
                    ' folder and "-aoa" overwrites existing files without prompting. Process.Start
                    ' returns once the program has launched, so the next log line follows the
                    ' launch, not the end of extraction.
                    Diagnostics.Process.Start(New ProcessStartInfo(PathUnZip) With {.WindowStyle = ProcessWindowStyle.Hidden, .Arguments = "x """ & Filename & """ -o""" & txtJoin_OutputPath.Text & """ -aoa"})
                    Logging.Join.Add("The multi-part 7-Zip file has been joined successfully using 7-Zip.")
                Catch ex As Exception
                    Logging.Join.Add("Join error: " & ex.Message & ".")
                End Try
            End If
        ElseIf Format.ToUpper = "RAR" Then
            'it's a RAR format, use the "x" parameter to force a joined extraction.
            Dim PathUnRAR As String = Registry.Common.GetExecutablePath("WinRAR.exe")
            If PathUnRAR Is Nothing Then
                Logging.Join.Add("WinRAR needs to be installed to join this multi-part RAR file.")
                Return
            ElseIf Not System.IO.File.Exists(PathUnRAR) Then
                Logging.Join.Add("WinRAR does not appear to be installed anymore. It is required for joining this multi-part file.")
                Return
            End If
            'lastly, get UnRAR.exe from the WinRAR.exe path.
            PathUnRAR = PathUnRAR.Replace("WinRAR.exe", "UnRAR.exe")
            'should WinRAR not be installed yet, the task will obviously prove unsuccessful
            'so try and catch it before it occurs (yay for logic!)
            If PathUnRAR.Length > 0 Then
                Try
                    ' UnRAR's "x" command extracts with full paths; the second quoted argument is
                    ' the destination folder.
                    Diagnostics.Process.Start(New ProcessStartInfo(PathUnRAR) With {.WindowStyle = ProcessWindowStyle.Hidden, .Arguments = "x """ & Filename & """ """ & txtJoin_OutputPath.Text & """"})
                    Logging.Join.Add("The multi-part WinRAR file has been joined successfully using WinRAR.")
                Catch ex As Exception
                    Logging.Join.Add("Join error: " & ex.Message & ".")
                End Try
            Else
                MessageBox.Show("WinRAR does not seem to be installed." & ControlChars.NewLine & "If it is, it hasn't been run yet.", "WinRAR.exe not found!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            Logging.Join.Add(Text)
        End If
    End Sub

    Private Sub Join_JoiningError(ByVal Filename As String, ByVal Text As String) Handles Join.JoiningError
        Logging.Join.Add(Text)
    End Sub

    Private Sub JoinMixed_JoiningError(ByVal Filename As String, ByVal Text As String) Handles JoinMixed.JoiningError
        Logging.JoinMixed.Add(Text)
    End Sub

    Private Sub JoinMixed_JoiningFinished() Handles JoinMixed.JoiningFinished
        Logging.JoinMixed.Add("Joining has completed successfullly.")
    End Sub

    Private Sub JoinMixed_JoiningProgress(ByVal Filename As String, ByVal CurrentPart As Integer, ByVal TotalParts As Integer) Handles JoinMixed.JoiningProgress
        Logging.JoinMixed.Add("Joining part " & CurrentPart.ToString & " of " & TotalParts & ": " & System.IO.Path.GetFileName(Filename))
    End Sub

    Private Sub JoinMixed_JoiningStarted() Handles JoinMixed.JoiningStarted
        Logging.JoinMixed.Add("Joining has started...")
    End Sub
#End Region

#Region "Split Routines"
    Private Sub Split_SplitStarted() Handles Split.SplitStarted
        Logging.Split.Add("Splitting has started.")
    End Sub

    Private Sub Split_SplitProgress(ByVal Filename As String, ByVal CurrentPart As Integer) Handles Split.SplitProgress
        ' The "000" format pads to at least three digits: part 7 is shown as "007", and part 1234
        ' stays "1234".
        Logging.Split.Add("Written split " & Format(CurrentPart, "000") & ": " & System.IO.Path.GetFileName(Filename))
    End Sub

    Private Sub Split_SplitFinished(ByVal Filename As String, ByVal TotalParts As Integer, ByVal WrittenBytes As Long) Handles Split.SplitFinished
        Logging.Split.Add("Splitting has finished successfully. " & TotalParts.ToString & " parts in total.")

    End Sub

    Private Sub Split_SplitError(ByVal Message As String) Handles Split.SplitError
        Logging.Split.Add("Split error: " & Message)
    End Sub
#End Region

#Region "Requirement Checks"
    ''' <summary>
    ''' Stops at the first failing check with a message box: the source file's presence, a
    ''' non-empty output path and a split size of at least 1 KB.
    ''' </summary>
    Private Function CheckSplitRequirements() As Boolean
        Dim File As System.IO.FileInfo
        Dim SizeKB As Long
        If txtSplit_File.Text.Length = 0 Then
            MessageBox.Show("You need to select the file to be split.", "No File Selected For Splitting", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            File = New System.IO.FileInfo(txtSplit_File.Text)
            If Not File.Exists Then
                MessageBox.Show("The selected file to be split doesn't exist.", "File Doesn't Exist", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        End If
        If txtSplit_OutputPath.Text.Length = 0 Then
            MessageBox.Show("You need to specify an output path for the split files.", "No Output Path Specified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' TryParse rejects text such as "1.5", "abc" or an empty box, and a parsed value of 0 or
        ' less is also refused.
        If Not Long.TryParse(txtSplit_SplitSize.Text, SizeKB) OrElse SizeKB < 1 Then
            MessageBox.Show("You need to enter the size of each part as a whole number of KB.", "Invalid Split Size", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Stops at the first failing check with a message box: the first part's file name, its
    ''' existence, then a non-empty output folder.
    ''' </summary>
    Private Function CheckJoinRequirements() As Boolean
        Dim File As System.IO.FileInfo
        If txtJoin_FirstFile.Text.Length = 0 Then
            MessageBox.Show("You need to select the file to be joined.", "No File Selected For Joining", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            File = New System.IO.FileInfo(txtJoin_FirstFile.Text)
            If Not File.Exists Then
                MessageBox.Show("The selected file to be joined doesn't exist.", "File Doesn't Exist", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        End If
        If txtJoin_OutputPath.Text.Length = 0 Then
            MessageBox.Show("You need to specify an output path for the joined files.", "No Output Path Specified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Suggests an output name only while the box is empty. The suggestion is the first file's
    ''' folder plus its name without the last extension, so "D:\dl\movie.avi.001" gives
    ''' "D:\dl\movie.avi". Nothing is filled in if that file already exists or the path has no
    ''' folder part.
    ''' </summary>
    Private Sub CreateJoinMixedOutputFilename(ByVal firstFile As String)
        If Me.txtJoinMixed_OutputFile.TextLength > 0 Then Return
        Dim Path As String = System.IO.Path.GetDirectoryName(firstFile)
        Dim Filename As String = System.IO.Path.GetFileNameWithoutExtension(firstFile)
        If Path Is Nothing Or Filename Is Nothing Then Return
        Dim outputFile As String = System.IO.Path.Combine(Path, Filename)
        If File.General.Exists(outputFile) Then Return
        Me.txtJoinMixed_OutputFile.Text = outputFile
        ' Moves the caret to the end of the filled-in name with nothing selected.
        Me.txtJoinMixed_OutputFile.SelectionStart = outputFile.Length
        Me.txtJoinMixed_OutputFile.SelectionLength = 0
    End Sub

#Region "Startup"
    Private Sub tmrCmdLineAutoVerifyChecksums_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCmdLineAutoVerifyChecksums.Tick
        ' The timer is disabled before the click, so each tick handler runs once. The click then
        ' performs whatever operation the current tab selects.
        Me.tmrCmdLineAutoVerifyChecksums.Enabled = False
        cmdStart.PerformClick()
    End Sub

    Private Sub tmrCmdLineAutoJoinFiles_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCmdLineAutoJoinFiles.Tick
        Me.tmrCmdLineAutoJoinFiles.Enabled = False
        cmdStart.PerformClick()
    End Sub

    Private Sub UpdateChecksumFileState()
        ' Skipped during startup and when no checksum file is named, and it acts only in verify
        ' mode.
        If Common.Startup.DoingStartup Then Return
        If txtChecksum_OutputFile.Text.Length = 0 Then Return
        If radChecksum_ModeVerify.Checked Then
            ' The extension is lower-cased, so "hashes.SFV" matches ".sfv" and goes to
            ' ReadHashesSFV; both ".lst" and ".md5" use the MD5 reader.
            Select Case System.IO.Path.GetExtension(txtChecksum_OutputFile.Text).ToLower
                Case ".foc"
                    Checksum.ReadHashes()
                Case ".sfv"
                    Checksum.ReadHashesSFV()
                Case ".lst", ".md5"
                    Checksum.ReadHashesMD5()
                Case Else
                    labStatus.Text = "Unknown file type."
            End Select
        End If
    End Sub
#End Region
End Class
End Namespace
