
' Windows > Payroll: the payroll voucher (frmPayroll) entered and saved as a user does, against the
' SQL Server stand-in (the DEMO company after the admin login), and the statement it opens. The
' employees carry a token of their own; they and their payroll lines are removed again.
<Collection("Database")>
Public Class PayrollJobsTests
    Implements IDisposable

    Private ReadOnly Token As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
    Private ReadOnly obj As New clsdbConnect("")
    Private ReadOnly Main As frmMain = Global.Trader.My.MyProject.Forms.frmMain

    Public Sub Dispose() Implements IDisposable.Dispose
        FirstRun.Messages(Sub() Main.MdiChildren.Where(Function(f) TypeOf f Is frmPayroll Or TypeOf f Is frmPayrollStatement).ToList.ForEach(Sub(f) f.Close()))
        For Each t As String In {"[tblPayrollVoucher] WHERE [VchId] IN (SELECT [VchId] FROM [tblPayroll] WHERE [EmpName] LIKE @p0)", "[tblPayroll] WHERE [EmpName] LIKE @p0", "[tblEmployeeMaster] WHERE [EmpCode] LIKE @p0"}
            clsdbConnect.Command(cn, "DELETE FROM " & t, Token & "%").ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>A new active employee named and coded Token &amp; Suffix; answers its id.</summary>
    Private Function Employee(Suffix As String, Salary As Double) As Integer
        Dim Id As Integer = obj.GetMaxID("[EmpID]", "[tblEmployeeMaster]")
        clsdbConnect.Command(cn, "INSERT INTO [tblEmployeeMaster] ([EmpID],[EmpCode],[EmpName],[Designation],[Salary],[CommissionPer],[Target],[Active]) VALUES (@p0,@p1,@p1,'',@p2,0,0,'True')", Id, Token & Suffix, Salary).ExecuteNonQuery()
        Return Id
    End Function

    ''' <summary>Windows > Payroll, as the menu opens it.</summary>
    Private Function Payroll() As frmPayroll
        Assert.Equal(0, FirstRun.Messages(AddressOf Main.PayrollToolStripMenuItem.PerformClick))
        Return Main.MdiChildren.OfType(Of frmPayroll).Single
    End Function

    ''' <summary>The grid row of the employee named Name.</summary>
    Private Shared Function RowOf(g As FlexCell.Grid, Name As String) As Integer
        Return Enumerable.Range(1, g.Rows - 1).Single(Function(r) g.Cell(r, frmPayroll.ENa).Text = Name)
    End Function

    ''' <summary>Types the month's working days, incentive, allowance, extra leave and advance into Row.</summary>
    Private Shared Sub Typed(g As FlexCell.Grid, Row As Integer, ParamArray Texts() As String)
        For i As Integer = 0 To Texts.Length - 1
            g.Cell(Row, frmPayroll.Day + i).SetFocus()
            g.Cell(Row, frmPayroll.Day + i).Text = Texts(i)
        Next
    End Sub

    ' Two employees (3000 and 2000): one voucher dated today with a line each, as typed, the
    ' deduction for extra leave (Salary / WorkingDays x ExtraLeave) and the balance worked out;
    ' the statement the window opens lists both lines.
    <Fact>
    Public Sub PayrollSavesOneVoucherWithALineForEachEmployee()
        Dim A As Integer = Employee("A", 3000), B As Integer = Employee("B", 2000)
        Dim f As frmPayroll = Payroll()
        f.dtpDate.Value = Date.Today
        Assert.Equal("3000", f.grd.Cell(RowOf(f.grd, Token & "A"), frmPayroll.Sal).Text)
        Typed(f.grd, RowOf(f.grd, Token & "A"), "30", "100", "50", "2", "500")
        Typed(f.grd, RowOf(f.grd, Token & "B"), "25", "0", "0", "1", "100")
        Assert.Equal(0, FirstRun.Messages(AddressOf f.btnSave.PerformClick))
        Dim Lines As New List(Of String), VchIds As New List(Of Integer)
        Using dr As SqlClient.SqlDataReader = clsdbConnect.Command(cn, "SELECT [VchId],[EmpID],[EmpName],[Salary],[WorkingDays],[Incentive],[Allowance],[ExtraLeave],[SalaryAdvance],[DeductedSalary],[BalanceSalary] FROM [tblPayroll] WHERE [EmpName] LIKE @p0 ORDER BY [SlNo]", Token & "%").ExecuteReader()
            While dr.Read()
                VchIds.Add(CInt(dr("VchId")))
                Lines.Add(String.Join(" ", Enumerable.Range(1, dr.FieldCount - 1).Select(Function(i) dr(i).ToString)))
            End While
        End Using
        Assert.Equal({A & " " & Token & "A 3000 30 100 50 2 500 200 2450", B & " " & Token & "B 2000 25 0 0 1 100 80 1820"}, Lines)
        Dim VchId As Integer = VchIds.Distinct.Single
        Assert.Equal(1, CInt(clsdbConnect.Command(cn, "SELECT COUNT(*) FROM [tblPayrollVoucher] WHERE [VchId]=@p0", VchId).ExecuteScalar()))
        Assert.Equal(Date.Today, CDate(clsdbConnect.Command(cn, "SELECT [VchDate] FROM [tblPayrollVoucher] WHERE [VchId]=@p0", VchId).ExecuteScalar()))
        Assert.Equal(0, FirstRun.Messages(AddressOf f.btnStatement.PerformClick))
        Dim s As frmPayrollStatement = Main.MdiChildren.OfType(Of frmPayrollStatement).Single
        Assert.Equal(0, FirstRun.Messages(AddressOf s.btnShow.PerformClick))
        Dim Listed = Enumerable.Range(1, s.grd.Rows - 1).Where(Function(r) s.grd.Cell(r, frmPayrollStatement.ENa).Text.StartsWith(Token)).Select(Function(r) s.grd.Cell(r, frmPayrollStatement.ENa).Text & " " & s.grd.Cell(r, frmPayrollStatement.BSal).Text)
        Assert.Equal({Token & "A 2450", Token & "B 1820"}, Listed)
    End Sub

    ' F8 takes the employee out of the payroll; Save with no employee lines is refused with a
    ' message and writes no voucher.
    <Fact>
    Public Sub SaveWithNoEmployeeLinesIsRefused()
        Employee("A", 1000)
        Dim f As frmPayroll = Payroll()
        For i As Integer = 2 To f.grd.Rows
            f.grd.Cell(1, frmPayroll.ENa).SetFocus()
            Raise(f.grd, "OnKeyDown", New KeyEventArgs(Keys.F8))
        Next
        Dim Before As Integer = obj.GetMaxID("[VchId]", "[tblPayrollVoucher]")
        Assert.Equal(1, FirstRun.Messages(AddressOf f.btnSave.PerformClick))
        Assert.Equal(Before, obj.GetMaxID("[VchId]", "[tblPayrollVoucher]"))
    End Sub
End Class
