''' <summary>
''' Edits the description of one bill row (F4 on frmSales' description column). OK writes it back
''' to the caller's grid; Escape leaves the row as it was.
''' </summary>
Public Class frmDescription
    Dim frm As Object
    Dim Row As Integer

    Public Sub LoadWindow(ByVal _frm As Object, ByVal _Row As Integer)
        frm = _frm
        Row = _Row
        txtDescription.Text = frm.grd.Cell(Row, frm.Des).Text
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        frm.grd.Cell(Row, frm.Des).Text = txtDescription.Text
        Me.Close()
    End Sub

    Private Sub frmDescription_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
