' Shows a directory on disk as a tree that fills in lazily, and reports selected files and folders
' through events. Setting Path clears the tree and lists that directory at the root. Each listed
' entry that itself has entries gets a placeholder child, so expanding it runs ScanFiles again for
' that node only. Every node keeps its containing directory in Tag and its name in Text, and each
' handler rebuilds the full path by combining the two. Names in the folder and file filters are
' left out of every listing.
Imports System.IO
Imports System.ComponentModel

Namespace Controls
Partial Public Class DirectoryTree
    ''' <summary>
    ''' Details of a file node, filled from FileInfo by the click and select handlers;
    ''' FileExtensionWithoutDot stays Nothing when the name has no extension.
    ''' </summary>
    Public Structure FileArguments
        Dim FileName As String
        Dim FileNameWithFullPath As String
        Dim FileNameWithoutExtension As String
        Dim FileExtension As String
        Dim FileExtensionWithoutDot As String
        Dim FileSize As Int64
        Dim DirectoryName As String
        Dim CreationTime As System.DateTime
        Dim LastAccessTime As System.DateTime
        Dim LastWriteTime As System.DateTime
    End Structure
    ''' <summary>
    ''' Identifies a folder node: DirectoryName is the node text and Path is the containing
    ''' directory, taken from the node's Tag.
    ''' </summary>
    Public Structure DirectoryArguments
        Dim DirectoryName As String
        Dim [Path] As String
    End Structure

    Private _currentPath As String
    Private _selectedFile As String
    Public Event FileSingleClicked(ByVal FileInformation As FileArguments)
    Public Event FileDoubleClicked(ByVal FileInformation As FileArguments)
    Public Event DirectorySingleClicked(ByVal sender As Object, ByVal Directory As DirectoryArguments)

    Public Event DirectoryDoubleClicked(ByVal sender As Object, ByVal Directory As DirectoryArguments)

    ''' <summary>
    ''' ScanFiles raises BeforeDirectoryListed first, then either DirectoryListError or
    ''' AfterDirectoryListed, never both.
    ''' </summary>
    Public Event BeforeDirectoryListed(ByVal sender As Object, ByVal Directory As String)
    Public Event AfterDirectoryListed(ByVal sender As Object, ByVal Directory As String)

    Public Event DirectoryListError(ByVal sender As Object, ByVal Directory As String)

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The node's Tag plus its Text give the folder's full path. ScanFiles replaces the children on
    ''' each expansion, so contents are re-read every time.
    ''' </summary>
    Private Sub DirectoryTree_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Me.AfterExpand
        Me.ScanFiles(System.IO.Path.Combine(CStr(e.Node.Tag), e.Node.Text), e.Node)

    End Sub

    Private _path As String
    ''' <summary>
    ''' Any assignment, even of the same value, clears all nodes. Only a non-empty value sets
    ''' CurrentDirectory and lists the directory at the root, so Nothing or "" leaves an empty tree.
    ''' </summary>
    <Browsable(False)> Public Overloads Property Path() As String

        Get
            Return Me._path
        End Get

        Set(ByVal Value As String)
            Me._path = Value
            Me.Nodes.Clear()
            If Value IsNot Nothing Then
                If Value.Length > 0 Then
                    _CurrentDirectory = Value
                    ScanFiles(Value)
                End If
            Else
                Me.Nodes.Clear()
            End If
        End Set
    End Property

    ''' <summary>
    ''' When False, ScanFiles wraps node creation in BeginUpdate/EndUpdate so the tree repaints
    ''' once; when True it redraws as each node is added.
    ''' </summary>
    Private _RealtimePopulate As Boolean = False
    Public Property RealtimePopulate() As Boolean
        Get
            Return Me._RealtimePopulate
        End Get

        Set(ByVal Value As Boolean)
            Me._RealtimePopulate = Value
        End Set
    End Property

    <Browsable(True), Description(""), DefaultValue(""), Category("")> Public Overloads Property FolderFilter() As String()

        Get
            Return Me._folderFilter
        End Get

        Set(ByVal Value As String())
            Me._folderFilter = Value
        End Set
    End Property

    <Browsable(True), Description(""), DefaultValue(""), Category("")> Public Overloads Property FileFilter() As String()

        Get
            Return Me._fileFilter
        End Get

        Set(ByVal Value As String())
            Me._fileFilter = Value
        End Set
    End Property
    ''' <summary>
    ''' Entry names are matched case-insensitively against the whole name, so "recycler" is hidden
    ''' by "RECYCLER" but "recycler2" is not.
    ''' </summary>
    Private _folderFilter() As String = New String() {"$RECYCLE.BIN", "RECYCLER", "System Volume Information"}
    Private _fileFilter() As String = New String() {"bootmgr", "bootsect.bak", "desktop.ini", "hiberfil.sys", "pagefile.sys"}
    ''' <summary>
    ''' Reassigns Path to itself, which clears and rescans the root through the setter.
    ''' </summary>
    Public Sub RefreshPath()
        If Me.Path IsNot Nothing Then
            Me.Path = Me.Path

        End If
    End Sub
    Private _CurrentDirectory As String
    Public ReadOnly Property CurrentDirectory() As String
        Get
            Return _CurrentDirectory
        End Get

    End Property
    ''' <summary>
    ''' Lists sPath into ParentNode's children, or into the root when ParentNode is Nothing. Folders
    ''' come first, then files, and each group is sorted on its own.
    ''' </summary>
    Private Sub ScanFiles(ByVal sPath As String, Optional ByVal ParentNode As TreeNode = Nothing, Optional ByVal DisplayPathNotFound As Boolean = True)

        Dim f As String
        Dim sDirectoryNames() As String
        Dim lstEntries As New ArrayList

        Dim tmpFolders() As String

        Dim iBoundary As Integer = 0

        Dim sDirectoryName As String = ""
        Dim sFiles() As String

        Dim bSkipFolder As Boolean
        Dim nodNode As TreeNode

        RaiseEvent BeforeDirectoryListed(Me, sPath)

        ' Both listings share one Try, so if either throws, nothing from this directory is added.
        Try

            sDirectoryNames = Directory.GetDirectories(sPath)
            sFiles = Directory.GetFiles(sPath)

        Catch excError As System.Exception


            ' The message node has no Tag, so the select and double-click handlers ignore it. It
            ' is added to the root even when a child node is being expanded.
            If sPath IsNot Nothing Then
                Me.Nodes.Add("Invalid path specified.")
            End If

            RaiseEvent DirectoryListError(Me, sPath)

            Return

        End Try

        Array.Sort(Of String)(sDirectoryNames)
        Array.Sort(Of String)(sFiles)

        For Each sDirectoryName In sDirectoryNames

            Dim folder As String
            folder = System.IO.Path.GetFileName(sDirectoryName).ToLower

            bSkipFolder = False

            ' bSkipFolder is reset for every entry and set when any filter name matches the
            ' lower-cased name.
            For Each sFilter As String In _folderFilter
                If folder = sFilter.ToLower Then
                    bSkipFolder = True
                End If
            Next

            If bSkipFolder = False Then
                lstEntries.Add(sDirectoryName)
            End If

        Next

        For Each sFile As String In sFiles
            Dim fileName As String = System.IO.Path.GetFileName(sFile).ToLower

            bSkipFolder = False

            For Each sFilter As String In _fileFilter
                If fileName = sFilter.ToLower Then
                    bSkipFolder = True
                End If
            Next

            If bSkipFolder = False Then
                lstEntries.Add(sFile)
            End If

        Next

        ' Clearing the children drops the placeholder and any earlier listing, so repeated
        ' expansions do not duplicate nodes.
        If ParentNode IsNot Nothing Then
            ParentNode.Nodes.Clear()

        End If

        If _RealtimePopulate = False Then
            Me.BeginUpdate()
        End If

        For Each f In lstEntries

            sDirectoryName = f

            tmpFolders = sDirectoryName.Split(IO.Path.DirectorySeparatorChar)

            iBoundary = tmpFolders.Length

            nodNode = New TreeNode

            ' The text is the last segment after splitting on the directory separator, for example
            ' "C:\Data\a.txt" gives "a.txt".
            nodNode.Text = tmpFolders(iBoundary - 1)
            nodNode.ImageIndex = 0
            nodNode.SelectedImageIndex = 1

            ' Tag holds the directory being listed, not the entry's own path; for example, Tag
            ' "C:\Data" with Text "a.txt".
            nodNode.Tag = sPath

            ' For a file, GetDirectories throws and CheckForEntries returns 0. Only folders that
            ' can be listed and have entries get the placeholder that makes them expandable.
            If Me.CheckForEntries(System.IO.Path.Combine(sPath, tmpFolders(iBoundary - 1))) > 0 Then
                nodNode.Nodes.Add("_-_=_+_==_")
            End If

            If ParentNode Is Nothing Then
                Me.Nodes.Add(nodNode)
            Else
                ParentNode.Nodes.Add(nodNode)
            End If

        Next

        ' With Nothing, the helper returns at once, so root listings are unaffected.
        Me.RemovePlaceholder(ParentNode)

        If Me._RealtimePopulate = False Then
            Me.EndUpdate()
        End If

        RaiseEvent AfterDirectoryListed(Me, sPath)

    End Sub

    ''' <summary>
    ''' Removes the first child only when its text is the placeholder marker; Nothing or a node
    ''' without children is left alone.
    ''' </summary>
    Private Sub RemovePlaceholder(ByVal nodNode As TreeNode)
        If nodNode Is Nothing Then Exit Sub
        If nodNode.Nodes.Count = 0 Then Exit Sub

        If nodNode.Nodes(0).Text = "_-_=_+_==_" Then

            nodNode.Nodes(0).Remove()

        End If
    End Sub

    ''' <summary>
    ''' Returns the number of subdirectories plus files, or 0 when the path cannot be listed as a
    ''' directory.
    ''' </summary>
    Private Function CheckForEntries(ByVal sPath As String) As Integer
        Try

            Return Directory.GetDirectories(sPath).Length + _
            Directory.GetFiles(sPath).Length

        Catch excError As System.Exception

            Return 0

        End Try
    End Function


    ''' <summary>
    ''' Records the node text before the base call raises AfterSelect, so the handler below runs
    ''' after _selectedFile is updated.
    ''' </summary>
    Protected Overrides Sub OnAfterSelect(ByVal e As TreeViewEventArgs)
        _selectedFile = e.Node.Text
        MyBase.OnAfterSelect(e)

    End Sub

    ''' <summary>
    ''' Raises FileDoubleClicked only when the combined Tag and Text name an existing file;
    ''' double-clicking a folder raises nothing.
    ''' </summary>
    Private Sub DirectoryTree_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        Dim fileInfo As IO.FileInfo
        Dim fa As New FileArguments

        If SelectedNode IsNot Nothing Then
            If SelectedNode.Tag Is Nothing Then Exit Sub
            If IO.File.Exists(System.IO.Path.Combine(CStr(SelectedNode.Tag), SelectedNode.Text)) = True Then
                fileInfo = New IO.FileInfo(IO.Path.Combine(CStr(SelectedNode.Tag), SelectedNode.Text))
                fa.DirectoryName = CStr(SelectedNode.Tag)
                fa.FileName = SelectedNode.Text
                fa.FileNameWithFullPath = IO.Path.Combine(CStr(SelectedNode.Tag), SelectedNode.Text)
                fa.FileNameWithoutExtension = IO.Path.GetFileNameWithoutExtension(SelectedNode.Text)
                fa.FileExtension = IO.Path.GetExtension(SelectedNode.Text)

                ' GetExtension gives "" for a name without an extension, and ".txt" for
                ' "report.final.txt", whose name without extension is "report.final". Substring(1)
                ' then yields "txt".
                If fa.FileExtension.Length > 0 Then
                    fa.FileExtensionWithoutDot = fa.FileExtension.Substring(1)
                End If
                fa.FileSize = fileInfo.Length
                fa.CreationTime = fileInfo.CreationTime
                fa.LastAccessTime = fileInfo.LastAccessTime
                fa.LastWriteTime = fileInfo.LastWriteTime

                RaiseEvent FileDoubleClicked(fa)

            End If
        End If

    End Sub
    ''' <summary>
    ''' Splits selections into files and everything else. Any tagged node whose combined path is not
    ''' an existing file is treated as a folder: it updates CurrentDirectory and raises
    ''' DirectorySingleClicked.
    ''' </summary>
    Private Sub DirectoryTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles MyBase.AfterSelect
        Dim fileInfo As IO.FileInfo
        Dim fa As FileArguments
        Dim da As DirectoryArguments
        ' Untagged nodes, such as the invalid-path message, raise no event.
        If SelectedNode.Tag Is Nothing Then Exit Sub

        If IO.File.Exists(IO.Path.Combine(CStr(SelectedNode.Tag), SelectedNode.Text)) = True Then
            fa = New FileArguments
            fileInfo = New IO.FileInfo(IO.Path.Combine(CStr(SelectedNode.Tag), SelectedNode.Text))
            fa.DirectoryName = CStr(SelectedNode.Tag)
            fa.FileName = SelectedNode.Text
            fa.FileNameWithFullPath = IO.Path.Combine(CStr(SelectedNode.Tag), SelectedNode.Text)
            fa.FileNameWithoutExtension = IO.Path.GetFileNameWithoutExtension(SelectedNode.Text)
            fa.FileExtension = IO.Path.GetExtension(SelectedNode.Text)

            If fa.FileExtension.Length > 0 Then
                fa.FileExtensionWithoutDot = fa.FileExtension.Substring(1)
            End If
            fa.FileSize = fileInfo.Length
            fa.CreationTime = fileInfo.CreationTime
            fa.LastAccessTime = fileInfo.LastAccessTime
            fa.LastWriteTime = fileInfo.LastWriteTime
            RaiseEvent FileSingleClicked(fa)
        Else
            da.DirectoryName = e.Node.Text
            da.Path = CStr(e.Node.Tag)
            ' For example, Path "C:\Data" and DirectoryName "Logs" give "C:\Data\Logs".
            _CurrentDirectory = System.IO.Path.Combine(da.Path, da.DirectoryName)
            RaiseEvent DirectorySingleClicked(Me, da)
        End If
    End Sub
End Class
End Namespace
