' Sends print and preview requests to a print form chosen by the print scheme combo text. It also
' saves the form's print, salesman and counter choices to registry values between sessions. Print
' checks the voucher print permission first, while preview does not. SaveWindow writes the
' settings when the form closes and GetWindow reads them back, so both must use the same key and
' value names.
Imports System.Data.SqlClient
Partial Public Class frmCashCounter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Scheme text that matches none of the names tested here produces no preview and no message.
    ''' </summary>
    Sub PrintPreview()
        If cboPrintScheme.Text = "STANDARD" Then
            Dim PrintWindow As New frmSTDPrint
            PrintWindow.LoadWindow(Me, "STANDARD", "")
            PrintWindow.PrintPreview()
            ' DoEvents lets pending window messages run before the print form is disposed.
            Application.DoEvents()
            PrintWindow.Dispose()
        End If
        If cboPrintScheme.Text = "Thermal Print" Then
            Dim PrintWindow As New frmRollPrint
            PrintWindow.LoadWindow(Me, "ThermalWSPrint", "")
            PrintWindow.PrintPreview()
            Application.DoEvents()
            PrintWindow.Dispose()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            MsgBox("Line Print has no Preview available")
        End If

    End Sub
    Sub Print()
        ' If the current voucher type lacks print permission, nothing is printed and no print form
        ' is created.
        If Not CheckPermission(VchType, PermissionModule.PrintVoucher) Then Exit Sub
        If cboPrintScheme.Text = "STANDARD" Then
            Dim PrintWindow As New frmSTDPrint
            PrintWindow.LoadWindow(Me, "STANDARD", "")
            PrintWindow.Print()
            Application.DoEvents()
            PrintWindow.Dispose()
        End If
        If cboPrintScheme.Text = "Thermal Print" Then
            Dim PrintWindow As New frmRollPrint
            PrintWindow.LoadWindow(Me, "ThermalWSPrint", "")
            PrintWindow.Print()
            Application.DoEvents()
            PrintWindow.Dispose()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            ' Line print passes only this form to LoadWindow, with no scheme name or extra
            ' argument.
            Dim PrintWindow As New frmLinePrint
            PrintWindow.LoadWindow(Me)
            PrintWindow.Print()
            Application.DoEvents()
            PrintWindow.Dispose()
        End If
    End Sub

    Private Sub PrintPreviewToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    ''' <summary>
    ''' Auto print, preview and printer are keyed per voucher type, salesman per company code, and
    ''' counter under one shared key. Any exception is swallowed, so a failed write does not stop
    ''' the form from closing.
    ''' </summary>
    Sub SaveWindow()
        Try
            SetRegValue("SalesWindow_" & VchType, "AutoPrint", chkAutoPrint.Checked)
            SetRegValue("SalesWindow_" & VchType, "PrintPreview", chkPrintPreview.Checked)
            SetRegValue("SalesWindow_" & VchType, "Printer", [cboPrinter].Text)
            SetRegValue("SalesWindow_" & GCompanyCode, "SalesMan", [cboSalesMan].Text)
            SetRegValue("SalesWindow", "Counter", cboCounter.Text)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' An empty stored value leaves the control as it is. The AutoPrint and PrintPreview strings
    ''' are converted implicitly to Boolean, and a failed conversion jumps to the Catch, skipping
    ''' every setting after it.
    ''' </summary>
    Sub GetWindow()
        Dim strVal As String = ""
        Try
            strVal = GetRegValue("SalesWindow_" & VchType, "AutoPrint")
            If strVal <> "" Then chkAutoPrint.Checked = strVal
            strVal = GetRegValue("SalesWindow_" & VchType, "PrintPreview")
            If strVal <> "" Then chkPrintPreview.Checked = strVal
            strVal = GetRegValue("SalesWindow_" & VchType, "Printer")
            If strVal <> "" Then cboPrinter.Text = strVal
            strVal = GetRegValue("SalesWindow_" & GCompanyCode, "SalesMan")
            If strVal <> "" Then [cboSalesMan].Text = strVal
            strVal = GetRegValue("SalesWindow", "Counter")
            If strVal <> "" Then [cboCounter].Text = strVal

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmCashCounter_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only when grdSUM has more than two rows and the form is not in edit
        ' mode. Answering No cancels the close and skips SaveWindow.
        If grdSUM.Rows > 2 And EditMode = False Then
            If MessageBox.Show("do you want to close this window", "Cash Counter", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        SaveWindow()
    End Sub
End Class
