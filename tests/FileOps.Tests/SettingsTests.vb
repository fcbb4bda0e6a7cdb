Imports Microsoft.Win32

Public Class SettingsTests

    <Fact>
    Public Sub ShellIntegrationWritesAndRemovesTheVerbs()
        Dim Exe As String = FileOps.Common.Locations.File.Application
        Dim VerbKey = Function(Extension As String, Verb As String) "HKEY_CURRENT_USER\Software\Classes\SystemFileAssociations\" & Extension & "\shell\" & Verb
        Using Main = ShowMain()
            Main.tabMain.SelectedTab = Main.pagSettings
            Assert.Equal({"Shell Integration: Checksum and .001 part files will now be processed with FileOps."},
                         Answering(AddressOf Main.cmdSettings_IntegrateWithShell.PerformClick, DialogResult.OK))
            For Each Extension As String In {".foc", ".sfv", ".lst", ".md5"}
                Assert.Equal("&FileOps Verify", Registry.GetValue(VerbKey(Extension, "FileOps_Checksum_File"), "", Nothing))
            Next
            Assert.Equal("&FileOps Join", Registry.GetValue(VerbKey(".001", "FileOps_Join_File"), "", Nothing))
            Assert.Equal(Exe & ",0", Registry.GetValue(VerbKey(".001", "FileOps_Join_File"), "Icon", Nothing))
            Assert.Equal("""" & Exe & """ ""%1""", Registry.GetValue(VerbKey(".sfv", "FileOps_Checksum_File") & "\command", "", Nothing))

            Assert.Equal({"Shell Integration: Checksum and .001 part files are now not processed via FileOps."},
                         Answering(AddressOf Main.cmdSettings_DisintegrateWithShell.PerformClick, DialogResult.OK))
            ' After removal the verb keys or values are gone, so GetValue gives back the Nothing
            ' passed as its default.
            Assert.Null(Registry.GetValue(VerbKey(".md5", "FileOps_Checksum_File"), "", Nothing))
            Assert.Null(Registry.GetValue(VerbKey(".001", "FileOps_Join_File"), "", Nothing))
        End Using
    End Sub

    ''' <summary>
    ''' Clicks Check for Update with the update site stand-in holding Latest as FileOps' version
    ''' (Nothing: no site answers) and returns the message shown.
    ''' </summary>
    Private Shared Function CheckForUpdate(ByVal Latest As String) As String
        ' Writes the version file read by the local server script, starts the script, and takes
        ' its port from the first line it prints.
        Dim Folder As String = NewFolder()
        File.WriteAllText(Path.Combine(Folder, "versions.txt"), "fileops " & Latest)
        Dim Site As Process = Process.Start(New ProcessStartInfo("python3", """" & Path.Combine(Root, "stubs", "update-site", "server.py") & """ --versions """ & Path.Combine(Folder, "versions.txt") & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim Port As String = Site.StandardOutput.ReadLine()
        ' With no latest version, the server is stopped once its port is known, so requests go to
        ' a closed port and the check reports the site as unreachable.
        If Latest Is Nothing Then
            Site.Kill()
            Site.WaitForExit()
        End If
        ' The default web proxy is swapped so the window's update request reaches the local
        ' server. The Finally block restores it and stops the server even if Answering fails.
        Dim Proxy As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & Port)
        Try
            Using Main = ShowMain()
                Main.tabMain.SelectedTab = Main.pagAbout
                ' FirstOrDefault gives Nothing when no message box opened.
                Return Answering(Sub() ClickLink(Main.lnkAbout_CheckForUpdate), DialogResult.OK).FirstOrDefault()
            End Using
        Finally
            Net.WebRequest.DefaultWebProxy = Proxy
            If Not Site.HasExited Then Site.Kill()
        End Try
    End Function

    <Fact>
    Public Sub UpdateCheckAsksTheSiteForTheLatestVersion()
        ' 1.11 compares as newer than this build's 1.10, so the message names both versions.
        Assert.Equal("FileOps Update: A newer version of FileOps is available: v1.11 (this is v1.10)." & vbCrLf & "It can be downloaded from http://www.vendor.example.", CheckForUpdate("1.11"))
    End Sub

    <Fact>
    Public Sub UpdateCheckSaysWhenNothingIsNewerOrTheSiteIsDown()
        Assert.Equal("FileOps Update: You have the latest version of FileOps (v1.10).", CheckForUpdate("1.10"))
        Assert.Equal("FileOps Update: Could not check for an update: the update site http://www.vendor.example could not be reached.", CheckForUpdate(Nothing))
    End Sub

End Class
