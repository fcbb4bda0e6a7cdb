''' <summary>
''' Exercises joining in three ways. On the Join tab, numbered parts are found from the first part
''' and concatenated in number order. The Join class is also used on its own to show that part
''' discovery stops at a gap. Join - Mixed concatenates any chosen files in list order. Other cases
''' check the start-up validation messages, overwrite confirmation, the delete-parts setting, and
''' moving, removing and clearing entries in the mixed source list. MakeParts supplies the parts and
''' the bytes the joined file must equal.
''' </summary>
Public Class JoinTests

    ''' <summary>
    ''' Each part is named movie.avi.NNN with a three-digit number. It is 70000 + Number bytes long
    ''' and seeded with Number, so parts differ in length and content. The result is the parts'
    ''' bytes in argument order, e.g. 1, 2 gives 70001 + 70002 bytes.
    ''' </summary>
    Private Shared Function MakeParts(ByVal Folder As String, ByVal ParamArray Numbers As Integer()) As Byte()
        Dim Whole As New List(Of Byte)
        For Each Number As Integer In Numbers
            Dim Part As String = MakeFile(Folder, "movie.avi." & Number.ToString("000"), 70000 + Number, Number)
            Whole.AddRange(File.ReadAllBytes(Part))
        Next
        Return Whole.ToArray()
    End Function

    <Fact>
    Public Sub JoinTabJoinsDroppedPartsInOrder()
        Dim Folder As String = NewFolder()
        Dim Whole As Byte() = MakeParts(Folder, 1, 2, 3)
        Using Main = ShowMain()
            Drop(Main.txtJoin_FirstFile, Path.Combine(Folder, "movie.avi.001"))
            ' Dropping the first part fills the output path with that part's folder.
            Assert.Equal(Folder, Main.txtJoin_OutputPath.Text)
            Main.tabMain.SelectedTab = Main.pagJoin
            Main.cmdStart.PerformClick()

            Assert.Equal(Whole, File.ReadAllBytes(Path.Combine(Folder, "movie.avi")))
            Dim Log As String = LogOf(Main.lvwJoinLog)
            Assert.Contains("movie.avi has 3 file parts for joining.", Log)
            Assert.Contains("Joining part 3 of 3: movie.avi.003", Log)
            Assert.EndsWith("Joining has completed successfullly.", Log)
            ' Parts are kept unless the delete-parts setting is ticked.
            Assert.True(File.Exists(Path.Combine(Folder, "movie.avi.001")))
        End Using
    End Sub

    <Fact>
    Public Sub DeletePartsSettingRemovesThePartsAfterJoining()
        Dim Folder As String = NewFolder()
        Dim Whole As Byte() = MakeParts(Folder, 1, 2)
        Using Main = ShowMain()
            Main.chkSettings_Join_DeleteParts.Checked = True
            Drop(Main.txtJoin_FirstFile, Path.Combine(Folder, "movie.avi.001"))
            Main.tabMain.SelectedTab = Main.pagJoin
            Main.cmdStart.PerformClick()

            Assert.Equal(Whole, File.ReadAllBytes(Path.Combine(Folder, "movie.avi")))
            ' With the setting ticked, the joined file is the only file left in the folder.
            Assert.Equal({Path.Combine(Folder, "movie.avi")}, Directory.GetFiles(Folder))
            Assert.EndsWith("Part files have been deleted.", LogOf(Main.lvwJoinLog))
        End Using
    End Sub

    <Fact>
    Public Sub PartDiscoveryStopsAtTheFirstGap()
        ' Parts 1, 2 and 4 exist. Discovery counts consecutive numbers from .001, so it stops at
        ' the missing .003: 2 parts, 140003 bytes. Part 4 is never read.
        Dim Folder As String = NewFolder()
        Dim FirstTwo As Byte() = MakeParts(Folder, 1, 2)
        MakeParts(Folder, 4)
        ' Takes the first part and the full output file path, so it runs without the window.
        Dim Join As New FileOps.Operations.Join(Path.Combine(Folder, "movie.avi.001"), Path.Combine(Folder, "movie.avi"))
        Assert.Equal(2, Join.GetFileParts())
        Assert.Equal(CLng(FirstTwo.Length), Join.GetFilePartsSize())
        Join.Perform()
        Assert.Equal(FirstTwo, File.ReadAllBytes(Path.Combine(Folder, "movie.avi")))
    End Sub

    <Fact>
    Public Sub StartJoinChecksItsRequirements()
        ' Start checks, in order: no file, a file that does not exist, then an empty output path.
        ' A file without numbered parts passes those checks but the join logs an abort, and Start
        ' is enabled again so a later join still runs.
        Dim Folder As String = NewFolder()
        Dim Lone As String = MakeFile(Folder, "single.bin", 10)
        Using Main = ShowMain()
            Main.tabMain.SelectedTab = Main.pagJoin
            Assert.Equal({"No File Selected For Joining: You need to select the file to be joined."},
                         Answering(AddressOf Main.cmdStart.PerformClick, DialogResult.OK))

            Main.txtJoin_FirstFile.Text = Path.Combine(Folder, "gone.001")
            Assert.Equal({"File Doesn't Exist: The selected file to be joined doesn't exist."},
                         Answering(AddressOf Main.cmdStart.PerformClick, DialogResult.OK))

            ' The drop refills the output path, so the path is cleared only after it.
            Drop(Main.txtJoin_FirstFile, Lone)
            Main.txtJoin_OutputPath.Text = ""
            Assert.Equal({"No Output Path Specified: You need to specify an output path for the joined files."},
                         Answering(AddressOf Main.cmdStart.PerformClick, DialogResult.OK))

            Main.txtJoin_OutputPath.Text = Folder
            Main.cmdStart.PerformClick()
            Assert.EndsWith("No file parts found. Aborting reconstruction.", LogOf(Main.lvwJoinLog))
            Assert.True(Main.cmdStart.Enabled)

            Dim Whole As Byte() = MakeParts(Folder, 1, 2)
            ' A separate output folder shows the joined file goes to the output path, not the
            ' parts' folder.
            Dim Output As String = NewFolder()
            Main.txtJoin_FirstFile.Text = Path.Combine(Folder, "movie.avi.001")
            Main.txtJoin_OutputPath.Text = Output
            Main.cmdStart.PerformClick()
            Assert.Equal(Whole, File.ReadAllBytes(Path.Combine(Output, "movie.avi")))
        End Using
    End Sub

    <Fact>
    Public Sub MixedJoinWritesTheFilesInListOrder()
        Dim Folder As String = NewFolder()
        Dim Files As String() = {MakeFile(Folder, "a.txt", 100, 1), MakeFile(Folder, "b.txt", 200, 2), MakeFile(Folder, "c.txt", 300, 3)}
        Using Main = ShowMain()
            Main.tabMain.SelectedTab = Main.pagJoinMixed
            Drop(Main.lvwJoinedMixed_SourceFiles, Files)
            ' The output defaults to the first file's path without its extension: a.txt gives "a"
            ' in the same folder.
            Assert.Equal(Path.Combine(Folder, "a"), Main.txtJoinMixed_OutputFile.Text)
            Main.lvwJoinedMixed_SourceFiles.Items(2).Selected = True
            ' Moving index 2 (c.txt) up gives a, c, b. The log then numbers parts by list
            ' position.
            Main.cmdJoinedMixed_MoveUp.PerformClick()
            Main.cmdStart.PerformClick()

            Dim Expected As Byte() = {Files(0), Files(2), Files(1)}.SelectMany(Function(f) File.ReadAllBytes(f)).ToArray()
            Assert.Equal(Expected, File.ReadAllBytes(Path.Combine(Folder, "a")))
            Assert.Contains("Joining part 2 of 3: c.txt", LogOf(Main.lvwJoinMixedLog))
            Assert.EndsWith("Joining has completed successfullly.", LogOf(Main.lvwJoinMixedLog))
        End Using
    End Sub

    <Fact>
    Public Sub MixedJoinChecksItsRequirementsAndAsksBeforeOverwriting()
        Dim Folder As String = NewFolder()
        Dim First As String = MakeFile(Folder, "a.txt", 100, 1)
        Dim Output As String = MakeFile(Folder, "out.bin", 5, 9)
        Using Main = ShowMain()
            Main.tabMain.SelectedTab = Main.pagJoinMixed
            Drop(Main.lvwJoinedMixed_SourceFiles, First)
            Assert.Equal({"Join - Mixed: Please add at least two files to join before continuing."},
                         Answering(AddressOf Main.cmdStart.PerformClick, DialogResult.OK))

            Drop(Main.lvwJoinedMixed_SourceFiles, First)
            Main.txtJoinMixed_OutputFile.Text = ""
            Assert.Equal({"Join - Mixed: Please enter an output file for the joined file."},
                         Answering(AddressOf Main.cmdStart.PerformClick, DialogResult.OK))

            Main.txtJoinMixed_OutputFile.Text = Output
            Assert.Equal({"Join Mixed: The output file already exists. Overwrite?"},
                         Answering(AddressOf Main.cmdStart.PerformClick, DialogResult.No))
            Assert.Equal(5, New FileInfo(Output).Length)

            Answering(AddressOf Main.cmdStart.PerformClick, DialogResult.Yes)
            Assert.Equal(200, New FileInfo(Output).Length)
        End Using
    End Sub

    <Fact>
    Public Sub MixedSourceListMovesRemovesAndClears()
        Dim Folder As String = NewFolder()
        Dim Files As String() = {MakeFile(Folder, "a", 1), MakeFile(Folder, "b", 1), MakeFile(Folder, "c", 1), MakeFile(Folder, "d", 1)}
        Using Main = ShowMain()
            Dim List As ListView = Main.lvwJoinedMixed_SourceFiles
            ' Order concatenates the file names in list order, e.g. "abcd".
            Dim Order = Function() String.Join("", List.Items.Cast(Of ListViewItem)().Select(Function(i) Path.GetFileName(i.Text)))
            Main.tabMain.SelectedTab = Main.pagJoinMixed
            Drop(List, Files)

            List.Items(0).Selected = True
            Main.cmdJoinedMixed_MoveUp.PerformClick()
            Assert.Equal("abcd", Order())
            Main.cmdJoinedMixed_MoveDown.PerformClick()
            Assert.Equal("bacd", Order())
            Assert.True(List.Items(1).Selected)
            List.SelectedItems.Clear()
            List.Items(3).Selected = True
            Main.cmdJoinedMixed_MoveDown.PerformClick()
            Assert.Equal("bacd", Order())

            List.SelectedItems.Clear()
            List.Items(0).Selected = True
            List.Items(2).Selected = True
            ' From b, a, c, d, indices 0 and 2 (b and c) are removed, leaving "ad".
            Main.cmdJoinMixed_SourceFiles_Remove.PerformClick()
            Assert.Equal("ad", Order())

            Main.cmdJoinMixed_SourceFiles_Clear.PerformClick()
            Assert.Empty(List.Items)
        End Using
    End Sub

End Class
