''' <summary>
''' Product info: the product and version as the status bar shows them, and the licence the main
''' window found in tblRegister when it opened (frmMain.FormLoadAndMenus.vb): registered, with its key, or trial.
''' </summary>
Public Class frmProductInfo

    Private Sub frmProductInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblProduct.Text = Role & " VAT " & My.Application.Info.Version.ToString
        lblLicence.Text = "Trial"
        If IsRegistered Then lblLicence.Text = "Registered : " & LicenseKey
    End Sub

    Private Sub frmProductInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
