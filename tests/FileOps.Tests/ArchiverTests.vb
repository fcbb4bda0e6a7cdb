Imports Microsoft.Win32

''' <summary>
''' A first part that is a multi-part 7-Zip or RAR archive goes to the archiver that the registry
''' names.
''' </summary>
Public Class ArchiverTests

    ''' <summary>
    ''' Its Path value is set to the folder given for 7-Zip.
    ''' </summary>
    Private Const SevenZipKey As String = "Software\7-Zip"
    ''' <summary>
    ''' The key's default value, with an empty name, holds WinRAR.exe's full path; GetExecutablePath
    ''' reads that same value.
    ''' </summary>
    Private Const WinRarKey As String = "Software\Microsoft\Windows\CurrentVersion\App Paths\WinRAR.exe"

    ''' <summary>
    ''' Runs one join through the main form's Join page and returns the last line of its log, which
    ''' each test compares with the expected message.
    ''' </summary>
    Private Shared Function JoinLog(ByVal FirstPart As String, ByVal Output As String) As String
        Using Main = ShowMain()
            Drop(Main.txtJoin_FirstFile, FirstPart)
            Main.txtJoin_OutputPath.Text = Output
            Main.tabMain.SelectedTab = Main.pagJoin
            Main.cmdStart.PerformClick()
            Return LogOf(Main.lvwJoinLog).Split(ControlChars.Lf).Last()
        End Using
    End Function

    Private Shared Sub Register(ByVal Key As String, ByVal Name As String, ByVal Value As String)
        ' The whole key is deleted first, and the False argument means a missing key raises no
        ' error. Each call therefore leaves one value, or no key at all when Value is Nothing.
        Registry.LocalMachine.DeleteSubKeyTree(Key, False)
        If Value IsNot Nothing Then Registry.SetValue("HKEY_LOCAL_MACHINE\" & Key, Name, Value)
    End Sub

    <Fact>
    Public Sub SevenZipPartsAreExtractedBy7Zip()
        Dim Folder As String = NewFolder()
        Dim Output As String = NewFolder()
        Dim Source As String = MakeFile(Folder, "inside.bin", 300000)
        ' Makes an uncompressed archive split into 100 KiB volumes, so the 300000-byte file yields
        ' archive.7z.001 through archive.7z.003.
        Process.Start(New ProcessStartInfo("7z", "a -v100k -mx0 archive.7z inside.bin") With {.WorkingDirectory = Folder, .UseShellExecute = False, .RedirectStandardOutput = True}).WaitForExit()
        Register(SevenZipKey, "Path", Path.Combine(Root, "stubs", "7-Zip"))
        Try
            Assert.Equal("The multi-part 7-Zip file has been joined successfully using 7-Zip.", JoinLog(Path.Combine(Folder, "archive.7z.001"), Output))
            ' Before comparing with the source byte for byte, the test waits until the extracted
            ' file exists and holds all 300000 bytes.
            WaitFor(Function() File.Exists(Path.Combine(Output, "inside.bin")) AndAlso New FileInfo(Path.Combine(Output, "inside.bin")).Length = 300000)
            Assert.Equal(File.ReadAllBytes(Source), File.ReadAllBytes(Path.Combine(Output, "inside.bin")))
        Finally
            ' Runs even when an assertion fails, so later tests start with no 7-Zip key.
            Register(SevenZipKey, Nothing, Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub MissingArchiversAreReported()
        Dim Folder As String = NewFolder()
        ' The parts hold short text rather than archives; each pair of assertions uses the same
        ' file and differs only in the registry state.
        File.WriteAllText(Path.Combine(Folder, "a.7z.001"), "7z archive")
        File.WriteAllText(Path.Combine(Folder, "b.rar.001"), "Rar! archive")
        Try
            Register(SevenZipKey, Nothing, Nothing)
            Assert.Equal("7-Zip needs to be installed to join this multi-part 7-Zip file.", JoinLog(Path.Combine(Folder, "a.7z.001"), Folder))
            ' A Path naming a folder that does not exist gives the "anymore" message instead of
            ' the "needs to be installed" one.
            Register(SevenZipKey, "Path", Path.Combine(Folder, "gone"))
            Assert.Equal("7-Zip does not appear to be installed anymore. It is required for joining this multi-part file.", JoinLog(Path.Combine(Folder, "a.7z.001"), Folder))

            Register(WinRarKey, Nothing, Nothing)
            Assert.Equal("WinRAR needs to be installed to join this multi-part RAR file.", JoinLog(Path.Combine(Folder, "b.rar.001"), Folder))
            ' The empty value name writes the key's default value, the one that holds the
            ' executable's path.
            Register(WinRarKey, "", Path.Combine(Folder, "gone", "WinRAR.exe"))
            Assert.Equal("WinRAR does not appear to be installed anymore. It is required for joining this multi-part file.", JoinLog(Path.Combine(Folder, "b.rar.001"), Folder))
        Finally
            Register(SevenZipKey, Nothing, Nothing)
            Register(WinRarKey, Nothing, Nothing)
        End Try
    End Sub

End Class
