''' <summary>
''' Opens the main window with no arguments and checks that it registers as the shared main form,
''' shows its title, lists every split preset with Floppy 1.44MB (1423 KB) selected, and fills the
''' Start tab's information text.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowLoadsPresetsAndRegistersItself()
        Using Main = ShowMain()
            Assert.Same(Main, FileOps.Common.Forms.Main)
            Assert.Equal("FileOps v1.10 Beta", Main.Text)
            Assert.Equal(FileOps.Split.Presets.List.Count, Main.cboSplit_Presets.Items.Count)
            Assert.True(Main.cboSplit_Presets.Items.Count > 1)
            Assert.Equal("Floppy 1.44MB", Main.cboSplit_Presets.Text)
            Assert.Equal("1423", Main.txtSplit_SplitSize.Text)
            Assert.Contains("Join - Mixed", Main.rtbStart_Information.Text)
        End Using
    End Sub

End Class
