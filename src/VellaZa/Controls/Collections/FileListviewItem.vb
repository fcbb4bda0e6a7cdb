' Defines a list-view item that carries a display path, an optional full file path and a
' file-or-directory kind. FileListview's ScanPath fills these fields for each entry of the scanned
' folder.
Namespace Controls.Collections
Public Class FileListviewItem
    Inherits System.Windows.Forms.ListViewItem
    Private _Path As String
    Private _FullPathAndFile As String
    Public Enum EnumItemType
        File
        Directory
    End Enum
    Private _ItemType As EnumItemType

    Public Sub New()

    End Sub

    Public Sub New(ByVal Text As String)
        Me.Text = Text
    End Sub

    Public Sub New(ByVal Text As String, ByVal ItemType As EnumItemType)
        Me.Text = Text
        Me.ItemType = ItemType
    End Sub

    ''' <summary>
    ''' ScanPath sets this to the name without its parent folder. It sets FullPathAndFile only for
    ''' files, so directory items leave it Nothing.
    ''' </summary>
    Public Property Path() As String
        Get
            Return Me._Path
        End Get
        Set(ByVal value As String)
            Me._Path = value
        End Set
    End Property
    Public Property FullPathAndFile() As String
        Get
            Return Me._FullPathAndFile
        End Get
        Set(ByVal value As String)
            Me._FullPathAndFile = value
        End Set
    End Property
    Public Property ItemType() As EnumItemType
        Get
            Return Me._ItemType
        End Get
        Set(ByVal value As EnumItemType)
            Me._ItemType = value
        End Set
    End Property
End Class
End Namespace
