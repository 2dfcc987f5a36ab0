
' The data classes against the SQL Server stand-in, on the TPVSETUP and TPVDEMO of the first run
' (TestSetup.vb). The rows written here carry a voucher type of their own and are removed again.
<Collection("Database")>
Public Class DataClassesTests

    Private ReadOnly VchType As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 12)

    Public Sub New()
        DataBaseName = "TPVDEMO"
    End Sub

    Private Function Rows(Sql As String) As Integer
        Return clsdbConnect.GetDataTable(Sql).Rows.Count
    End Function

    Private Function Insert(InvId As Integer, AN As Integer) As String
        Return "INSERT INTO [tblSales] ([InvId],[InvNo],[AN],[VchType],[ParentVoucher]) VALUES (" & InvId & ",'" & AN & "'," & AN & ",'" & VchType & "','Sales')"
    End Function

    ' Login: the company list comes from TPVSETUP through the form's object, and after the
    ' company's own New every call through that same object reads the company database.
    <Fact>
    Public Sub LastNewPicksTheDatabaseForEveryObject()
        Dim obj As New clsdbConnect("TPVSETUP")
        Dim ds As DataSet = obj.ExcuteSelectQuery("SELECT [CompanyCode],[CompanyName] FROM [tblCompany] WHERE [Lock]='False'", False)
        Assert.Contains(ds.Tables(0).Rows.Cast(Of DataRow), Function(r) r("CompanyCode").ToString = "DEMO")
        Dim company As New clsdbConnect("TPVDEMO")
        ds = obj.ExcuteSelectQuery("SELECT [KeyName],[KeyValue] FROM [tblSettings]", False)
        Assert.Contains(ds.Tables(0).Rows.Cast(Of DataRow), Function(r) r("KeyName").ToString = "QtyRound")
    End Sub

    ' Every key is MAX+1 and every voucher number is counted within its own voucher type.
    <Fact>
    Public Sub NextIdAndVoucherNumberPerType()
        Dim obj As New clsdbConnect("")
        Dim id As Integer = obj.GetMaxID("[InvId]", "[tblSales]")
        Dim salesAN As Integer = obj.GetVchID("AN", "tblSales", "Sales")
        Assert.True(id > 0)
        Assert.Equal(1, obj.GetVchID("AN", "tblSales", VchType))
        Try
            obj.ExecuteQuery(Insert(id, 7))
            Assert.Equal(id + 1, obj.GetMaxID("[InvId]", "[tblSales]"))
            Assert.Equal(8, obj.GetVchID("AN", "tblSales", VchType))
            Assert.Equal(salesAN, obj.GetVchID("AN", "tblSales", "Sales"))
        Finally
            obj.ExecuteQuery("DELETE FROM [tblSales] WHERE [VchType]='" & VchType & "'")
        End Try
    End Sub

    ' Saves test for duplicates with SELECT COUNT(*).
    <Fact>
    Public Sub DuplicateWhenCountIsAboveZero()
        Dim obj As New clsdbConnect("")
        Dim sql As String = "SELECT COUNT(*) FROM [tblSales] WHERE [VchType]='" & VchType & "'"
        Assert.False(obj.isDuplicate(sql))
        Try
            obj.ExecuteQuery(Insert(obj.GetMaxID("InvId", "tblSales"), 1))
            Assert.True(obj.isDuplicate(sql))
        Finally
            obj.ExecuteQuery("DELETE FROM [tblSales] WHERE [VchType]='" & VchType & "'")
        End Try
    End Sub

    ' Callers take 0 as failure, so a statement that matches no row answers 0.
    <Fact>
    Public Sub RowsAffectedIsZeroWhenNothingMatches()
        Dim obj As New clsdbConnect("")
        Assert.Equal(0, obj.ExecuteQuery("UPDATE [tblSales] SET [Narration]='x' WHERE [VchType]='" & VchType & "'"))
    End Sub

    ' A save sends all its statements in one batch: one failing statement keeps none of them.
    <Fact>
    Public Sub BatchIsAllOrNothing()
        Dim obj As New clsdbConnect("")
        Dim id As Integer = obj.GetMaxID("InvId", "tblSales")
        Try
            Assert.False(obj.SQLBulkQuery(Insert(id, 1) & vbCrLf & Insert(id + 1, 2) & vbCrLf & "UPDATE [tblNoSuchTable] SET [X]=1" & vbCrLf))
            Assert.Equal(0, Rows("SELECT [InvId] FROM [tblSales] WHERE [VchType]='" & VchType & "'"))
            Assert.True(obj.SP_ExecBulkQuery(Insert(id, 1) & vbNewLine & Insert(id + 1, 2) & vbNewLine))
            Assert.Equal(2, Rows("SELECT [InvId] FROM [tblSales] WHERE [VchType]='" & VchType & "'"))
        Finally
            obj.ExecuteQuery("DELETE FROM [tblSales] WHERE [VchType]='" & VchType & "'")
        End Try
    End Sub

    ' The transaction forms open Trans on cn and send their statements through obj; the next
    ' id inside sees the rows written so far, and a rollback keeps none.
    <Fact>
    Public Sub StatementsJoinTheFormsTransaction()
        Dim obj As New clsdbConnect("")
        Dim id As Integer = obj.GetMaxID("InvId", "tblSales")
        Trans = cn.BeginTransaction()
        Try
            Assert.Equal(1, obj.ExecuteQuery(Insert(id, 1)))
            Assert.Equal(id + 1, obj.GetMaxID("InvId", "tblSales"))
        Finally
            Trans.Rollback()
        End Try
        Assert.Equal(0, Rows("SELECT [InvId] FROM [tblSales] WHERE [VchType]='" & VchType & "'"))
    End Sub

    ' Utilities > Query Analyser sends the text as typed: text SQL Server can't read is refused with
    ' its syntax error, so ExecuteQuery answers 0 (a failure) for it.
    <Fact>
    Public Sub UnreadableTextIsRefused()
        Dim obj As New clsdbConnect("")
        Dim ex As SqlClient.SqlException = Assert.Throws(Of SqlClient.SqlException)(Sub() clsdbConnect.Command(cn, "SELEC * FRM tblBatch").ExecuteNonQuery())
        Assert.Equal("Incorrect syntax near 'SELEC'.", ex.Errors(0).Message)
        Assert.Equal(0, obj.ExecuteQuery("SELEC * FRM tblBatch"))
    End Sub

End Class
