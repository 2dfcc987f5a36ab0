' Handles the point-of-sale window's buttons, keys and lookups. Scanned or typed batch codes are
' parsed and turned into item rows on the grid, quantity and tax changes are pushed into those
' rows, and each change is followed by Calculation or Summation so the totals stay current. The
' grid keeps a header in row 0 and a blank entry row at the end, so item rows run from 1 to
' grd.Rows - 2, and BachLoad writes into that last row before appending a new one. Saved window
' settings, the party ledger and price lists supply defaults, and a background worker fills the
' printer and price list boxes by marshalling onto the UI thread. An on-screen keypad builds a
' number in txtCal that btnEnter copies into the total field last clicked.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports FlexCell

Partial Public Class frmPOS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid column indexes. Other columns are used by number: 1 BatchId, 2 BatchCode, 3 ItemID, 4
    ''' ItemCode, 5 ItemName, 7 quantity, 9 PRate.
    ''' </summary>
    ''' <summary>
    ''' This is a column index, but its value 12 also serves as the length of the scale and piece
    ''' codes in txtBatchCode_KeyDown. Changing it changes both.
    ''' </summary>


    Public Sub GetWindow()
        ' Restores the saved window choices. Tax type, auto print, preview and printer are read
        ' per voucher type under "POSWindow_" plus VchType, while salesman and counter share one
        ' "POSWindow" section across all voucher types. An empty value leaves the control as it
        ' is.
        Dim sVal As String = ""
        Try

            ' Each setting is applied as soon as it is read. If a stored value throws, for example
            ' a non-boolean text passed to CBool, the catch skips every setting after it.
            sVal = GetRegValue("POSWindow_" & VchType, "TaxType")
            If sVal <> "" Then cboTaxType.Text = sVal


            sVal = GetRegValue("POSWindow_" & VchType, "AutoPrint")
            If sVal <> "" Then chkAutoPrint.Checked = CBool(sVal)

            sVal = GetRegValue("POSWindow_" & VchType, "PrintPreview")
            If sVal <> "" Then chkPrintPreview.Checked = CBool(sVal)

            sVal = GetRegValue("POSWindow_" & VchType, "Printer")
            If sVal <> "" Then cboPrinter.Text = sVal

            sVal = GetRegValue("POSWindow", "SalesMan")
            If sVal <> "" Then cboSalesMan.Text = sVal

            sVal = GetRegValue("POSWindow", "Counter")
            If sVal <> "" Then cboCounter.Text = sVal

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ResetMenuItem_Click(sender As Object, e As EventArgs) Handles ResetMenuItem.Click
        Try

        Catch ex As Exception

        End Try
    End Sub


    Private Sub ToolStrip_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip.ItemClicked

    End Sub

    Private Sub grd_MouseClick(sender As Object, e As MouseEventArgs) Handles grd.MouseClick

    End Sub

    Private Sub HideMenuItem_Click(sender As Object, e As EventArgs)
        ' Hides whichever grid column holds the active cell. The column stays in the grid and is
        ' only made invisible.
        grd.Column(grd.ActiveCell.Col).Visible = False
    End Sub

    Private Sub grd_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles grd.MouseDoubleClick
        ' A double-click on column 5 (item name) opens the item master for the row's ItemID in
        ' column 3. A blank entry row gives Val = 0, so nothing opens.
        If grd.ActiveCell.Col = 5 Then
            Dim ItemId As Integer = Val(grd.Cell(grd.ActiveCell.Row, 3).Text)
            If ItemId = 0 Then Exit Sub
            frmItem.LoadWindow(True, ItemId, True, Me)
            frmItem.MdiParent = frmMain : frmItem.Show() : frmItem.Activate()
        End If
    End Sub

    Private Sub cboTaxMode_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim i As Integer
        ' Recalculates every item row, skipping the header row and the trailing blank entry row.
        For i = 1 To grd.Rows - 2
            Calculation(i)
        Next

    End Sub

    Private Sub txtEVchID_TextChanged(sender As Object, e As EventArgs) Handles txtEVchID.TextChanged
        ' Reloads the voucher on every text change, so each keystroke in this box triggers
        ' LoadData.
        LoadData(Me.txtEVchID.Text)
    End Sub

    Private Sub cboPrinter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrinter.SelectedIndexChanged
        ' The printer choice is written with SaveSetting under application "TPV", section
        ' "POSWindow".
        SaveSetting("TPV", "POSWindow", "Printer", cboPrinter.Text)
    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ' EditMode is false only while the browse position is on the last row of dt. The same test
        ' runs again after the move, and that second result is the one that stands.
        If RowIndex = dt.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If

        ' Steps back one row. Column 1 of dt is shown in txt, and column 0 is kept in txt.Tag and
        ' RefId and passed to LoadData.
        If RowIndex > 0 Then
            RowIndex = RowIndex - 1
            txt.Text = dt.Rows.Item(RowIndex)(1).ToString
            txt.Tag = dt.Rows.Item(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)

            LoadData(txt.Tag)
        End If

        If RowIndex = dt.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        ' Moves forward only while a later row exists. Reaching the last row of dt turns EditMode
        ' off.
        If RowIndex < dt.Rows.Count - 1 Then
            RowIndex = RowIndex + 1
            txt.Text = dt.Rows.Item(RowIndex)(1).ToString
            txt.Tag = dt.Rows.Item(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)

            LoadData(txt.Tag)
        End If
        If RowIndex = dt.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
    End Sub

    Private Sub txtItemCode_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItemCode.KeyDown

    End Sub

    Private Sub txtItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemCode.KeyPress
        Dim frm As frmItemSearch

        ' Every letter or digit opens a new search form seeded with that character. The search
        ' form gets this form and the "POS" context, so it can hand its result back here.
        If Char.IsLetterOrDigit(e.KeyChar) Then
            frm = New frmItemSearch
            frm.MdiParent = Me.MdiParent
            frm.Search(e.KeyChar, Me, "POS")
            frm.Show() : frm.Activate()
        End If


    End Sub

    Private Sub btnPLUS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPLUS.Click
        ' Rows > 2 means at least one item row sits between the header and the entry row. The
        ' quantity in column 7 goes up by one and the row is recalculated.
        If grd.Rows > 2 Then
            grd.Cell(grd.ActiveCell.Row, 7).Text = Val(grd.Cell(grd.ActiveCell.Row, 7).Text) + 1
            Calculation(grd.ActiveCell.Row)
        End If
    End Sub

    Private Sub btnMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinus.Click
        If grd.Rows > 2 Then
            ' The quantity never drops below 1 from this button. A row at 1 stays at 1 and is not
            ' recalculated.
            If Val(grd.Cell(grd.ActiveCell.Row, 7).Text) > 1 Then
                grd.Cell(grd.ActiveCell.Row, 7).Text = Val(grd.Cell(grd.ActiveCell.Row, 7).Text) - 1
                Calculation(grd.ActiveCell.Row)
            End If
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' Only item rows can be deleted, never the header (row 0) or the blank entry row (grd.Rows
        ' - 1). Totals are then rebuilt by Summation.
        If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
            grd.Row(grd.ActiveCell.Row).Delete()
            Summation()
        End If
    End Sub

    Private Sub txtBatchCode_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBatchCode.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim BCode As String = Me.txtBatchCode.Text
            Dim Wt As String = "1"
            Dim FinalCode As String = Me.txtBatchCode.Text
            Dim WFlag As Boolean

            ' A code exactly groAmt long is read by position: 3 prefix characters, a 4-character
            ' batch code at 3, then the quantity from 7. Example: the prefix followed by "0042"
            ' "01" "250" gives batch code "0042" and weight "01.250", which BachLoad turns into
            ' quantity 1.25.
            If (BCode.Length = groAmt) Then
                If BCode.Substring(0, 3) = GWeightPrefix Then  'Weighing Machine code
                    WFlag = True
                    FinalCode = BCode.Substring(3, 4)
                    Wt = BCode.Substring(7, 2) & "." & BCode.Substring(9, 3)

                    BachLoad(FinalCode, WFlag, Wt)
                End If

                ' The piece form keeps the last 5 characters whole. Example: the prefix followed
                ' by "0042" and "00003" loads batch code "0042" with quantity 3.
                If BCode.Substring(0, 3) = GPcsPrefix Then  'Item Production Info QR Code
                    WFlag = True
                    FinalCode = BCode.Substring(3, 4)
                    Wt = BCode.Substring(7, 5)

                    BachLoad(FinalCode, WFlag, Wt)
                End If


            End If

            ' A longer code that starts with the two-character QR prefix holds several embedded
            ' codes. Each prefix occurrence becomes a space, the leading space is dropped, and the
            ' text is split on spaces. Every piece at least groAmt long that starts with the
            ' weight or piece prefix is loaded the same way as a single code.
            If BCode.Length > groAmt Then
                If BCode.Substring(0, 2) = GQRPrefix Then
                    ' WFlag is set before any piece is checked. If no piece matches, the fallback
                    ' plain lookup below is therefore still skipped.
                    WFlag = True
                    BCode = BCode.Replace(GQRPrefix, " ")
                    BCode = BCode.Substring(1, BCode.Length - 1)
                    Dim BCList() As String = BCode.Split(" ")
                    For Each codStr As String In BCList
                        BCode = codStr
                        If BCode.Length < groAmt Then Continue For
                        If BCode.Substring(0, 3) = GWeightPrefix Then  'Weighing Machine code
                            FinalCode = BCode.Substring(3, 4)
                            Wt = BCode.Substring(7, 2) & "." & BCode.Substring(9, 3)
                        End If

                        If BCode.Substring(0, 3) = GPcsPrefix Then  'Item Production Info Code
                            FinalCode = BCode.Substring(3, 4)
                            Wt = BCode.Substring(7, 5)
                        End If
                        If BCode.Substring(0, 3) = GWeightPrefix Or BCode.Substring(0, 3) = GPcsPrefix Then BachLoad(FinalCode, WFlag, Wt)
                    Next
                End If
            End If

            ' A code that matched no scale, piece or QR form is looked up as a plain batch code
            ' with quantity 1. This covers an exact-length code with another prefix and a longer
            ' code without the QR prefix.
            If WFlag = False Then BachLoad(BCode, WFlag, Wt)

            ' The box is cleared and refocused so the next scan starts empty.
            Me.txtBatchCode.Text = ""
            Me.txtBatchCode.Focus()
        End If
    End Sub

    Private Sub txtBatchCode_TextChanged(sender As Object, e As EventArgs) Handles txtBatchCode.TextChanged

    End Sub


    Sub BachLoad(BatchCode As String, Optional WMFlag As Boolean = False, Optional Wt As String = "1")
        ' A blank code returns at once without a query. Quotes in the code are doubled so it can
        ' sit inside the SQL literal.
        If BatchCode.Trim = "" Then Exit Sub
        Dim sql As String

        sql = "SELECT [tblBatch].[BatchId],[tblBatch].[BatchType],[tblBatch].[BatchCode],[tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblItemMaster].[VAT],[tblBatch].[PRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblBatch].[CRate],[tblItemMaster].[SIncl] " & _
        " FROM [tblBatch],[tblItemMaster]" & _
        " WHERE [tblBatch].[ItemID]=[tblItemMaster].[ItemID] AND [tblBatch].[BatchCode]='" & BatchCode.Replace("'", "''") & "'"

        Dim dtSet As DataSet = obj.ExcuteSelectQuery(sql, False)


        ' Each matching batch row fills the current last grid row. Zero matches change nothing.
        For Each dRow As DataRow In dtSet.Tables(0).Rows
            grd.Cell(grd.Rows - 1, 1).Text = dRow("BatchId").ToString
            grd.Cell(grd.Rows - 1, 2).Text = dRow("BatchCode").ToString
            grd.Cell(grd.Rows - 1, 3).Text = dRow("ItemID").ToString
            grd.Cell(grd.Rows - 1, 4).Text = dRow("ItemCode").ToString
            grd.Cell(grd.Rows - 1, 5).Text = dRow("ItemName").ToString

            grd.Cell(grd.Rows - 1, MRP).Text = dRow("MRP").ToString
            grd.Cell(grd.Rows - 1, 9).Text = dRow("PRate").ToString
            grd.Cell(grd.Rows - 1, Rat).Text = dRow("SRate").ToString
            grd.Cell(grd.Rows - 1, CRat).Text = dRow("CRate").ToString ' Actual Cost from GRN Inc.Tax-NoExcise
            grd.Cell(grd.Rows - 1, taxInc).Text = dRow("SIncl").ToString  ' Tax Inclusive Item 
            grd.Cell(grd.Rows - 1, BCT).Text = dRow("BatchType").ToString  ' Barcode Item (Weight or Piece)
            ' The tax percent is 0 unless the tax type is "VAT", in which case the item's VAT rate
            ' is used.
            grd.Cell(grd.Rows - 1, TPer).Text = 0  ' NONE
            If cboTaxType.Text = "VAT" Then grd.Cell(grd.Rows - 1, TPer).Text = dRow("VAT").ToString
            grd.Cell(grd.Rows - 1, 7).Text = 1

            grd.Cell(grd.Rows - 1, 7).SetFocus()
            ' Scale and piece codes replace the default quantity 1 with the parsed quantity. They
            ' also store the scanned short code as the row's batch code.
            If WMFlag Then
                grd.Cell(grd.Rows - 1, 7).Text = Val(Wt)
                grd.Cell(grd.Rows - 1, 2).Text = BatchCode
            End If
            grd.Cell(grd.Rows - 1, 7).SetFocus()
            ' The row is priced before DoEvents lets the grid process pending events. A new entry
            ' row is added only if the active cell is still on the last row, and the next match
            ' then fills that new row.
            Calculation(grd.Rows - 1)
            Application.DoEvents()

            If grd.ActiveCell.Row = grd.Rows - 1 Then
                grd.Rows = grd.Rows + 1
            End If


            Dim mrpQuery As String = ""
            ' When MultiBatchRate is on, stock is counted only for entries at this row's MRP. The
            ' MRP is written with invariant culture so the SQL always gets a period as the decimal
            ' separator.
            If MultiBatchRate Then
                mrpQuery = " AND [MRP]=" & Convert.ToString(dRow("MRP"), Globalization.CultureInfo.InvariantCulture)
            End If
            ' Stock on hand for the selected cost center and batch code is inward minus outward
            ' quantity plus free inward minus free outward. It is rounded to GQtyRound places and
            ' shown with FixQFormat.
            lblSOH.Text = Math.Round(obj.QOH("SELECT SUM([QtyIN]- [QtyOut]+[FreeQtyIN]- [FreeQtyOut]) AS Balance" &
                                   " FROM [tblStockHistory]" &
                                   " WHERE [CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [BatchCode]='" & BatchCode.Replace("'", "''") & "'" & mrpQuery), GQtyRound).ToString(FixQFormat)

        Next
    End Sub

    Private Sub btnSave_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.MouseHover
        btnSave.BackgroundImage = My.Resources.SaveL
    End Sub

    Private Sub bw_DoWork(sender As Object, e As DoWorkEventArgs) Handles bw.DoWork

        ' Runs on the worker thread. AccessControl re-invokes itself on the UI thread, and each
        ' printer name is added through Invoke because cboPrinter belongs to the UI thread.
        AccessControl()  'Set All Access Control

        For Each PName As String In PrinterSettings.InstalledPrinters
            Me.Invoke(New MethodInvoker(Sub() cboPrinter.Items.Add(PName)))
        Next

    End Sub

    Private Sub cboPriceList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPriceList.SelectedIndexChanged
        ' Only acts when price lists are enabled. "<NONE>" puts the item master SRate, rounded to
        ' GPriceRound places, back into every item row. Any other list reprices each row through
        ' PriceListLoad with the row's ItemID from column 3.
        If GPriceList = True Then
            If cboPriceList.Text = "<NONE>" Then
                For i As Integer = 1 To grd.Rows - 2
                    Dim dt As DataTable = obj.GetDataTable("SELECT [SRate] FROM [tblItemMaster] WHERE [ItemID]='" & grd.Cell(i, 3).Text.Replace("'", "''") & "'", False)
                    For Each dr As DataRow In dt.Rows
                        grd.Cell(i, Rat).Text = Math.Round(Val(dr.Item("SRate")), GPriceRound).ToString
                    Next
                    Calculation(i)
                Next
            Else
                ' Update All Item Rate Of priceList
                For i As Integer = 1 To grd.Rows - 2
                    Dim ItemCode As Integer = Val(grd.Cell(i, 3).Text)
                    PriceListLoad(i, ItemCode)
                Next
            End If
        End If
    End Sub

    Private Sub btnSave_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSave.MouseClick
        btnSave.BackgroundImage = My.Resources.SaveD
    End Sub

    Private Sub bwTSL_DoWork(sender As Object, e As DoWorkEventArgs) Handles bwTSL.DoWork
        ' Runs TSLAutoSync on the worker's thread rather than the UI thread.
        TSLAutoSync()
    End Sub

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtDiscount.Enter, txtOtherExpense.Enter, txtRoundOff.Enter, txtDisPer.Enter
        Dim TargetCtrl As TextBox
        TargetCtrl = sender
        ' Entering a total field clears a zero so typing starts fresh. Other values are reduced to
        ' their plain number, for example "12.50" becomes "12.5".
        If Val(TargetCtrl.Text) = 0 Then
            TargetCtrl.Text = ""
        Else
            TargetCtrl.Text = Val(TargetCtrl.Text)
        End If


    End Sub

    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtDiscount.Leave, txtOtherExpense.Leave, txtRoundOff.Leave, txtDisPer.Leave
        Dim TargetCtrl As TextBox
        TargetCtrl = sender
        ' On leaving, the field is rounded to GCurrencyRound places and shown with FixCFormat.
        ' Empty or non-numeric text becomes a formatted zero.
        TargetCtrl.Text = Math.Round(Val(TargetCtrl.Text), GCurrencyRound).ToString(FixCFormat)
    End Sub

    Private Sub btnSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.MouseLeave
        btnSave.BackgroundImage = My.Resources.Save
    End Sub

    Private Sub btnCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click, btn6.Click, btn5.Click, btn4.Click, btn3.Click, btn2.Click, btn1.Click, btndot.Click, btn0.Click, btn9.Click, btn8.Click
        ' Each digit or dot button appends its caption, so the keypad builds the number as text in
        ' txtCal.
        Dim btnCtrl As Button = sender
        txtCal.Text = txtCal.Text & btnCtrl.Text
    End Sub

    Private Sub cboTaxType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTaxType.SelectedIndexChanged
        For i As Integer = 1 To grd.Rows - 2
            ' "<NONE>" zeroes every row's tax percent. Any other tax type reloads the item master
            ' VAT rate for each row, and every row is recalculated after.
            If cboTaxType.Text = "<NONE>" Then
                grd.Cell(i, TPer).Text = 0
            Else
                Dim dt As DataTable = obj.GetDataTable("SELECT [VAT] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(i, 3).Text), False)
                For Each dr As DataRow In dt.Rows
                    grd.Cell(i, TPer).Text = dr("VAT").ToString
                Next
            End If
            Calculation(i)
        Next
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtCal.Text = ""
    End Sub

    Private Sub frm_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDisPer.MouseClick, txtDiscount.MouseClick, txtOtherExpense.MouseClick, txtRoundOff.MouseClick
        ' The keypad is enabled only when one of the four total fields is active. That field
        ' becomes Ctrl, the target btnEnter writes into.
        If Me.ActiveControl.Name = txtOtherExpense.Name Or Me.ActiveControl.Name = txtRoundOff.Name Or Me.ActiveControl.Name = txtDisPer.Name Or Me.ActiveControl.Name = txtDiscount.Name Then
            plCal.Enabled = True
            Ctrl = sender
        Else
            plCal.Enabled = False
        End If
    End Sub

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        ' Copies the keypad text into the field last chosen by frm_MouseClick, without
        ' reformatting it.
        Ctrl.Text = txtCal.Text
    End Sub

    Private Sub frmPOS_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        If Me.ActiveControl.Name = txtOtherExpense.Name Or Me.ActiveControl.Name = txtRoundOff.Name Or Me.ActiveControl.Name = txtDisPer.Name Or Me.ActiveControl.Name = txtDiscount.Name Then
            plCal.Enabled = True
        Else
            ' A click on the form outside the total fields also clears the keypad's pending text.
            txtCal.Text = ""
            plCal.Enabled = False
        End If
    End Sub

    Private Sub cboParty_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParty.SelectedIndexChanged
        ' Fills party details from the selected ledger: tax number, discount percent, address,
        ' mobile, credit limit and days, and its price list name.
        Dim sql As String = "SELECT " &
                "[LedgerName],[AliasName],[AccountGroupID],[AccountGroup],[Type],[OpBalance],[CreditLimit],[CreditDays],[DiscountPer],[Address],[MobileNo],[TaxRegNo],[PriceList]" &
                " FROM [tblLedger]" &
                " WHERE [LedgerID]=" & DirectCast(cboParty.SelectedItem, ValueDescriptionPair).Value

        Dim ds As DataSet = obj.ExcuteSelectQuery(sql, False)
        For Each dr As DataRow In ds.Tables(0).Rows
            PartyGSTIN = dr.Item("TaxRegNo").ToString
            txtDisPer.Text = dr.Item("DiscountPer").ToString
            txtAddress.Text = dr.Item("Address").ToString
            txtMobileNo.Text = dr.Item("MobileNo").ToString
            CreditLimit = Val(dr.Item("CreditLimit"))
            CreditDays = Val(dr.Item("CreditDays"))
            cboPriceList.Text = dr.Item("PriceList").ToString
        Next
    End Sub

    Private Sub txtItemCode_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtItemCode.MouseClick
        txtItemCode.SelectAll()
    End Sub

    Private Sub txtBatchCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBatchCode.KeyPress
        If e.KeyChar = " " Then
            frmBatchSearch.MdiParent = MdiParent
            frmBatchSearch.Search(e.KeyChar, Me, "POS")
            frmBatchSearch.Show() : frmBatchSearch.Activate()
        End If
    End Sub

    Private Sub cboState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtMobileNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMobileNo.KeyPress
        If txtMobileNo.Text.Trim = "" Then Exit Sub
        ' KeyPress fires before the character joins the text, so the lookup uses the text plus
        ' KeyChar. It runs only once 9 characters are already present. Example: typing the 10th
        ' digit queries the full 10-digit number, and the last matching ledger name wins.
        If Me.txtMobileNo.Text.Length < 9 Then Exit Sub
        Dim dt As DataTable
        dt = obj.GetDataTable("SELECT [LedgerID],[LedgerName],[AliasName] FROM [tblLedger] WHERE [MobileNo]='" & (Me.txtMobileNo.Text & e.KeyChar).Replace("'", "''") & "'", False)
        For Each dr As DataRow In dt.Rows
            cboParty.Text = dr.Item("LedgerName").ToString
        Next
    End Sub

    Private Sub AccessControl()

        ' Called from the background worker, so it re-enters itself through Invoke. The price list
        ' combo is then filled on the UI thread with the active price lists as ID and name pairs.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
        Else
            If GPriceList Then
                Dim dt As DataTable
                dt = SQL.GetDataTable("SELECT [PriceListID],[PriceList] FROM [tblPriceList] WHERE [Active]='True'")
                For Each dr As DataRow In dt.Rows
                    cboPriceList.Items.Add(New ValueDescriptionPair(dr.Item("PriceListID"), dr("PriceList").ToString))
                Next
            End If

        End If
    End Sub

End Class
