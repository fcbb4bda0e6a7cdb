''' <summary>
''' Exercises splitting from the Split tab. A source is picked through the file and folder dialogs
''' or typed in, the part size is set in KB directly or through a preset, and Start writes numbered
''' parts. The part count is logged when the source is picked or a preset is changed. One case joins
''' the parts back on the Join tab to prove a byte-exact round trip. The rest check Start's
''' validation order and the free-space check made when the output folder is picked.
''' </summary>
Public Class SplitTests

    <Fact>
    Public Sub SplitTabWritesPartsThatJoinBack()
        Dim Folder As String = NewFolder()
        Dim Output As String = NewFolder()
        Dim Source As String = MakeFile(Folder, "data.bin", 5000)
        Using Main = ShowMain()
            ' The size is in KB: 2 gives 2048-byte parts, so 5000 bytes split into 2048, 2048 and
            ' 904, three parts.
            Main.txtSplit_SplitSize.Text = "2"
            Main.chkSplit_CreateBatchFile.Checked = True
            Answering(Sub() ClickOn(Main.cmdSplit_File), Source)
            Answering(Sub() ClickOn(Main.cmdSplit_OutputPath), Output)
            Main.tabMain.SelectedTab = Main.pagSplit
            Assert.EndsWith("Using the current settings, there should be 3 parts.", LogOf(Main.lvwSplitLog))
            Main.cmdStart.PerformClick()

            Assert.Equal({2048L, 2048L, 904L}, {"001", "002", "003"}.Select(Function(n) New FileInfo(Path.Combine(Output, "data.bin." & n)).Length))
            Assert.False(File.Exists(Path.Combine(Output, "data.bin.004")))
            ' The batch file is named after the source without its extension, plus " - Join.bat".
            ' It joins the parts with a binary COPY over a wildcard.
            Assert.Contains("COPY /B ""data.bin.*"" ""data.bin""", File.ReadAllText(Path.Combine(Output, "data - Join.bat")))
            Dim Log As String = LogOf(Main.lvwSplitLog)
            Assert.Contains("Written split 003: data.bin", Log)
            Assert.Contains("Splitting has finished successfully. 3 parts in total.", Log)

            ' Joining the parts back must reproduce the source byte for byte.
            Drop(Main.txtJoin_FirstFile, Path.Combine(Output, "data.bin.001"))
            Main.tabMain.SelectedTab = Main.pagJoin
            Main.cmdStart.PerformClick()
            Assert.Equal(File.ReadAllBytes(Source), File.ReadAllBytes(Path.Combine(Output, "data.bin")))
        End Using
    End Sub

    <Fact>
    Public Sub PresetSetsTheSizeInKilobytes()
        Dim Folder As String = NewFolder()
        Dim Source As String = MakeFile(Folder, "big.bin", 3000 * 1024)
        Using Main = ShowMain()
            Answering(Sub() ClickOn(Main.cmdSplit_File), Source)
            Assert.EndsWith("Using the current settings, there should be 3 parts.", LogOf(Main.lvwSplitLog))
            ' Index 1 is chosen first because setting the index already selected raises no change
            ' event. Returning to 0 reapplies the preset.
            Main.cboSplit_Presets.SelectedIndex = 1
            Main.cboSplit_Presets.SelectedIndex = 0
            Assert.Equal("1423", Main.txtSplit_SplitSize.Text)
            Assert.EndsWith("Using the current settings, there should be 3 parts.", LogOf(Main.lvwSplitLog))

            ' Preset 4 fits the whole file in one part. With no output path chosen, .001 is
            ' written beside the source.
            Main.cboSplit_Presets.SelectedIndex = 4
            Main.tabMain.SelectedTab = Main.pagSplit
            Main.cmdStart.PerformClick()
            Assert.Equal(File.ReadAllBytes(Source), File.ReadAllBytes(Source & ".001"))
        End Using
    End Sub

    <Fact>
    Public Sub StartSplitChecksItsRequirements()
        Dim Folder As String = NewFolder()
        Using Main = ShowMain()
            Main.tabMain.SelectedTab = Main.pagSplit
            Assert.Equal({"No File Selected For Splitting: You need to select the file to be split."},
                         Answering(AddressOf Main.cmdStart.PerformClick, DialogResult.OK))
            Main.txtSplit_File.Text = Path.Combine(Folder, "gone.bin")
            Assert.Equal({"File Doesn't Exist: The selected file to be split doesn't exist."},
                         Answering(AddressOf Main.cmdStart.PerformClick, DialogResult.OK))
            Main.txtSplit_File.Text = MakeFile(Folder, "here.bin", 10)
            Main.txtSplit_OutputPath.Text = ""
            Assert.Equal({"No Output Path Specified: You need to specify an output path for the split files."},
                         Answering(AddressOf Main.cmdStart.PerformClick, DialogResult.OK))

            Dim Output As String = NewFolder()
            Main.txtSplit_OutputPath.Text = Output
            Main.txtSplit_SplitSize.Text = "1.5"
            ' "1.5" is rejected as not a whole number of KB, and Start and Close are enabled again
            ' afterwards. Size 1 then gives a single part equal to the 10-byte source.
            Assert.Equal({"Invalid Split Size: You need to enter the size of each part as a whole number of KB."},
                         Answering(AddressOf Main.cmdStart.PerformClick, DialogResult.OK))
            Assert.True(Main.cmdStart.Enabled AndAlso Main.cmdClose.Enabled)
            Main.txtSplit_SplitSize.Text = "1"
            Main.cmdStart.PerformClick()
            Assert.Equal(File.ReadAllBytes(Main.txtSplit_File.Text), File.ReadAllBytes(Path.Combine(Output, "here.bin.001")))
        End Using
    End Sub

    <Fact>
    Public Sub OutputDriveWithoutRoomIsReported()
        Assert.True(VellaZa.Suite.FileSystem.Drive.EnoughSpaceOnDriveForFileInBytes("/", ""))
        Dim Folder As String = NewFolder()
        Dim Small As String = MakeFile(Folder, "small.bin", 10)
        ' A 10-byte file fits on the temp folder's drive.
        Assert.True(VellaZa.Suite.FileSystem.Drive.EnoughSpaceOnDriveForFileInBytes(Path.GetPathRoot(Folder), Small))
        Using Stream As New FileStream(Path.Combine(Folder, "huge.bin"), FileMode.Create)
            ' The file's length is set 1 GiB above the drive's free space, so picking an output
            ' folder on that drive fails the space check.
            Stream.SetLength(New DriveInfo(Path.GetPathRoot(Folder)).AvailableFreeSpace + 1024L * 1024 * 1024)
        End Using
        Using Main = ShowMain()
            Main.txtSplit_File.Text = Path.Combine(Folder, "huge.bin")
            Assert.Equal({"Please Select Another Drive: There is not enough free space on the selected" & vbCrLf & "drive for it to contain the split file parts."},
                         Answering(Sub() ClickOn(Main.cmdSplit_OutputPath), Folder, DialogResult.OK))
            ' The chosen folder stays in the box even though the warning was shown.
            Assert.Equal(Folder, Main.txtSplit_OutputPath.Text)
        End Using
        File.Delete(Path.Combine(Folder, "huge.bin"))
    End Sub

End Class
