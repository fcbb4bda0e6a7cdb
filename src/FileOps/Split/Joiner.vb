Imports VellaZa.Suite.FileSystem

Namespace Split
Public Class Joiner

#Region "Subroutines"
  ''' <summary>
  ''' Writes "&lt;name without extension&gt; - Join.bat" into Directory. The script works in its own
  ''' current directory.
  ''' </summary>
  Public Shared Sub CreateBatchFile(ByVal Directory As String, ByVal Filename As String, ByVal FirstPart As Integer, ByVal LastPart As Integer)
    ' The full name with extension is kept, because Core wrote the parts as "<name>.001",
    ' "<name>.002" and so on, and the script rebuilds that same name.
    Dim SplitFilename As String = System.IO.Path.GetFileName(Filename)
    ' Only the last extension is dropped, so "movie.avi" gives "movie - Join.bat".
    Dim SplitFileNoExt As String = System.IO.Path.GetFileName(System.IO.Path.GetFileNameWithoutExtension(Filename))
    Dim BatchFilename As String = IO.Path.Combine(Directory, SplitFileNoExt & " - Join.bat")
    Dim copyStatement As String

    Logging.Split.Add("Creating batch file for joining.")

    ' CreateText replaces any script of the same name already in Directory.
    Dim FS As IO.TextWriter = IO.File.CreateText(BatchFilename)

    ' /B makes COPY treat the parts as binary, so it joins them byte for byte and adds no
    ' end-of-file mark.
    copyStatement = "COPY /B "

    FS.WriteLine("REM ")
    FS.WriteLine("REM Joiner automatically created by FileOps v" & Application.ProductVersion)
    FS.WriteLine("REM FileOps by http://www.filetools.example")
    FS.WriteLine("REM ")
    FS.WriteLine("@Echo Off")
    FS.WriteLine()
    FS.WriteLine("Echo.")
    FS.WriteLine("Echo.")
    FS.WriteLine("Echo JOINING FILES")
    FS.WriteLine("Echo =============")
    ' The "<name>.*" wildcard matches every numbered part, and a single destination makes COPY
    ' join them into "<name>" in the order it finds them.
    FS.WriteLine(copyStatement & ControlChars.Quote & SplitFilename & ".*" & ControlChars.Quote & " " & ControlChars.Quote & SplitFilename & ControlChars.Quote)
    FS.WriteLine("Echo =============")
    FS.WriteLine("Echo JOINED FILES!")
    FS.WriteLine("Echo.")
    FS.WriteLine("Echo.")
    FS.WriteLine()
    FS.WriteLine("Pause")

    FS.Flush()
    FS.Close()

    Logging.Split.Add("Batch file successfully created.")
  End Sub

#End Region

End Class
End Namespace
