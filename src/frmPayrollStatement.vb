Public Class frmPayrollStatement
    ''' <summary>
    ''' Each constant is the 1-based grid column of the matching field in the SELECT built in
    ''' btnShow_Click, from Salary Date (1) to BalanceSalary (10).
    ''' </summary>
    Public Const Sd = 1
    Public Const ENa = 2
    Public Const Sal = 3
    Public Const Day = 4
    Public Const Inc = 5
    Public Const Alw = 6
    Public Const ExL = 7
    Public Const SAdv = 8
    Public Const dSal = 9
    Public Const BSal = 10
    Private Sub frmPayroll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F5 reloads the grid through the same handler as the Show button.
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmPayroll_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Theme = 1 Then grd.BackColorBkg = Color.FromArgb(38, 122, 105)
        ' The date range defaults to the whole financial year.
        dtpFromDate.Value = FyStartDate
        dtpToDate.Value = FyEndDate
    End Sub
    ''' <summary>
    ''' Formats the columns that the bound DataTable creates, so it only has effect when called
    ''' after the grid's DataSource is set, as btnShow_Click does.
    ''' </summary>
    Public Sub SetWindow()
        Try
            With grd
                .Column(2).Width = 200
                .Column(8).Width = 110
                .Column(9).Width = 110
                .Column(BSal).Width = 110

                ' Locking all ten columns makes the statement read-only.
                .Column(1).Locked = True
                .Column(2).Locked = True
                .Column(3).Locked = True
                .Column(4).Locked = True
                .Column(5).Locked = True
                .Column(6).Locked = True
                .Column(7).Locked = True
                .Column(8).Locked = True
                .Column(9).Locked = True
                .Column(BSal).Locked = True

                .Column(3).Alignment = BSal
                .Column(4).Alignment = BSal
                .Column(5).Alignment = BSal
                .Column(6).Alignment = BSal
                .Column(7).Alignment = BSal
                .Column(8).Alignment = BSal
                .Column(9).Alignment = BSal
                .Column(BSal).Alignment = BSal
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Try
            Dim adp As New clsdbConnect("")
            ' The start date is cut to midnight while the end keeps its time of day, so the range
            ' runs from the start of the first day up to the end picker's exact time; payroll rows
            ' are joined to their voucher by VchId.
            Dim SqlStr As String = "SELECT [VchDate] AS [Salary Date],[EmpName] AS [Employee],[Salary],[WorkingDays],[Incentive],[Allowance],[ExtraLeave],[SalaryAdvance],[DeductedSalary],[BalanceSalary]  FROM [tblPayroll],[tblPayrollVoucher] WHERE [tblPayroll].[VchId]=[tblPayrollVoucher].[VchId] AND [VchDate] BETWEEN '" & Me.dtpFromDate.Value.Date.ToString("dd-MMM-yyyy") & "' AND '" & Me.dtpToDate.Value.ToString("dd-MMM-yyyy HH:mm:ss") & "' ORDER BY [VchDate]"
            Dim dt As DataTable
            dt = adp.GetDataTable(SqlStr, False)
            Me.grd.DataSource = dt
            SetWindow()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmPayroll_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' Centres the form within the main window on each resize; for example, a main width of
        ' 1000 and a form width of 600 give Left = 500 - 300 - 7 = 193.
        Me.Left = CInt(Trader.frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7)
        Me.Top = CInt(Trader.frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42)
    End Sub
End Class
