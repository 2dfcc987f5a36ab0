' Prices and totals the item grid of a point-of-sale bill, then resets it for the next bill. Rows
' 1 to Rows-2 hold items, and the last row is always the empty entry row; row 0 is never treated
' as an item. ItemLoad, PriceListBatchLoad and the grid key handlers all pass a row index to
' Calculation, which fills that row's derived cells. Calculation then calls Summation to re-total
' every row into the labels, and Summation calls Balance. NewEntry clears the grid, totals and
' payment boxes and takes a new invoice number.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class frmBatchPOS
    Inherits System.Windows.Forms.Form

#Region "Constants"
    ''' <summary>
    ''' Grid column indexes used by the pricing maths; columns 3 to 7 and 9 are addressed by literal
    ''' numbers in this file.
    ''' </summary>
    Public Const CRat As Integer = 10
    Public Const Rat As Integer = 11
    Public Const MRP As Integer = 12
    Public Const groAmt As Integer = 13
    Public Const DisPer As Integer = 14
    Public Const DisAmt As Integer = 15
    Public Const Amt As Integer = 17
    Public Const txbl As Integer = 18
    Public Const Ntxbl As Integer = 19
    Public Const TaxAmt As Integer = 20
    Public Const NetAmt As Integer = 21
    Public Const taxInc As Integer = 22
    Public Const TPer As Integer = 25
