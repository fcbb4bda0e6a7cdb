Imports FileOps.Forms

Public Class ChecksumTests

    ''' <summary>
    ''' "123456789" is the customary check input for CRC-32, MD5 and SHA-1, and the digests asserted
    ''' below (CRC32 CBF43926 and the MD5 and SHA1 strings) are its well-known values, so changing
    ''' this text breaks those assertions.
    ''' </summary>
    Private Const CheckText As String = "123456789"

    ''' <summary>
    ''' Gives one line per file row as "name=status=colour", joined with LF, so one equality check
    ''' covers the file name, the second column's text and the row's ForeColor name, e.g.
    ''' "bad.txt=File is BAD=DarkRed".
    ''' </summary>
    Private Shared Function Statuses(ByVal Main As frmMain) As String
        Return String.Join(ControlChars.Lf, Main.lvwChecksum_Files.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "=" & i.SubItems(1).Text & "=" & i.ForeColor.Name))
    End Function

    ''' <summary>
    ''' Verify mode is chosen before the drop, because in this mode the output-file box is
    ''' relabelled "Input File" and takes the list to check. Callers read results straight after the
    ''' Start click.
    ''' </summary>
    Private Shared Sub VerifyList(ByVal Main As frmMain, ByVal List As String)
        Main.radChecksum_ModeVerify.Checked = True
        Main.tabMain.SelectedTab = Main.pagChecksum
        Drop(Main.txtChecksum_OutputFile, List)
        Main.cmdStart.PerformClick()
    End Sub

    <Fact>
    Public Sub CreateWritesAFocListThatVerifies()
        Dim Folder As String = NewFolder()
        File.WriteAllText(Path.Combine(Folder, "check.txt"), CheckText)
        Dim Other As String = MakeFile(Folder, "other.bin", 3000)
        Using Main = ShowMain()
            Main.tabMain.SelectedTab = Main.pagChecksum
            Main.radChecksum_ModeCreate.Checked = True
            Main.chkChecksum_CreateMD5.Checked = True
            Main.chkChecksum_CreateSHA1.Checked = True
            ' Both paths are typed into the file dialog at once, each quoted and separated by a
            ' space, so one pick adds two files.
            Answering(AddressOf Main.cmdChecksum_FilesAdd.PerformClick, """" & Path.Combine(Folder, "check.txt") & """ """ & Other & """")
            Assert.Equal("2 file(s) added.", Main.labStatus.Text)
            ' The name given is sums.txt, yet the box ends with sums.foc: the chosen extension is
            ' replaced with .foc.
            Answering(Sub() ClickOn(Main.cmdChecksum_OutputFile), Path.Combine(Folder, "sums.txt"))
            Assert.Equal(Path.Combine(Folder, "sums.foc"), Main.txtChecksum_OutputFile.Text)
            Main.cmdStart.PerformClick()

            Dim Lines As String() = File.ReadAllLines(Path.Combine(Folder, "sums.foc"))
            Assert.Equal("; FOC (FileOps Checksum) FILE", Lines(1))
            Assert.Equal(";   Created Hashes: CRC32, MD5, SHA1", Lines(4))
            ' A file line holds tab-separated FILE, SIZE and one NAME:HEX field per hash in
            ' upper-case hex. SIZE:9 is the byte length of CheckText.
            Assert.Contains("FILE:check.txt" & vbTab & "SIZE:9" & vbTab & "CRC32:CBF43926" & vbTab & "MD5:25F9E794323B453885F5181F1B624D0B" & vbTab & "SHA1:F7C3BC1D808E04732ADF679965CCC34CA7AE3441", Lines)

            VerifyList(Main, Path.Combine(Folder, "sums.foc"))
            ' Rows follow list order. Each row joins one "hash OK" result per hash with ';', and
            ' the SHA1 hash is shown as "SHA-1".
            Assert.Equal("check.txt=CRC32 OK;MD5 OK;SHA-1 OK=DarkGreen" & vbLf & "other.bin=CRC32 OK;MD5 OK;SHA-1 OK=DarkGreen", Statuses(Main))

            ' "123456780" keeps the size at 9 bytes but changes every digest, so all three hashes
            ' fail. The deleted file gets the MISSING row. Start verifies again with the same list
            ' still in the box.
            File.WriteAllText(Path.Combine(Folder, "check.txt"), "123456780")
            File.Delete(Other)
            Main.cmdStart.PerformClick()
            Assert.Equal("check.txt=CRC32 Fail;MD5 Fail;SHA-1 Fail=DarkRed" & vbLf & "other.bin=File is MISSING=DarkMagenta", Statuses(Main))

            Main.radChecksum_ModeCreate.Checked = True
            ' other.bin no longer exists but is still dropped. Items(1) is its row, so the list
            ' holds just these two files here.
            Drop(Main.lvwChecksum_Files, Path.Combine(Folder, "check.txt"), Other)
            Main.txtChecksum_OutputFile.Text = Path.Combine(Folder, "again.foc")
            Main.cmdStart.PerformClick()
            ' Single() proves again.foc has exactly one FILE line: the missing file is left out of
            ' the list, and its row shows an error instead.
            Assert.StartsWith("FILE:check.txt" & vbTab & "SIZE:9" & vbTab, File.ReadAllLines(Path.Combine(Folder, "again.foc")).Where(Function(l) l.StartsWith("FILE:")).Single())
            Assert.StartsWith("Error: ", Main.lvwChecksum_Files.Items(1).SubItems(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub SfvListIsReadAndVerified()
        Dim Folder As String = NewFolder()
        File.WriteAllText(Path.Combine(Folder, "my file.txt"), CheckText)
        File.WriteAllText(Path.Combine(Folder, "bad.txt"), "changed")
        File.WriteAllLines(Path.Combine(Folder, "list.sfv"), {"; made by another tool", "my file.txt cbf43926", "bad.txt CBF43926", "", "gone.txt CBF43926"})
        Using Main = ShowMain()
            VerifyList(Main, Path.Combine(Folder, "list.sfv"))
            Assert.Equal("my file.txt=File is OK=DarkGreen" & vbLf & "bad.txt=File is BAD=DarkRed" & vbLf & "gone.txt=File is MISSING=DarkMagenta", Statuses(Main))
            ' The status line counts each outcome, with five spaces between the counts.
            Assert.Equal("Good Files: 1     Bad Files: 1     Missing Files: 1", Main.labStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Md5ListIsReadAndVerified()
        Dim Folder As String = NewFolder()
        File.WriteAllText(Path.Combine(Folder, "a.txt"), CheckText)
        File.WriteAllText(Path.Combine(Folder, "b c.txt"), "other")
        ' md5sum-style lines are "hash *name" (binary marker) or "hash  name" (two spaces). The
        ' name may hold spaces. The second file holds "other", so its hash does not match.
        File.WriteAllLines(Path.Combine(Folder, "list.md5"), {"; comment", "25f9e794323b453885f5181f1b624d0b *a.txt", "25f9e794323b453885f5181f1b624d0b  b c.txt"})
        Using Main = ShowMain()
            VerifyList(Main, Path.Combine(Folder, "list.md5"))
            Assert.Equal("a.txt=File is OK=DarkGreen" & vbLf & "b c.txt=File is BAD=DarkRed", Statuses(Main))
            Assert.Equal("Good Files: 1     Bad Files: 1     Missing Files: 0", Main.labStatus.Text)

            ' The same text saved with a .lst extension gives the same counts.
            File.Copy(Path.Combine(Folder, "list.md5"), Path.Combine(Folder, "list.lst"))
            VerifyList(Main, Path.Combine(Folder, "list.lst"))
            Assert.Equal("Good Files: 1     Bad Files: 1     Missing Files: 0", Main.labStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CreateAndVerifyStopWithTheirMessages()
        Dim Folder As String = NewFolder()
        Dim Data As String = MakeFile(Folder, "a.bin", 10)
        File.WriteAllText(Path.Combine(Folder, "empty.foc"), "; nothing here" & vbCrLf)
        File.WriteAllText(Path.Combine(Folder, "list.txt"), "")
        Using Main = ShowMain()
            Main.tabMain.SelectedTab = Main.pagChecksum
            Main.radChecksum_ModeCreate.Checked = True
            Assert.True(Main.grpChecksum_ChecksumsToCreate.Enabled)
            Assert.Equal("Output File", Main.labChecksum_OutputFile.Text)
            Assert.Equal({"No Files Selected: Please add at least one file before continuing."},
                         Answering(AddressOf Main.cmdStart.PerformClick, DialogResult.OK))
            Drop(Main.lvwChecksum_Files, Data)
            Assert.Equal({"No Output File Specified: Please specify an output file before continuing."},
                         Answering(AddressOf Main.cmdStart.PerformClick, DialogResult.OK))
            Main.txtChecksum_OutputFile.Text = Path.Combine(Folder, "out.foc")
            ' MD5 and SHA1 are unticked by default, so unticking CRC32 leaves no hash selected.
            Main.chkChecksum_CreateCRC32.Checked = False
            Assert.Equal({"No Hashes Selected: You need to select at least one hash to generate for these files."},
                         Answering(AddressOf Main.cmdStart.PerformClick, DialogResult.OK))
            Assert.False(File.Exists(Path.Combine(Folder, "out.foc")))

            Main.radChecksum_ModeVerify.Checked = True
            ' Verify mode disables the hash choices and the add button, and relabels the file box.
            Assert.False(Main.grpChecksum_ChecksumsToCreate.Enabled)
            Assert.False(Main.cmdChecksum_FilesAdd.Enabled)
            Assert.Equal("Input File", Main.labChecksum_OutputFile.Text)
            ' list.txt exists but is empty. The format is picked from the extension alone, so the
            ' drop already reports it as unknown.
            Drop(Main.txtChecksum_OutputFile, Path.Combine(Folder, "list.txt"))
            Assert.Equal("Unknown file type.", Main.labStatus.Text)
            ' The caption "SelectVerifyRoutine()" and the text are joined by ": " when the message
            ' box is captured.
            Assert.Equal("SelectVerifyRoutine(): Unknown checksum format specified." & vbCrLf & "Support extensions: .lst, .md5, .sfv, .foc",
                         Answering(AddressOf Main.cmdStart.PerformClick, DialogResult.OK).Single())
            ' A .foc with only a ';' line parses to no entries.
            Drop(Main.txtChecksum_OutputFile, Path.Combine(Folder, "empty.foc"))
            Assert.Equal({"No Hash Data Found: The selected checksum file doesn't appear to contain any hash data."},
                         Answering(AddressOf Main.cmdStart.PerformClick, DialogResult.OK))
        End Using
    End Sub

    <Fact>
    Public Sub CommandLineVerifiesAListOrJoinsAPart()
        Dim Folder As String = NewFolder()
        File.WriteAllText(Path.Combine(Folder, "a.txt"), CheckText)
        File.WriteAllLines(Path.Combine(Folder, "list.SFV"), {"a.txt CBF43926"})
        Using Main = ShowMain(Path.Combine(Folder, "list.SFV"))
            Assert.Same(Main.pagChecksum, Main.tabMain.SelectedTab)
            Assert.True(Main.radChecksum_ModeVerify.Checked)
            WaitFor(Function() Main.labStatus.Text.StartsWith("Good Files"))
            Assert.Equal("a.txt=File is OK=DarkGreen", Statuses(Main))
        End Using

        ' Opening a .001 part on the command line switches to the Join tab and joins at once. The
        ' output name drops the numeric extension and the file is written beside the parts. The
        ' different seeds let the byte check prove part order.
        Dim Part1 As String = MakeFile(Folder, "x.bin.001", 100, 1)
        Dim Part2 As String = MakeFile(Folder, "x.bin.002", 50, 2)
        Using Main = ShowMain(Part1)
            Assert.Same(Main.pagJoin, Main.tabMain.SelectedTab)
            Assert.StartsWith("x.bin has 2 file parts for joining.", LogOf(Main.lvwJoinLog))
            WaitFor(Function() LogOf(Main.lvwJoinLog).EndsWith("completed successfullly."))
            Assert.Equal(File.ReadAllBytes(Part1).Concat(File.ReadAllBytes(Part2)), File.ReadAllBytes(Path.Combine(Folder, "x.bin")))
        End Using

        ' A missing .md5 is not rejected at load. The auto-verify timer runs it and reports no
        ' hash data. Waiting until that timer is disabled keeps the dialog inside Answering.
        Using Main = ShowMain(Path.Combine(Folder, "gone.md5"))
            Assert.Equal({"No Hash Data Found: The selected checksum file doesn't appear to contain any hash data."},
                         Answering(Sub() WaitFor(Function() Not Main.tmrCmdLineAutoVerifyChecksums.Enabled), DialogResult.OK))
        End Using

        ' An unrecognised extension on the command line is reported in the status line, naming the
        ' extension.
        Using Main = ShowMain(Path.Combine(Folder, "notes.txt"))
            Assert.Equal("Unknown file format passed: .txt", Main.labStatus.Text)
        End Using
    End Sub

End Class
