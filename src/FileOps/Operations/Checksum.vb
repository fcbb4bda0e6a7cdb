' Creates and verifies checksum lists for the files shown in the main form's checksum list view.
' Create hashes each listed file with the checked algorithms and writes a tab-separated .foc file
' behind a commented header. ReadHashes, ReadHashesSFV and ReadHashesMD5 parse an existing list
' into list view rows whose Tag holds a HashFile. Verify, VerifySFV and VerifyMD5 then recompute
' hashes for those rows, resolving names against the checksum file's folder, and color each row.
' One text box names the output file when creating and the input file when reading or verifying,
' so a verify routine needs the matching read routine to have run first.
Imports Microsoft.VisualBasic

Imports System
Imports System.IO
Imports System.Security
Imports System.Security.Cryptography
Imports System.Windows.Forms

Imports VellaZa.Suite.Core.Cryptography.Hashing
Imports FileOps.Common
Imports FileOps.Common.Forms
Imports FileOps.Collections
Imports FileOps.Interface

Namespace Operations
  Friend Class Checksum

    ''' <summary>
    ''' Base folder that Create joins with each row's text through Path.Combine; a row holding an
    ''' absolute path ignores it.
    ''' </summary>
    Friend Shared CurrentDirectory As String = ""

    ''' <summary>
    ''' Rows added here get a status column but no Tag, so they feed Create only; the verify
    ''' routines expect a HashFile in Tag.
    ''' </summary>
    Friend Shared Sub AddFile(ByVal fileName As String)
      Dim fileItem As New ListViewItem(fileName)
      fileItem.SubItems.Add("Unchecked.")

      Main.lvwChecksum_Files.Items.Add(fileItem)
    End Sub 'AddFile

    ''' <summary>
    ''' Each of the three guards returns before the output file is created, so a rejected request
    ''' never truncates an existing file.
    ''' </summary>
    Friend Shared Sub Create()
      If Main.lvwChecksum_Files.Items.Count = 0 Then
        MessageBox.Show("Please add at least one file before continuing.", "No Files Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return
      End If 'no files selected to create checksums for
      If Main.txtChecksum_OutputFile.Text.Length = 0 Then
        MessageBox.Show("Please specify an output file before continuing.", "No Output File Specified", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return
      End If 'no output file has been selected
      If Main.chkChecksum_CreateCRC32.Checked = False AndAlso Main.chkChecksum_CreateMD5.Checked = False AndAlso Main.chkChecksum_CreateSHA1.Checked = False Then
        MessageBox.Show("You need to select at least one hash to generate for these files.", "No Hashes Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return
      End If 'no hashes have been selected to generate for the selected files

      Dim outputHash As TextWriter
      ' CreateText overwrites any existing file of that name.
      outputHash = System.IO.File.CreateText(Main.txtChecksum_OutputFile.Text)
      Dim n As Integer = Main.lvwChecksum_Files.Items.Count - 1
      Dim create_CRC32 As Boolean = Main.chkChecksum_CreateCRC32.Checked
      Dim create_MD5 As Boolean = Main.chkChecksum_CreateMD5.Checked
      Dim create_SHA1 As Boolean = Main.chkChecksum_CreateSHA1.Checked
      Dim crc As New crc32
      Dim hashes As String
      Dim fileName As String
      Dim fullFileName As String

      ' Header lines start with ";" and are skipped by ReadHashes, and the HEADER line carries no
      ' FILE field, so reading back a created file yields only file rows.
      WriteHeader(outputHash)

      For i As Integer = 0 To n
        fileName = Main.lvwChecksum_Files.Items(i).Text
        ' Resolves the row text for opening and sizing the file, while the written FILE field
        ' keeps only the bare name; Verify later looks that name up in the checksum file's own
        ' folder.
        fullFileName = Path.Combine(CurrentDirectory, fileName)
        Try
          Dim fileInfo As New FileInfo(fullFileName)
          ' Each field is NAME:value followed by a tab, so a line always ends in a tab at this
          ' point.
          hashes = "FILE:" & Path.GetFileName(fileName) & vbTab & "SIZE:" & CType(fileInfo.Length, String) & vbTab

          Main.lvwChecksum_Files.Items(i).EnsureVisible()
          Main.lvwChecksum_Files.Items(i).SubItems(1).Text = "Creating hash(es).."

          ' Lets the list view repaint the new status before the hashing, which may take long on
          ' large files, blocks the UI thread.
          Application.DoEvents()

          If create_CRC32 Then hashes += "CRC32:" & crc.CRC(fullFileName) & vbTab
          If create_MD5 Then hashes += "MD5:" & MD5Hash(fullFileName) & vbTab
          If create_SHA1 Then hashes += "SHA1:" & Sha1Hash(fullFileName) & vbTab

          Main.lvwChecksum_Files.Items(i).SubItems(1).Text = "Hash(es) created."

          Application.DoEvents()

          ' Drops the final tab, e.g. "FILE:a.txt<tab>SIZE:10<tab>MD5:x<tab>" becomes
          ' "FILE:a.txt<tab>SIZE:10<tab>MD5:x".
          outputHash.WriteLine(hashes.Substring(0, hashes.Length - 1))
        Catch ex As Exception
          ' A file that is missing or cannot be read gets no line; its status shows why.
          Main.lvwChecksum_Files.Items(i).SubItems(1).Text = "Error: " & ex.Message
        End Try
      Next
      outputHash.Flush()
      outputHash.Close()
    End Sub 'Create

    ''' <summary>
    ''' Shared guard for the three verify routines; an empty list here means the read routine found
    ''' no usable lines.
    ''' </summary>
    Friend Shared Function CheckVerifyRequirements() As Boolean
      If Main.txtChecksum_OutputFile.Text.Length = 0 Then
        MessageBox.Show("Please select a checksum file.", "No Checksum File Specified", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return False
      End If 'empty input file specified
      If Main.lvwChecksum_Files.Items.Count = 0 Then
        MessageBox.Show("The selected checksum file doesn't appear to contain any hash data.", "No Hash Data Found", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return False
      End If 'no files were added after opening the input file

      Return True
    End Function'routine specific requirements for verification

    Friend Shared Sub SelectVerifyRoutine()
      ' Lowercasing lets ".MD5" or ".SFV" match the cases below.
      Dim extension As String = Path.GetExtension(Main.txtChecksum_OutputFile.Text).ToLower()
      'opts for the different verification routines
      Select Case extension
        ' .lst and .md5 both go to the MD5 path, which compares only the MD5 field, so the list
        ' must have come from ReadHashesMD5 or hold MD5 values.
        Case ".lst", ".md5"
          VerifyMD5()

        Case ".sfv"
          VerifySFV()

        Case ".foc"
          Verify()

        Case Else
          MessageBox.Show("Unknown checksum format specified." & ControlChars.NewLine &
           "Support extensions: .lst, .md5, .sfv, .foc", "SelectVerifyRoutine()", MessageBoxButtons.OK, MessageBoxIcon.Warning)

      End Select
    End Sub 'SelectVerifyRoutine

    ''' <summary>
    ''' Parses the .foc format written by Create: one tab-separated line per file, with blank lines
    ''' and lines starting with ";" skipped.
    ''' </summary>
    Friend Shared Sub ReadHashes()
      Dim checksum_File As String = Main.txtChecksum_OutputFile.Text
      If VellaZa.Suite.FileSystem.File.General.Exists(checksum_File) = False Then Return
      Dim inputHash As TextReader = System.IO.File.OpenText(checksum_File)
      Dim inputLine As String
      Dim hashSplit() As String
      Dim hashCmd As String
      Dim hashData As String
      Dim hash As HashFile
      Dim lvItem As ListViewItem
      Dim containsFILE As Boolean

      ' Clearing first means a failed read never leaves rows from an earlier checksum file mixed
      ' with new ones.
      Main.lvwChecksum_Files.Items.Clear()

      Feedback.Status("Reading hashes..")

      While inputHash.Peek() >= 0
        inputLine = inputHash.ReadLine()

        If inputLine.Length > 0 Then
          If inputLine.StartsWith(";") = False Then
            hash = New HashFile
            lvItem = New ListViewItem
            containsFILE = False

            hashSplit = inputLine.Split(ControlChars.Tab)

            For i As Integer = 0 To hashSplit.Length - 1
              ' Requiring the colon past position 0 skips tokens with no name before it, such as
              ' ":abc" or "abc".
              If hashSplit(i).IndexOf(":") > 0 Then
                hashCmd = hashSplit(i).Substring(0, hashSplit(i).IndexOf(":"))
                ' Only the first colon splits, so "FILE:a:b" gives command FILE and data "a:b".
                hashData = hashSplit(i).Substring(hashSplit(i).IndexOf(":") + 1)

                ' get correct data for correct command
                Select Case hashCmd
                  Case "FILE"
                    hash.Filename = hashData
                    containsFILE = True

                  Case "SIZE"
                    ' SIZE must be a whole number; Convert.ToInt64 throws on anything else, ending
                    ' the read.
                    hash.Filesize = Convert.ToInt64(hashData)

                  Case "CRC32"
                    hash.CRC32 = hashData
                  Case "MD5"
                    hash.MD5 = hashData
                  Case "SHA1"
                    hash.SHA1 = hashData

                  Case Else
                    ' The header's HEADER and VERSION fields land here too, which is harmless
                    ' because that line has no FILE field.
                    Console.WriteLine("READHASHES ERROR - Unknown Cmd found: " & hashCmd)
                End Select
              End If 'must be present to hold data for current command
            Next 'each command

            ' Lines without a FILE field are dropped even if they carry hashes.
            If containsFILE Then
              lvItem.Text = hash.Filename
              lvItem.SubItems.Add("Unknown.")
              lvItem.Tag = hash
              lvItem.UseItemStyleForSubItems = True
              Main.lvwChecksum_Files.Items.Add(lvItem)
            End If 'FILE found in inputLine and added

          End If 'inputLine is not a comment
        End If 'inputLine has data
      End While
      inputHash.Close()

      If Main.lvwChecksum_Files.Items.Count > 0 Then
        Feedback.Status("Hashes read. Ready to verify files.")
      Else
        Feedback.Status("No hash data was found in the selected input file.")
      End If 'files were added
    End Sub 'ReadHashes

    ''' <summary>
    ''' Reads SFV lines of the form "name crc", where the last space-separated token is the CRC and
    ''' everything before it is the name.
    ''' </summary>
    Friend Shared Sub ReadHashesSFV()
      Dim checksum_File As String = Main.txtChecksum_OutputFile.Text
      If VellaZa.Suite.FileSystem.File.General.Exists(checksum_File) = False Then Return
      Dim inputHash As TextReader = System.IO.File.OpenText(checksum_File)
      Dim inputLine As String
      Dim hashSplit() As String
      Dim hash As HashFile
      Dim lvItem As ListViewItem

      Main.lvwChecksum_Files.Items.Clear()

      Feedback.Status("Reading hashes..")

      While inputHash.Peek() >= 0
        inputLine = inputHash.ReadLine()

        If inputLine.Length > 0 Then
          If inputLine.StartsWith(";") = False Then
            hash = New HashFile
            lvItem = New ListViewItem

            ' Splitting on single spaces keeps empty entries, so runs of spaces inside a name
            ' survive the rejoin below.
            hashSplit = inputLine.Split(" "c)

            For i As Integer = 0 To hashSplit.Length - 2
              ' "my file.bin 1A2B3C4D" yields the tokens my, file.bin and 1A2B3C4D; the loop
              ' builds " my file.bin" and the next line strips the leading space.
              hash.Filename = hash.Filename & " " & hashSplit(i)
            Next
            If hash.Filename.Length > 1 Then hash.Filename = hash.Filename.Substring(1)
            hash.CRC32 = hashSplit(hashSplit.Length - 1)

            lvItem.Text = hash.Filename
            lvItem.SubItems.Add("Unknown.")
            lvItem.Tag = hash
            lvItem.UseItemStyleForSubItems = True
            Main.lvwChecksum_Files.Items.Add(lvItem)
          End If 'is not comment
        End If 'inputLine has data
      End While
      inputHash.Close()

      If Main.lvwChecksum_Files.Items.Count > 0 Then
        Feedback.Status("Hashes read. Ready to verify files.")
      Else
        Feedback.Status("No hash data was found in the selected input file.")
      End If 'files were added
    End Sub 'ReadHashes SFV

    ''' <summary>
    ''' Reads md5sum-style lines, "hash name" or "hash *name", into rows that carry only an MD5
    ''' value.
    ''' </summary>
    Friend Shared Sub ReadHashesMD5()
      Dim checksum_File As String = Main.txtChecksum_OutputFile.Text
      If VellaZa.Suite.FileSystem.File.General.Exists(checksum_File) = False Then Return
      Dim inputHash As TextReader = System.IO.File.OpenText(checksum_File)
      Dim inputLine As String
      Dim hashSplit() As String
      Dim fileName As String = ""
      Dim hash As HashFile
      Dim lvItem As ListViewItem
      Dim fileNameStart As Integer
      Dim splitChar(0) As Char : splitChar(0) = " "c

      Main.lvwChecksum_Files.Items.Clear()

      Feedback.Status("Reading MD5 hashes..")

      While inputHash.Peek() >= 0
        inputLine = inputHash.ReadLine()

        If inputLine.Length > 0 Then
          If inputLine.StartsWith(";") = False Then
            hash = New HashFile
            lvItem = New ListViewItem

            ' RemoveEmptyEntries collapses runs of spaces, so a name rejoined from several tokens
            ' gets single spaces between its words.
            hashSplit = inputLine.Split(splitChar, StringSplitOptions.RemoveEmptyEntries)

            fileName = ""
            ' Three or more tokens means a name with spaces: "abc  *my file" gives abc, *my and
            ' file, rebuilt as "*my file".
            If hashSplit.GetLength(0) > 2 Then
              For fileNameStart = 1 To hashSplit.GetLength(0) - 1
                fileName += " " & hashSplit(fileNameStart)
              Next
              fileName = fileName.Substring(1)  'remove leading space character
            ElseIf hashSplit.GetLength(0) = 2 Then
              fileName = hashSplit(1)
            Else
              Continue While
            End If 'file with multiple spaces in name, otherwise 1; a line without a name is skipped
            ' Strips the md5sum binary-mode marker, but also any other asterisk in the name.
            hash.Filename = fileName.Replace("*", "")
            hash.MD5 = hashSplit(0)

            lvItem.Text = hash.Filename
            lvItem.SubItems.Add("Unknown.")
            lvItem.Tag = hash
            lvItem.UseItemStyleForSubItems = True
            Main.lvwChecksum_Files.Items.Add(lvItem)
          End If 'is not comment
        End If 'inputLine has data
      End While
      inputHash.Close()

      If Main.lvwChecksum_Files.Items.Count > 0 Then
        Feedback.Status("Hashes read. Ready to verify files.")
      Else
        Feedback.Status("No hash data was found in the selected input file.")
      End If 'files were added
    End Sub 'ReadHashes MD5

    ''' <summary>
    ''' Verifies .foc rows: each stored hash that is present is recomputed and compared as exact
    ''' text, so stored and computed case must agree.
    ''' </summary>
    Friend Shared Sub Verify()
      If CheckVerifyRequirements() = False Then Return
      Dim n As Integer = Main.lvwChecksum_Files.Items.Count - 1
      Dim lvItem As ListViewItem
      Dim crc As New crc32
      Dim hashData As HashFile
      Dim result As String = ""
      Dim pathBase As String
      Dim fullPath As String
      Dim hashFileInfo As FileInfo

      ' Names are resolved against the checksum file's folder, not CurrentDirectory.
      pathBase = Path.GetDirectoryName(Main.txtChecksum_OutputFile.Text)

      Feedback.Status("Verifying file hashes..")

      For i As Integer = 0 To n
        lvItem = Main.lvwChecksum_Files.Items(i)
        hashData = CType(lvItem.Tag, HashFile)

        Main.lvwChecksum_Files.Items(i).EnsureVisible()

        fullPath = Path.Combine(pathBase, hashData.Filename)
        hashFileInfo = New FileInfo(fullPath)
        If hashFileInfo.Exists Then
          If hashData.CRC32.Length > 0 Then
            If hashData.CRC32 = crc.CRC(fullPath) Then
              ' Each check appends "LABEL OK;" or "LABEL Fail;", e.g. "CRC32 OK;MD5 Fail;", which
              ' is shown as "CRC32 OK;MD5 Fail" in dark red.
              result &= "CRC32 OK;"
            Else
              result &= "CRC32 Fail;"
            End If 'CRC32
          End If

          If hashData.MD5.Length > 0 Then
            If hashData.MD5 = MD5Hash(fullPath) Then
              result &= "MD5 OK;"
            Else
              result &= "MD5 Fail;"
            End If 'MD5
          End If

          If hashData.SHA1.Length > 0 Then
            If hashData.SHA1 = Sha1Hash(fullPath) Then
              result &= "SHA-1 OK;"
            Else
              result &= "SHA-1 Fail;"
            End If 'SHA1
          End If

        Else
          ' Assignment rather than append, and no hashing is tried for a missing file.
          result = "File is MISSING;"
        End If 'file exists

        Main.lvwChecksum_Files.Items(i).SubItems(1).Text = result.Substring(0, result.Length - 1)

        ' Dark magenta for missing, dark red if any check failed, and dark green otherwise.
        If result.IndexOf("MISSING") = -1 Then 'file should be present
          If result.IndexOf("Fail") = -1 Then
            Main.lvwChecksum_Files.Items(i).ForeColor = Color.DarkGreen
          Else
            Main.lvwChecksum_Files.Items(i).ForeColor = Color.DarkRed
          End If
        Else
          Main.lvwChecksum_Files.Items(i).ForeColor = Color.DarkMagenta
        End If 'file should be there or not

        ' Reset per row, since the appends above would otherwise carry over into the next file.
        result = ""
        Application.DoEvents()
      Next 'each file added to listview

      Feedback.Status("File hashes verified.")
    End Sub 'Verify

    ''' <summary>
    ''' Verifies SFV rows by CRC32 alone, keeping running counts of good, bad and missing files in
    ''' the status bar.
    ''' </summary>
    Friend Shared Sub VerifySFV()
      If CheckVerifyRequirements() = False Then Return
      Dim n As Integer = Main.lvwChecksum_Files.Items.Count - 1
      Dim good, bad, missing As Integer
      Dim lvItem As ListViewItem
      Dim crc As New crc32
      Dim hashData As HashFile
      Dim result As String = ""
      Dim pathBase As String
      Dim fullPath As String
      Dim hashFileInfo As FileInfo

      pathBase = Path.GetDirectoryName(Main.txtChecksum_OutputFile.Text)

      Feedback.Status("Verifying file hashes..")

      For i As Integer = 0 To n
        lvItem = Main.lvwChecksum_Files.Items(i)
        hashData = CType(lvItem.Tag, HashFile)

        Main.lvwChecksum_Files.Items(i).EnsureVisible()

        fullPath = Path.Combine(pathBase, hashData.Filename)
        hashFileInfo = New FileInfo(fullPath)
        If hashFileInfo.Exists Then
          If hashData.CRC32.Length > 0 Then
            ' The stored value is uppercased before comparing, so a lowercase CRC in the file can
            ' still match.
            If hashData.CRC32.ToUpper() = crc.CRC(fullPath) Then
              Main.lvwChecksum_Files.Items(i).ForeColor = Color.DarkGreen
              good += 1
              result = "File is OK"
            Else
              Main.lvwChecksum_Files.Items(i).ForeColor = Color.DarkRed
              bad += 1
              result = "File is BAD"
            End If
          End If
        Else
          Main.lvwChecksum_Files.Items(i).ForeColor = Color.DarkMagenta
          missing += 1
          result = "File is MISSING"
        End If

        ' A present file with an empty CRC32 gets an empty status and is counted nowhere.
        Main.lvwChecksum_Files.Items(i).SubItems(1).Text = result
        Application.DoEvents()
        ' Updated after every row, so the status bar shows running totals; it does not switch to a
        ' final message when the loop ends.
        Feedback.Status("Good Files: " & good.ToString & "     Bad Files: " & bad.ToString & "     Missing Files: " & missing.ToString)

        result = ""
      Next
    End Sub 'Verify SFV

    ''' <summary>
    ''' Same flow as VerifySFV, but compares the uppercased stored MD5 value with MD5Hash.
    ''' </summary>
    Friend Shared Sub VerifyMD5()
      If CheckVerifyRequirements() = False Then Return
      Dim n As Integer = Main.lvwChecksum_Files.Items.Count - 1
      Dim good, bad, missing As Integer
      Dim lvItem As ListViewItem
      Dim hashData As HashFile
      Dim result As String = ""
      Dim pathBase As String
      Dim fullPath As String
      Dim hashFileInfo As FileInfo

      pathBase = Path.GetDirectoryName(Main.txtChecksum_OutputFile.Text)

      Feedback.Status("Verifying file hashes..")

      For i As Integer = 0 To n
        lvItem = Main.lvwChecksum_Files.Items(i)
        hashData = CType(lvItem.Tag, HashFile)

        Main.lvwChecksum_Files.Items(i).EnsureVisible()

        fullPath = Path.Combine(pathBase, hashData.Filename)
        hashFileInfo = New FileInfo(fullPath)
        If hashFileInfo.Exists Then
          If hashData.MD5.Length > 0 Then
            If hashData.MD5.ToUpper() = MD5Hash(fullPath) Then
              Main.lvwChecksum_Files.Items(i).ForeColor = Color.DarkGreen
              good += 1
              result = "File is OK"
            Else
              Main.lvwChecksum_Files.Items(i).ForeColor = Color.DarkRed
              bad += 1
              result = "File is BAD"
            End If
          End If
        Else
          Main.lvwChecksum_Files.Items(i).ForeColor = Color.DarkMagenta
          missing += 1
          result = "File is MISSING"
        End If

        Main.lvwChecksum_Files.Items(i).SubItems(1).Text = result
        Application.DoEvents()
        Feedback.Status("Good Files: " & good.ToString & "     Bad Files: " & bad.ToString & "     Missing Files: " & missing.ToString)

        result = ""
      Next
    End Sub 'Verify MD5

    ''' <summary>
    ''' Returns the first row whose text matches exactly, case included, or Nothing when no row
    ''' matches.
    ''' </summary>
    Friend Shared Function FindListViewItem(ByVal fileName As String) As ListViewItem
      Dim n As Integer = Main.lvwChecksum_Files.Items.Count - 1

      For i As Integer = 0 To n
        If Main.lvwChecksum_Files.Items(i).Text = fileName Then Return Main.lvwChecksum_Files.Items(i)
      Next

      Return Nothing
    End Function 'FindListViewItem

    Private Shared Sub WriteHeader(ByVal outputWriter As TextWriter)
      Dim createdHashes As String = ""
      ' The first assignment can use = because nothing has been added yet.
      If FileOps.Common.Forms.Main.chkChecksum_CreateCRC32.Checked Then createdHashes = "CRC32, "
      If FileOps.Common.Forms.Main.chkChecksum_CreateMD5.Checked Then createdHashes &= "MD5, "
      If FileOps.Common.Forms.Main.chkChecksum_CreateSHA1.Checked Then createdHashes &= "SHA1"
      ' Trims the separator left when SHA1 is unchecked: CRC32 and MD5 give "CRC32, MD5, ", which
      ' becomes "CRC32, MD5".
      If createdHashes.EndsWith(", ") Then createdHashes = createdHashes.Substring(0, createdHashes.Length - 2)

      outputWriter.WriteLine(";")
      outputWriter.WriteLine("; FOC (FileOps Checksum) FILE")
      outputWriter.WriteLine(";   Created With  : " & Application.ProductName & " v" & Application.ProductVersion & " - http://www.filetools.example")
      outputWriter.WriteLine(";   Created On    : " & DateTime.Now.ToLongDateString & ", " & DateTime.Now.ToLongTimeString)
      outputWriter.WriteLine(";   Created Hashes: " & createdHashes)
      outputWriter.WriteLine(";")
      ' Parsed as tab-separated fields like any data line, but ReadHashes adds no row for it
      ' because it has no FILE field.
      outputWriter.WriteLine("HEADER:Checksum" & vbTab & "VERSION:1")
      outputWriter.WriteLine()
    End Sub 'WriteHeader

  End Class 'Checksum
End Namespace 'FileOps.Operations
