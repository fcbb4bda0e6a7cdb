Imports VellaZa.Controls

''' <summary>
''' Shows each VellaZa control on the folder given on the command line.
''' </summary>
Public Class ExampleForm
    Inherits Form

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below attach to the tree's
    ''' DirectorySingleClicked and FileSingleClicked events.
    ''' </summary>
    Private WithEvents Tree As New DirectoryTree With {.Location = New Point(8, 8), .Size = New Size(240, 300)}
    ''' <summary>
    ''' Not WithEvents: its Path only follows the tree, set in the constructor and again on each
    ''' folder click.
    ''' </summary>
    Private Files As New VellaZa.FileListview With {.Location = New Point(256, 8), .Size = New Size(240, 300), .View = View.List}
    Private Details As New Label With {.Location = New Point(8, 316), .Size = New Size(488, 20), .Text = "Click a folder or a file in the tree."}
    Private WithEvents Flat As New FlatButton With {.Location = New Point(504, 8), .Size = New Size(120, 32), .TextString = "FlatButton"}
    Private WithEvents Graphic As New GraphicButton With {.Location = New Point(632, 8), .Size = New Size(32, 32)}
    Private Labels As New SimpleLabelList With {.Location = New Point(504, 48), .Size = New Size(200, 60)}
    Private List As New TransparentList With {.Location = New Point(504, 116), .Size = New Size(200, 120), .SetTitle = "TransparentList (arrow keys)"}
    Private WithEvents DragHandle As New Label With {.Location = New Point(504, 244), .Size = New Size(200, 20), .Text = "Drag the window here", .BackColor = Color.LightSteelBlue}
    Private Address As New Label With {.Location = New Point(504, 272), .Size = New Size(300, 20), .Text = VellaZa.Web.Utility.Combine("http://www.vendor.example", "docs", "index.htm")}
    ''' <summary>
    ''' Set on each mouse press over DragHandle and read on every later mouse move; it stays (0,0)
    ''' until the first press.
    ''' </summary>
    Private DragOffset As Point

    Public Shared Sub Main(ByVal Arguments As String())
        ' With no argument the folder falls back to the current directory, so Folder is never
        ' missing.
        Application.Run(New ExampleForm(If(Arguments.Length > 0, Arguments(0), Environment.CurrentDirectory)))
    End Sub

    Public Sub New(ByVal Folder As String)
        Text = "VellaZa example"
        ClientSize = New Size(820, 344)
        ' Lets the form's KeyDown see keys before the focused child, which ExampleForm_KeyDown
        ' needs to drive the list.
        KeyPreview = True
        Graphic.NormalImage = Swatch(Color.SteelBlue)
        Graphic.HoverImage = Swatch(Color.Orange)
        Graphic.PressedImage = Swatch(Color.Firebrick)
        Labels.AddItem("Folder", IO.Path.GetFileName(Folder))
        Labels.AddItem("Started", Date.Now.ToShortTimeString())
        Labels.DrawItems()
        For Each Name As String In {"First", "Second", "Third"}
            List.AddItem(Name)
        Next
        ' Clicking the list gives it focus, since ExampleForm_KeyDown acts only while List.Focused
        ' is true.
        AddHandler List.MouseDown, Sub() List.Focus()
        ' Arrow keys normally move focus between controls before any KeyDown; marking every key as
        ' input keeps them on the list.
        AddHandler List.PreviewKeyDown, Sub(sender, e) e.IsInputKey = True
        Controls.AddRange(New Control() {Tree, Files, Details, Flat, Graphic, Labels, List, DragHandle, Address})
        Tree.Path = Folder
        Files.Path = Folder
    End Sub

    ''' <summary>
    ''' Builds a 24x24 bitmap of one solid colour; the Graphics is disposed here, while the bitmap
    ''' passes to the caller, which hands it to the button.
    ''' </summary>
    Private Shared Function Swatch(ByVal Fill As Color) As Bitmap
        Dim Image As New Bitmap(24, 24)
        Using g As Graphics = Graphics.FromImage(Image)
            g.Clear(Fill)
        End Using
        Return Image
    End Function

    Private Sub Tree_DirectorySingleClicked(ByVal sender As Object, ByVal Directory As DirectoryTree.DirectoryArguments) Handles Tree.DirectorySingleClicked
        ' Reads the tree's CurrentDirectory rather than the event argument, so the file list and
        ' the label show the same folder.
        Files.Path = Tree.CurrentDirectory
        Details.Text = "Folder: " & Tree.CurrentDirectory
    End Sub

    Private Sub Tree_FileSingleClicked(ByVal File As DirectoryTree.FileArguments) Handles Tree.FileSingleClicked
        Details.Text = "File: " & File.FileName & ", " & File.FileSize.ToString() & " bytes"
    End Sub

    Private Sub Flat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Flat.Click
        Details.Text = "FlatButton clicked"
    End Sub

    Private Sub Graphic_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Graphic.MouseClick
        Details.Text = "GraphicButton clicked"
    End Sub

    Private Sub ExampleForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If Not List.Focused Then Return
        Select Case e.KeyCode
            Case Keys.Down : List.ListBarUp()
            Case Keys.Up : List.ListBarDown()
            Case Keys.Home : List.ListBarTop()
            Case Keys.End : List.ListBarBottom()
            ' Any other key leaves Details unchanged and e.Handled False, so the key still reaches
            ' the focused control.
            Case Else : Return
        End Select
        Details.Text = "TransparentList: " & List.SelectedText
        ' Only the four keys above reach here; marking them handled stops the list from also
        ' getting KeyDown.
        e.Handled = True
    End Sub

    Private Sub DragHandle_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles DragHandle.MouseDown
        DragOffset = VellaZa.Forms.Control.FormInitialiseMouseDown(e)
    End Sub

    Private Sub DragHandle_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles DragHandle.MouseMove
        ' The sender (the label) and the offset from the matching MouseDown both go to
        ' FormDragMouseMove.
        VellaZa.Forms.Control.FormDragMouseMove(DragOffset, sender, e)
    End Sub

End Class
