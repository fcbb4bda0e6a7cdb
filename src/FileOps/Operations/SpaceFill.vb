' Gathers every file under a list of source directories together with its size. All state is
' Shared, so every instance and caller sees the same Sources and Files. AddSource and ClearSources
' edit Sources, and Perform rebuilds Files from it through GetFiles, stopping early when either
' list is empty.
Imports VellaZa.Suite.FileSystem

Namespace Operations
Public Class SpaceFill

  Public Shared Sources As New List(Of String)
  Private Shared Files As New List(Of FileNfo)


#Region "Constructor(s)"
  Public Sub New()

  End Sub
#End Region


#Region "FileNfo class"
  Public Class FileNfo

#Region "Constructor(s)"
    Public Sub New()

    End Sub
    Public Sub New(ByVal Filename As String, ByVal Filesize As Double)
      Me.Filename = Filename
      Me.Filesize = Filesize
    End Sub
#End Region

#Region "Declarations"
    Public Filename As String = ""
    Public Filesize As Double = 0
#End Region

  End Class
#End Region

#Region "Subroutines"
  Public Shared Sub AddSource(ByVal Directory As String)
    ' Contains uses ordinary String equality, which is case-sensitive, so "C:\a" and "c:\a" both
    ' get added.
    If Not (Sources.Contains(Directory)) Then
      Sources.Add(Directory)
    End If

  End Sub
  Public Shared Sub ClearSources()
    Sources.Clear()

  End Sub


  Public Shared Sub Perform()
    If Sources.Count = 0 Then
      Exit Sub
    End If

    GetFiles()

    If Files.Count = 0 Then
      Exit Sub
    End If

  End Sub


  Private Shared Function GetBiggestFile() As String
    Dim BiggestFile As String = ""
    Dim BiggestFilesize As Double = 0

    For Each File As FileNfo In Files

    Next

    Return Nothing
  End Function


  ''' <summary>
  ''' Clears Files and rebuilds it on every call. Each file's length is read once through FileInfo
  ''' and stored as a Double.
  ''' </summary>
  Private Shared Sub GetFiles()
    Dim Dirfiles As List(Of String)
    Files.Clear()

    For Each Directory As String In Sources
      Dirfiles = Path.RecurseDirectory(Directory, Nothing)

      For Each File As String In Dirfiles
        Dim Fileinfo As IO.FileInfo
        Fileinfo = New System.IO.FileInfo(File)

        Files.Add(New FileNfo(File, Fileinfo.Length))
      Next
    Next
  End Sub
#End Region

End Class
End Namespace
