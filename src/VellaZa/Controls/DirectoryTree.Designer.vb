Namespace Controls
Partial Public Class DirectoryTree
    Inherits System.Windows.Forms.TreeView

    Private components As System.ComponentModel.IContainer

    Friend WithEvents imlImages As System.Windows.Forms.ImageList

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DirectoryTree))
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        '
        'imlImages
        '
        Me.imlImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'DirectoryTree
        '
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FullRowSelect = True
        Me.HideSelection = False
        Me.ImageIndex = 0
        Me.ImageList = Me.imlImages
        Me.SelectedImageIndex = 0

    End Sub

End Class
End Namespace
