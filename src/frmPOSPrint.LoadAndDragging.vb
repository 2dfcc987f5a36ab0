' Holds the layout editor for a roll receipt. On load it fills the font pickers and expands the
' tree, it keeps itself centred over frmMain when resized, F2 calls Save and Escape closes it.
' Dragging is split across three handlers that share the dragging flag and the startX/startY grab
' point: startDrag records the press, whileDragging moves the sender while the flag is set, and
' endDrag clears it. Ctrl_Click loads a clicked label's settings into the editing fields and keeps
' the clicked control in Ctrl for later edits.
Imports System.Data.SqlClient

Partial Public Class frmPOSPrint
    Inherits System.Windows.Forms.Form

    Private WithEvents Discount As System.Windows.Forms.Label
    Private WithEvents OtherExpense As System.Windows.Forms.Label
    Private WithEvents CardAmt As System.Windows.Forms.Label
    Private WithEvents btnPageUpdate As System.Windows.Forms.Button
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents txtItemWidth As System.Windows.Forms.TextBox
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents chkItemLine2 As System.Windows.Forms.CheckBox
    Private WithEvents txtItemSize As System.Windows.Forms.TextBox
    Private WithEvents cboItemFont As System.Windows.Forms.ComboBox
    Private WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Private WithEvents Time As System.Windows.Forms.Label
    Private WithEvents User As System.Windows.Forms.Label
    Private WithEvents UPIAmt As System.Windows.Forms.Label
    Private WithEvents FAmount As System.Windows.Forms.Label
    Private WithEvents FNetAmt As System.Windows.Forms.Label
    Private WithEvents FGrossAmt As System.Windows.Forms.Label
    Private WithEvents FTaxable As System.Windows.Forms.Label
    Private WithEvents Note2 As System.Windows.Forms.Label
    Private WithEvents Note1 As System.Windows.Forms.Label
    Private WithEvents Note4 As System.Windows.Forms.Label
    Private WithEvents Note3 As System.Windows.Forms.Label
    Private WithEvents FTaxAmt As System.Windows.Forms.Label
    Private WithEvents PartyTaxRegNo As System.Windows.Forms.Label
    Private WithEvents PartyAddress As System.Windows.Forms.Label
    Private WithEvents PartyMobileNo As System.Windows.Forms.Label
    Private WithEvents Outstanding As System.Windows.Forms.Label
    Private WithEvents chkDescriptionASLine2 As System.Windows.Forms.CheckBox
    Private WithEvents BillAmtInArabic As System.Windows.Forms.Label
    Private WithEvents chkCashDrawer As System.Windows.Forms.CheckBox
    Private WithEvents chkDoubleHeaderHeight As System.Windows.Forms.CheckBox
    Private WithEvents ItemDiscount As System.Windows.Forms.Label
    Private WithEvents QRCode As System.Windows.Forms.PictureBox
    Private WithEvents gbBox As System.Windows.Forms.GroupBox
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents txtHeight3 As System.Windows.Forms.TextBox
    Private WithEvents btnUpdate3 As System.Windows.Forms.Button
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents txtWidth3 As System.Windows.Forms.TextBox
    Private WithEvents txtY3 As System.Windows.Forms.TextBox
    Private WithEvents txtX3 As System.Windows.Forms.TextBox
    Private WithEvents InvNoArab As System.Windows.Forms.Label
    Private WithEvents TimeArab As System.Windows.Forms.Label
    Private WithEvents InvDateArab As System.Windows.Forms.Label

#Region "Roll Print"
    Private Sub frmRollPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            For Each CI As Control In pl.Controls
                If Not (CI.TabIndex <> 0 AndAlso CI.TabIndex <> 4) OrElse TypeOf CI Is PictureBox Then
                    If TypeOf CI Is Label OrElse TypeOf CI Is PictureBox Then
                    End If
                End If
            Next
            Ctrl_Settings()
            ' Both font combos get every installed family name, so a label font or an item font
            ' can be any family on the machine.
            For Each fm As FontFamily In FontFamily.Families
                cboFont.Items.Add(fm.Name)
                cboItemFont.Items.Add(fm.Name)
            Next
            ' Only cboFont gets a default selection here; cboItemFont starts with nothing
            ' selected.
            cboFont.SelectedIndex = 0
            cboAlignment.SelectedIndex = 0
            tv.ExpandAll()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub frmRollPrint_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The position comes from frmMain's size, not its location, with fixed 7 and 45 pixel
        ' offsets. For example, a main width of 1000 and a form width of 400 give 500 - 200 - 7 =
        ' 293.
        Me.Left = CInt(frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7)
        Me.Top = CInt(frmMain.Size.Height / 2 - Me.Size.Height / 2 - 45)
    End Sub

    Private Sub frmRollPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then Save()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' e.X and e.Y are relative to the pressed control, so this stores where inside the control it
    ''' was grabbed.
    ''' </summary>
    Private Sub startDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        dragging = True
        startX = e.X
        startY = e.Y
    End Sub

    Private Sub whileDragging(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim C As Control = DirectCast(sender, Control)
        If dragging Then
            ' The mouse position is control-relative and the control moves with it, so the shift
            ' is the distance from the grab point. Grabbed at (10,5) with the mouse now at (14,8),
            ' the control moves 4 right and 3 down, which keeps the grab point under the cursor.
            C.Location = New Point(C.Location.X + e.X - startX, C.Location.Y + e.Y - startY)
            ' Update repaints the panel at once, so the control is redrawn during the drag and not
            ' only after it.
            pl.Update()
        End If
    End Sub

    Private Sub endDrag(ByVal sender As Object, ByVal e As System.EventArgs)
        dragging = False
    End Sub

    Private Sub Ctrl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cC As Control = DirectCast(sender, Control)
        ' Controls that are not labels, such as picture boxes, skip the field loading but still
        ' become Ctrl below.
        If TypeOf cC Is Label Then
            Dim l As Label = DirectCast(sender, Label)
            txtCaption.Text = l.Text
            cboFont.Text = l.Font.FontFamily.Name
            txtSize.Text = l.Font.Size.ToString
            chkBold.Checked = l.Font.Bold
            txtX.Text = l.Location.X.ToString
            txtY.Text = l.Location.Y.ToString
            txtWidth.Text = l.Width.ToString
            ' Only the control group box stays visible, so the edit fields shown always match a
            ' label.
            gbLogo.Visible = False
            gbControl.Visible = True
            gbDetail.Visible = False
            gbBox.Visible = False
        End If
        Ctrl = cC
    End Sub

#End Region

End Class
