Imports System.Data.SqlClient

''' <summary>
''' SQL Server access to one database. All instances share the global connection cn: each New
''' points it at its database ("" is the logged-in company, DataBaseName), and every later call,
''' through any instance or through none, goes to the database of the last New. Commands join
''' the transaction the forms open with Trans = cn.BeginTransaction. Errors are not raised: the
''' methods answer 0, False, Nothing or an empty table.
''' </summary>
Public Class clsdbConnect
    Private Shared CurrentDB As String
    ' Background workers read through the global SQL while the forms use cn.
    Private Shared ReadOnly Lock As New Object

    Public Sub New(Optional DBName As String = "")
        If DBName = "" Then DBName = DataBaseName
        SyncLock Lock
            ' The same database keeps the open connection and any transaction on it.
            If cn IsNot Nothing AndAlso String.Equals(CurrentDB, DBName, StringComparison.OrdinalIgnoreCase) Then Return
            If cn IsNot Nothing Then cn.Close()
            CurrentDB = DBName
            cn = New SqlConnection(ConnectionString(DataSource, DBName, "sa", SQLPassword))
            Try
                cn.Open()
            Catch ex As Exception
            End Try
        End SyncLock
    End Sub

    Friend Shared Function ConnectionString(Server As String, Database As String, User As String, Pwd As String) As String
        Return New SqlConnectionStringBuilder With {.DataSource = Server, .InitialCatalog = If(Database, ""), .UserID = User, .Password = Pwd, .Encrypt = False}.ConnectionString
    End Function

    ''' <summary>A command on Con, opened if need be, in Trans when Trans is on Con; Values become @p0, @p1...</summary>
    Friend Shared Function Command(Con As SqlConnection, Sql As String, ParamArray Values() As Object) As SqlCommand
        If Con.State <> ConnectionState.Open Then Con.Close() : Con.Open()
        Dim cmd As New SqlCommand(Sql, Con)
        If Trans IsNot Nothing AndAlso Trans.Connection Is Con Then cmd.Transaction = Trans
        For i As Integer = 0 To Values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, Values(i))
        Next
        Return cmd
    End Function

    ''' <summary>Rows affected; 0 on error.</summary>
    Private Shared Function NonQuery(Sql As String, ParamArray Values() As Object) As Integer
        SyncLock Lock
            Try
                Return Command(cn, Sql, Values).ExecuteNonQuery()
            Catch ex As Exception
                Return 0
            End Try
        End SyncLock
    End Function

    ''' <summary>First column of the first row; Nothing when there is no row or on error.</summary>
    Private Shared Function Scalar(Sql As String, ParamArray Values() As Object) As Object
        SyncLock Lock
            Try
                Return Command(cn, Sql, Values).ExecuteScalar()
            Catch ex As Exception
                Return Nothing
            End Try
        End SyncLock
    End Function

    ''' <summary>All statements in one transaction: True when all ran, else nothing is kept.</summary>
    Private Shared Function Batch(Sql As String, ParamArray Values() As Object) As Boolean
        SyncLock Lock
            Try
                Dim cmd As SqlCommand = Command(cn, Sql, Values)
                Using tx As SqlTransaction = cn.BeginTransaction()
                    cmd.Transaction = tx
                    cmd.ExecuteNonQuery()
                    tx.Commit()
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End SyncLock
    End Function

    Private Shared Function Number(Value As Object) As Double
        If Value Is Nothing OrElse IsDBNull(Value) Then Return 0
        Return CDbl(Value)
    End Function

    ''' <summary>MAX + 1 (1 for no rows); 0 on error.</summary>
    Private Shared Function NextID(Sql As String, ParamArray Values() As Object) As Integer
        Dim v As Object = Scalar(Sql, Values)
        If v Is Nothing Then Return 0
        Return CInt(Number(v)) + 1
    End Function

    Public Shared Function ExecuteQuery(Sql As String) As Integer
        Return NonQuery(Sql)
    End Function

    Public Shared Function Execute(Sql As String, Flag As Boolean) As Integer
        Return NonQuery(Sql)
    End Function

    Public Shared Function Execute1(Sql As String, Flag As Boolean) As Integer
        Return NonQuery(Sql)
    End Function

    ''' <summary>One table per SELECT in Sql.</summary>
    Public Shared Function ExcuteSelectQuery(Sql As String, Flag As Boolean) As DataSet
        Dim ds As New DataSet
        SyncLock Lock
            Try
                Using da As New SqlDataAdapter(Command(cn, Sql))
                    da.Fill(ds)
                End Using
            Catch ex As Exception
            End Try
        End SyncLock
        Return ds
    End Function

    Public Shared Function GetDataTable(Sql As String, Optional Flag As Boolean = False) As DataTable
        Dim ds As DataSet = ExcuteSelectQuery(Sql, Flag)
        If ds.Tables.Count = 0 Then Return New DataTable
        Return ds.Tables(0)
    End Function

    Public Shared Function GetMaxID(Field As String, Table As String) As Integer
        Return NextID("SELECT MAX(" & Field & ") FROM " & Table)
    End Function

    ''' <summary>Next voucher number (AN) of VchType; "" numbers the whole table.</summary>
    Public Shared Function GetVchID(Field As String, Table As String, VchType As String) As Integer
        If VchType = "" Then Return GetMaxID(Field, Table)
        Return NextID("SELECT MAX(" & Field & ") FROM " & Table & " WHERE [VchType]=@p0", VchType)
    End Function

    Public Shared Function GetBatchID(Field As String, Table As String, BatchType As String) As Integer
        Return NextID("SELECT MAX(" & Field & ") FROM " & Table & " WHERE [BatchType]=@p0", BatchType)
    End Function

    ''' <summary>The order of the parent voucher's group, so a new type is listed with it.</summary>
    Public Shared Function GetPVchID(Field As String, Table As String, ParentVoucher As String) As Integer
        Return CInt(Number(Scalar("SELECT MAX(" & Field & ") FROM " & Table & " WHERE [ParentVoucher]=@p0", ParentVoucher)))
    End Function

    Public Shared Function GetLastID(Field As String, Table As String) As Integer
        Return CInt(Number(Scalar("SELECT MAX(" & Field & ") FROM " & Table)))
    End Function

    Public Shared Function GetID(Sql As String) As Integer
        Return CInt(Number(Scalar(Sql)))
    End Function

    Public Shared Function GetCount(Sql As String) As Integer
        Return CInt(Number(Scalar(Sql)))
    End Function

    Public Shared Function getLedgerID(LedgerName As String) As Integer
        Return CInt(Number(Scalar("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]=@p0", LedgerName)))
    End Function

    Public Shared Function GetAmount(Sql As String) As Double
        Return Number(Scalar(Sql))
    End Function

    Public Shared Function QOH(Sql As String) As Double
        Return Number(Scalar(Sql))
    End Function

    ''' <summary>The scalar, with NULL as Nothing so that Val takes it as 0.</summary>
    Public Shared Function GetValue(Sql As String, ParamArray Values() As Object) As Object
        Dim v As Object = Scalar(Sql, Values)
        If IsDBNull(v) Then Return Nothing
        Return v
    End Function

    Public Shared Function GetParentVoucher(VchType As String) As String
        Dim v As Object = Scalar("SELECT [ParentVoucher] FROM [tblVchType] WHERE [VchType]=@p0", VchType)
        If v Is Nothing Then Return ""
        Return v.ToString
    End Function

    ''' <summary>Sql is a SELECT COUNT(*): True when the count is above 0.</summary>
    Public Shared Function isDuplicate(Sql As String) As Boolean
        Return Number(Scalar(Sql)) > 0
    End Function

    Public Shared Function isExist(Sql As String) As Boolean
        Return Scalar(Sql) IsNot Nothing
    End Function

    Public Shared Function isBatchDuplicate(Sql As String) As Boolean
        Return isExist(Sql)
    End Function

    ''' <summary>The number of batches with this code.</summary>
    Public Shared Function isBatchExist(BatchCode As String) As Integer
        Return CInt(Number(Scalar("SELECT COUNT(*) FROM [tblBatch] WHERE [BatchCode]=@p0", BatchCode)))
    End Function

    Public Shared Function SQLBulkQuery(Sql As String) As Boolean
        Return Batch(Sql)
    End Function

    Public Shared Function SQLSingleQuery(Sql As String) As Boolean
        Return Batch(Sql)
    End Function

    Public Shared Function SP_Execute(Sql As String) As Boolean
        Return Batch(Sql)
    End Function

    Public Shared Function SP_ExecBulkQuery(Sql As String) As Boolean
        Return Batch(Sql)
    End Function

    ''' <summary>Keeps one compressed print template per voucher type and scheme (read by GetPrintScheme).</summary>
    Public Shared Sub SP_PrintScheme(VchType As String, Scheme As String, Template As Byte())
        Batch("DELETE FROM [tblPrintScheme] WHERE [VchType]=@p0 AND [Scheme]=@p1" & vbCrLf &
              "INSERT INTO [tblPrintScheme] ([VchType],[Scheme],[Template]) VALUES (@p0,@p1,@p2)", VchType, Scheme, Template)
    End Sub

    ''' <summary>The audit log shown by frmLogWindow.</summary>
    Public Shared Sub Log(Action As String, Detail As String)
        NonQuery("INSERT INTO [tblLog] ([LogDate],[UserName],[Action],[Description]) VALUES (@p0,@p1,@p2,@p3)", Now, UserName, Action, Detail)
    End Sub

    Public Shared Sub CloseConnection()
        SyncLock Lock
            cn.Close()
        End SyncLock
    End Sub
End Class
