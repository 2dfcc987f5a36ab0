Imports System.IO
Public Class frmServer

    Private Sub frmServer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboModel.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Writes ServerName.ini (data source, then server model) and reads it back through
    ''' SetDataSource, so StartUp goes on as if the file had been there.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If txtServer.Text.Trim = "" Then
            MsgBox("You should enter SQL Server")
            Exit Sub
        End If
        Dim IniPath As String = Application.StartupPath & "\Resources\ServerName.ini"
        Dim SW As New StreamWriter(IniPath)
        SW.WriteLine(txtServer.Text.Trim)
        SW.WriteLine(cboModel.Text)
        SW.Close()
        SetDataSource(IniPath)
        Me.Close()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        End
    End Sub

    Private Sub SF_KeyDown(sender As Object, e As KeyEventArgs) Handles txtServer.KeyDown, cboModel.KeyDown
        SetFocus(e)
    End Sub
End Class
