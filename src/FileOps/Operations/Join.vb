' Rebuilds one file from numbered parts (name.001, name.002, ...) and reports results through
' events, not return values or exceptions. Perform runs the whole sequence. Unless IsMixedJoin is
' set, it calls GetFileParts to fill FileParts from InputFile and then refuses RAR or 7-Zip
' archives by their leading bytes. It then presizes the output to the summed part lengths, copies
' each part in 64 KB blocks and can delete the parts afterwards. When IsMixedJoin is set, the
' caller must fill FileParts, which GetFileParts, GetFilePartsSize and Perform all share.
Imports VellaZa.Suite.FileSystem

Namespace Operations
Public Class Join

#Region "Declarations"
  Public Event PreallocatingDiskSpace(ByVal totalSize As Long)
  Public Event JoiningStarted()
  Public Event JoiningFinished(ByVal partsDeleted As Boolean)
  Public Event JoiningProgress(ByVal Filename As String, ByVal CurrentPart As Integer, ByVal TotalParts As Integer)
  Public Event JoiningError(ByVal Filename As String, ByVal Text As String)
  Public Event JoiningErrorWrongFormat(ByVal Filename As String, ByVal Format As String, ByVal Text As String)

  Public InputFile As String = ""
  Public OutputFile As String = ""
  ''' <summary>
  ''' When True, Perform takes FileParts as the caller left it, and it neither searches for parts
  ''' nor checks archive signatures.
  ''' </summary>
  Public IsMixedJoin As Boolean
  Public FileParts As New List(Of String)
  Public DeleteParts As Boolean
#End Region

#Region "Constructor(s)"
  Public Sub New()

  End Sub
  Public Sub New(ByVal InputFile As String)
    Me.InputFile = InputFile

  End Sub
  Public Sub New(ByVal InputFile As String, ByVal OutputFile As String)
    Me.InputFile = InputFile
    Me.OutputFile = OutputFile

  End Sub
#End Region

