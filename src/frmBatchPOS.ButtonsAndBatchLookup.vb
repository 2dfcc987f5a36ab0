' Drives a batch-based point-of-sale form. It restores saved settings, routes touch-keypad input
' into the grid or into text boxes, and loads a batch code into the grid's last row, which serves
' as the entry row. BachLoad reads the batch and its item, fills that row, defaults the quantity
' to 1 and appends a fresh entry row. It then calls Calculation and shows stock on hand. When
' several MRP/expiry combinations exist, frmBatchRate is opened, and it calls BatchRateLoad for
' the chosen one. The click handlers set the shared Ctrl, gRow and gCol for the keypad buttons,
' and the SecondDisplay methods mirror grid rows index for index.
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports BarcodeLib.Barcode.QRCode
Imports BarcodeLib
Imports FlexCell
Imports Newtonsoft.Json
Imports System.Web
Imports System.Math

Partial Public Class frmBatchPOS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each setting restores only when the stored value is neither Nothing nor empty, since VB
    ''' compares a Nothing string as "". A stored text that cannot convert to Boolean raises an
    ''' error, and the empty Catch then skips every setting after it. SalesMan and Counter are read
    ''' from the shared "BatchPOS" section, so they are common to all voucher types.
    ''' </summary>
    Sub GetWindow()
        Dim Stmt As String = ""
        Try
            Stmt = GetRegValue("BatchPOS_" & VchType, "TaxType")
            If Stmt <> Nothing Then : chkTax.Checked = Stmt : End If

            Stmt = GetRegValue("BatchPOS_" & VchType, "AutoPrint")
            If Stmt <> Nothing Then : chkAutoPrint.Checked = Stmt : End If

            Stmt = GetRegValue("BatchPOS_" & VchType, "PrintPreview")
            If Stmt <> Nothing Then : chkPrintPreview.Checked = Stmt : End If

            Stmt = GetRegValue("BatchPOS_" & VchType, "Printer")
            If Stmt <> Nothing Then : cboPrinter.Text = Stmt : End If

            Stmt = GetRegValue("BatchPOS", "SalesMan")
            If Stmt <> Nothing Then : cboSalesMan.Text = Stmt : End If

            Stmt = GetRegValue("BatchPOS", "Counter")
            If Stmt <> Nothing Then : cboCounter.Text = Stmt : End If

            Stmt = GetRegValue("BatchPOS_" & VchType, "BANK")
            If Stmt <> Nothing Then : cboBank.Text = Stmt : End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub ResetMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetMenuItem.Click
        Try
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Clearing Ctrl first means a click anywhere else leaves the keypad with no target. The row
    ''' test excludes the header row 0 and the blank entry row. Only the quantity column 6 or the
    ''' rate column becomes a keypad target.
    ''' </summary>
    Private Sub grd_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseClick
        Ctrl = Nothing
        If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
            If grd.ActiveCell.Col = 6 Or grd.ActiveCell.Col = Rat Then : Ctrl = grd : gRow = grd.ActiveCell.Row : gCol = grd.ActiveCell.Col : End If
        End If
    End Sub
    Private Sub HideMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        grd.Column(grd.ActiveCell.Col).Visible = False
    End Sub
    ''' <summary>
    ''' A double-click on the item name column opens the item master for the ItemID held in column
    ''' 3. Rows with no ItemID, such as the entry row, do nothing.
    ''' </summary>
    Private Sub grd_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDoubleClick
        If grd.ActiveCell.Col = 5 Then
            Dim ItmCd As Integer = Val(grd.Cell(grd.ActiveCell.Row, 3).Text)
            If ItmCd = 0 Then : Exit Sub : End If
            frmItem.LoadWindow(True, ItmCd, True, Me)
            frmItem.MdiParent = frmMain
            frmItem.Show()
            frmItem.Activate()
        End If
    End Sub
    ''' <summary>
    ''' Recalculates each item row from 1 to Rows-2, skipping the header and the entry row.
    ''' </summary>
    Private Sub cboTaxMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For i As Integer = 1 To grd.Rows - 2
            Calculation(i)
        Next
    End Sub
    ''' <summary>
    ''' Any change to the voucher id text reloads that voucher through LoadData.
    ''' </summary>
    Private Sub txtEVchID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEVchID.TextChanged
        LoadData(CInt(txtEVchID.Text))
    End Sub

    ''' <summary>
    ''' Stores the printer with VB's SaveSetting under the "TPV"/"POSWindow" section.
    ''' </summary>
    Private Sub cboPrinter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrinter.SelectedIndexChanged
        SaveSetting("TPV", "POSWindow", "Printer", cboPrinter.Text)
    End Sub
    ''' <summary>
    ''' A letter or digit opens a new item search window seeded with that first character, with this
    ''' form passed as its caller.
    ''' </summary>
    Private Sub txtItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsLetterOrDigit(e.KeyChar) Then
            Dim Fc As New frmItemSearch
            Fc.MdiParent = MdiParent
            Fc.Search(e.KeyChar, Me, "POS")
            Fc.Show()
            Fc.Activate()
        End If
    End Sub
    ''' <summary>
    ''' Rows &gt; 2 means at least one item row exists besides the header and the entry row. Val
    ''' turns empty quantity text into 0, so an empty cell becomes 1.
    ''' </summary>
    Private Sub btnPLUS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPLUS.Click
        If grd.Rows > 2 Then
            grd.Cell(grd.ActiveCell.Row, 6).Text = Val(grd.Cell(grd.ActiveCell.Row, 6).Text) + 1
            Calculation(grd.ActiveCell.Row)
        End If
    End Sub
    ''' <summary>
    ''' A quantity of 1 is not lowered unless GAllowZeroBill is set, which bypasses the check
    ''' entirely. With the flag set, 1 becomes 0.
    ''' </summary>
    Private Sub btnMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinus.Click
        If grd.Rows > 2 Then
            If Val(grd.Cell(grd.ActiveCell.Row, 6).Text) > 1 Or GAllowZeroBill = True Then
                grd.Cell(grd.ActiveCell.Row, 6).Text = Val(grd.Cell(grd.ActiveCell.Row, 6).Text) - 1
                Calculation(grd.ActiveCell.Row)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Summation runs before the second display is updated, so the totals copied there already
    ''' exclude the deleted row. Both grids delete the same index, which keeps their rows aligned.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
            Dim Index As Integer = grd.ActiveCell.Row
            grd.Row(Index).Delete()
            Summation()

            If GSecondDisplay Then : SecondDisplayRemove(Index) : End If
        End If
    End Sub
    Private Sub txtBatchCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBatchCode.TextChanged

    End Sub
    ''' <summary>
    ''' Callback for the batch-rate picker. Rate and MRP are overwritten only under MultiBatchRate,
    ''' and the expiry goes to column 16 only under GExpiry. The row is then recalculated with the
    ''' chosen values.
    ''' </summary>
    Public Sub BatchRateLoad(ByVal _SRate As Double, _MRP As Double, _SOH As Double, _index As Integer, ByVal _ExpDate As String)
        If MultiBatchRate Then : grd.Cell(_index, Rat).Text = _SRate : End If
        If MultiBatchRate Then : grd.Cell(_index, MRP).Text = _MRP : End If
        If GExpiry Then : grd.Cell(_index, 16).Text = _ExpDate : End If
        lblSOH.Text = _SOH
        Calculation(_index)
    End Sub
    ''' <summary>
    ''' Fills the entry row for every batch/item match of the code. Each fill appends a new entry
    ''' row, so several matches produce several lines. A deactivated batch or item stops the load
    ''' with a message before that row is written. DsC ends as the last row filled, and the
    ''' follow-up steps after the loop apply to it alone.
    ''' </summary>
    Public Sub BachLoad(ByVal BatchCode As String, Optional ByVal WMFlag As Boolean = False, Optional ByVal Wt As String = "1")
        If BatchCode.Trim = "" Then : Exit Sub : End If
        ' Doubles single quotes so the code can sit inside the SQL string literals used here and
        ' in the stock queries.
        Dim SqlBatchCode As String = BatchCode.Replace("'", "''")
        Dim Stmt As String = "SELECT [tblBatch].[BatchId],[tblBatch].[BatchType],[tblBatch].[BatchCode]" _
                           & ",[tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]" _
                           & ",[tblBatch].[PRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblBatch].[CRate],[tblItemMaster].[SIncl] " _
                           & " ,[tblBatch].[ExpDate],[tblItemMaster].[Expiry],[tblBatch].[Active]" _
                           & ",[tblItemMaster].[VAT],[tblItemMaster].[Active] AS [iActive],[tblItemMaster].[DiscountPer],[tblItemMaster].[Description]" _
                           & ",[tblItemMaster].[Unit],[tblItemMaster].[SaleUnit],[tblItemMaster].[CRatio],[tblItemMaster].[SRate1],[tblItemMaster].[MRP1]" _
                           & ",[tblItemMaster].[blnSU],[tblItemMaster].[LooseItem],[tblItemMaster].[ParentID],[tblItemMaster].[PCS],[tblItemMaster].[Mnf] " _
                           & " FROM [tblBatch],[tblItemMaster]" _
                           & " WHERE [tblBatch].[ItemID]=[tblItemMaster].[ItemID] And [tblBatch].[BatchCode]='" & SqlBatchCode & "'"

        Dim Ds As DataSet = obj.ExcuteSelectQuery(Stmt, False)
        Dim DsC As Integer
        Dim ExpDate As String = ""
        Dim ItemID As Integer
        Dim Load As Boolean

        ' Load is set only after a row has been filled, so an unknown code leaves the grid and
        ' displays untouched.
        For Each Dr As DataRow In Ds.Tables(0).Rows
            If Dr.Item("Active").ToString <> "True" Then : MsgBox("This Batch is deactivated") : Exit Sub : End If
            If Dr.Item("iActive").ToString <> "True" Then : MsgBox("This Item is deactivated") : Exit Sub : End If

            grd.Cell(grd.Rows - 1, 1).Text = Dr.Item("BatchId").ToString
            grd.Cell(grd.Rows - 1, 2).Text = Dr.Item("BatchCode").ToString
            grd.Cell(grd.Rows - 1, 3).Text = Dr.Item("ItemID").ToString
            grd.Cell(grd.Rows - 1, 4).Text = Dr.Item("ItemCode").ToString
            grd.Cell(grd.Rows - 1, 5).Text = Dr.Item("ItemName").ToString
            grd.Cell(grd.Rows - 1, MRP).Text = Dr.Item("MRP").ToString
            grd.Cell(grd.Rows - 1, 9).Text = Dr.Item("PRate").ToString
            grd.Cell(grd.Rows - 1, Rat).Text = Dr.Item("SRate").ToString
            grd.Cell(grd.Rows - 1, CRat).Text = Dr.Item("CRate").ToString
            grd.Cell(grd.Rows - 1, taxInc).Text = Dr.Item("SIncl").ToString
            grd.Cell(grd.Rows - 1, BCT).Text = Dr.Item("BatchType").ToString
            grd.Cell(grd.Rows - 1, Exp).Text = Dr.Item("Expiry").ToString
            grd.Cell(grd.Rows - 1, Des).Text = Dr.Item("Description").ToString
            ItemID = Val(Dr.Item("ItemID"))
            grd.Cell(grd.Rows - 1, DisPer).Text = Dr.Item("DiscountPer").ToString

            If Not IsDBNull(Dr.Item("LooseItem")) Then : grd.Cell(grd.Rows - 1, bLI).Text = Dr.Item("LooseItem").ToString : End If
            If Not IsDBNull(Dr.Item("ParentID")) Then : grd.Cell(grd.Rows - 1, PId).Text = Dr.Item("ParentID").ToString : End If
            If Not IsDBNull(Dr.Item("PCS")) Then : grd.Cell(grd.Rows - 1, PCs).Text = Dr.Item("PCS").ToString : End If
            If Not IsDBNull(Dr.Item("Mnf")) Then : grd.Cell(grd.Rows - 1, Mnf).Text = Dr.Item("Mnf").ToString : End If

            If chkTax.Checked Then : grd.Cell(grd.Rows - 1, TPer).Text = Dr.Item("VAT").ToString : End If
            If GExpiry Then : ExpDate = Dr.Item("ExpDate").ToString : End If
            grd.Cell(grd.Rows - 1, 8).Text = Dr.Item("Unit").ToString
            grd.Cell(grd.Rows - 1, Rto).Text = Dr.Item("CRatio").ToString
            grd.Cell(grd.Rows - 1, SUnt).Text = Dr.Item("SaleUnit").ToString
            grd.Cell(grd.Rows - 1, bSU).Text = Dr.Item("blnSU").ToString

            ' With sales units on and the item flagged blnSU, the unit combo for column 8 offers
            ' both units. The row defaults to the sale unit, and each rate is divided by CRatio.
            ' For example, a PRate of 120 with a CRatio of 12 becomes 10, rounded to GPriceRound
            ' places.
            If GSalesUnit Then
                ' The column's combo list is cleared on every load, so it reflects only the latest
                ' item.
                grd.ComboBox(8).Items.Clear()
                If CBool(Dr.Item("blnSU")) Then
                    grd.ComboBox(8).Items.Add(Dr.Item("Unit").ToString)
                    grd.ComboBox(8).Items.Add(Dr.Item("SaleUnit").ToString)

                    grd.Cell(grd.Rows - 1, 8).Text = Dr.Item("SaleUnit").ToString
                    grd.Cell(grd.Rows - 1, 9).Text = Math.Round(Val(Dr.Item("PRate")) / Val(Dr.Item("CRatio")), GPriceRound).ToString(FixPFormat)
                    grd.Cell(grd.Rows - 1, CRat).Text = Math.Round(Val(Dr.Item("CRate")) / Val(Dr.Item("CRatio")), GPriceRound).ToString(FixPFormat)
                    grd.Cell(grd.Rows - 1, Rat).Text = Math.Round(Val(Dr.Item("SRate")) / Val(Dr.Item("CRatio")), GPriceRound).ToString(FixPFormat)
                    grd.Cell(grd.Rows - 1, MRP).Text = Math.Round(Val(Dr.Item("MRP")) / Val(Dr.Item("CRatio")), GPriceRound).ToString(FixPFormat)
                End If
            End If

            ' iLoad is raised around the default quantity write. Handlers that test it, such as
            ' cboParty_SelectedIndexChanged, return early while it is set.
            iLoad = True
            grd.Cell(grd.Rows - 1, 6).Text = 1
            iLoad = False
            grd.Cell(grd.Rows - 1, 6).SetFocus()
            DsC = grd.Rows - 1

            ' The passed Wt text replaces the default quantity. For example, "0.750" gives 0.75.
            If WMFlag = True Then : grd.Cell(grd.Rows - 1, 6).Text = Val(Wt) : End If

            ' Lets pending grid events run before testing whether the filled row is still the last
            ' row.
            Application.DoEvents()
            ' A new entry row is appended if the filled row is still the last row, and the filled
            ' row DsC is calculated.
            If DsC = grd.Rows - 1 Then : grd.Rows = grd.Rows + 1 : End If
            Calculation(DsC)

            Dim Str As String = ""
            ' For MNF batches under MultiBatchRate, stock is limited to the row's MRP. The
            ' invariant culture keeps a dot as the decimal separator inside the SQL.
            If MultiBatchRate And Dr.Item("BatchType").ToString = "MNF" Then : Str = " AND [MRP]=" & Convert.ToString(Dr.Item("MRP"), System.Globalization.CultureInfo.InvariantCulture) : End If
            ' Stock on hand for the selected cost centre is quantity in minus quantity out, plus
            ' free quantity in minus free quantity out. It is rounded to GQtyRound.
            lblSOH.Text = Math.Round(obj.QOH("SELECT SUM([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [BatchCode]='" & SqlBatchCode & "'" & Str), GQtyRound).ToString(FixQFormat)
            Load = True
        Next

        If Load Then
            If MultiBatchRate Or GExpiry Then
                Dim ExMRP As String = ""
                If MultiBatchRate Then : ExMRP = ",[MRP]" : End If
                Dim ExExDate As String = ""
                If GExpiry Then : ExExDate = ",[ExpDate]" : End If
                ' Lists the distinct MRP and/or expiry combinations from active purchase history
                ' of this MNF batch. Only the columns enabled by the flags are selected and
                ' grouped.
                Stmt = "SELECT DISTINCT [BatchCode]" & ExMRP & ExExDate _
                           & " FROM [tblStockHistory]" _
                           & " WHERE [BatchCode]='" & SqlBatchCode & "' AND [BatchType]='MNF' AND [ParentVoucher]='Purchase'" _
                           & " AND [deActMBR] IS NULL GROUP BY [BatchCode]" & ExMRP & ExExDate

                Dim Dt As DataTable = obj.GetDataTable(Stmt, False)

                ' More than one combination opens the picker bound to row DsC, which later calls
                ' BatchRateLoad. Otherwise the batch record's own expiry is used.
                If Dt.Rows.Count > 1 Then
                    frmBatchRate.Search(Me, DsC)
                    frmBatchRate.LoadWindow(BatchCode)
                    frmBatchRate.MdiParent = MdiParent
                    frmBatchRate.Show()
                Else
                    If GExpiry Then : grd.Cell(DsC, 16).Text = ExpDate : End If
                End If
            End If
            If GPriceList Then : PriceListBatchLoad(DsC, ItemID) : End If
            If GSecondDisplay Then : SecondDisplayAdd(DsC) : End If
            ' Builds a 40-character pole line. The name is padded with 25 spaces and cut to TaxAmt
            ' characters, which requires TaxAmt not to exceed that padded length. Then the rate, "
            ' Total " and the bill total are appended, padded and cut to 40. For example, "SUGAR",
            ' 45.5 and 91 give the name field followed by "45.5   Total 91".
            If GPoleDisplay Then
                Dim Str As String = grd.Cell(DsC, 5).Text & "                         "
                Str = Str.Substring(0, TaxAmt)
                Str = Str + Val(grd.Cell(DsC, Rat).Text).ToString & "   Total " & Val(lblTotal.Text).ToString & "                         "
                Str = Str.Substring(0, 40)
                PoleDisplay(Str)
                Application.DoEvents()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Writes into the second display's last row and then appends a row, so that grid also keeps a
    ''' blank last row. This keeps its indexes equal to this grid's rows. This form's MRP and groAmt
    ''' constants are used as column indexes there, taking the TaxAmt and NetAmt values. Setting SDp
    ''' to Nothing drops only the local reference.
    ''' </summary>
    Public Sub SecondDisplayAdd(ByVal index As Integer)
        Dim SDp As frmSecondDisplay = frmSecondDisplay
        SDp.tabMain.SelectedIndex = 0
        SDp.grd.Cell(SDp.grd.Rows - 1, 1).Text = grd.Cell(index, 5).Text
        SDp.grd.Cell(SDp.grd.Rows - 1, 2).Text = grd.Cell(index, 6).Text
        SDp.grd.Cell(SDp.grd.Rows - 1, 4).Text = grd.Cell(index, Rat).Text
        SDp.grd.Cell(SDp.grd.Rows - 1, MRP).Text = grd.Cell(index, TaxAmt).Text
        SDp.grd.Cell(SDp.grd.Rows - 1, groAmt).Text = grd.Cell(index, NetAmt).Text
        SDp.lblQty.Text = lblQty.Text
        SDp.lblTaxableAmt.Text = lblTaxableAmt.Text
        SDp.lblTaxAmt.Text = lblTaxAmt.Text
        SDp.lblTotal.Text = lblTotal.Text
        SDp.grd.Rows = SDp.grd.Rows + 1
        SDp = Nothing
    End Sub
    ''' <summary>
    ''' Overwrites the same row index in the second display. This relies on both grids having added
    ''' and removed rows in step.
    ''' </summary>
    Public Sub SecondDisplayUpdate(ByVal index As Integer)
        Dim SDp As frmSecondDisplay = frmSecondDisplay
        SDp.tabMain.SelectedIndex = 0
        SDp.grd.Cell(index, 1).Text = grd.Cell(index, 5).Text
        SDp.grd.Cell(index, 2).Text = grd.Cell(index, 6).Text
        SDp.grd.Cell(index, 4).Text = grd.Cell(index, Rat).Text
        SDp.grd.Cell(index, MRP).Text = grd.Cell(index, TaxAmt).Text
        SDp.grd.Cell(index, groAmt).Text = grd.Cell(index, NetAmt).Text
        SDp.lblQty.Text = lblQty.Text
        SDp.lblTaxableAmt.Text = lblTaxableAmt.Text
        SDp.lblTaxAmt.Text = lblTaxAmt.Text
        SDp.lblTotal.Text = lblTotal.Text
        SDp = Nothing
    End Sub
    ''' <summary>
    ''' Deletes the matching second-display row, then copies the already-recomputed totals.
    ''' </summary>
    Public Sub SecondDisplayRemove(ByVal index As Integer)
        Dim SDp As frmSecondDisplay = frmSecondDisplay
        SDp.tabMain.SelectedIndex = 0
        SDp.grd.Row(index).Delete()
        SDp.lblQty.Text = lblQty.Text
        SDp.lblTaxableAmt.Text = lblTaxableAmt.Text
        SDp.lblTaxAmt.Text = lblTaxAmt.Text
        SDp.lblTotal.Text = lblTotal.Text
        SDp = Nothing
    End Sub
    ''' <summary>
    ''' Appends the button text to the current keypad target. In the grid, pressing "2" then "00"
    ''' turns the cell text into "200", and the row is recalculated after every press.
    ''' </summary>
    Private Sub btnCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click, btn000.Click, btn00.Click, btn9.Click, btn8.Click, btn7.Click, btn6.Click, btn5.Click, btn4.Click, btn3.Click, btn2.Click, btndot.Click, btn0.Click
        If IsNothing(Ctrl) Then : Exit Sub : End If
        Dim Btn As Button = CType(sender, Button)
        If Ctrl.Name = grd.Name Then
            grd.Cell(gRow, gCol).Text = grd.Cell(gRow, gCol).Text & Btn.Text
            Calculation(gRow)
        Else
            Ctrl.Text = Ctrl.Text + Btn.Text
        End If
    End Sub
    ''' <summary>
    ''' Only the listed payment, discount, mobile and batch boxes become keypad targets, and only
    ''' when the clicked box is the active control.
    ''' </summary>
    Private Sub frm_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCashPay.MouseClick, txtBatchCode.MouseClick, txtDiscount.MouseClick, txtOtherExpense.MouseClick, txtRoundOff.MouseClick, txtCardPay.MouseClick, txtDisPer.MouseClick, txtMobileNo.MouseClick
        Ctrl = Nothing
        If Me.ActiveControl.Name = txtOtherExpense.Name Or Me.ActiveControl.Name = txtRoundOff.Name Or Me.ActiveControl.Name = txtDisPer.Name _
           Or Me.ActiveControl.Name = txtDiscount.Name Or Me.ActiveControl.Name = txtCashPay.Name Or Me.ActiveControl.Name = txtCardPay.Name _
           Or Me.ActiveControl.Name = txtMobileNo.Name Or Me.ActiveControl.Name = txtBatchCode.Name Then
            Ctrl = CType(sender, Control)
        End If
    End Sub
    ''' <summary>
    ''' Skipped while iLoad is set. The ledger's discount overwrites txtDisPer only when it is
    ''' nonzero, so a zero leaves any typed discount in place.
    ''' </summary>
    Private Sub cboParty_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParty.SelectedIndexChanged
        If iLoad Then : Exit Sub : End If
        Dim Stmt As String = "SELECT [LedgerName],[AliasName],[AccountGroupID],[AccountGroup],[Type],[OpBalance]" _
                        & ",[CreditLimit],[CreditDays],[DiscountPer],[Address],[MobileNo],[TaxRegNo],[State],[PriceList] " _
                        & " FROM [tblLedger] WHERE [LedgerID]=" & CType(cboParty.SelectedItem, ValueDescriptionPair).Value
        Dim Ds As DataSet = obj.ExcuteSelectQuery(Stmt, False)
        For Each Dr As DataRow In Ds.Tables(0).Rows
            PartyGSTIN = Dr.Item("TaxRegNo").ToString
            If Val(Dr.Item("DiscountPer")) <> 0 Then : txtDisPer.Text = Val(Dr.Item("DiscountPer")) : End If
            cboPriceList.Text = Dr.Item("PriceList").ToString
            txtAddress.Text = Dr.Item("Address").ToString
            txtMobileNo.Text = Dr.Item("MobileNo").ToString
            CreditLimit = Val(Dr.Item("CreditLimit"))
            CreditDays = Val(Dr.Item("CreditDays"))
        Next
        ' The all-time previous balance is shown only for new bills, so editing keeps the value
        ' loaded with the voucher.
        If EditMode = False Then
            Stmt = "SELECT (SUM([AmountD])-SUM([AmountC])) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & CType(cboParty.SelectedItem, ValueDescriptionPair).Value
            lblPrevBalance.Text = Val(obj.GetValue(Stmt))
        End If
        ' This balance covers only FyStartDate to LoginDate. A positive result shows as Dr and a
        ' negative one as Cr, so -250.5 shows "250.50 Cr", and zero shows blank.
        Dim BalAmt As Double = obj.GetAmount("SELECT SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & CType(cboParty.SelectedItem, ValueDescriptionPair).Value & " AND [TrDate] BETWEEN '" & FyStartDate & "' AND '" & LoginDate & "'")

        If BalAmt > 0 Then
            lblLedgerBalance.Text = Math.Abs(BalAmt).ToString("0.00") & " Dr"
        ElseIf BalAmt < 0 Then
            lblLedgerBalance.Text = Math.Abs(BalAmt).ToString("0.00") & " Cr"
        Else
            lblLedgerBalance.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' The space key opens the shared batch search window with this form as caller, and the "BPOS"
    ''' tag is passed through.
    ''' </summary>
    Private Sub txtBatchCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBatchCode.KeyPress
        If CStr(e.KeyChar) = " " Then
            frmBatchSearch.MdiParent = MdiParent
            frmBatchSearch.Search(e.KeyChar, Me, "BPOS")
            frmBatchSearch.Show()
            frmBatchSearch.Activate()
        End If
    End Sub

    ''' <summary>
    ''' KeyPress fires before the character enters the box, so the lookup uses the text plus the
    ''' pressed key. With 9 characters typed, the 10th keystroke triggers a lookup on all 10. When
    ''' several ledgers share the number, the last one returned wins.
    ''' </summary>
    Private Sub txtMobileNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMobileNo.KeyPress
        If Not txtMobileNo.Text.Trim = "" Then
            If Not txtMobileNo.Text.Length < 9 Then
                Dim SqlMobile As String = (txtMobileNo.Text & e.KeyChar).Replace("'", "''")
                Dim DT As DataTable = obj.GetDataTable("SELECT [LedgerID],[LedgerName],[AliasName] FROM [tblLedger] WHERE [MobileNo]='" & SqlMobile & "'", False)
                For Each Dr As DataRow In DT.Rows
                    cboParty.Text = Dr.Item("LedgerName").ToString
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes one character from the keypad target. The grid row is recalculated even when the
    ''' cell was already empty.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Dim Num As String
        If IsNothing(Ctrl) = True Then : Exit Sub : End If
        If Ctrl.Name = grd.Name Then
            Num = grd.Cell(gRow, gCol).Text
            If Not Num.Length = 0 Then
                Num = Num.Remove(Num.Length - 1, 1)
                grd.Cell(gRow, gCol).Text = Num
            End If
            Calculation(gRow)
        Else
            If Not Ctrl.Text.Length = 0 Then
                Ctrl.Text = Ctrl.Text.Remove(Ctrl.Text.Length - 1, 1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hold decides what btnNew does, and the button caption shows the action that the next press
    ''' will take.
    ''' </summary>
    Private Sub btnHold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHold.Click
        If Hold = True Then : Hold = False : Else : Hold = True : End If
        If Hold = True Then : btnHold.Text = "UNHOLD" : Else : btnHold.Text = "HOLD" : End If
    End Sub

    Private Sub cboCounter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCounter.SelectedIndexChanged
        lblCounter.Text = cboCounter.Text
    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        lblDate.Text = dtpDate.Value.ToString("dd-MMM-yyyy")
    End Sub
    ''' <summary>
    ''' One handler serves all four buttons, so it also runs for the button being unchecked. Only
    ''' the checked one sets the mode-of-payment text.
    ''' </summary>
    Private Sub rdoMOP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCash.CheckedChanged, rdoCard.CheckedChanged, rdoMixed.CheckedChanged, rdoCredit.CheckedChanged
        If rdoCash.Checked Then : cboMOP.Text = "Cash" : End If
        If rdoCredit.Checked Then : cboMOP.Text = "Credit" : End If
        If rdoCard.Checked Then : cboMOP.Text = "Card" : End If
        If rdoMixed.Checked Then : cboMOP.Text = "Mixed" : End If
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' While on hold, a separate form instance is opened with this voucher type and parent, and the
    ''' current bill stays intact. Otherwise this form resets for a new entry.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If Hold = True Then
            Dim Fc As New frmBatchPOS
            Fc.LoadWindow(VchType, ParentVoucher, False, 0)
            Fc.Show()
            Fc.Activate()
        Else
            EditMode = False
            NewEntry()
        End If
    End Sub
End Class
