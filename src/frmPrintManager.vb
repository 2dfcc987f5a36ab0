''' <summary>
''' Print manager: the print layouts stored for each voucher type (tblPrintScheme), those the print
''' designers save through SP_PrintScheme and the voucher forms write out again where a machine
''' lacks the layout file.
''' </summary>
Public Class frmPrintManager
    Dim obj As New clsdbConnect("")

    Private Sub frmPrintManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        grd.DataSource = obj.GetDataTable("SELECT [VchType],[Scheme] FROM [tblPrintScheme] ORDER BY [VchType],[Scheme]", False)
        grd.Column(1).Width = 200
        grd.Column(2).Width = 200
    End Sub

    Private Sub frmPrintManager_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
