Namespace Suite.FileSystem

''' <summary>
''' Folder helpers.
''' </summary>
Public Class Path

    Public Shared Function Exists(ByVal Folder As String) As Boolean
        Return System.IO.Directory.Exists(Folder)
    End Function

    ''' <summary>
    ''' Adds every file below Folder, in all its subfolders, to Files (a new list when Nothing)
    ''' and returns the list.
    ''' </summary>
    Public Shared Function RecurseDirectory(ByVal Folder As String, ByVal Files As List(Of String)) As List(Of String)
        If Files Is Nothing Then Files = New List(Of String)
        Files.AddRange(System.IO.Directory.GetFiles(Folder))
        For Each SubFolder As String In System.IO.Directory.GetDirectories(Folder)
            RecurseDirectory(SubFolder, Files)
        Next
        Return Files
    End Function

End Class

''' <summary>
''' Drive helpers.
''' </summary>
Public Class Drive

    ''' <summary>
    ''' True when the drive at DriveRoot has at least as many free bytes as File holds. A name
    ''' that is empty or not an existing file needs no space.
    ''' </summary>
    Public Shared Function EnoughSpaceOnDriveForFileInBytes(ByVal DriveRoot As String, ByVal File As String) As Boolean
        If String.IsNullOrEmpty(File) OrElse Not System.IO.File.Exists(File) Then Return True
        Return New System.IO.DriveInfo(DriveRoot).AvailableFreeSpace >= New System.IO.FileInfo(File).Length
    End Function

End Class

''' <summary>
''' Shell helpers.
''' </summary>
Public Class General

    ''' <summary>
    ''' Opens the address in the system's web browser (through xdg-open on Unix).
    ''' </summary>
    Public Shared Sub LaunchBrowser(ByVal Url As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start(New ProcessStartInfo("xdg-open", """" & Url & """") With {.UseShellExecute = False})
        Else
            Process.Start(New ProcessStartInfo(Url) With {.UseShellExecute = True})
        End If
    End Sub

End Class

End Namespace

Namespace Suite.FileSystem.File

''' <summary>
''' File helpers.
''' </summary>
Public Class General

    Public Shared Function Exists(ByVal File As String) As Boolean
        Return System.IO.File.Exists(File)
    End Function

    Public Shared Sub Delete(ByVal File As String)
        System.IO.File.Delete(File)
    End Sub

End Class

End Namespace
