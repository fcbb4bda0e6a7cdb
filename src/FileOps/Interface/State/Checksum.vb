' Switches the checksum tab's layout between create and verify modes. In verify mode it disables
' the checksum choices and file-list buttons and labels the file box "Input File". It does nothing
' during startup.
Namespace [Interface].State
Public Class Checksum
    Public Shared Sub Mode()
        If Common.Startup.DoingStartup Then Return
        Dim CreateMode As Boolean = Not Common.Forms.Main.radChecksum_ModeVerify.Checked
        Common.Forms.Main.grpChecksum_ChecksumsToCreate.Enabled = CreateMode
        Common.Forms.Main.cmdChecksum_FilesAdd.Enabled = CreateMode
        Common.Forms.Main.cmdChecksum_FilesRemoveSelected.Enabled = CreateMode
        Common.Forms.Main.cmdChecksum_FilesClearAll.Enabled = CreateMode
        If CreateMode = False Then
            Common.Forms.Main.labChecksum_OutputFile.Text = "Input File"
        Else
            Common.Forms.Main.labChecksum_OutputFile.Text = "Output File"
        End If
    End Sub
End Class
End Namespace
