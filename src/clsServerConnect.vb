Imports System.Data.SqlClient

''' <summary>
''' The server-level connection (master), for RESTORE, BACKUP, ALTER/DROP DATABASE, sys.databases
''' and three-part names. Each instance has its own connection. Errors answer 0 or an empty table.
''' </summary>
Public Class clsServerConnect
    ''' <summary>
    ''' This connection is separate from clsdbConnect's shared cn, so a command here joins Trans
    ''' only when Trans was begun on this connection.
    ''' </summary>
    Protected Con As SqlConnection

    Public Sub New()
        ' With no arguments, the connection is to master on DataSource as sa.
        Me.New(clsdbConnect.ConnectionString(DataSource, "master", "sa", SQLPassword))
    End Sub

    Protected Sub New(ConnectionString As String)
        Con = New SqlConnection(ConnectionString)
    End Sub

    Public Function ExecuteQuery(Sql As String) As Integer
        Try
            ' Command opens Con when it is not open, and it then stays open until CloseConnection.
            Return clsdbConnect.Command(Con, Sql).ExecuteNonQuery()
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function Execute(Sql As String, Flag As Boolean) As Integer
        ' Flag is ignored.
        Return ExecuteQuery(Sql)
    End Function

    Public Function GetDataTable(Sql As String) As DataTable
        Dim dt As New DataTable
        Try
            Using da As New SqlDataAdapter(clsdbConnect.Command(Con, Sql))
                da.Fill(dt)
            End Using
        Catch ex As Exception
        End Try
        Return dt
    End Function

    Public Function GetID(Sql As String) As Integer
        Try
            ' No row, NULL, or a value that CInt cannot convert all answer 0, which cannot be told
            ' apart from a real 0.
            Return CInt(clsdbConnect.Command(Con, Sql).ExecuteScalar())
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Sub CloseConnection()
        ' Later calls reopen the connection through Command.
        Con.Close()
    End Sub
End Class
