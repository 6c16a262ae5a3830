Public Class StartTests

    <Fact>
    Public Sub MainWindowHasItsMenus()
        Using main As New SolleVik.frmMDI()
            Assert.True(main.IsMdiContainer)
            Assert.True(main.MenuStrip1.Items.Contains(main.btnFile))
            Assert.True(main.MenuStrip1.Items.Contains(main.btnHelp))
            Assert.True(main.btnFile.DropDownItems.Contains(main.MenuItem_OpenDataFile))
            Assert.True(main.btnFile.DropDownItems.Contains(main.Menu_Exit))
            Assert.True(main.btnHelp.DropDownItems.Contains(main.btnAboutThisSW))
        End Using
    End Sub

    <Fact>
    Public Sub DataFilesOpenAsTheStartDoes()
        TestSession.OpenData()
        Assert.Equal(ConnectionState.Open, AppConfig.DatabaseModule.OpenUseConn().State)
        Assert.Equal(ConnectionState.Open, AppConfig.DatabaseModule.OpenSysConn().State)
    End Sub
End Class
