Imports System.Data.SqlClient

''' <summary>
''' Log window: the audit lines that clsdbConnect.Log writes (tblLog) on the chosen days, in the
''' order they were written.
''' </summary>
Public Class frmLogWindow
    Dim obj As New clsdbConnect("")

    Private Sub frmLogWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        btnShow_Click(sender, e)
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Try
            Dim dt As New DataTable
            ' The To date runs to 23:59:59 so that BETWEEN takes the whole last day.
            Using da As New SqlDataAdapter(clsdbConnect.Command(cn, "SELECT [LogDate] AS [Date],[UserName] AS [User],[Action],[Description] FROM [tblLog] WHERE [LogDate] BETWEEN @p0 AND @p1 ORDER BY [LogId]", dtpFrom.Value.Date, dtpTo.Value.Date.AddDays(1).AddSeconds(-1)))
                da.Fill(dt)
            End Using
            grd.DataSource = dt
            grd.Column(1).Width = 140
            grd.Column(4).Width = 600
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmLogWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub
End Class
