''' <summary>
''' Shows and records the day's closing totals for the current counter. On load it clears the
''' inputs, then reads today's tblEOD row for GCounterID to get the entry id, the opening cash and
''' any saved amounts. If the day is not yet closed, it replaces those amounts with today's sums
''' from tblSales. Sum then derives the totals shown. Saving marks the tblEOD row closed with the
''' entered amounts, and the report button lists every tblEOD row.
''' </summary>
Public Class frmCloseCounter
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' Id of today's tblEOD row for this counter; it stays 0 when no row is found, and
    ''' btnSave_Click treats that as the counter not being open.
    ''' </summary>
    Dim EID As Integer = 0
    ''' <summary>
    ''' When True, load keeps the saved closing amounts instead of recomputing them from sales.
    ''' </summary>
    Dim EOD As Boolean = False
    Private Sub frmCloseCounter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        NewEntry()
        Dim ds As DataSet
        ds = obj.ExcuteSelectQuery("SELECT [EId],[Day],[CounterID],[Counter],[EOD],[OpCashAmt],[CashAmt],[CardAmt],[UPIAmt],[OpeningDate],[ClosingDate],[UserId],[UserName],[CounterId],[Counter] FROM [tblEOD] WHERE [CounterID]=" & GCounterID & " AND [Day]='" & Now.Date & "'", False)
        ' If several rows match, each one overwrites the fields, so the last row's values are the
        ' ones kept.
        For Each r In ds.Tables(0).Rows
            If Not IsDBNull(r("EId")) Then
                EID = Convert.ToInt32(r("EId"))
            End If
            If Not IsDBNull(r("OpCashAmt")) Then
                lblOpCashAmt.Text = Val(r("OpCashAmt")).ToString(FixCFormat)
            End If
            If Not IsDBNull(r("CashAmt")) Then
                txtCashAmt.Text = Val(r("CashAmt")).ToString(FixCFormat)
            End If
            If Not IsDBNull(r("CardAmt")) Then
                txtCardAmt.Text = Val(r("CardAmt")).ToString(FixCFormat)
            End If
            If Not IsDBNull(r("UPIAmt")) Then
                txtUPIAmt.Text = Val(r("UPIAmt")).ToString(FixCFormat)
            End If
            If Not IsDBNull(r("OpeningDate")) Then
                lblOpenDateTime.Text = Convert.ToDateTime(r("OpeningDate")).ToString("dd-MMM-yyyy hh:mm tt")
            End If
            If Not IsDBNull(r("UserName")) Then
                lblUser.Text = r("UserName").ToString
            End If
            If Not IsDBNull(r("Counter")) Then
                lblCounter.Text = r("Counter").ToString
            End If
            If Not IsDBNull(r("EOD")) Then
                EOD = r("EOD").ToString
            End If
        Next
        ' MyDTT becomes today at 23:59:59, the upper bound of the BETWEEN, so invoices from any
        ' time today are included.
        Dim MyDTT As Date = Now.Date
        MyDTT = MyDTT.AddHours(23)
        MyDTT = MyDTT.AddMinutes(59)
        MyDTT = MyDTT.AddSeconds(59)
        If EOD = False Then
            Dim DT As DataTable
            DT = obj.GetDataTable("SELECT SUM([Cash]) AS Cash,SUM([Balance]) AS Balance,SUM([CardAmount]) AS Card,SUM([UPIAmount]) AS [UPI] FROM [tblSales] WHERE [CounterId]=" & GCounterID & " AND [InvDate] BETWEEN '" & Now.Date & "' AND '" & MyDTT & "'", False)
            ' SUM yields one row; with no sales its columns are DBNull, which gives empty text,
            ' and Val reads that as 0 in Sum.
            For Each r As DataRow In DT.Rows
                txtCashAmt.Text = r("Cash").ToString
                txtCardAmt.Text = r("Card").ToString
                txtUPIAmt.Text = r("UPI").ToString
            Next
        End If
        ' Runs after every amount has been set, so the totals match the loaded or computed values.
        Sum()
    End Sub

    Private Sub frmCloseCounter_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form within frmMain's size, shifted up and left by fixed offsets.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 50
    End Sub

    Private Sub frmCloseCounter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Without an opening row for today there is nothing to update.
            If EID = 0 Then
                MsgBox("This Counter is not open")
                Exit Sub
            End If
            Dim qry As String
            ' Val takes the leading number of each box, so a blank box is stored as 0.
            qry = "UPDATE [tblEOD] SET [EOD] ='True',[CashAmt]=" & Val(txtCashAmt.Text) & ",[CardAmt]=" & Val(txtCardAmt.Text) & ",[UPIAmt]=" & Val(txtUPIAmt.Text) & " WHERE [EID]=" & EID
            obj.ExecuteQuery(qry)
            MsgBox("Updated")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.Click
        Dim frm As New frmReports
        frm.MdiParent = frmMain
        frm.Show()
        frm.Activate()
        Dim qry As String
        Dim Title As String
        qry = "SELECT [EID],[Day],[UserName] AS [User Name],[OpeningDate] AS [Opening Date],[OpeningDate] AS [Time],"
        qry += "[OpCashAmt] AS [Op.Counter Cash],[CashAmt] AS [Cash PAID],[CardAmt] AS [Card PAID],[UPIAmt] AS [UPI PAID],"
        qry += "([OpCashAmt]+[CashAmt]+[CardAmt]+[UPIAmt]) AS [Counter Balance],[ClosingDate] AS [Closing Date],[ClosingDate] AS [Time] "
        qry += "FROM [tblEOD] ORDER BY [EID]"
        Title = "Counter Cash Report"
        frm.LoadWindow(qry, Title, "", "")
        frm.grd.Column(1).Visible = False
    End Sub
    Sub NewEntry()
        txtCashAmt.Text = ""
        txtCardAmt.Text = ""
        txtUPIAmt.Text = ""
        lblCashBalance.Text = "0"
        lblTotal.Text = "0"
        txtCashAmt.Focus()
    End Sub
    Sub Sum()
        ' Example: opening cash 500, cash 1200, card 300 and UPI 200 give a total of 2200.00 and a
        ' cash balance of 1700.00, which counts only opening cash plus cash.
        lblTotal.Text = (Val(lblOpCashAmt.Text) + Val(txtCashAmt.Text) + Val(txtCardAmt.Text) + Val(txtUPIAmt.Text)).ToString("0.00")
        lblCashBalance.Text = (Val(lblOpCashAmt.Text) + Val(txtCashAmt.Text)).ToString("0.00")
    End Sub
End Class
