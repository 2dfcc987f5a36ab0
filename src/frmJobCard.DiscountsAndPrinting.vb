' Keeps the job card footer total in step with its inputs, and handles printing, layout saving and
' a few grid actions. Discount percent drives the discount amount. The discount, other expense and
' round-off boxes each recompute lblTotal from lblAmount with the same formula, so all of them
' must change when that formula changes. Printing goes through one of three print forms chosen by
' the exact text of cboPrintScheme. Column widths and print options are saved per VchType with
' SetRegValue, and the current print scheme is stored as a row in tblSettings.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Deployment
Imports System.Drawing
Imports System.Windows.Forms
Imports BarcodeLib
Imports Newtonsoft
Imports Newtonsoft.Json
Imports FlexCell
Imports System.Web
Imports System.Runtime.InteropServices
Imports System.Net.Mail

Partial Public Class frmJobCard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a wa.me link with the customer's number prefixed by "91" and a message built from the
    ''' party name, GCompanyName, job card number and total. It does nothing if the mobile number or
    ''' party name is blank. The message is URL-encoded so spaces and symbols survive in the query
    ''' string. A launch failure is only written to the console, so the user sees nothing.
    ''' </summary>
    Public Sub WhatsApp()
        If txtMobileNo.Text.Trim = "" Then Exit Sub
        If cboParty.Text.Trim = "" Then Exit Sub
        Dim strPhone As String = "91" & txtMobileNo.Text
        Dim strMessage As String = cboParty.Text & ", we hope you're enjoying your new purchase from " & GCompanyName & ". Invoice No:" & txtJCNo.Text & " Bill Amt:" & lblTotal.Text
        Dim strUrl As String = String.Format("https://wa.me/{0}?text={1}", strPhone, HttpUtility.UrlEncode(strMessage))
        Try
            Process.Start(New ProcessStartInfo("chrome.exe", strUrl) With {.UseShellExecute = True})
        Catch ex As Exception
            Console.WriteLine(String.Format("An error occurred: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when any row of dtSalesMan has an EmpCode whose string form equals EMPCode
    ''' exactly, case included. The loop keeps scanning after a match, and an empty table gives
    ''' False.
    ''' </summary>
    Public Function CheckSM(ByVal EMPCode As String) As Boolean
        CheckSM = False
        For Each dr1 As DataRow In dtSalesMan.Rows
            If dr1("EmpCode").ToString = EMPCode Then
                CheckSM = True
            End If
        Next
    End Function

    Private Sub txtDisPer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisPer.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDisPer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDisPer.KeyPress
        ' Rejects any key that would make the text non-numeric, except backspace (code 8). The
        ' check appends the key to the end of the current text, whatever the caret position: with
        ' "12" typed, "a" gives "12a" and is blocked, while "5" gives "125" and is kept.
        If Not (IsNumeric(txtDisPer.Text + e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub

    Private Sub txtDisPer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisPer.TextChanged
        ' Derives the discount amount from the percentage. For example, lblAmount 1250 and 10
        ' percent gives 125.00. Setting txtDiscount here fires txtDiscount_TextChanged, which then
        ' recomputes the total.
        txtDiscount.Text = Math.Round(Val(lblAmount.Text) * Val(txtDisPer.Text) / 100, 2).ToString("0.00")
    End Sub

    Private Sub txtDiscount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDiscount.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDiscount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscount.KeyPress
        If Not (IsNumeric(txtDiscount.Text + e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub

    Private Sub txtDiscount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.TextChanged
        ' Total = amount + other expense - discount + round-off, rounded to two places. For
        ' example, 1000 + 50 - 100 + (-0.50) = 949.50. Val turns blank or non-numeric text into 0,
        ' so an empty box counts as zero.
        lblTotal.Text = Math.Round(Val(lblAmount.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), 2).ToString("0.00")
        ' Only the discount change triggers AutoRoundoff, and only when the global or the
        ' voucher-level flag is on.
        If GAutoRoundoff Or VchAutoRoundoff Then AutoRoundoff()
    End Sub

    Private Sub txtOtherExpense_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherExpense.KeyPress
        If Not (IsNumeric(txtOtherExpense.Text + e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub

    Private Sub txtOtherExpense_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherExpense.TextChanged
        ' Same total formula as the discount handler, but with no automatic round-off afterwards.
        lblTotal.Text = Math.Round(Val(lblAmount.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), 2).ToString("0.00")
    End Sub

    Private Sub txtOtherExpense_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtOtherExpense.MouseClick
        ' A single click selects the whole value so that typing replaces it, and a double click
        ' clears the selection again.
        txtOtherExpense.SelectAll()
    End Sub

    Private Sub txtOtherExpense_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtOtherExpense.MouseDoubleClick
        txtOtherExpense.DeselectAll()
    End Sub

    ''' <summary>
    ''' Shared KeyDown handler that passes navigation keys to SetFocus for several footer controls.
    ''' </summary>
    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboServiceAdvisor.KeyDown, txtNarration.KeyDown, txtOtherExpense.KeyDown, txtRoundOff.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtRoundOff_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRoundOff.KeyPress
        ' Round-off may be negative, so the minus sign (code 45) is allowed on top of digits and
        ' backspace.
        If Not (IsNumeric(txtRoundOff.Text + e.KeyChar) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 45) Then e.Handled = True
    End Sub

    Private Sub txtRoundOff_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoundOff.TextChanged
        ' Recomputes the total unless both GAutoRoundoff and VchAutoRoundoff are set. When both
        ' are on, a round-off change does not update the total here.
        If (Not GAutoRoundoff) Or (Not VchAutoRoundoff) Then lblTotal.Text = Math.Round(Val(lblAmount.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), 2).ToString("0.00")
    End Sub

    Private Sub frmSales_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Skipping the minimized state avoids sizing controls against a window with no usable
        ' area.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        Dim PL As Integer = 0
        ' On screens wider than 1024 pixels, PL takes a further 120 pixels off the form width.
        If My.Computer.Screen.Bounds.Width > 1024 Then PL = 120
        If My.Computer.Screen.Bounds.Height > 768 Then
            ' For example, a 1366x768 screen is not taller than 768, so the height is 768 - 120 =
            ' 648 and the width is 1366 - Free - 120.
            Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width - Free - PL, My.Computer.Screen.Bounds.Height - 125)
        Else
            Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width - Free - PL, My.Computer.Screen.Bounds.Height - 120)
        End If
        grd.Size = New System.Drawing.Size(Me.Width - 30, grd.Size.Height)
        cboParty.Width = Me.Width - cboParty.Location.X - 25 - txtMobileNo.Width
        ' Complaints and remarks split the remaining width equally. Remarks sits 3 pixels to the
        ' right of complaints, and its label follows it.
        txtComplaints.Width = (Me.Width - txtComplaints.Location.X - 25) / 2
        txtRemarks.Left = txtComplaints.Left + txtComplaints.Width + 3
        lblRemarks.Left = txtRemarks.Left
        txtRemarks.Width = txtComplaints.Width
        ' The mobile number box sits just right of the party combo, whose width was reduced by the
        ' mobile box's width above.
        txtMobileNo.Left = cboParty.Location.X + cboParty.Width + 3

        lblMobileNo.Left = txtMobileNo.Left
        tabFooter.Size = New System.Drawing.Size(Me.Width - 25, tabFooter.Height)
        txtNarration.Width = Me.Width - txtNarration.Location.X - BCT
        ' The footer amount boxes are right-aligned 40 pixels from the form edge. Discount percent
        ' sits immediately left of the discount box, and the labels sit left of the boxes.
        txtOtherExpense.Left = Me.Width - txtOtherExpense.Width - 40
        txtRoundOff.Left = Me.Width - txtRoundOff.Width - 40
        txtDiscount.Left = Me.Width - txtDiscount.Width - 40
        txtDisPer.Left = Me.Width - txtDiscount.Width - txtDisPer.Width - 40 - 1

        lblOtherExpense.Left = Me.Width - lblOtherExpense.Width - txtOtherExpense.Width - 40
        lblDiscount.Left = Me.Width - lblDiscount.Width - txtOtherExpense.Width - 40
        lblRoundOff.Left = Me.Width - lblRoundOff.Width - txtOtherExpense.Width - 40
        lblNarration.Left = Me.Width / 2 - lblNarration.Width / 2
        lblTotal.Left = Me.Width / 2 - lblTotal.Width / 2
        lblTotal1.Left = Me.Width / 2 - lblTotal1.Width / 2
        ' Vertical layout is built from the bottom up: narration, then its label, then the footer
        ' tab. The grid takes whatever height remains above the tab.
        txtNarration.Top = Me.Height - txtNarration.Height - 45
        lblNarration.Top = txtNarration.Top - lblNarration.Height - 2
        tabFooter.Top = lblNarration.Top - tabFooter.Height - 2

        grd.Height = tabFooter.Top - grd.Top - 4
        If My.Computer.Screen.Bounds.Width > 1024 Then
            ' Centres the form within frmMain, shifted left by 60 pixels on wide screens and by 10
            ' otherwise, and raised by 45 pixels.
            Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 60
        Else
            Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 10
        End If
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 45
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        ' When the grid has more than two rows, the user must confirm before the entry is cleared.
        ' Otherwise it resets straight away. Both paths leave edit mode before NewEntry.
        If grd.Rows > 2 Then
            If MessageBox.Show("do you want to Reset this window", VchType, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                EditMode = False
                NewEntry()
            End If
        Else
            EditMode = False
            NewEntry()
        End If
    End Sub

    Private Sub btnPrintDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintDesign.Click
        ' Saves the chosen scheme under a key built from VchType before the designer opens, so it
        ' is stored even if no design change is made.
        SetSettings(VchType & "_CURRENT PRINTSCHEME", cboPrintScheme.Text)
        PrintScheme = cboPrintScheme.Text
        ' Each scheme opens the shared default instance of its designer form as an MDI child of
        ' frmMain. The names must match the combo text exactly, and any other text opens nothing.
        If cboPrintScheme.Text = "POS Print" Then
            frmPOSPrint.MdiParent = frmMain
            frmPOSPrint.LoadWindow(Me, "POSPrint", "")
            frmPOSPrint.Show()
            frmPOSPrint.Activate()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            frmLinePrint.MdiParent = frmMain
            frmLinePrint.LoadWindow(Me)
            frmLinePrint.Show()
            frmLinePrint.Activate()
        End If
        If cboPrintScheme.Text = "STANDARD" Then
            frmJCSTDPrint.MdiParent = frmMain
            frmJCSTDPrint.LoadWindow(Me, "STANDARD", "", False, "")
            frmJCSTDPrint.Show()
            frmJCSTDPrint.Activate()
        End If

    End Sub

    Public Sub SetSettings(ByVal KeyName As String, ByVal KeyValue As String)
        Try
            ' Deletes and then inserts, so each key keeps a single row. Apostrophes are doubled to
            ' keep the SQL string literals intact. If the insert fails after the delete, the key
            ' is left with no row and only a message box reports it.
            obj.ExecuteQuery("DELETE FROM [tblSettings] WHERE [KeyName]='" & Replace(KeyName, "'", "''") & "'")
            obj.ExecuteQuery("INSERT INTO [tblSettings]([KeyName],[KeyValue]) VALUES ('" & Replace(KeyName, "'", "''") & "','" & Replace(KeyValue, "'", "''") & "')")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Toolbar handler that forwards to the public PrintPreview so other code can preview without
    ''' an event.
    ''' </summary>
    Private Sub PrintPreview(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview()
    End Sub

    Public Sub PrintPreview()
        If cboPrintScheme.Text = "STANDARD" Then
            ' Each preview uses a new print form instance that is loaded with this form,
            ' previewed, given a DoEvents pass and then disposed.
            Dim frmPrint As New frmJCSTDPrint
            frmPrint.LoadWindow(Me, "STANDARD", "", False, "")
            frmPrint.PrintPreview()
            System.Windows.Forms.Application.DoEvents()
            frmPrint.Dispose()
        End If
        If cboPrintScheme.Text = "POS Print" Then
            Dim frmPrint As New frmPOSPrint
            frmPrint.LoadWindow(Me, "POSPrint", "")
            frmPrint.PrintPreview()
            System.Windows.Forms.Application.DoEvents()
            frmPrint.Dispose()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            MsgBox("Line Print has no Preview available")
        End If
    End Sub


    Private Sub Print(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        ' Printing from the toolbar needs print permission and a saved bill in edit mode. The
        ' total must also still equal the value held in lblTotal.Tag; otherwise the user is asked
        ' to save first.
        If CheckPermission(VchType, Permission.Print) = False Then Exit Sub

        If EditMode Then
            If Val(lblTotal.Tag) = Val(lblTotal.Text) Then
                Print()
            Else
                MsgBox("Bill Amount Changed;Please Save the Bill")
            End If
        Else
            MsgBox("Please Save the Bill")
        End If
    End Sub

    Public Sub Print()
        ' Permission is checked again here because Print can be called directly, not only through
        ' the toolbar handler.
        If CheckPermission(VchType, Permission.Print) = False Then Exit Sub
        ' Each scheme prints through a temporary print form that is created, loaded with this
        ' form, printed and disposed. Unlike the designer button, this does not use the shared
        ' form instances.
        If cboPrintScheme.Text = "STANDARD" Then
            Dim frmPrint As New frmJCSTDPrint
            frmPrint.LoadWindow(Me, "STANDARD", "", False, "")
            frmPrint.Print()
            System.Windows.Forms.Application.DoEvents()
            frmPrint.Dispose()
        End If
        If cboPrintScheme.Text = "POS Print" Then
            Dim frmPrint As New frmPOSPrint
            frmPrint.LoadWindow(Me, "POSPrint", "")
            frmPrint.Print()
            System.Windows.Forms.Application.DoEvents()
            frmPrint.Dispose()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            Dim frmPrint As New frmLinePrint
            frmPrint.LoadWindow(Me)
            frmPrint.Print()
            System.Windows.Forms.Application.DoEvents()
            frmPrint.Dispose()
        End If
    End Sub

    Public Sub SaveWindow()
        Try
            ' Options and column widths are stored under a key built from VchType, so each voucher
            ' type keeps its own layout. The service advisor is keyed by GCompanyCode instead and
            ' is shared across voucher types of a company.
            SetRegValue("SalesWindow_" & VchType, "AutoPrint", chkAutoPrint.Checked)
            SetRegValue("SalesWindow_" & VchType, "PrintPreview", chkPrintPreview.Checked)
            SetRegValue("SalesWindow_" & VchType, "Printer", cboPrinter.Text)
            SetRegValue("SalesWindow_" & GCompanyCode, "SalesMan", cboServiceAdvisor.Text)
            ' The first grid column is addressed by the literal index 2 and saved under "BCo".
            SetRegValue("SalesWindow_" & VchType, "BCo", grd.Column(2).Width)
            SetRegValue("SalesWindow_" & VchType, "SNr", grd.Column(SNr).Width)
            SetRegValue("SalesWindow_" & VchType, "Des", grd.Column(Des).Width)
            SetRegValue("SalesWindow_" & VchType, "ICo", grd.Column(ICo).Width)
            SetRegValue("SalesWindow_" & VchType, "INa", grd.Column(INa).Width)
            SetRegValue("SalesWindow_" & VchType, "Qty", grd.Column(Qty).Width)
            SetRegValue("SalesWindow_" & VchType, "Free", grd.Column(Free).Width)
            SetRegValue("SalesWindow_" & VchType, "MRP", grd.Column(MRP).Width)
            SetRegValue("SalesWindow_" & VchType, "Rat", grd.Column(Rat).Width)
            SetRegValue("SalesWindow_" & VchType, "groAmt", grd.Column(groAmt).Width)
            SetRegValue("SalesWindow_" & VchType, "DisPer", grd.Column(DisPer).Width)
            SetRegValue("SalesWindow_" & VchType, "DisAmt", grd.Column(DisAmt).Width)
            SetRegValue("SalesWindow_" & VchType, "Amt", grd.Column(Amt).Width)

        Catch ex As Exception

        End Try
    End Sub

    Public Sub GetWindow()
        Dim strTemp As String = ""

        Try
            strTemp = GetRegValue("SalesWindow_" & VchType, "AutoPrint")
            ' Options are applied only when a stored value exists, so first use keeps the designer
            ' defaults.
            If strTemp <> "" Then chkAutoPrint.Checked = strTemp
            strTemp = GetRegValue("SalesWindow_" & VchType, "PrintPreview")
            If strTemp <> "" Then chkPrintPreview.Checked = strTemp
            strTemp = GetRegValue("SalesWindow_" & VchType, "Printer")
            If strTemp <> "" Then cboPrinter.Text = strTemp
            strTemp = GetRegValue("SalesWindow_" & GCompanyCode, "SalesMan")
            If strTemp <> "" Then cboServiceAdvisor.Text = strTemp

            ' Widths are assigned without an empty check. A missing or non-numeric value throws,
            ' the catch swallows it, and every later width in this list keeps its current value.
            grd.Column(SNr).Width = GetRegValue("SalesWindow_" & VchType, "SNr")
            grd.Column(2).Width = GetRegValue("SalesWindow_" & VchType, "BCo")
            grd.Column(Des).Width = GetRegValue("SalesWindow_" & VchType, "Des")
            grd.Column(ICo).Width = GetRegValue("SalesWindow_" & VchType, "ICo")
            grd.Column(INa).Width = GetRegValue("SalesWindow_" & VchType, "INa")
            grd.Column(MRP).Width = GetRegValue("SalesWindow_" & VchType, "MRP")
            grd.Column(Qty).Width = GetRegValue("SalesWindow_" & VchType, "Qty")
            grd.Column(Free).Width = GetRegValue("SalesWindow_" & VchType, "Free")
            grd.Column(Rat).Width = GetRegValue("SalesWindow_" & VchType, "Rat")
            grd.Column(groAmt).Width = GetRegValue("SalesWindow_" & VchType, "groAmt")
            grd.Column(DisPer).Width = GetRegValue("SalesWindow_" & VchType, "DisPer")
            grd.Column(DisAmt).Width = GetRegValue("SalesWindow_" & VchType, "DisAmt")
            grd.Column(Amt).Width = GetRegValue("SalesWindow_" & VchType, "Amt")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ResetMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResetMenuItem.Click
        Try
            With grd
                ' Applies fixed default widths and writes each one back to the registry right
                ' away, so the defaults survive a restart.
                grd.Column(SNr).Width = 130
                SetRegValue("SalesWindow_" & VchType, "SNr", grd.Column(SNr).Width)
                grd.Column(2).Width = 150
                SetRegValue("SalesWindow_" & VchType, "BCo", grd.Column(BCo).Width)
                grd.Column(Des).Width = 150
                SetRegValue("SalesWindow_" & VchType, "Des", grd.Column(Des).Width)
                grd.Column(ICo).Width = 200
                SetRegValue("SalesWindow_" & VchType, "ICo", grd.Column(ICo).Width)
                grd.Column(INa).Width = 150
                SetRegValue("SalesWindow_" & VchType, "INa", grd.Column(INa).Width)
                grd.Column(Qty).Width = 80
                SetRegValue("SalesWindow_" & VchType, "Qty", grd.Column(Qty).Width)
                grd.Column(Free).Width = 80
                SetRegValue("SalesWindow_" & VchType, "Free", grd.Column(Free).Width)
                grd.Column(MRP).Width = 80
                SetRegValue("SalesWindow_" & VchType, "MRP", grd.Column(MRP).Width)
                grd.Column(Rat).Width = 80
                SetRegValue("SalesWindow_" & VchType, "Rat", grd.Column(Rat).Width)
                grd.Column(groAmt).Width = 80
                SetRegValue("SalesWindow_" & VchType, "groAmt", grd.Column(groAmt).Width)
                grd.Column(DisPer).Width = 80
                SetRegValue("SalesWindow_" & VchType, "DisPer", grd.Column(DisPer).Width)
                grd.Column(DisAmt).Width = 80
                SetRegValue("SalesWindow_" & VchType, "DisAmt", grd.Column(DisAmt).Width)
                grd.Column(Amt).Width = 100
                SetRegValue("SalesWindow_" & VchType, "Amt", grd.Column(Amt).Width)
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub grd_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseClick
    End Sub

    Private Sub HideMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Hides the column of the currently active cell.
        grd.Column(grd.ActiveCell.Col).Visible = False
    End Sub

    Private Sub grd_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDoubleClick
        ' Double-clicking the item name opens that item's master in a new frmItem as an MDI child.
        ' The item ID comes from column 3 of the active row.
        If grd.ActiveCell.Col = INa Then
            Dim lngItemID As Integer
            lngItemID = Val(grd.Cell(grd.ActiveCell.Row, 3).Text)
            ' A blank or non-numeric ID gives 0 through Val, and no window is opened.
            If lngItemID = 0 Then Exit Sub
            Dim c As New frmItem
            c.LoadWindow(True, lngItemID, True, Me)
            c.MdiParent = frmMain
            c.Show()
            c.Activate()
        End If
    End Sub

    Private Sub txtFreightCharge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Same total formula as the other footer boxes.
        lblTotal.Text = Math.Round(Val(lblAmount.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), 2).ToString("0.00")
    End Sub

    Private Sub bwWA_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwWA.DoWork
        Dim subj As String
        System.Windows.Forms.Application.DoEvents()
        ' Builds a subject with spaces in the company name replaced by plus signs, the
        ' form-encoding for a space.
        subj = "Thank+you+for+shopping+at+" & Replace(GCompanyName, " ", "+")


    End Sub

    Private Sub bwWA_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwWA.RunWorkerCompleted

    End Sub


    Private Sub bwTSL_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwTSL.DoWork
        ' Runs TSLAutoSync on the BackgroundWorker's thread rather than the UI thread.
        TSLAutoSync()
    End Sub

    Private Sub grd_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles grd.Click
        ' The unit list is rebuilt only when the unit column is clicked while GSalesUnit is on and
        ' the form is in edit mode.
        If grd.ActiveCell.Col = Unt And GSalesUnit And EditMode Then
            Try
                Dim dtUnit As DataTable, dr As DataRow
                ' The item ID is read from column 3 of the active row, and Val turns a blank cell
                ' into 0.
                dtUnit = obj.GetDataTable("SELECT [Unit],[SaleUnit] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(grd.ActiveCell.Row, 3).Text), False)
                ' The list is cleared first, so an item with no matching row ends up with no unit
                ' choices.
                grd.ComboBox(Unt).Items.Clear()
                For Each dr In dtUnit.Rows
                    ' The base Unit and the SaleUnit are both offered, and a null column is
                    ' skipped. An error is swallowed, which can leave the list already cleared.
                    If Not IsDBNull(dr("Unit")) Then grd.ComboBox(Unt).Items.Add(dr("Unit").ToString)
                    If Not IsDBNull(dr("SaleUnit")) Then grd.ComboBox(Unt).Items.Add(dr("SaleUnit").ToString)
                Next
                Exit Sub
            Catch ex As Exception
                Exit Sub
            End Try

        End If
    End Sub

End Class
