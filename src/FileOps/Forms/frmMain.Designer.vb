Namespace Forms
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtSplit_OutputPath As System.Windows.Forms.TextBox
    Friend WithEvents labSplit_OutputPath As System.Windows.Forms.Label
    Friend WithEvents lvwChecksum_Files As System.Windows.Forms.ListView
    Friend WithEvents colChecksum_Filename As System.Windows.Forms.ColumnHeader
    Friend WithEvents colChecksum_Status As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdChecksum_OutputFile As VellaZa.Controls.GraphicButton
    Friend WithEvents txtChecksum_OutputFile As System.Windows.Forms.TextBox
    Friend WithEvents labChecksum_OutputFile As System.Windows.Forms.Label
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents radChecksum_ModeCreate As System.Windows.Forms.RadioButton
    Friend WithEvents chkChecksum_CreateCRC32 As System.Windows.Forms.CheckBox
    Friend WithEvents chkChecksum_CreateMD5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkChecksum_CreateSHA1 As System.Windows.Forms.CheckBox
    Friend WithEvents grpChecksum_Mode As System.Windows.Forms.GroupBox
    Friend WithEvents grpChecksum_ChecksumsToCreate As System.Windows.Forms.GroupBox
    Friend WithEvents cmdChecksum_FilesAdd As System.Windows.Forms.Button
    Friend WithEvents cmdChecksum_FilesRemoveSelected As System.Windows.Forms.Button
    Friend WithEvents cmdChecksum_FilesClearAll As System.Windows.Forms.Button
    Friend WithEvents sepChecksum_Files As VellaZa.Suite.Controls.Seperator
    Friend WithEvents radChecksum_ModeVerify As System.Windows.Forms.RadioButton
    Friend WithEvents panelStart As System.Windows.Forms.Panel
    Friend WithEvents picStart_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents picAbout_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents lnkAbout_Website As System.Windows.Forms.LinkLabel
    Friend WithEvents picStatus As System.Windows.Forms.PictureBox
    Friend WithEvents labStatus As System.Windows.Forms.Label
    Friend WithEvents chkSplit_CreateBatchFile As System.Windows.Forms.CheckBox
    Friend WithEvents labSettings_Notice As System.Windows.Forms.Label
    Friend WithEvents picSettings As System.Windows.Forms.PictureBox
    Friend WithEvents pagSplit As XPTabControl.TabPageXP
    Friend WithEvents pagJoinMixed As XPTabControl.TabPageXP
    Friend WithEvents lvwJoinedMixed_SourceFiles As System.Windows.Forms.ListView
    Friend WithEvents colJoinMixed_SourceFiles As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdJoinMixed_SourceFiles_Add As System.Windows.Forms.Button
    Friend WithEvents cmdJoinMixed_SourceFiles_Remove As System.Windows.Forms.Button
    Friend WithEvents cmdJoinMixed_SourceFiles_Clear As System.Windows.Forms.Button
    Friend WithEvents txtJoin_OutputPath As System.Windows.Forms.TextBox
    Friend WithEvents grpSettings_ShellIntegration As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSettings_IntegrateWithShell As System.Windows.Forms.Button
    Friend WithEvents cmdSettings_DisintegrateWithShell As System.Windows.Forms.Button
    Friend WithEvents txtJoinMixed_OutputFile As System.Windows.Forms.TextBox
    Friend WithEvents sepJoinMixed As VellaZa.Suite.Controls.Seperator
    Friend WithEvents labJoinMixed_OutputFile As System.Windows.Forms.Label
    Friend WithEvents lvwJoinMixedLog As System.Windows.Forms.ListView
    Friend WithEvents colJoinMixedTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents colJoinMixedEvent As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdJoinMixed_OutputFileSelect As VellaZa.Controls.GraphicButton
    Friend WithEvents cmdJoinedMixed_MoveDown As System.Windows.Forms.Button
    Friend WithEvents cmdJoinedMixed_MoveUp As System.Windows.Forms.Button
    Friend WithEvents labAbout_Date As System.Windows.Forms.Label
    Friend WithEvents rtbStart_Information As System.Windows.Forms.RichTextBox
    Friend WithEvents chkSettings_Join_DeleteParts As System.Windows.Forms.CheckBox
    Friend WithEvents lnkAbout_CheckForUpdate As System.Windows.Forms.LinkLabel
    Friend WithEvents tmrCmdLineAutoJoinFiles As System.Windows.Forms.Timer
    Friend WithEvents labAbout_Description As System.Windows.Forms.Label
    Friend WithEvents tmrCmdLineAutoVerifyChecksums As System.Windows.Forms.Timer

End Class
End Namespace
