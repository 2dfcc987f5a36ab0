' Sets up the print-layout form when it loads and lets controls be moved with the mouse. Loading
' adds two grid rows, applies control settings, lists every installed font family in both font
' boxes and selects the first font and alignment. The three drag handlers share the dragging flag
' and start point: a press records the pointer, each move shifts the control, and release stops
' it. They have no Handles clause, so they run only for controls they have been attached to.
Imports System.Drawing.Printing
Imports DataTable = System.Data.DataTable
Partial Public Class frmNewSTDPrint
    Inherits System.Windows.Forms.Form

    Private WithEvents SalesOrderNo As Label
    Private WithEvents DeliveryNoteNo As Label
    Private WithEvents FooterLogo As PictureBox
    Private WithEvents QRPay As PictureBox
    Private WithEvents gbQRCode As GroupBox
    Private WithEvents Label16 As Label
    Private WithEvents txtLink As TextBox
    Private WithEvents Label12 As Label
    Private WithEvents txtQRHeight As TextBox
    Private WithEvents btnUpdateQR As Button
    Private WithEvents Label13 As Label
    Private WithEvents Label14 As Label
    Private WithEvents Label15 As Label
    Private WithEvents txtQRWidth As TextBox
    Private WithEvents txtQRY As TextBox
    Private WithEvents txtQRX As TextBox
    Private WithEvents Label11 As Label
    Private WithEvents txtItemSize As TextBox
    Private WithEvents cboItemFont As ComboBox
    Private WithEvents LPONo As Label
    Private WithEvents DONo As Label
    Private WithEvents FNonTaxable As Label


    Private Sub frmLaserPrint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            For Each item As Control In pl.Controls
                If Not (item.TabIndex <> 0 AndAlso item.TabIndex <> 4) OrElse TypeOf item Is PictureBox Then
                    If TypeOf item Is Label OrElse TypeOf item Is PictureBox Then
                    End If
                End If
            Next
            dgv.Rows.Add(2)
            Ctrl_Settings()
            For Each font As FontFamily In FontFamily.Families
                cboFont.Items.Add(font.Name)
                cboItemFont.Items.Add(font.Name)
            Next
            ' Selecting index 0 needs at least one font in the list; otherwise the exception
            ' reaches the catch below and appears as a message box.
            cboFont.SelectedIndex = 0
            cboAlignment.SelectedIndex = 0
            tv.ExpandAll()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub startDrag(sender As Object, e As MouseEventArgs)
        dragging = True
        startX = e.X
        startY = e.Y
    End Sub

    Private Sub whileDragging(sender As Object, e As MouseEventArgs)
        Dim ctl As Control = CType(sender, Control)
        If dragging Then
            ' e.X and e.Y are relative to the control, so each move shifts it by the pointer's
            ' offset from the grab point; with startX 10 and e.X 15 it moves 5 right, which puts
            ' the pointer back at 10.
            ctl.Location = New Point(ctl.Location.X + e.X - startX, ctl.Location.Y + e.Y - startY)
            ' Repaints the panel at once so the control follows the pointer smoothly.
            pl.Update()
        End If
    End Sub

    Private Sub endDrag(sender As Object, e As EventArgs)
        ' With the flag cleared, later mouse moves leave the control in place until the next
        ' press.
        dragging = False
        Dim ctl As Control = CType(sender, Control)
        If TypeOf ctl Is Label Then
        End If

    End Sub
End Class
