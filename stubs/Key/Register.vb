' Stand-in for the licence library Key: only what the program calls. It always refuses, so the
' program stays in its trial mode; it makes no activation code.
Imports System.Security.Cryptography
Imports System.Text

Namespace Key

    Public Class Register

        ' This machine's code: a hash of the machine name, shown to the user and kept as AuthCode.
        Public Shared Function GetAuthenticationCode() As String
            Dim h As Byte() = SHA1.Create().ComputeHash(Encoding.UTF8.GetBytes(Environment.MachineName.ToUpper))
            Return BitConverter.ToString(h, 0, 8).Replace("-", "")
        End Function

        Public Shared Function Activate(PKey As String, SKey As String, ActivationCode As String, AuthCode As String) As Boolean
            Return False
        End Function

        Public Shared Function GetActivationCode(PKey As String, SKey As String, AuthCode As String, Secret As String) As String
            Return ""
        End Function

    End Class

End Namespace