#Region "Subroutines"
  ''' <summary>
  ''' Returns the number of parts found and leaves FileParts holding consecutive parts from .001 up
  ''' to the first missing number. A missing InputFile returns 0 with FileParts empty. For example,
  ''' with "C:\d\movie.avi.001" selected and .001 to .003 present, it probes movie.avi.001 to .004
  ''' and returns 3. A gap ends the list, so if .003 is missing and .004 exists, only two parts are
  ''' found.
  ''' </summary>
  Public Function GetFileParts() As Integer
    FileParts.Clear()

    If Not (System.IO.File.Exists(InputFile)) Then
      Exit Function
    End If

    Dim CurrentFilename As String = InputFile

    Dim CurrentFilePart As String = ""
    Dim FilePartExists As Boolean
    Dim CurrentFilePartCount As Integer = 0

    FilePartExists = False

    ' Only a ".001" ending is stripped, and any other name is taken as the base. Selecting "x.002"
    ' therefore probes "x.002.001".
    If InputFile.EndsWith(".001") Then
      CurrentFilename = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(InputFile), System.IO.Path.GetFileNameWithoutExtension(InputFile))
    End If

    ' FilePartExists never changes, so the loop ends only through Exit Do at the first missing
    ' part.
    Do While FilePartExists = False
      CurrentFilePart = CurrentFilename & "." & Format(CurrentFilePartCount + 1, "000")

      If Not (System.IO.File.Exists(CurrentFilePart)) Then
        Exit Do
      Else
        FileParts.Add(CurrentFilePart)
        CurrentFilePartCount += 1
      End If
    Loop

    Return CurrentFilePartCount
  End Function
  ''' <summary>
  ''' Sums the lengths of whatever FileParts holds at the time of the call, which gives 0 for an
  ''' empty list. It is meant to follow GetFileParts or a manual fill of FileParts.
  ''' </summary>
  Public Function GetFilePartsSize() As Long
    Dim TotalSize As Long = 0
    Dim CurrentFilepart As String = ""
    Dim FilepartInfo As IO.FileInfo

    For i As Integer = 0 To FileParts.Count - 1
      CurrentFilepart = FileParts.Item(i)
      FilepartInfo = New IO.FileInfo(CurrentFilepart)

      TotalSize += FilepartInfo.Length
    Next

    Return TotalSize
  End Function

  Public Sub Perform()
    ' AndAlso short-circuits, so GetFileParts runs only for a non-mixed join and a mixed join
    ' keeps the caller's list.
    If (Not IsMixedJoin) AndAlso GetFileParts() = 0 Then
      RaiseEvent JoiningError(Me.InputFile, "No file parts found. Aborting reconstruction.")
      Exit Sub
    End If

    If Not (IsMixedJoin) Then
      ' Both checks read InputFile itself, not the parts list, and each raises
      ' JoiningErrorWrongFormat on its own. Perform just stops, before any output file is created.
      If IsMultiPartRAR() Then
        Exit Sub
      End If

      If IsMultiPart7Zip() Then
        Exit Sub
      End If
    End If


    Dim OutputFilestream As IO.FileStream = Nothing
    Dim OutputBinaryWriteStream As IO.BinaryWriter = Nothing
    Dim InputFilepart As String = ""
    Dim InputFilestream As IO.FileStream = Nothing
    Dim InputBinaryReadStream As IO.BinaryReader = Nothing
    Dim InputFilepartLength As Long

    Dim CurrentFilepartReadIndex As Integer = 0
    ' Data(65536) holds 65537 bytes, one more than CacheLimit, and each read uses at most
    ' CacheLimit of them.
    Dim Data(65536) As Byte
    Dim CacheLimit As Long = 64 * 1024
    Dim BytesCopied As Long
    Dim ToRead As Long
    Dim Done As Boolean = False

    ' FileMode.Create truncates an existing output file, and FileShare.None keeps it closed to
    ' others during the join. This line sits outside both Try blocks, so a failure to open it
    ' surfaces as an exception instead of JoiningError.
    OutputFilestream = New IO.FileStream(OutputFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
    OutputBinaryWriteStream = New IO.BinaryWriter(OutputFilestream)

    ' The empty Catch means a failed SetLength, for example on too little free space, doesn't stop
    ' the join, and the file then grows as parts are written.
    Try
      Dim TotalSize As Long
      For Each CurrentFilepart As String In FileParts
        Dim CurrentFilepartInfo As System.IO.FileInfo = New System.IO.FileInfo(CurrentFilepart)
        TotalSize += CurrentFilepartInfo.Length
      Next

      RaiseEvent PreallocatingDiskSpace(TotalSize)
      OutputFilestream.SetLength(TotalSize)
    Catch ex As Exception

    End Try

    RaiseEvent JoiningStarted()

    Try
      ' BytesCopied, ToRead and Done are declared outside this loop and carry over between parts,
      ' so they are reset after each part.
      For CurrentFilepartReadIndex = 0 To FileParts.Count - 1
        InputFilepart = FileParts.Item(CurrentFilepartReadIndex)
        InputFilestream = New IO.FileStream(InputFilepart, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        InputBinaryReadStream = New IO.BinaryReader(InputFilestream)
        InputFilepartLength = InputFilestream.Length

        RaiseEvent JoiningProgress(InputFilepart, CurrentFilepartReadIndex + 1, FileParts.Count)


        ' A 150000-byte part is copied as 65536, 65536 and 18928 bytes, and an empty part ends
        ' after one zero-length pass.
        Do While Not Done
          If InputFilepartLength - BytesCopied > CacheLimit Then
            ToRead = CacheLimit
          Else
            ToRead = InputFilepartLength - BytesCopied
          End If

          ' Read may return fewer bytes than asked for, and 0 only past the end of the part.
          ToRead = InputBinaryReadStream.Read(Data, 0, ToRead)
          If ToRead = 0 AndAlso BytesCopied < InputFilepartLength Then Throw New IO.EndOfStreamException()
          OutputBinaryWriteStream.Write(Data, 0, ToRead)

          BytesCopied += ToRead

          If BytesCopied = InputFilepartLength Then
            Done = True
          End If
        Loop

        ' Without this reset Done would stay True, and every later part's copy loop would be
        ' skipped.
        Done = False
        BytesCopied = 0
        ToRead = 0

        If InputBinaryReadStream IsNot Nothing Then
          InputBinaryReadStream.Close()
        End If
        If InputFilestream IsNot Nothing Then
          InputFilestream.Close()
        End If
      Next
    Catch ex As Exception
      ' A part that cannot be opened, read or written, such as on a full disk, ends the join with
      ' JoiningError; the parts are kept.
      If InputFilestream IsNot Nothing Then InputFilestream.Close()
      OutputFilestream.Close()
      RaiseEvent JoiningError(InputFilepart, "Join error: " & ex.Message)
      Exit Sub
    End Try

    If InputBinaryReadStream IsNot Nothing Then
      InputBinaryReadStream.Close()
    End If
    If OutputFilestream IsNot Nothing Then
      OutputFilestream.Flush()
    End If
    If OutputBinaryWriteStream IsNot Nothing Then
      OutputBinaryWriteStream.Flush()
      OutputBinaryWriteStream.Close()
    End If
    If OutputFilestream IsNot Nothing Then
      OutputFilestream.Close()
    End If

    ' Parts are deleted only after every part has been copied and the output has been closed.
    If DeleteParts Then
      For Each CurrentFilepart As String In FileParts
        File.General.Delete(CurrentFilepart)
      Next
    End If

    ' Reports the DeleteParts setting, not whether each deletion succeeded.
    RaiseEvent JoiningFinished(Me.DeleteParts)
  End Sub
  ''' <summary>
  ''' Reads the first three bytes of InputFile and compares them as ASCII with "rar", ignoring case.
  ''' A match raises JoiningErrorWrongFormat and returns True. In a file shorter than three bytes
  ''' the unread bytes stay zero, so it doesn't match.
  ''' </summary>
  Private Function IsMultiPartRAR() As Boolean
    Dim Data(3) As Byte

    Dim FS As New IO.FileStream(InputFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
    Dim BR As New IO.BinaryReader(FS)
    BR.Read(Data, 0, 3)
    BR.Close()
    FS.Close()

    If System.Text.Encoding.ASCII.GetString(Data, 0, 3).ToLower = "rar" Then
      RaiseEvent JoiningErrorWrongFormat(Me.InputFile, "RAR", "The selected file appears to be a multi-part RAR file. Please re-join it from within WinRAR.")
      Return True
    End If

    Return False
  End Function
  ''' <summary>
  ''' Works the same way as IsMultiPartRAR, but compares only the first two bytes, with "7z".
  ''' </summary>
  Private Function IsMultiPart7Zip() As Boolean
    Dim Data(3) As Byte

    Dim FS As New IO.FileStream(InputFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
    Dim BR As New IO.BinaryReader(FS)
    BR.Read(Data, 0, 3)
    BR.Close()
    FS.Close()

    If System.Text.Encoding.ASCII.GetString(Data, 0, 2).ToLower = "7z" Then
      RaiseEvent JoiningErrorWrongFormat(Me.InputFile, "7Zip", "The selected file appears to be a multi-part 7-Zip file. Please re-join it from within 7-Zip.")
      Return True
    End If

    Return False
  End Function
#End Region

End Class
End Namespace
