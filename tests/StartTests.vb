Public Class StartTests
    <Fact>
    Public Sub Start_opens_the_main_window_unregistered()
        Folder()
        Dim f As Form1 = Start()
        Assert.Same(f.ccdata, f.ActiveControl)
        Assert.True(f.ActivateYourSoftwareToolStripMenuItem.Enabled)
        Assert.True(f.ToolStripButton7.Visible)
        Assert.False(f.ResetDatabaseToolStripMenuItem.Enabled)
        f.Dispose()
    End Sub
End Class
