' The program's start: StartUp, the main window's Load and the login window inside it.
<Collection("Database")>
Public Class StartTests
    Private ReadOnly Forms As Global.Trader.My.MyProject.MyForms = Global.Trader.My.MyProject.Forms

    <Fact>
    Public Sub StartShowsLoginInMainWindowAndLoginOpensDemo()
        Assert.True(Forms.frmMain.Visible)
        Assert.Same(Forms.frmMain, Forms.frmLogin.MdiParent)
        Assert.True(IO.File.Exists(Application.StartupPath & "\Resources\dbLog.txt"))
        Assert.Equal("TPVDEMO", DataBaseName)
        Assert.True(Forms.frmMain.mnuMain.Enabled)
        Assert.Equal(21, Forms.frmMain.TransactionsToolStripMenuItem.DropDownItems.Count)
        Assert.True(Forms.frmMain.lblTrial.Visible)
    End Sub
End Class
