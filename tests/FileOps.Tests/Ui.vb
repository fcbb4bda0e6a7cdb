Imports System.Reflection
Imports FileOps.Forms

''' <summary>
''' Opens frmMain as the program does, and plays the user's part: drops files, and answers the
''' message boxes and file dialogs that a click opens.
''' </summary>
Public Module Ui

    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' A new main window, shown with these command-line arguments after the program's name.
    ''' </summary>
    Public Function ShowMain(ParamArray Arguments As String()) As frmMain
        FileOps.Common.Startup.DoingStartup = True
        FileOps.Common.Startup.Parameters = New String() {FileOps.Common.Locations.File.Application}.Concat(Arguments).ToArray()
        Dim Main As New frmMain()
        Main.Show()
        Application.DoEvents()
        Return Main
    End Function

    ''' <summary>
    ''' Runs Action and answers each dialog it opens with the next answer: a DialogResult for a
    ''' message box, a path (or several, quoted) typed into a file or folder dialog. Returns the
    ''' caption and text of each message box, as "caption: text".
    ''' </summary>
    Public Function Answering(ByVal Action As Action, ParamArray Answers As Object()) As List(Of String)
        Dim Seen As New List(Of String)
        Dim Pending As New Queue(Of Object)(Answers)
        Dim Ticker As New Timer With {.Interval = 50}
        AddHandler Ticker.Tick, Sub()
                                    For Each Open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If Not Open.Modal OrElse Not Open.Visible Then Continue For
                                        Answer(Open, Pending.Dequeue(), Seen)
                                    Next
                                End Sub
        Ticker.Start()
        Try
            Action()
        Finally
            Ticker.Stop()
            Ticker.Dispose()
        End Try
        Assert.Empty(Pending)
        Return Seen
    End Function

    Private Sub Answer(ByVal Open As Form, ByVal Reply As Object, ByVal Seen As List(Of String))
        If TypeOf Reply Is DialogResult Then
            Seen.Add(Open.Text & ": " & CStr(Open.GetType().GetField("msgbox_text", Hidden).GetValue(Open)))
            Open.DialogResult = CType(Reply, DialogResult)
            Return
        End If
        Dim Dialog As Object = Open.GetType().GetField("owner", Hidden).GetValue(Open)
        If TypeOf Dialog Is FolderBrowserDialog Then
            CType(Dialog, FolderBrowserDialog).SelectedPath = CStr(Reply)
            CType(GetType(FolderBrowserDialog).GetField("okButton", Hidden).GetValue(Dialog), Button).PerformClick()
        Else
            CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(Dialog), ComboBox).Text = CStr(Reply)
            CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(Dialog), Button).PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Drops the files on Target as Explorer would.
    ''' </summary>
    Public Sub Drop(ByVal Target As Control, ParamArray Paths As String())
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, Paths), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
        GetType(Control).GetMethod("OnDragEnter", Hidden).Invoke(Target, New Object() {e})
        Assert.Equal(DragDropEffects.Copy, e.Effect)
        GetType(Control).GetMethod("OnDragDrop", Hidden).Invoke(Target, New Object() {e})
    End Sub

    ''' <summary>
    ''' Clicks the link of a LinkLabel.
    ''' </summary>
    Public Sub ClickLink(ByVal Target As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", Hidden).Invoke(Target, New Object() {New LinkLabelLinkClickedEventArgs(Target.Links(0))})
    End Sub

    ''' <summary>
    ''' The checkout's top folder, which holds stubs/.
    ''' </summary>
    Public ReadOnly Property Root As String
        Get
            Dim Folder As String = Path.GetDirectoryName(GetType(Ui).Assembly.Location)
            While Not Directory.Exists(Path.Combine(Folder, "stubs"))
                Folder = Path.GetDirectoryName(Folder)
            End While
            Return Folder
        End Get
    End Property

    ''' <summary>
    ''' Lets the window run, as its message loop would, until Condition holds (at most 10 s).
    ''' </summary>
    Public Sub WaitFor(ByVal Condition As Func(Of Boolean))
        Dim Until As Date = Date.Now.AddSeconds(10)
        While Not Condition() AndAlso Date.Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(Condition())
    End Sub

    ''' <summary>
    ''' Clicks a control with the left mouse button.
    ''' </summary>
    Public Sub ClickOn(ByVal Target As Control)
        GetType(Control).GetMethod("OnClick", Hidden).Invoke(Target, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
    End Sub

    ''' <summary>
    ''' The event column of a log list, one line an entry.
    ''' </summary>
    Public Function LogOf(ByVal Log As ListView) As String
        Return String.Join(ControlChars.Lf, Log.Items.Cast(Of ListViewItem)().Select(Function(Item) Item.SubItems(1).Text))
    End Function

    ''' <summary>
    ''' A new empty folder.
    ''' </summary>
    Public Function NewFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "fileops-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ''' <summary>
    ''' Writes Size bytes that differ with Seed and returns the file's path.
    ''' </summary>
    Public Function MakeFile(ByVal Folder As String, ByVal Name As String, ByVal Size As Integer, Optional ByVal Seed As Integer = 1) As String
        Dim Data(Size - 1) As Byte
        For i As Integer = 0 To Size - 1
            Data(i) = CByte((i * 7 + Seed * 31) Mod 251)
        Next
        Dim File As String = Path.Combine(Folder, Name)
        IO.File.WriteAllBytes(File, Data)
        Return File
    End Function

End Module
