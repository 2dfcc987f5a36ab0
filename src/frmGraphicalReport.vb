''' <summary>
''' Collects a voucher choice and a date range for a graphical report, then hands off to GPShow. The
''' Show button checks the GraphicalReport permission before calling it, and F5 calls it directly.
''' On load, the date pickers default to the financial-year bounds FyStartDate and FyEndDate, and
''' the first voucher item is selected. Escape closes the form, and resizing centres it over
''' frmMain.
''' </summary>
Public Class frmGraphicalReport


    Private Sub frmGraphicalReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        If e.KeyCode = Keys.F5 Then
            GPShow()
        End If
    End Sub

    Private Sub frmGraphicalReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Selecting index 0 assumes cboVch already holds at least one item.
        cboVch.SelectedIndex = 0
        dtpFrom.Value = FyStartDate
        dtpTo.Value = FyEndDate
    End Sub

    Private Sub frmGraphicalReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Repositioning is skipped while minimized. Otherwise, with a 1200x800 frmMain and a
        ' 600x400 form, Left = 600 - 300 - 60 = 240 and Top = 400 - 200 - 45 = 155.
        If Me.WindowState <> FormWindowState.Minimized Then
            Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 60
            Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 45
        End If
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click

        ' Level 0 is the permission passed for this report; when the check fails, nothing is
        ' shown.
        If CheckPermission("GraphicalReport", 0) = False Then
            Exit Sub
        End If

        GPShow()
    End Sub

    Sub GPShow()

    End Sub

    Private Sub lblFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFrom.Click

    End Sub

    Private Sub dtpFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged

    End Sub

    Private Sub dtpTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpTo.ValueChanged

    End Sub

    Private Sub lblTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTo.Click

    End Sub

    Private Sub cboVch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVch.SelectedIndexChanged

    End Sub

    Private Sub frmGraphicalReport_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
