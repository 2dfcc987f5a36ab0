' Sets up the roll-print layout designer form and lets the user move and inspect its controls with
' the mouse. Loading fills the font pickers and expands the tree, resizing keeps the form centred
' over the main window, and F2 or Escape saves or closes it. The three drag handlers share the
' dragging flag and start offsets, so a press must come before moves take effect and a release
' stops them. Clicking a label copies its text, font and geometry into the editor fields and
' records it as the current control.
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Partial Public Class frmRollPrint
    Inherits System.Windows.Forms.Form

    Private WithEvents Savings As Label
    Private WithEvents Roundoff As Label
    Private WithEvents Discount As Label
    Private WithEvents OtherExpense As Label
    Private WithEvents CardAmt As Label
    Private WithEvents btnPageUpdate As Button
    Private WithEvents Label4 As Label
    Private WithEvents txtItemWidth As TextBox
    Private WithEvents Label3 As Label
    Private WithEvents chkItemLine2 As CheckBox
    Private WithEvents txtItemSize As TextBox
    Private WithEvents cboItemFont As ComboBox
    Private WithEvents CheckBox1 As CheckBox
    Private WithEvents Time As Label
    Private WithEvents User As Label
    Private WithEvents UPIAmt As Label
    Private WithEvents FAmount As Label
    Private WithEvents FNetAmt As Label
    Private WithEvents FGrossAmt As Label
    Private WithEvents FTaxable As Label
    Private WithEvents Note2 As Label
    Private WithEvents Note1 As Label
    Private WithEvents Note4 As Label
    Private WithEvents Note3 As Label
    Private WithEvents FTaxAmt As Label
    Private WithEvents PartyTaxRegNo As Label
    Private WithEvents PartyAddress As Label
    Private WithEvents PartyMobileNo As Label
    Private WithEvents Outstanding As Label
    Private WithEvents chkDescriptionASLine2 As CheckBox
    Private WithEvents BillAmtInArabic As Label
    Private WithEvents chkCashDrawer As CheckBox
    Private WithEvents chkDoubleHeaderHeight As CheckBox
    Private WithEvents ItemDiscount As Label
    Private WithEvents QRCode As PictureBox
    Private WithEvents gbBox As GroupBox
    Private WithEvents Label6 As Label
    Private WithEvents txtHeight3 As TextBox
    Private WithEvents btnUpdate3 As Button
    Private WithEvents Label7 As Label
    Private WithEvents Label8 As Label
    Private WithEvents Label9 As Label
    Private WithEvents txtWidth3 As TextBox
    Private WithEvents txtY3 As TextBox
    Private WithEvents txtX3 As TextBox
    Private WithEvents InvDateArab As Label
    Private WithEvents InvNoArab As Label
    Private WithEvents TimeArab As Label

    Private Sub frmRollPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failure stops the remaining setup steps and is reported in a message box instead of
        ' aborting the load.
        Try
            For Each ctl As Control In pl.Controls
                If Not (ctl.TabIndex <> 0 AndAlso ctl.TabIndex <> 4) OrElse TypeOf ctl Is PictureBox Then
                    If TypeOf ctl Is Label OrElse TypeOf ctl Is PictureBox Then
                    End If
                End If
            Next

            Ctrl_Settings()

            ' Both font lists receive the same installed families in the same order, so an index
            ' names the same family in either; only cboFont gets a default selection afterwards.
            For Each ff In FontFamily.Families
                cboFont.Items.Add(ff.Name)
                cboItemFont.Items.Add(ff.Name)
            Next
            cboFont.SelectedIndex = 0
            cboAlignment.SelectedIndex = 0
            tv.ExpandAll()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub frmRollPrint_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The halved sizes give a value that is converted to an integer on assignment; for
        ' example, a 1000-wide main window and a 400-wide form give 500 - 200 - 7 = 293.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 45
    End Sub
    Private Sub frmRollPrint_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            Save()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Mouse coordinates are relative to the pressed control, so the press point inside it is kept
    ''' as the reference for later moves.
    ''' </summary>
    Private Sub startDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        dragging = True
        startX = e.X : startY = e.Y
    End Sub

    Private Sub whileDragging(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim ctl As Control = CType(sender, Control)
        If dragging Then
            ' Shifting the location by the pointer's offset from the press point keeps that point
            ' under the cursor; with startX 10, e.X 15 and Location.X 100, the control moves to
            ' 105.
            ctl.Location = New Point( _
                              ctl.Location.X + e.X - startX, _
                              ctl.Location.Y + e.Y - startY)
            ' Repaints the panel at once so the control follows the pointer smoothly.
            pl.Update()
        End If
    End Sub

    Private Sub endDrag(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clearing the flag makes later mouse moves leave the control in place until the next
        ' press.
        dragging = False
    End Sub

    Private Sub Ctrl_Click(sender As Object, e As EventArgs)
        Dim clickedCtrl As Control = CType(sender, Control)
        ' Only labels fill the editor fields and switch to the control group box; other controls
        ' leave the panels as they were.
        If TypeOf clickedCtrl Is Label Then
            Dim lbl As Label = CType(sender, Label)
            txtCaption.Text = lbl.Text
            cboFont.Text = lbl.Font.FontFamily.Name
            txtSize.Text = lbl.Font.Size.ToString
            chkBold.Checked = lbl.Font.Bold
            txtX.Text = lbl.Location.X.ToString
            txtY.Text = lbl.Location.Y.ToString
            txtWidth.Text = lbl.Width.ToString
            gbLogo.Visible = False
            gbControl.Visible = True
            gbDetail.Visible = False
            gbBox.Visible = False
        End If
        ' Ctrl is set for every clicked control, label or not, so it names the last one clicked.
        Ctrl = clickedCtrl
    End Sub


End Class
