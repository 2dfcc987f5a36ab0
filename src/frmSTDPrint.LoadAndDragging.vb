' The form's load handler fills the font pickers from the installed font families, adds two grid
' rows, applies control settings and expands the tree. The drag handlers let the user move a
' control with the mouse. startDrag sets the shared dragging flag and records where the control
' was grabbed, whileDragging shifts the sender by the mouse's movement from that point, and
' endDrag clears the flag, so moves happen only between a press and its release.
Imports System.Security.Cryptography
Imports QRCoder
Imports BarcodeLib
Imports System.Drawing.Imaging

Partial Public Class frmSTDPrint
    Inherits System.Windows.Forms.Form

    Private WithEvents SalesOrderNo As System.Windows.Forms.Label
    Private WithEvents DeliveryNoteNo As System.Windows.Forms.Label
    Private WithEvents FooterLogo As System.Windows.Forms.PictureBox
    Private WithEvents QRPay As System.Windows.Forms.PictureBox
    Private WithEvents gbQRCode As System.Windows.Forms.GroupBox
    Private WithEvents Label16 As System.Windows.Forms.Label
    Private WithEvents txtLink As System.Windows.Forms.TextBox
    Private WithEvents Label12 As System.Windows.Forms.Label
    Private WithEvents txtQRHeight As System.Windows.Forms.TextBox
    Private WithEvents btnUpdateQR As System.Windows.Forms.Button
    Private WithEvents Label13 As System.Windows.Forms.Label
    Private WithEvents Label14 As System.Windows.Forms.Label
    Private WithEvents Label15 As System.Windows.Forms.Label
    Private WithEvents txtQRWidth As System.Windows.Forms.TextBox
    Private WithEvents txtQRY As System.Windows.Forms.TextBox
    Private WithEvents txtQRX As System.Windows.Forms.TextBox
    Private WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents txtItemSize As System.Windows.Forms.TextBox
    Private WithEvents cboItemFont As System.Windows.Forms.ComboBox
    Private WithEvents LPONo As System.Windows.Forms.Label
    Private WithEvents DONo As System.Windows.Forms.Label
    Private WithEvents FNonTaxable As System.Windows.Forms.Label
    Private WithEvents CashAmt As System.Windows.Forms.Label
    Private WithEvents CardAmt As System.Windows.Forms.Label
    Private WithEvents BankAmt As System.Windows.Forms.Label
    Private WithEvents Balance As System.Windows.Forms.Label

    Private Sub frmLaserPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            For Each p As Control In pl.Controls
                If Not (p.TabIndex <> 0 AndAlso p.TabIndex <> 4) OrElse TypeOf p Is PictureBox Then
                    If TypeOf p Is Label OrElse TypeOf p Is PictureBox Then
                    End If
                End If
            Next
            ' Rows.Add with a count adds that many empty rows, here two.
            dgv.Rows.Add(2)
            Ctrl_Settings()
            ' Both combo boxes get one entry per installed family, in the order
            ' FontFamily.Families returns them.
            For Each font As FontFamily In FontFamily.Families
                cboFont.Items.Add(font.Name)
                cboItemFont.Items.Add(font.Name)
            Next
            ' Index 0 needs a non-empty list; cboItemFont is given no selection here.
            cboFont.SelectedIndex = 0
            cboAlignment.SelectedIndex = 0
            tv.ExpandAll()
        Catch ex As Exception
            ' Any failure above is shown as its message, and the remaining load steps are skipped.
            MessageBox.Show(ex.Message)
        End Try

    End Sub
#Region "Drag"
    Private Sub startDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        dragging = True
        ' e.X and e.Y are relative to the control, so this is the grab offset inside it.
        startX = e.X
        startY = e.Y
    End Sub
    Private Sub whileDragging(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim box As Control = sender
        If dragging Then
            ' Grabbed at (10,5) with the mouse now at (14,8), the control moves by (4,3); the grab
            ' point then sits under the mouse again.
            box.Location = New Point(box.Location.X + e.X - startX, box.Location.Y + e.Y - startY)
            ' Repaints the panel at once so the control's old area is redrawn while dragging.
            pl.Update()
        End If
    End Sub
    Private Sub endDrag(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clearing the flag stops later mouse moves without a press from moving the control.
        dragging = False
        Dim box As Control = sender
        If TypeOf box Is Label Then

        End If
    End Sub
#End Region
End Class
