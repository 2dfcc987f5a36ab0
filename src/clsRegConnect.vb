''' <summary>
''' The connection to the registration (licence) server behind the global SQLReg. Its server is
''' the registry setting Register\Server; with none set there is no server to ask, so ServerTest
''' is False, GetDataTable has no rows and Execute answers 0.
''' </summary>
Public Class clsRegConnect
    Inherits clsServerConnect

    Public Sub New()
        MyBase.New(RegConnectionString())
    End Sub

    Private Shared Function RegConnectionString() As String
        Dim Server As String = GetRegValue("Register", "Server")
        If Server = "" Then Return ""
        Return clsdbConnect.ConnectionString(Server, "", "sa", SQLPassword)
    End Function

    Public Function ServerTest() As Boolean
        Dim cs As String = RegConnectionString()
        Return cs <> "" AndAlso CT.Answers(cs)
    End Function

    ''' <summary>1 when the server holds an active registration for this machine, 2 when it does not, 0 when it cannot tell.</summary>
    Public Function GetRegStatus() As Integer
        Dim AuthCode As String = If(Role = "ONLINE" And ServerModel.ToUpper = "SERVER", ClientID, Key.Register.GetAuthenticationCode)
        Try
            Dim n As Integer = CInt(clsdbConnect.Command(Con, "SELECT COUNT(*) FROM [tblRegister] WHERE [AuthCode]=@p0 AND [Active]='True'", AuthCode).ExecuteScalar())
            Return If(n > 0, 1, 2)
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Class
