Imports System.Data.SqlClient

''' <summary>Whether the SQL Server named by DataSource answers now.</summary>
Public Class CT
    Public Function ServerTest() As Boolean
        Return Answers(clsdbConnect.ConnectionString(DataSource, "master", "sa", SQLPassword))
    End Function

    ''' <summary>Opens a fresh (unpooled) connection, so a stopped server is seen at once.</summary>
    Friend Shared Function Answers(ConnectionString As String) As Boolean
        Try
            Using c As New SqlConnection(ConnectionString & ";Pooling=False")
                c.Open()
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
