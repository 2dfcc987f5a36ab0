''' <summary>The connection to the live server of the settings TSLServerName, TSLUserName and TSLPassword (database VATLive).</summary>
Public Class clsLive
    Inherits clsServerConnect

    Public Sub New()
        MyBase.New(clsdbConnect.ConnectionString(GTSLServerName, "VATLive", GTSLUserName, GTSLPassword))
    End Sub
End Class
