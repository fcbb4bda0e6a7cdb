Imports System.ComponentModel
Imports System.IO
Imports VellaZa.Controls.Collections

''' <summary>
''' Lists the folders, then the files, directly under Path. Folders get image 0 from the designer
''' image list and files get no image.
''' </summary>
Public Class FileListview

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private _Path As String = ""
    Public Event PathChanged(ByVal OldPath As String, ByVal NewPath As String)

    Public Property Path() As String
        Get
            Return _Path
        End Get
        Set(ByVal value As String)
            ' The event fires before the field changes, so a handler reading Path still sees the
            ' old value. It also fires when the new value equals the old one.
            RaiseEvent PathChanged(_Path, value)
            _Path = value
            ScanPath()
        End Set
    End Property

    Private Sub ScanPath()
        ' In the designer no folder is read, so the list keeps its designed items.
        If Me.DesignMode = True Then
            Exit Sub
        End If
        Dim strFolders As String() = New String() {}
        Dim strFiles As String() = New String() {}

        Dim strFolder As String
        Dim strTrim As String = ""
        ' A missing, unreadable or malformed path leaves the array empty, so the list is cleared
        ' and shows nothing instead of throwing.
        Try
            strFolders = Directory.GetDirectories(_Path)
        Catch e As Exception
        End Try
        Try
            strFiles = Directory.GetFiles(_Path)
        Catch e As Exception
        End Try
        Me.BeginUpdate()
        Me.Items.Clear()
        For Each strFolder In strFolders
            ' The parent prefix, ending in the directory separator, is removed from folder text. For
            ' example, "C:\Data" becomes "C:\Data\", and "C:\Data\Docs" shows as "Docs".
            strTrim = _Path
            If strTrim.EndsWith(IO.Path.DirectorySeparatorChar) = False Then
                strTrim += IO.Path.DirectorySeparatorChar
            End If

            Dim objItem As New FileListviewItem(strFolder.Replace(strTrim, ""), FileListviewItem.EnumItemType.Directory)
            objItem.ImageIndex = 0
            objItem.Path = strFolder.Replace(strTrim, "")
            Me.Items.Add(objItem)
        Next

        Dim strFile As String
        For Each strFile In strFiles
            Dim objItem As New FileListviewItem(System.IO.Path.GetFileName(strFile), FileListviewItem.EnumItemType.File)
            objItem.Path = System.IO.Path.GetFileName(strFile)
            objItem.FullPathAndFile = strFile
            Me.Items.Add(objItem)
        Next
        Me.EndUpdate()
    End Sub
End Class
