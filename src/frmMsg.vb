Imports System.Web

''' <summary>
''' Message: a WhatsApp message to a party that has a mobile number (tblLedger), sent as the job
''' card sends its bill message (frmJobCard.WhatsApp): wa.me opened in the browser, with the 91
''' prefix put before the number.
''' </summary>
Public Class frmMsg
    Dim obj As New clsdbConnect("")

    Private Sub frmMsg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FillItemData(cboParty, "SELECT [MobileNo],[LedgerName] FROM [tblLedger] WHERE [MobileNo]<>'' ORDER BY [LedgerName]", False)
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        If cboParty.SelectedItem Is Nothing Or txtMessage.Text.Trim = "" Then Exit Sub
        Dim strUrl As String = String.Format("https://wa.me/91{0}?text={1}", CType(cboParty.SelectedItem, ValueDescriptionPair).Value, HttpUtility.UrlEncode(txtMessage.Text))
        Try
            Process.Start(New ProcessStartInfo("chrome.exe", strUrl) With {.UseShellExecute = True})
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmMsg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
