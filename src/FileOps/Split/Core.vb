' Splits one file into consecutive parts named file.001, file.002, ... in OutputDirectory. Every
' part is SplitSize kilobytes except a shorter last one, and progress is reported through events.
' Setting InputFilename records the file's length, and setting SplitSize recomputes
' TotalSplitParts, so InputFilename should be set first for the count to match the file. After a
' successful split, the main form's batch-file option decides whether Joiner writes a batch file
' for the parts.
Namespace Split
Public Class Core

#Region "Events"
  Public Event SplitStarted()
  Public Event SplitProgress(ByVal Filename As String, ByVal CurrentPart As Integer)
  Public Event SplitFinished(ByVal Filename As String, ByVal TotalParts As Integer, ByVal WrittenBytes As Long)
  Public Event SplitError(ByVal Message As String)
#End Region

#Region "Declarations"
  Private _InputFilename As String = ""
  Public InputFilesize As Long = 0

  Public OutputDirectory As String = ""

  ''' <summary>
  ''' The default 1024 ^ 2 is 1,048,576, and Perform multiplies it by 1024, so the default gives
  ''' 1,073,741,824-byte parts.
  ''' </summary>
  Private _SplitSize As Long = 1024 ^ 2
  Public TotalSplitParts As Integer = 0
#End Region

#Region "Properties"
  Public Property InputFilename() As String
    Get
      Return _InputFilename
    End Get
    Set(ByVal value As String)
      ' FileInfo.Length throws for a file that doesn't exist, so a bad name fails here before
      ' _InputFilename changes.
      Dim inpFileInfo As New System.IO.FileInfo(value)
      Me.InputFilesize = inpFileInfo.Length

      Me._InputFilename = value
    End Set
  End Property
  Public Property SplitSize() As Long
    Get
      Return _SplitSize
    End Get
    Set(ByVal value As Long)
      _SplitSize = value

      ' TotalSplitParts is refreshed only here. Changing InputFilename afterwards leaves the count
      ' describing the previous file.
      CalculateTotalSplitParts()
    End Set
  End Property
#End Region

#Region "Subroutines"
  Public Sub Perform()
    Dim ifstream As New System.IO.FileStream(InputFilename, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
    Dim ibstream As New System.IO.BinaryReader(ifstream)

    Dim ofstream As IO.FileStream
    Dim obstream As IO.BinaryWriter
    Dim CurrentFilePartNo As Integer
    Dim CurrentFilePartName As String
    Dim CompletedBytes, BytesLeft, ToRead As Long
    Dim CacheLimit As Long = 64 * 1024
    ' Holds CacheLimit bytes; each part is copied in blocks of at most that size.
    Dim Data() As Byte = New Byte(CacheLimit - 1) {}
    Dim Completed As Boolean = False
    ' SplitSize is read as kilobytes, so 1024 gives 1,048,576 bytes per part.
    Dim TotalSplitBytes As Long = _SplitSize * 1024

    RaiseEvent SplitStarted()
    Try
      While Not Completed
        CurrentFilePartNo += 1
        CurrentFilePartName = IO.Path.Combine(OutputDirectory, IO.Path.GetFileName(InputFilename) & "." & Format(CurrentFilePartNo, "000"))

        ofstream = New IO.FileStream(CurrentFilePartName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
        obstream = New IO.BinaryWriter(ofstream)

        ' The last part takes the remainder, so a 2,500 KB file in 1024 KB parts is written as
        ' 1024, 1024 and 452 KB. An empty input file produces one empty .001 part, because
        ' CompletedBytes already equals InputFilesize after it.
        If InputFilesize - CompletedBytes >= TotalSplitBytes Then
          ToRead = TotalSplitBytes
        Else
          ToRead = InputFilesize - CompletedBytes
        End If

        ' Read may return fewer bytes than asked for, and 0 only past the end of the file.
        BytesLeft = ToRead
        Do While BytesLeft > 0
          Dim Count As Integer = ibstream.Read(Data, 0, Math.Min(BytesLeft, CacheLimit))
          If Count = 0 Then Throw New IO.EndOfStreamException()
          obstream.Write(Data, 0, Count)
          BytesLeft -= Count
        Loop

        obstream.Flush()
        ofstream.Flush()
        obstream.Close()
        ofstream.Close()

        CompletedBytes += ToRead

        RaiseEvent SplitProgress(_InputFilename, CurrentFilePartNo)

        ' Stops when the running total reaches the length recorded when InputFilename was set, not
        ' when the stream ends.
        If CompletedBytes = InputFilesize Then
          Completed = True
        End If
      End While
    Catch ex As Exception
      ' A part that cannot be written, such as on a full disk, ends the split with SplitError.
      If obstream IsNot Nothing Then obstream.Close()
      RaiseEvent SplitError(ex.Message)
      Exit Sub
    Finally
      ibstream.Close()
      ifstream.Close()
    End Try

    ' Reads the checkbox straight from the main form and passes part numbers 1 to the last part
    ' written.
    If Common.Forms.Main.chkSplit_CreateBatchFile.Checked Then
      Joiner.CreateBatchFile(OutputDirectory, InputFilename, 1, CurrentFilePartNo)
    End If

    RaiseEvent SplitFinished(_InputFilename, CurrentFilePartNo, CompletedBytes)

  End Sub
  Private Sub CalculateTotalSplitParts()
    ' With no input file set, TotalSplitParts keeps its previous value.
    If InputFilename.Length = 0 Then
      Exit Sub
    End If

    Dim infFile As New System.IO.FileInfo(InputFilename)
    ' Rounded up, as Perform writes the remainder as a last part. A 2500 KB file in 1024 KB
    ' parts gives 3.
    Dim inpFileLength As Long = infFile.Length

    ' The Double from Math.Ceiling is converted to Integer when it is assigned.
    TotalSplitParts = Math.Ceiling(inpFileLength / (Me.SplitSize * 1024))
  End Sub
#End Region

End Class
End Namespace
