''' <summary>
''' Fills the title and labels with the assembly's product name, version and company name on load,
''' and OK closes the window.
''' </summary>
Public Class frmAboutBox

    Private Sub frmAboutBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.ProductName
        lblProductName.Text = My.Application.Info.ProductName
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString
        lblCompanyName.Text = My.Application.Info.CompanyName
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
