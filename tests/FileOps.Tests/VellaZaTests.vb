Imports VellaZa.Controls
Imports VellaZa.Controls.Collections

Public Class VellaZaTests

    ''' <summary>
    ''' Adding the control to a visible form and pumping messages with DoEvents creates its handle
    ''' and lets pending layout run before the caller asserts; callers dispose the returned form in
    ''' a Using, which also disposes the control it hosts.
    ''' </summary>
    Private Shared Function Hosted(Of T As Control)(ByVal Item As T) As Form
        Dim Host As New Form With {.ClientSize = New Size(300, 300)}
        Host.Controls.Add(Item)
        Host.Show()
        Application.DoEvents()
        Return Host
    End Function

    ''' <summary>
    ''' The layout gives each listing test a known shape: zeta holds one subfolder and one file,
    ''' while $RECYCLE.BIN and desktop.ini sit at the top but are absent from the expected tree
    ''' names, so the tree must skip them; the 7 passed for deep.bin is the FileSize the tree test
    ''' expects.
    ''' </summary>
    Private Shared Function SampleFolder() As String
        Dim Folder As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(Folder, "zeta", "inner"))
        Directory.CreateDirectory(Path.Combine(Folder, "$RECYCLE.BIN"))
        MakeFile(Folder, "alpha.txt", 42)
        MakeFile(Folder, "desktop.ini", 1)
        MakeFile(Path.Combine(Folder, "zeta"), "deep.bin", 7)
        Return Folder
    End Function

    <Fact>
    Public Sub DirectoryTreeListsFoldersFirstExpandsAndReportsClickedFiles()
        Dim Folder As String = SampleFolder()
        Dim Started As String = Environment.CurrentDirectory
        Dim Tree As New DirectoryTree
        Dim Clicked As DirectoryTree.FileArguments
        AddHandler Tree.FileSingleClicked, Sub(Info) Clicked = Info
        ' Tree.Path is later set to the folder's bare name, so the working directory moves to its
        ' parent to let that relative name resolve; Finally puts it back so later tests see the
        ' original directory.
        Directory.SetCurrentDirectory(Path.GetDirectoryName(Folder))
        Try
            Using Hosted(Tree)
                Tree.Path = Path.GetFileName(Folder)
                Dim Names = Function(Nodes As TreeNodeCollection) String.Join(",", Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                Assert.Equal("zeta,alpha.txt", Names(Tree.Nodes))
                ' Before expansion zeta has a single child even though it really holds two
                ' entries, so its contents are only listed once the node expands.
                Assert.Equal(1, Tree.Nodes(0).Nodes.Count)

                Tree.Nodes(0).Expand()
                Assert.Equal("inner,deep.bin", Names(Tree.Nodes(0).Nodes))

                ' Selecting a file node is enough to raise FileSingleClicked; the captured
                ' arguments report the extension without its dot.
                Tree.SelectedNode = Tree.Nodes(0).Nodes(1)
                Assert.Equal("deep.bin", Clicked.FileName)
                Assert.Equal(7L, Clicked.FileSize)
                Assert.Equal("bin", Clicked.FileExtensionWithoutDot)

                Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
                ' CurrentDirectory keeps the relative form that Path was given in, extended by
                ' zeta and inner.
                Assert.Equal(Path.Combine(Path.GetFileName(Folder), "zeta", "inner"), Tree.CurrentDirectory)
            End Using
        Finally
            Directory.SetCurrentDirectory(Started)
        End Try
    End Sub

    <Fact>
    Public Sub DirectoryTreeReportsAnInvalidPath()
        Dim Tree As New DirectoryTree
        Dim Failed As String = Nothing
        AddHandler Tree.DirectoryListError, Sub(sender, Folder) Failed = Folder
        Using Hosted(Tree)
            ' The combined path names a child that was never created; the tree replaces its nodes
            ' with one message node and raises DirectoryListError with the same path string.
            Tree.Path = Path.Combine(NewFolder(), "gone")
            Assert.Equal("Invalid path specified.", Tree.Nodes.Cast(Of TreeNode)().Single().Text)
            Assert.Equal(Tree.Path, Failed)
        End Using
    End Sub

    <Fact>
    Public Sub FileListviewListsFoldersThenFilesAndRaisesPathChanged()
        Dim Folder As String = SampleFolder()
        Dim List As New VellaZa.FileListview
        Dim Changes As New List(Of String)
        ' The first expected entry has nothing before the '>', so the old path of the first change
        ' is empty or Nothing.
        AddHandler List.PathChanged, Sub(OldPath, NewPath) Changes.Add(OldPath & ">" & NewPath)
        Using Hosted(List)
            List.Path = Path.Combine(Folder, "zeta")
            Dim Items = List.Items.Cast(Of FileListviewItem)().ToList()
            Assert.Equal({"inner", "deep.bin"}, Items.Select(Function(i) i.Text))
            Assert.Equal("Directory,File", String.Join(",", Items.Select(Function(i) i.ItemType.ToString())))
            Assert.Equal(Path.Combine(Folder, "zeta", "deep.bin"), Items(1).FullPathAndFile)
            ' A missing folder leaves the list empty but still raises PathChanged, as the second
            ' logged change shows.
            List.Path = Path.Combine(Folder, "gone")
            Assert.Empty(List.Items)
            Assert.Equal({">" & Path.Combine(Folder, "zeta"), Path.Combine(Folder, "zeta") & ">" & Path.Combine(Folder, "gone")}, Changes)
        End Using
    End Sub

    <Fact>
    Public Sub FlatButtonDrawsItsTextAndBorderAndRaisesClick()
        Dim Button As New FlatButton With {.Size = New Size(60, 30), .BackColor = Color.White, .ForeColor = Color.Black, .Font = New Font(FontFamily.GenericSansSerif, 14, FontStyle.Bold),
            .DrawBorderStyle = FlatButton.ENum_DrawBorderStyle.BorderStyle2D, .DrawBorderColor = Color.Red}
        Dim Clicks As Integer = 0
        AddHandler Button.Click, Sub(sender, e) Clicks += 1
        ' Dark first asserts the top-left pixel is the red border, then counts pixels darker than
        ' half brightness in the 56 by 26 interior starting at (2,2), keeping the border out of
        ' the count; zero at start means no text has been drawn yet.
        Dim Dark = Function()
                       Using Picture As New Bitmap(60, 30)
                           Button.DrawToBitmap(Picture, New Rectangle(0, 0, 60, 30))
                           Assert.Equal(Color.Red.ToArgb(), Picture.GetPixel(0, 0).ToArgb())
                           Return Enumerable.Range(2, 56).Sum(Function(x) Enumerable.Range(2, 26).Count(Function(y) Picture.GetPixel(x, y).GetBrightness() < 0.5))
                       End Using
                   End Function
        Using Hosted(Button)
            Assert.Equal(0, Dark())
            For Each Style In {FlatButton.ENum_DrawBorderStyle.BorderStyle2D, FlatButton.ENum_DrawBorderStyle.BorderStyle3D}
                Button.DrawBorderStyle = Style
                Using Picture As New Bitmap(60, 30), Canvas As Graphics = Graphics.FromImage(Picture)
                    Canvas.Clear(Color.White)
                    ' OnPaint is called with a clip rectangle of (20,10,20,10) on a white canvas;
                    ' the pixel at (20,10) stays white while (0,0) changes, so the border is drawn
                    ' in both styles even though it lies outside the clip rectangle.
                    GetType(FlatButton).GetMethod("OnPaint", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Button, New Object() {New PaintEventArgs(Canvas, New Rectangle(20, 10, 20, 10))})
                    Assert.Equal(Color.White.ToArgb(), Picture.GetPixel(20, 10).ToArgb())
                    Assert.NotEqual(Color.White.ToArgb(), Picture.GetPixel(0, 0).ToArgb())
                End Using
            Next
            Button.DrawBorderStyle = FlatButton.ENum_DrawBorderStyle.BorderStyle2D
            Button.TextString = "WW"
            ' Setting TextString to bold "WW" must darken more than 20 interior pixels.
            Assert.True(Dark() > 20)

            ' &H201 and &H202 are the Win32 left-button down and up messages; wParam 1 marks the
            ' left button, and lParam packs x=10 in the low word and y=10 in the high word, so the
            ' pair lands inside the button and yields exactly one Click.
            Dim Send = Sub(Msg As Integer) GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Button, New Object() {Message.Create(Button.Handle, Msg, New IntPtr(1), New IntPtr(10 Or (10 << 16)))})
            Send(&H201)
            Send(&H202)
            Assert.Equal(1, Clicks)
        End Using
    End Sub

    <Fact>
    Public Sub SimpleLabelListShowsEachItemOnItsRow()
        Dim Labels As New SimpleLabelList
        Labels.AddItem("Name", "FileOps")
        Labels.AddItem("Size", "12 KB")
        Labels.DrawItems()
        ' Grouping child controls by Top and joining each group left to right, then sorting the
        ' rows, makes the check independent of the order controls were added.
        Dim Rows = Function() Labels.Controls.Cast(Of Control)().GroupBy(Function(c) c.Top).Select(Function(g) String.Join("=", g.OrderBy(Function(c) c.Left).Select(Function(c) c.Text))).OrderBy(Function(r) r).ToList()
        Assert.Equal({"Name=FileOps", "Size=12 KB"}, Rows())
        Labels.RemoveItem("Name")
        Labels.DrawItems()
        Assert.Equal({"Size=12 KB"}, Rows())
    End Sub

    <Fact>
    Public Sub TransparentListMovesItsBarAndNamesTheSelection()
        Dim List As New TransparentList
        ' With no items, SelectedText throws rather than returning an empty value.
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() List.SelectedText)
        For Each Name As String In {"one", "two", "three"}
            List.AddItem(Name)
        Next
        Assert.Equal("one", List.SelectedText)
        ' ListBarDown at the first item leaves it selected and ListBarUp moves to the next one,
        ' and after ListBarBottom a further ListBarUp still names three.
        List.ListBarDown()
        Assert.Equal("one", List.SelectedText)
        List.ListBarUp()
        Assert.Equal("two", List.SelectedText)
        List.ListBarBottom()
        List.ListBarUp()
        Assert.Equal("three", List.SelectedText)
        ' Press calls OnKeyDown through reflection and returns Handled; the Up key moves back from
        ' three to two, Down moves forward from one, and an unrelated key is not handled and
        ' leaves the selection alone.
        Dim Press = Function(Key As Keys)
                        Dim e As New KeyEventArgs(Key)
                        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(List, New Object() {e})
                        Return e.Handled
                    End Function
        Assert.True(Press(Keys.Up))
        Assert.Equal("two", List.SelectedText)
        List.ListBarTop()
        Assert.Equal("one", List.SelectedText)
        Assert.True(Press(Keys.Down))
        Assert.Equal("two", List.SelectedText)
        Assert.False(Press(Keys.A))
        Assert.Equal("two", List.SelectedText)

        ' The bar position reached before ClearItems does not carry over: the single new item is
        ' the one selected.
        List.ListBarBottom()
        List.ClearItems()
        List.AddItem("solo")
        Assert.Equal("solo", List.SelectedText)
    End Sub

    <Fact>
    Public Sub GraphicButtonShowsTheImageOfItsState()
        Dim Button As New GraphicButton With {.Size = New Size(20, 20)}
        ' Solid fills let the centre pixel identify which state image was drawn.
        Dim Swatch = Function(Fill As Color)
                         Dim Image As New Bitmap(20, 20)
                         Using g As Graphics = Graphics.FromImage(Image)
                             g.Clear(Fill)
                         End Using
                         Return Image
                     End Function
        Button.NormalImage = Swatch(Color.Red)
        Button.HoverImage = Swatch(Color.Lime)
        Button.PressedImage = Swatch(Color.Blue)
        Dim Shown = Function()
                        Using Picture As New Bitmap(20, 20)
                            Button.DrawToBitmap(Picture, New Rectangle(0, 0, 20, 20))
                            Return Picture.GetPixel(10, 10).ToArgb()
                        End Using
                    End Function
        Using Hosted(Button)
            Assert.Equal(Color.Red.ToArgb(), Shown())
            Button.SetButtonState = GraphicButton.ButtonState.Hover
            Assert.Equal(Color.Lime.ToArgb(), Shown())
            Button.SetButtonState = GraphicButton.ButtonState.Pressed
            Assert.Equal(Color.Blue.ToArgb(), Shown())
            Button.SetButtonState = GraphicButton.ButtonState.Normal
            Assert.Equal(Color.Red.ToArgb(), Shown())

            ' With NormalImage removed and DrawToolBarStyle on, Hover still shows its image while
            ' Pressed draws something other than the hover colour.
            Button.NormalImage = Nothing
            Button.DrawToolBarStyle = True
            Button.SetButtonState = GraphicButton.ButtonState.Hover
            Assert.Equal(Color.Lime.ToArgb(), Shown())
            Button.SetButtonState = GraphicButton.ButtonState.Pressed
            Assert.NotEqual(Color.Lime.ToArgb(), Shown())
        End Using
    End Sub

    <Fact>
    Public Sub DraggingAControlMovesItsForm()
        Dim Grip As New Label With {.Location = New Point(20, 40), .Size = New Size(50, 20)}
        Using Host = Hosted(Grip)
            ' The offset is the negated click point, so (10,5) becomes (-10,-5).
            Dim Offset As Point = VellaZa.Forms.Control.FormInitialiseMouseDown(New MouseEventArgs(MouseButtons.Left, 1, 10, 5, 0))
            Assert.Equal(New Point(-10, -5), Offset)
            Cursor.Position = New Point(500, 300)
            VellaZa.Forms.Control.FormDragMouseMove(Offset, Grip, New MouseEventArgs(MouseButtons.Left, 0, 10, 5, 0))
            ' The cursor at (500,300) plus the offset, minus the grip's location (20,40) in the
            ' form, gives 500-10-20=470 and 300-5-40=255.
            Assert.Equal(New Point(470, 255), Host.Location)
            Cursor.Position = New Point(600, 400)
            ' A right-button move leaves the form where it was.
            VellaZa.Forms.Control.FormDragMouseMove(Offset, Grip, New MouseEventArgs(MouseButtons.Right, 0, 10, 5, 0))
            Assert.Equal(New Point(470, 255), Host.Location)
        End Using
    End Sub

    <Fact>
    Public Sub CombineJoinsThreePartsWithSlashes()
        ' Combine joins the three parts with single slashes, and a first part that carries a
        ' scheme and host is kept as given.
        Assert.Equal("a/b/c.htm", VellaZa.Web.Utility.Combine("a", "b", "c.htm"))
        Assert.Equal("http://www.vendor.example/docs/index.htm", VellaZa.Web.Utility.Combine("http://www.vendor.example", "docs", "index.htm"))
    End Sub

End Class
