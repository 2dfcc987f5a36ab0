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
        Assert.Equal(23, Forms.frmMain.TransactionsToolStripMenuItem.DropDownItems.Count)
        Assert.True(Forms.frmMain.lblTrial.Visible)
    End Sub

    ''' <summary>The windows the main window holds now and did not hold in Was.</summary>
    Private Function Added(Was As Form()) As Form()
        Return Forms.frmMain.MdiChildren.Except(Was).ToArray
    End Function

    ''' <summary>Runs Work, answering each message box it shows with the button captioned Answer.</summary>
    Private Shared Sub Answered(Work As System.Action, Answer As String)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                       If f.GetType.Name = "MessageBoxForm" Then f.Controls.OfType(Of Button).Single(Function(b) b.Text = Answer).PerformClick()
                                   Next
                               End Sub
            t.Start()
            Work()
        End Using
    End Sub

    ' After the login the side panel and its "Menu >>" button sit at the main window's right edge,
    ' where its Resize places them (the font scaling had moved them off screen); the panel's Sales
    ' opens the sales window, and "Menu >>" hides the panel and shows it again.
    <Fact>
    Public Sub SidePanelSitsAtTheRightEdgeAndWorks()
        Dim m As frmMain = Forms.frmMain
        Assert.Equal({m.Width - m.plMenu.Width - 15, m.Width - m.plMenu.Width - 12}, {m.plMenu.Left, m.btnMenu.Left})
        Dim Was As Form() = m.MdiChildren
        m.btnSales.PerformClick()
        Dim Sales As frmSales = Added(Was).OfType(Of frmSales).Single
        FirstRun.Messages(Sub() Sales.Close())
        m.btnMenu.PerformClick()
        Assert.False(m.plMenu.Visible)
        m.btnMenu.PerformClick()
        Assert.True(m.plMenu.Visible)
    End Sub

    ' Windows > Close All Forms with Category and Ledger open: No keeps them; Yes closes them but
    ' not the hidden login window (closing it quits), so the program goes on.
    <Fact>
    Public Sub CloseAllFormsClosesTheWindowsAndTheProgramStays()
        Dim m As frmMain = Forms.frmMain
        ' Fresh default windows: one shown modally before (as the Analysis window's Open shows
        ' Category) can't be made a child again under Mono.
        Forms.frmCategory = Nothing
        Forms.frmLedger = Nothing
        Dim Was As Form() = m.MdiChildren
        m.CategoryToolStripMenuItem.PerformClick()
        m.LedgerToolStripMenuItem.PerformClick()
        Dim Opened As Form() = Added(Was)
        Assert.Equal(2, Opened.Length)
        Answered(Sub() m.CloseAllFormsToolStripMenuItem.PerformClick(), "No")
        Assert.Equal(Opened, m.MdiChildren.Intersect(Opened))
        Answered(Sub() m.CloseAllFormsToolStripMenuItem.PerformClick(), "Yes")
        Assert.Empty(m.MdiChildren.Intersect(Opened))
        Assert.Single(m.MdiChildren.OfType(Of frmLogin))
        Assert.Contains(m, Application.OpenForms.Cast(Of Form))
    End Sub

    ' The five menu items added for windows that had none open them in the main window; the
    ' Search Window lists the sales bills of the period.
    <Fact>
    Public Sub NewMenuItemsOpenTheirWindows()
        Dim m As frmMain = Forms.frmMain
        Dim Token As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
        Dim Id As Integer = clsdbConnect.GetMaxID("[InvId]", "[tblSales]")
        clsdbConnect.Command(cn, "INSERT INTO [tblSales] ([InvId],[InvNo],[AN],[InvDate],[VchTypeID],[VchType],[ParentVoucher],[MOP],[Party],[BillAmt],[Cancelled]) VALUES (@p0,@p1,@p0,@p2,3,'Sales','Sales','Cash','CASH',7,'False')", Id, Token, LoginDate.Date).ExecuteNonQuery()
        Try
            For Each Item In {(m.AreaToolStripMenuItem, GetType(frmArea)), (m.ToolStripMenuItem2, GetType(frmSearchWindow)), (m.ReportDesignerToolStripMenuItem, GetType(frmReportDesigner)),
                              (m.ECommerceToolStripMenuItem, GetType(frmECommerce)), (m.LabelPrintToolStripMenuItem, GetType(frmBarcodePrint))}
                Dim Was As Form() = m.MdiChildren
                Assert.Equal(0, FirstRun.Messages(Sub() Item.Item1.PerformClick()))
                Dim w As Form = Added(Was).Single
                Assert.IsType(Item.Item2, w)
                If TypeOf w Is frmSearchWindow Then
                    Dim s As frmSearchWindow = w
                    s.trvMain.SelectedNode = s.trvMain.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Sales")
                    Assert.Contains(Token, Enumerable.Range(1, s.grd.Rows - 1).Select(Function(r) s.grd.Cell(r, 2).Text))
                End If
                FirstRun.Messages(Sub() w.Close())
            Next
        Finally
            clsdbConnect.Command(cn, "DELETE FROM [tblSales] WHERE [InvId]=@p0", Id).ExecuteNonQuery()
        End Try
    End Sub
End Class
