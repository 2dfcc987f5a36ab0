Imports System.Data.SqlClient
''' <summary>
''' Payroll voucher entry. NewEntry lists each active employee with the master salary. CellChange
''' reworks the deduction and balance for the row being edited. Save then writes one
''' tblPayrollVoucher header and one tblPayroll line per grid row in a single transaction, and
''' starts a fresh voucher.
''' </summary>
Public Class frmPayroll
    '-----------------Column Constant for Payroll Grid (as frmPayrollStatement lists them)-------
    Public Const EId = 1
    ''' <summary>
    ''' These are column indexes into grd, with row 0 as the header. The numeric columns run from
    ''' Sal to BSal, and both the formatting loop and the CellChange range depend on that order.
    ''' </summary>
    Public Const ENa = 2
    Public Const Sal = 3
    Public Const Day = 4
    Public Const Inc = 5
    Public Const Alw = 6
    Public Const ExL = 7
    Public Const SAdv = 8
    Public Const dSal = 9
    Public Const BSal = 10
    '-------------------------------------------------------------------------------------------
    Dim obj As New clsdbConnect("")

    Private Sub frmPayroll_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Theme = 1 Then grd.BackColorBkg = Color.FromArgb(38, 122, 105)
            ' A new voucher starts on the login date; only the date part is saved.
            dtpDate.Value = LoginDate
            With grd
                .Cell(0, ENa).Text = "Employee"
                .Cell(0, Sal).Text = "Salary"
                .Cell(0, Day).Text = "WorkingDays"
                .Cell(0, Inc).Text = "Incentive"
                .Cell(0, Alw).Text = "Allowance"
                .Cell(0, ExL).Text = "ExtraLeave"
                .Cell(0, SAdv).Text = "SalaryAdvance"
                .Cell(0, dSal).Text = "DeductedSalary"
                .Cell(0, BSal).Text = "BalanceSalary"
                .Column(EId).Visible = False
                .Column(ENa).Width = 200
                .Column(SAdv).Width = 110
                .Column(dSal).Width = 110
                .Column(BSal).Width = 110
                ' The salary comes from the employee master; the deduction and balance are worked out.
                .Column(ENa).Locked = True
                .Column(Sal).Locked = True
                .Column(dSal).Locked = True
                .Column(BSal).Locked = True
                ' Every column from Sal to BSal gets the same length limit, mask, alignment and
                ' currency rounding, so reordering the constants changes which columns are
                ' formatted.
                For c As Integer = Sal To BSal
                    .Column(c).MaxLength = 10
                    .Column(c).Mask = CType(6, FlexCell.MaskEnum)
                    .Column(c).DecimalLength = GCurrencyRound
                    .Column(c).Alignment = CType(10, FlexCell.AlignmentEnum)
                Next
            End With
            NewEntry()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>A new voucher: one line for each active employee with the master's salary.</summary>
    Sub NewEntry()
        ' Cutting the grid back to one row keeps only the header and clears the lines of the
        ' previous voucher before the employees are read again.
        grd.Rows = 1
        ' Rows come in EmpID order, which becomes the SlNo order at save; the '<DEFAULT>' employee
        ' code is left out.
        Using dr As SqlDataReader = clsdbConnect.Command(cn, "SELECT [EmpID],[EmpName],[Salary] FROM [tblEmployeeMaster] WHERE [Active]='True' AND [EmpCode]<>'<DEFAULT>' ORDER BY [EmpID]").ExecuteReader()
            While dr.Read()
                grd.Rows = grd.Rows + 1
                grd.Cell(grd.Rows - 1, EId).Text = dr("EmpID").ToString
                grd.Cell(grd.Rows - 1, ENa).Text = dr("EmpName").ToString
                grd.Cell(grd.Rows - 1, Sal).Text = dr("Salary").ToString
            End While
        End Using
        ' The label only shows the next ID. Save asks GetMaxID again inside its transaction, so
        ' the stored number can differ if another voucher was saved in the meantime.
        lblVchNo.Text = obj.GetMaxID("[VchId]", "[tblPayrollVoucher]")
        dtpDate.Focus()
    End Sub

    ''' <summary>
    ''' WorkingDays are the month's working days, over which the salary is earned: each day of
    ''' ExtraLeave (leave beyond what is allowed) deducts Salary / WorkingDays. The balance to pay is
    ''' Salary + Incentive + Allowance - DeductedSalary - SalaryAdvance. Example: 3000 over 30 days
    ''' with 2 days of extra leave, 100 incentive, 50 allowance and 500 advance: 200 deducted, 2450 due.
    ''' </summary>
    Sub Calculation(ByVal Row As Integer)
        Dim Deducted As Double = 0
        ' Zero or blank WorkingDays skips the division and leaves no deduction. The result is
        ' rounded to GCurrencyRound places: 1000 over 31 days with 1 extra leave day gives
        ' 32.258..., kept as 32.26 with two places.
        If Val(grd.Cell(Row, Day).Text) > 0 Then Deducted = Math.Round(Val(grd.Cell(Row, Sal).Text) / Val(grd.Cell(Row, Day).Text) * Val(grd.Cell(Row, ExL).Text), GCurrencyRound)
        grd.Cell(Row, dSal).Text = Deducted
        ' Nothing keeps the balance at or above zero, so an advance larger than the earnings gives
        ' a negative balance.
        grd.Cell(Row, BSal).Text = Math.Round(Val(grd.Cell(Row, Sal).Text) + Val(grd.Cell(Row, Inc).Text) + Val(grd.Cell(Row, Alw).Text) - Deducted - Val(grd.Cell(Row, SAdv).Text), GCurrencyRound)
    End Sub

    Private Sub grd_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles grd.CellChange
        ' Only the input columns Sal to SAdv trigger a recalculation. dSal and BSal, which
        ' Calculation writes, lie outside that range, so writing them never starts another
        ' calculation.
        If e.Row > 0 And e.Col >= Sal And e.Col <= SAdv Then Calculation(e.Row)
    End Sub

    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        ' F8 takes the current employee out of this payroll.
        If e.KeyCode = Keys.F8 And grd.ActiveCell.Row > 0 Then grd.Row(grd.ActiveCell.Row).Delete()
    End Sub

    ''' <summary>
    ''' F2 in the form's KeyDown also calls this handler, so both paths share the empty-grid check
    ''' and the transaction.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Row 0 is the header.
        If grd.Rows < 2 Then
            MsgBox("Please Enter Employees to Save", MsgBoxStyle.Information)
            Exit Sub
        End If
        Try
            ' The voucher and its lines are saved together or not at all.
            Trans = cn.BeginTransaction()
            ' The ID is taken inside the transaction and is used both as the numeric VchId and, as
            ' text, as the VchNo.
            Dim VchId As Integer = obj.GetMaxID("[VchId]", "[tblPayrollVoucher]")
            clsdbConnect.Command(cn, "INSERT INTO [tblPayrollVoucher] ([VchId],[VchNo],[VchDate]) VALUES (@p0,@p1,@p2)", VchId, VchId.ToString, dtpDate.Value.Date).ExecuteNonQuery()
            ' SlNo is the grid row index, so lines are numbered 1, 2, 3 in grid order even after
            ' F8 has removed rows. Blank cells become 0 through Val.
            For i As Integer = 1 To grd.Rows - 1
                clsdbConnect.Command(cn, "INSERT INTO [tblPayroll] ([VchId],[SlNo],[EmpID],[EmpName],[Salary],[WorkingDays],[Incentive],[Allowance],[ExtraLeave],[SalaryAdvance],[DeductedSalary],[BalanceSalary]) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11)",
                                     VchId, i, Val(grd.Cell(i, EId).Text), grd.Cell(i, ENa).Text, Val(grd.Cell(i, Sal).Text), Val(grd.Cell(i, Day).Text), Val(grd.Cell(i, Inc).Text), Val(grd.Cell(i, Alw).Text),
                                     Val(grd.Cell(i, ExL).Text), Val(grd.Cell(i, SAdv).Text), Val(grd.Cell(i, dSal).Text), Val(grd.Cell(i, BSal).Text)).ExecuteNonQuery()
            Next
            Trans.Commit()
            ' After a commit the grid is rebuilt from the employee master, which clears the typed
            ' figures and shows the next voucher number.
            NewEntry()
        Catch ex As Exception
            ' A committed or rolled-back SqlTransaction has no Connection, so Rollback runs only
            ' while the transaction is still open.
            If Trans IsNot Nothing AndAlso Trans.Connection IsNot Nothing Then Trans.Rollback()
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub btnStatement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatement.Click
        ' The statement opens as an MDI child of frmMain, whatever this form's own parent is.
        frmPayrollStatement.MdiParent = frmMain
        frmPayrollStatement.Show()
        frmPayrollStatement.Activate()
    End Sub

    Private Sub frmPayroll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmPayroll_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' StartPosition is Manual: centred on frmMain, as frmPayrollStatement.
        Me.Left = CInt(Trader.frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7)
        ' This runs on every resize, so the form moves back to the centre of frmMain each time its
        ' size changes.
        Me.Top = CInt(Trader.frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42)
    End Sub
End Class