#End Region

    ''' <summary>
    ''' Reads the item master row for ItemID; if an item row already holds this ID, that row's
    ''' quantity goes up by one, otherwise the item fills the entry row with quantity 1. Any
    ''' exception is shown in a message box and not rethrown.
    ''' </summary>
    Public Sub ItemLoad(ByVal ItemID As Integer)
        Try
            Dim strSql As String = "SELECT [ItemCode],[ItemName],[MRP],[SRate],[SIncl],[PRate],[CRate] FROM [tblItemMaster] WHERE [ItemID]=" & ItemID
            Dim dt As DataTable = obj.GetDataTable(strSql, False)
            For Each dr As DataRow In dt.Rows
                Dim Flag As Boolean = False, rowNumber As Integer
                ' Scans item rows only, so the entry row is never matched; the first row holding
                ' the ID wins.
                For a As Integer = 1 To grd.Rows - 2
                    If Val(grd.Cell(a, 3).Text) = ItemID Then
                        Flag = True
                        rowNumber = a
                        Exit For
                    End If
                Next
                If Flag = True Then
                    ' Val reads an empty cell as 0, so a blank quantity becomes 1.
                    grd.Cell(rowNumber, 6).Text = Val(grd.Cell(rowNumber, 6).Text) + 1
                    Calculation(rowNumber)
                Else
                    grd.Cell(grd.Rows - 1, 3).Text = ItemID.ToString
                    grd.Cell(grd.Rows - 1, 4).Text = dr.Item("ItemCode").ToString
                    grd.Cell(grd.Rows - 1, 5).Text = dr.Item("ItemName").ToString
                    grd.Cell(grd.Rows - 1, MRP).Text = dr.Item("MRP").ToString
                    grd.Cell(grd.Rows - 1, 9).Text = dr.Item("PRate").ToString
                    grd.Cell(grd.Rows - 1, Rat).Text = dr.Item("SRate").ToString
                    grd.Cell(grd.Rows - 1, CRat).Text = dr.Item("CRate").ToString
                    ' Calculation compares this text with "True" and "False" exactly, so the
                    ' flag's string form decides the tax method.
                    grd.Cell(grd.Rows - 1, taxInc).Text = dr.Item("SIncl").ToString
                    If chkTax.Checked = True Then
                    End If
                    grd.Cell(grd.Rows - 1, 6).Text = "1"
                    grd.Cell(grd.Rows - 1, 6).SetFocus()
                    ' The row index is taken before DoEvents, so it still points at the item's row
                    ' even if a new entry row is added below.
                    Dim ir As Integer = grd.Rows - 1
                    ' Pending events are processed before the row is checked. A new entry row is
                    ' added if the item's row is still the last row.
                    Application.DoEvents()
                    If ir = grd.Rows - 1 Then grd.Rows = grd.Rows + 1
                    Calculation(ir)
                    ' Stock on hand is quantity in minus out plus free in minus free out, for the
                    ' selected cost center only, rounded to GQtyRound.
                    lblSOH.Text = Math.Round(obj.QOH("SELECT SUM([QtyIN]- [QtyOut]+[FreeQtyIN]- [FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID), GQtyRound).ToString(FixQFormat)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Resolves an item code to its ID and adds the code to the column-4 combo list so the cell can
    ''' display it. ItemLoad then places the item in the entry row or bumps the row that already
    ''' holds it.
    ''' </summary>
    Public Sub ThirdParty(ByVal DisplayMember As String)
        Try
            Dim Id As Integer = obj.GetID("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]='" & Replace(DisplayMember, "'", "''") & "'")
            grd.ComboBox(4).Items.Add(New ValueDescriptionPair(Id, DisplayMember))
            grd.Cell(grd.ActiveCell.Row, 4).Text = DisplayMember
            ItemLoad(Id)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Derives the discount amount from the percent: gross 250 at 10 gives 25.00, after which the
    ''' row is repriced.
    ''' </summary>
    Public Sub CalculateDisPer(ByVal Rowindex As Integer)
        grd.Cell(Rowindex, DisAmt).Text = Math.Round(Val(grd.Cell(Rowindex, groAmt).Text) * (Val(grd.Cell(Rowindex, DisPer).Text) / 100), GCurrencyRound).ToString("0.00")
        Calculation(Rowindex)
    End Sub
    ''' <summary>
    ''' Derives the percent from a typed discount amount: 25 on gross 250 gives 10.00. With gross 0
    ''' the Double division yields Infinity or NaN, not an exception. Repricing is left to the
    ''' caller.
    ''' </summary>
    Public Sub CalculateRevDis(ByVal Rowindex As Integer)
        grd.Cell(Rowindex, DisPer).Text = Math.Round(Val(grd.Cell(Rowindex, DisAmt).Text) * 100 / Val(grd.Cell(Rowindex, groAmt).Text), GCurrencyRound).ToString("0.00")

    End Sub
    ''' <summary>
    ''' Gross is quantity times rate, e.g. 4 × 62.50 = 250.00. The row then gets discount, amount,
    ''' tax, taxable, non-taxable and net, and the bill is re-totalled.
    ''' </summary>
    Public Sub Calculation(ByVal Rowindex As Integer)
        grd.Cell(Rowindex, groAmt).Text = Math.Round(Val(grd.Cell(Rowindex, 6).Text) * Val(grd.Cell(Rowindex, Rat).Text), GCurrencyRound).ToString(FixCFormat)
        ' Skipped while the discount-amount cell is active, so a typed amount is kept and only the
        ' percent follows it.
        If Not grd.ActiveCell.Col = DisAmt Then grd.Cell(Rowindex, DisAmt).Text = Math.Round(Val(grd.Cell(Rowindex, groAmt).Text) * (Val(grd.Cell(Rowindex, DisPer).Text) / 100), GCurrencyRound).ToString("0.00")
        ' Tax-inclusive rates: tax is taken out of the amount. Amount 112 at 12% gives tax
        ' 112×12/112 = 12.00 and taxable 100.00.
        If grd.Cell(Rowindex, taxInc).Text = "True" Then
            Dim tax As Double = Val(grd.Cell(Rowindex, TPer).Text)
            grd.Cell(Rowindex, Amt).Text = Math.Round(Val(grd.Cell(Rowindex, groAmt).Text) - Val(grd.Cell(Rowindex, DisAmt).Text), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(Rowindex, TaxAmt).Text = Math.Round(Val(grd.Cell(Rowindex, Amt).Text) * tax / (100 + tax), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(Rowindex, txbl).Text = Math.Round(Val(grd.Cell(Rowindex, Amt).Text) - Val(grd.Cell(Rowindex, TaxAmt).Text), GCurrencyRound).ToString(FixCFormat)
            ' The taxable figure counts as non-taxable only when the row's tax percent is zero.
            If tax = 0 Then
                grd.Cell(Rowindex, Ntxbl).Text = Math.Round(Val(grd.Cell(Rowindex, txbl).Text), GCurrencyRound).ToString(FixCFormat)
            Else
                grd.Cell(Rowindex, Ntxbl).Text = 0
            End If
        End If
        ' Tax-exclusive rates: tax is added on top. Amount 100 at 12% gives tax 12.00, taxable
        ' 100.00 and net 112.00.
        If grd.Cell(Rowindex, taxInc).Text = "False" Then
            Dim tax As Double = Val(grd.Cell(Rowindex, TPer).Text)
            grd.Cell(Rowindex, Amt).Text = Math.Round(Val(grd.Cell(Rowindex, groAmt).Text) - Val(grd.Cell(Rowindex, DisAmt).Text), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(Rowindex, TaxAmt).Text = Math.Round(Val(grd.Cell(Rowindex, Amt).Text) * tax / 100, GCurrencyRound).ToString(FixCFormat)
            grd.Cell(Rowindex, txbl).Text = Math.Round(Val(grd.Cell(Rowindex, Amt).Text), GCurrencyRound).ToString(FixCFormat)
            If tax = 0 Then
                grd.Cell(Rowindex, Ntxbl).Text = Math.Round(Val(grd.Cell(Rowindex, txbl).Text), GCurrencyRound).ToString(FixCFormat)
            Else
                grd.Cell(Rowindex, Ntxbl).Text = 0
            End If
        End If
        ' Net is taxable plus tax. If the flag is neither "True" nor "False", the taxable and tax
        ' cells keep their old values.
        grd.Cell(Rowindex, NetAmt).Text = Math.Round(Val(grd.Cell(Rowindex, txbl).Text) + Val(grd.Cell(Rowindex, TaxAmt).Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        ' Each single-row change re-totals the whole bill.
        Call Summation()
        If GSecondDisplay Then SecondDisplayUpdate(Rowindex)
    End Sub
    ''' <summary>
    ''' Uses the labels themselves as accumulators: each is zeroed, built up through Val on its own
    ''' text, and rounded for display at the end.
    ''' </summary>
    Public Sub Summation()
        lblQty.Text = 0
        lblFree.Text = 0
        lblGrossAmt.Text = 0
        lblTaxAmt.Text = 0
        lblItemDiscount.Text = 0
        lblAmount.Text = 0
        lblNetAmt.Text = 0
        lblTotal.Text = 0
        lblTaxableAmt.Text = 0
        lblNonTaxAmt.Text = 0
        For a As Integer = 1 To grd.Rows - 2
            ' The quantity total includes free quantity (column 7) as well, while the free label
            ' sums column 7 alone.
            lblQty.Text = Val(lblQty.Text) + Val(grd.Cell(a, 6).Text) + Val(grd.Cell(a, 7).Text)
            lblFree.Text = Val(lblFree.Text) + Val(grd.Cell(a, 7).Text)
            lblGrossAmt.Text = Val(lblGrossAmt.Text) + Val(grd.Cell(a, groAmt).Text)
            lblItemDiscount.Text = Val(lblItemDiscount.Text) + Val(grd.Cell(a, DisAmt).Text)
            lblAmount.Text = Val(lblAmount.Text) + Val(grd.Cell(a, Amt).Text)
            lblTaxAmt.Text = Val(lblTaxAmt.Text) + Val(grd.Cell(a, TaxAmt).Text)

            ' Only rows with a nonzero tax percent add to the taxable total; zero-percent rows
            ' reach the bill through the non-taxable column.
            If Val(grd.Cell(a, TPer).Text) = 0 Then
            Else
                lblTaxableAmt.Text = Val(lblTaxableAmt.Text) + Val(grd.Cell(a, txbl).Text)
            End If
            lblNonTaxAmt.Text = Val(lblNonTaxAmt.Text) + Val(grd.Cell(a, Ntxbl).Text)
            lblNetAmt.Text = Val(lblNetAmt.Text) + Val(grd.Cell(a, NetAmt).Text)
        Next
        ' Total is net plus other expense, minus bill discount, plus round-off, rounded to
        ' GBillAmountRound.
        lblTotal.Text = Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
        lblTotal.Text = Math.Round(Val(lblTotal.Text), GBillAmountRound, MidpointRounding.AwayFromZero).ToString(FixBFormat)
        ' Auto round-off rebuilds the total without the old round-off, rounds it and writes the
        ' difference back: net 99.60 rounds to 100, so round-off becomes 0.40.
        If GAutoRoundoff = True Then
            lblTotal.Text = Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text)
            Dim t As Double = 0
            If GCountry = "Kuwait" Then
                ' Rounds with the given step of 0.005 instead of to whole units.
                t = RoundKuwaitCashAmount(Val(lblTotal.Text), 0.005D)
            Else
                t = Math.Round(Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text), 0, MidpointRounding.AwayFromZero)
            End If
            txtRoundOff.Text = (t - Val(lblTotal.Text)).ToString(FixBFormat)
            lblTotal.Text = t.ToString(FixBFormat)
        End If
        ' Display rounding happens after the total is built, so the total uses the unrounded sum
        ' of row nets.
        lblQty.Text = Math.Round(Val(lblQty.Text), GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
        lblFree.Text = Math.Round(Val(lblFree.Text), GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
        lblGrossAmt.Text = Math.Round(Val(lblGrossAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        ' Item discount is always two decimals, whatever GCurrencyRound is.
        lblItemDiscount.Text = Math.Round(Val(lblItemDiscount.Text), 2, MidpointRounding.AwayFromZero).ToString("0.00")
        lblAmount.Text = Math.Round(Val(lblAmount.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        lblTaxAmt.Text = Math.Round(Val(lblTaxAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        lblTaxableAmt.Text = Math.Round(Val(lblTaxableAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        lblNonTaxAmt.Text = Math.Round(Val(lblNonTaxAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        lblNetAmt.Text = Math.Round(Val(lblNetAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        Balance()
    End Sub
    ''' <summary>
    ''' Balance is total minus cash, card and bank payments: a total of 100 with 60 cash and 60 card
    ''' gives -20.
    ''' </summary>
    Sub Balance()
        lblBalance.Text = (Val(lblTotal.Text) - (Val(txtCashPay.Text) + Val(txtCardPay.Text) + Val(txtBankPay.Text))).ToString(FixBFormat)
    End Sub
    ''' <summary>
    ''' F3 on the item-code column opens the item form as an MDI child linked to this form. F8
    ''' deletes the active item row, but never row 0 or the entry row, then re-totals and drops the
    ''' matching second-display row.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        If grd.ActiveCell.Col = 4 Then
            If e.KeyCode = Keys.F3 Then
                Dim typ As New frmItem
                typ.MdiParent = frmMain
                typ.LoadWindow(False, 0, True, Me)
                typ.Show()
                typ.Activate()
            End If
        End If
        If e.KeyCode = Keys.F8 Then
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
                Dim activeRow As Integer = grd.ActiveCell.Row
                grd.Row(activeRow).Delete()
                Call Summation()
                If GSecondDisplay Then SecondDisplayRemove(activeRow)
            End If
        End If
        If e.KeyCode = Keys.Enter Then
        End If
    End Sub
    ''' <summary>
    ''' Enter on the tax-amount column clears the batch-code box and moves focus there for the next
    ''' scan. The edited column then picks what to recompute.
    ''' </summary>
    Private Sub grd_KeyUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyUp
        If e.KeyCode = Keys.Enter Then
            If grd.ActiveCell.Col = TaxAmt Then
                txtBatchCode.Text = ""
                txtBatchCode.Focus()
            End If
        End If
        If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
            If grd.ActiveCell.Col = 6 Or grd.ActiveCell.Col = Rat Or grd.ActiveCell.Col = DisPer Then
                Calculation(grd.ActiveCell.Row)
            End If
            ' The percent is derived first; Calculation then keeps the typed amount because this
            ' column is still active.
            If grd.ActiveCell.Col = DisAmt Then
                CalculateRevDis(grd.ActiveCell.Row)
                Calculation(grd.ActiveCell.Row)
            End If
            ' Free quantity alters totals only, so a re-total is enough.
            If grd.ActiveCell.Col = 7 Then
                Call Summation()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs only when a price list other than "&lt;NONE&gt;" is selected. A fixed-rate list takes
    ''' the item's listed rate when that rate is nonzero. Otherwise a percent markup is applied
    ''' either to the batch sale rate found by the batch code in column 2, or to column 9 (PRate
    ''' from ItemLoad). For example, base 200 with RatePer 10 becomes 220.
    ''' </summary>
    Public Sub PriceListBatchLoad(ByVal index As Integer, ByVal ItemID As Integer)
        Dim strSql As String = "", FixRate As Boolean, Base As String, Per As Double
        If cboPriceList.Text <> "<NONE>" Then
            Base = "" : strSql = "SELECT [PriceList],[FixedRate],[RatePercent],[RatePer],[Base]  FROM [tblPriceList] WHERE [PriceListId]=" & DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value
            Dim dt As DataTable = obj.GetDataTable(strSql, False)
            For Each dr As DataRow In dt.Rows
                FixRate = dr.Item("FixedRate")
                Base = dr.Item("Base").ToString
                Per = dr.Item("RatePer").ToString
            Next
            ' If the list row is missing, FixRate stays False, Base stays empty and Per stays 0,
            ' so the rate becomes column 9 unchanged.
            If FixRate = True Then
                strSql = "SELECT [Rate] FROM [tblPriceListDetail] WHERE [PriceListID]=" & DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID
                dt = obj.GetDataTable(strSql, False)
                For Each dr As DataRow In dt.Rows
                    If Val(dr.Item("Rate")) <> 0 Then grd.Cell(index, Rat).Text = dr.Item("Rate").ToString
                Next
            Else
                If Base = "Based on S.Rate" Then
                    dt = obj.GetDataTable("SELECT [SRate] FROM [tblBatch] WHERE [BatchCode]='" & Replace(grd.Cell(index, 2).Text, "'", "''") & "'", False)
                    For Each dr As DataRow In dt.Rows
                        grd.Cell(index, Rat).Text = dr.Item("SRate").ToString
                    Next
                    ' If no batch matches, the markup applies to whatever rate the cell already
                    ' held.
                    grd.Cell(index, Rat).Text = Val(grd.Cell(index, Rat).Text) + (Val(grd.Cell(index, Rat).Text) * (Per / 100))
                Else
                    grd.Cell(index, Rat).Text = Val(grd.Cell(index, 9).Text) + (Val(grd.Cell(index, 9).Text) * (Per / 100))
                End If
            End If
            Calculation(index)
        End If
    End Sub

    Public Sub NewEntry()
        ' Dropping to one row removes every item row, and setting two rows adds back one empty
        ' entry row.
        grd.Rows = 1
        grd.Rows = 2
        lblQty.Text = Val(0).ToString(FixQFormat)
        lblFree.Text = Val(0).ToString(FixQFormat)
        lblGrossAmt.Text = Val(0).ToString(FixCFormat)
        lblItemDiscount.Text = "0.00"
        lblAmount.Text = Val(0).ToString(FixCFormat)
        lblTaxAmt.Text = Val(0).ToString(FixCFormat)
        lblTaxableAmt.Text = Val(0).ToString(FixCFormat)
        lblNonTaxAmt.Text = Val(0).ToString(FixCFormat)
        lblNetAmt.Text = Val(0).ToString(FixCFormat)
        lblSOH.Text = Val(0).ToString(FixQFormat)
        txtOtherExpense.Text = ""
        txtDisPer.Text = ""
        txtDiscount.Text = ""
        txtRoundOff.Text = ""
        txtInvDisPer.Text = ""
        txtInvDiscount.Text = ""
        lblTotal.Text = Val(0).ToString(FixBFormat)
        lblTotal.Tag = "0"
        txtNarration.Text = ""

        ' The next invoice number comes from GetVchID for the sales table and VchType, shown after
        ' Prefix.
        Dim Pvch As Integer = obj.GetVchID("AN", "tblSales", VchType)

        txtInvNo.Text = Prefix & Pvch.ToString
        txtBatchCode.Text = ""
        txtCashPay.Text = ""
        lblBalance.Text = Val(0).ToString(FixBFormat)
        txtCardPay.Text = ""
        txtBankPay.Text = ""
        lblPrevBalance.Text = "0"
        txtBatchCode.Focus()
        ' Mode of payment is index 3 when GLockMixedMode is set, otherwise index 0.
        If GLockMixedMode Then cboMOP.SelectedIndex = 3 Else cboMOP.SelectedIndex = 0
        cboParty.Text = ""
        strSql = "" : Hold = False

        If GSecondDisplay Then
            frmSecondDisplay.grd.Rows = 1
            frmSecondDisplay.grd.Rows = 2
        End If
        lblLedgerBalance.Text = ""
        ' A failure to set the date is ignored, so the picker keeps its previous value.
        Try
            dtpDate.Value = LoginDate
        Catch ex As Exception
        End Try
    End Sub
    Private Sub SF_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInvNo.KeyDown
        mdlMain.SetFocus(e)
    End Sub

#Region "Party Selection"
    ''' <summary>
    ''' F3 opens the party form modally to create a customer for cboParty. F4 opens the selected
    ''' party for editing; if the selection can't be read, PartyId stays 0 and nothing opens. Enter
    ''' or Tab goes to the entry row: column 2 in barcode mode, otherwise column 4.
    ''' </summary>
    Private Sub cboParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboParty.KeyDown
        If e.KeyCode = Keys.F3 Then
            Using opt As New frmParty
                opt.LoadWindow("Customer", False, 0, True, cboParty)
                opt.ShowDialog()
            End Using
        End If
        If e.KeyCode = Keys.F4 Then
            cboParty.DroppedDown = False
            Dim PartyId As Integer = 0
            Try
                If cboParty.Text <> "" Then PartyId = DirectCast(cboParty.SelectedItem, ValueDescriptionPair).Value
            Catch ex As Exception

            End Try
            If PartyId <> 0 Then
                Using opt As New frmParty
                    opt.LoadWindow("Customer", True, PartyId, True, cboParty)
                    opt.ShowDialog()
                End Using
            End If
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            If BarCode = True Then
                grd.Cell(grd.Rows - 1, 2).SetFocus()
            Else
                grd.Cell(grd.Rows - 1, 4).SetFocus()
            End If
        End If
    End Sub
#End Region

#Region "Control Events"
    ''' <summary>
    ''' Clicks are ignored while Savings is True.
    ''' </summary>
    Private Sub Save(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Savings = False Then SaveBill()
    End Sub

#End Region
End Class
