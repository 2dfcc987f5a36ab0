' Prints barcode labels for the opening-stock grid and handles the lookups and events around it.
' BarcodePrint fills a text template once per grid row, writes the result to a fixed output file
' and sends that file to the selected printer. The TextChanged handlers spread freight, customs,
' other expense and discount over each row's cost rate. bw_DoWork loads the ledger, salesman and
' cost-center tables on a worker thread, and LedgerLoad, SalesManLoad and CostCenterLoad copy them
' into their combos once. BatchSearchLoad and the search forms fill the active grid row from a
' batch code.
Imports System.Data.SqlClient
Imports BarcodeLib.Barcode

Imports System.IO
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Math
Partial Public Class frmOpeningStock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the template one character at a time. Text outside angle brackets is copied to the
    ''' output line as it is. Text from "&lt;" up to "&gt;" is collected as a command, and a
    ''' recognised command puts a grid value at the column where its "&lt;" stood. An unrecognised
    ''' command is dropped together with its brackets. For each row, the whole template is written
    ''' once.
    ''' </summary>
    Public Sub BarcodePrint()
        Dim sTemplatepath As String = Application.StartupPath & "\Resources\BarcodeTemplate.ini"
        If Not Directory.Exists("C:/TELRIZO/Data") Then
            Directory.CreateDirectory("C:/TELRIZO/Data")
        End If
        ' Opening the writer this way overwrites the file on each call. If the template is
        ' missing, the file is left empty and is still sent to the printer.
        Dim sOPStream As New StreamWriter("C:\TELRIZO\Data\BarcodePrint.txt")
        Try

        If File.Exists(sTemplatepath) Then
            Dim StrMLine As String() = File.ReadAllLines(sTemplatepath)

            ' Row 0 and the last row are skipped. BatchSearchLoad keeps one extra empty row at the
            ' bottom of the grid for entry.
            For k As Integer = 1 To grd.Rows - 2

                ' Only rows whose barcode type column says "System" produce label output.
                If grd.Cell(k, BCT).Text = "System" Then
                    ' The split state lasts for every line of the template for the current row and
                    ' starts again at zero for the next row.
                    Dim SplitReplaceNum As Integer = 0
                    Dim SplitReplace As Boolean = False

                    For Each Line As String In StrMLine
                        Dim Command As String = ""
                        Dim IsCommandStart As Boolean = False
                        Dim IsCommandStop As Boolean = False
                        Dim ArrLine As Char() = Line.ToCharArray()
                        Dim LineData As String = ""
                        Dim CmStartPos As Integer = 0
                        Dim CmEndPos As Integer = 0
                        ' PosCount is the character index in the original template line, not in
                        ' LineData. Insertion points therefore follow the template's own columns.
                        Dim PosCount As Integer = 0
                        For Each ch As Char In ArrLine
                            If ch = "<" Then
                                IsCommandStart = True
                                IsCommandStop = False
                                CmStartPos = PosCount
                            End If

                            If ch = ">" Then
                                IsCommandStart = False
                                IsCommandStop = True
                                CmEndPos = PosCount
                            End If

                            ' The "<" sets IsCommandStart, so it is collected into Command. That
                            ' is why the comparisons below include the leading "<". The ">"
                            ' switches to the stop branch and is never copied.
                            If IsCommandStart = True And IsCommandStop = False Then
                                Command += ch
                            ElseIf IsCommandStart = False And IsCommandStop = True Then
                                'End of Command
                                If Command = "<Split" Then
                                    'Command For SplitReplace
                                    SplitReplaceNum += 1
                                    SplitReplace = True
                                End If
                                If Command = "<ItemName" Then
                                    '---END---
                                    'Replace Command With Value
                                    LineData = LineData.PadRight(CmStartPos + 1, " ")
                                    ' The cut drops anything already past the column, such as the
                                    ' tail of a longer value inserted earlier on the same line.
                                    LineData = LineData.Substring(0, CmStartPos + 1)
                                    LineData = LineData.Insert(CmStartPos, grd.Cell(k, 3).Text)
                                End If
                                If Command = "<BCODE" Then
                                    '---END---
                                    'Replace Command With Value
                                    LineData = LineData.PadRight(CmStartPos, " ")
                                    LineData = LineData.Substring(0, CmStartPos)
                                    LineData = LineData.Insert(CmStartPos, grd.Cell(k, 5).Text)
                                End If
                                If Command = "<PRICE" Then
                                    '---END---
                                    'Replace Command With Value
                                    LineData = LineData.PadRight(CmStartPos + 1, " ")
                                    LineData = LineData.Substring(0, CmStartPos + 1)
                                    LineData = LineData.Insert(CmStartPos, grd.Cell(k, SRate).Text)
                                End If

                                If Command = "<MRP" Then
                                    '---END---
                                    'Replace Command With Value
                                    LineData = LineData.PadRight(CmStartPos + 1, " ")
                                    LineData = LineData.Substring(0, CmStartPos + 1)
                                    LineData = LineData.Insert(CmStartPos, grd.Cell(k, MRP).Text)
                                End If

                                If Command = "<N" Then
                                    '---END---
                                    'Replace Command With Value
                                    LineData = LineData.PadRight(CmStartPos + 1, " ")
                                    LineData = LineData.Substring(0, CmStartPos + 1)
                                    Dim CommandValue As String = grd.Cell(k, 7).Text
                                    ' After one or more Split commands, the quantity is divided by
                                    ' the number of Splits seen so far in this row's template. An
                                    ' odd quantity is raised by one first: 10 with two Splits
                                    ' gives 5, and 7 gives (7+1)/2 = 4. Assigning the Double to an
                                    ' Integer rounds it, so 10 over three Splits gives 3.
                                    If SplitReplace = True Then
                                        Dim QTY As Integer = 0
                                        If Val(grd.Cell(k, 7).Text) Mod 2 = 0 Then
                                            QTY = Val(grd.Cell(k, 7).Text) / SplitReplaceNum
                                        Else
                                            QTY = (Val(grd.Cell(k, 7).Text) + 1) / SplitReplaceNum
                                        End If
                                        CommandValue = QTY
                                    End If
                                    ' Without a preceding Split, the raw quantity text from column
                                    ' 7 is inserted.
                                    LineData = LineData.Insert(CmStartPos, CommandValue)


                                End If
                                If Command = "<Exp" Then
                                    '---END---
                                    'Replace Command With Value
                                    LineData = LineData.PadRight(CmStartPos + 1, " ")
                                    LineData = LineData.Substring(0, CmStartPos + 1)
                                    LineData = LineData.Insert(CmStartPos, grd.Cell(k, EXD).Text)
                                End If
                                If Command = "<PRateENC" Then
                                    '---END---
                                    'Replace Command With Value
                                    LineData = LineData.PadRight(CmStartPos + 1, " ")
                                    LineData = LineData.Substring(0, CmStartPos + 1)
                                    Dim Enc As String = GBarCodeENC
                                    Dim str As String = grd.Cell(k, PRate).Text
                                    Dim EncRate As String = ""
                                    ' Each digit d of the rate is replaced by the character at
                                    ' index d of GBarCodeENC, and a decimal point is kept. "12.5"
                                    ' becomes Enc(1) Enc(2) "." Enc(5). Any other character makes
                                    ' CInt throw. The Finally block still closes the file, but the
                                    ' print step is not reached.
                                    For l As Integer = 0 To str.Length - 1
                                        If str.Substring(l, 1) = "." Then
                                            EncRate += "."
                                        Else
                                            Dim num As Integer = CInt(str.Substring(l, 1))
                                            EncRate += Enc.Substring(num, 1)
                                        End If
                                    Next
                                    LineData = LineData.Insert(CmStartPos, EncRate)
                                End If
                                If Command = "<CRateENC" Then
                                    '---END---
                                    'Replace Command With Value
                                    LineData = LineData.PadRight(CmStartPos + 1, " ")
                                    LineData = LineData.Substring(0, CmStartPos + 1)
                                    Dim Enc As String = GBarCodeENC
                                    Dim str As String = grd.Cell(k, CRat).Text
                                    Dim EncRate As String = ""
                                    ' Uses the same digit substitution as the purchase-rate
                                    ' command, applied here to the cost-rate column.
                                    For l As Integer = 0 To str.Length - 1
                                        If str.Substring(l, 1) = "." Then
                                            EncRate += "."
                                        Else
                                            Dim num As Integer = CInt(str.Substring(l, 1))
                                            EncRate += Enc.Substring(num, 1)
                                        End If
                                    Next
                                    LineData = LineData.Insert(CmStartPos, EncRate)
                                End If
                                ' Resetting here lets the next "<" on the same line start a new
                                ' command. Clearing IsCommandStop sends the following characters
                                ' back to plain copying.
                                Command = ""
                                IsCommandStop = False
                            Else
                                LineData += ch
                            End If
                            PosCount += 1
                        Next
                        sOPStream.WriteLine(LineData)
                    Next
                End If
            Next
        End If
        Finally
            ' The writer is closed before printing so that the printer reads a complete, flushed
            ' file.
            sOPStream.Close()
            sOPStream.Dispose()
        End Try

        Dim lp As New clsLinePrinter
        ' Passes the printer name chosen in cboPrinter, together with the generated file, to the
        ' line printer class.
        lp.BillPrint(cboPrinter.Text, "C:\TELRIZO\Data\BarcodePrint.txt")
    End Sub
    Private Sub txtFrieghtCharge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreightCharge.KeyPress
        ' The key is accepted only if the current text with the key appended is still numeric, or
        ' if the key is Backspace (code 8). The check always appends at the end, whatever the
        ' caret position.
        If Not (IsNumeric(txtFreightCharge.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtCustomsDuty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCustomsDuty.KeyPress
        ' Uses the same numeric-only filter as the freight box.
        If Not (IsNumeric(txtCustomsDuty.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtFrieghtCharge_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFreightCharge.TextChanged
        ' Each row's cost rate is its purchase rate plus a share of other expense, freight and
        ' customs, less a share of discount. Every share is the charge divided by the gross
        ' amount, times the row's rate. With gross 1000, freight 100 and rate 50, the freight
        ' share is 5. The result is rounded to GPriceRound places and shown with two decimals.
        Try
            Dim Amt As Double = Val(lblGrossAmt.Text)
            For i As Integer = 1 To grd.Rows - 2
                If Amt > 0 Then
                    Dim DueAmt As Double = (Val(txtOtherExpense.Text) / Amt) * Val(grd.Cell(i, PRate).Text)
                    Dim DisAmt As Double = (Val(txtDiscount.Text) / Amt) * Val(grd.Cell(i, PRate).Text)
                    Dim FrieghtCharge As Double = (Val(txtFreightCharge.Text) / Amt) * Val(grd.Cell(i, PRate).Text)
                    Dim CustomsDuty As Double = (Val(txtCustomsDuty.Text) / Amt) * Val(grd.Cell(i, PRate).Text)
                    grd.Cell(i, CRat).Text = Math.Round(Val(grd.Cell(i, PRate).Text) + DueAmt + FrieghtCharge + CustomsDuty - DisAmt, GPriceRound).ToString("0.00")
                Else
                    grd.Cell(i, CRat).Text = 0
                End If
            Next
        Catch ex As Exception

        End Try
        ' The Catch ignores errors, so rows updated before an error keep their new values. The
        ' total is still recomputed from net amount, discount and round-off.
        lblTotal.Text = Val(lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
    End Sub
    Private Sub txtCustomsDuty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomsDuty.TextChanged
        ' This has the same logic as the freight handler, so a change to the cost-rate formula
        ' must be made in both handlers.
        Try
            Dim Amt As Double = Val(lblGrossAmt.Text)
            For i As Integer = 1 To grd.Rows - 2
                If Amt > 0 Then
                    Dim DueAmt As Double = (Val(txtOtherExpense.Text) / Amt) * Val(grd.Cell(i, PRate).Text)
                    Dim DisAmt As Double = (Val(txtDiscount.Text) / Amt) * Val(grd.Cell(i, PRate).Text)
                    Dim FrieghtCharge As Double = (Val(txtFreightCharge.Text) / Amt) * Val(grd.Cell(i, PRate).Text)
                    Dim CustomsDuty As Double = (Val(txtCustomsDuty.Text) / Amt) * Val(grd.Cell(i, PRate).Text)
                    grd.Cell(i, CRat).Text = Math.Round(Val(grd.Cell(i, PRate).Text) + DueAmt + FrieghtCharge + CustomsDuty - DisAmt, GPriceRound).ToString("0.00")
                Else
                    grd.Cell(i, CRat).Text = 0
                End If
            Next
        Catch ex As Exception

        End Try
        lblTotal.Text = Val(lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
    End Sub
    Private Sub txtFrieghtCharge_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFreightCharge.KeyDown
        SetFocus(e)
    End Sub
    Private Sub cboTaxType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTaxType.SelectedIndexChanged
    End Sub
    Private Sub grd_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles grd.Click
        ' When editing with sales units enabled, clicking the unit column (9) fills its combo with
        ' the item's base unit and sale unit. Null columns are skipped.
        If grd.ActiveCell.Col = 9 And GSalesUnit And EditMode = True Then
            Try
                ' The item ID comes from column 1 of the active row. Val gives 0 for an empty
                ' cell, and the query then returns no units.
                Dim dt As DataTable = obj.GetDataTable("SELECT [Unit],[SaleUnit] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(grd.ActiveCell.Row, 1).Text), False)
                grd.ComboBox(9).Items.Clear()
                For Each dr As DataRow In dt.Rows
                    If Not IsDBNull(dr("Unit")) Then
                        grd.ComboBox(9).Items.Add(dr("Unit").ToString)
                    End If
                    If Not IsDBNull(dr("SaleUnit")) Then
                        grd.ComboBox(9).Items.Add(dr("SaleUnit").ToString)
                    End If
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub ResetMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetMenuItem.Click
        Try
            ' Restores the code and name column widths and stores them under a key per voucher
            ' type. The same key is used again when the window reopens.
            grd.Column(2).Width = 200
            SetRegValue("OpeningStockWindow_" & VchType, "ICo", grd.Column(2).Width)
            grd.Column(3).Width = 150
            SetRegValue("OpeningStockWindow_" & VchType, "INa", grd.Column(3).Width)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub bwTSL_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwTSL.DoWork
        ' TSLAutoSync runs on the worker thread, so it must not touch controls directly.
        TSLAutoSync()
    End Sub
    Private Sub txtCustomsDuty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCustomsDuty.KeyDown
        SetFocus(e)
    End Sub
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' The last row of dtVoucher stands for the new-entry position. Reaching it starts a new
        ' entry rather than loading a voucher.
        If RowIndex = dtVoucher.Rows.Count - 1 Then Exit Sub
        If RowIndex < dtVoucher.Rows.Count - 1 Then
            RowIndex += 1
            ' Column 1 holds the voucher number shown to the user. Column 0 holds the ID used for
            ' loading.
            txt.Text = dtVoucher.Rows(RowIndex).Item(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex).Item(0).ToString
            RefID = Val(txt.Tag)
            LoadData(txt.Tag)
            blnBind = True
        End If
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
            NewEntry()
        Else
            EditMode = True
        End If
    End Sub
    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ' EditMode is set again after the move, and that last assignment decides it. Landing on
        ' the last index means a new entry; any earlier index means an existing voucher is being
        ' edited.
        If RowIndex = dtVoucher.Rows.Count - 1 Then EditMode = False Else EditMode = True
        If RowIndex > 0 Then
            RowIndex -= 1
            txt.Text = dtVoucher.Rows(RowIndex).Item(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex).Item(0).ToString
            RefID = Val(txt.Tag)
            LoadData(txt.Tag)
            blnBind = True
        End If
        If RowIndex = dtVoucher.Rows.Count - 1 Then EditMode = False Else EditMode = True
    End Sub
    Private Sub txt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt.KeyUp
        If e.KeyCode = Keys.Enter Then
            Dim id As Integer = 0
            Dim ind As Integer = 0
            ' The match on VchNo ignores case. Ind counts the rows before the match, so it becomes
            ' the RowIndex that the navigation buttons continue from.
            For Each dr As DataRow In dtVoucher.Rows
                If dr("VchNo").ToString.ToUpper = txt.Text.ToUpper Then
                    id = dr("VchId")
                    Exit For
                Else
                    ind += 1
                End If
            Next
            ' An ID of 0 means no match was found, and the current voucher is then left as it is.
            If id <> 0 Then
                RowIndex = ind
                EditMode = True
                LoadData(id)
            End If
        End If
    End Sub
    Private Sub PrintPreviewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click

    End Sub
    Private Sub grd_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDoubleClick
        ' Double-clicking the name column opens the item window for that row's item. Rows without
        ' an item ID are ignored.
        If grd.ActiveCell.Col = 3 Then
            Dim ItemId As Integer = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
            If ItemId = 0 Then Exit Sub
            frmItem.LoadWindow(True, ItemId, True, Me)
            frmItem.MdiParent = frmMain
            frmItem.Show()
            frmItem.Activate()

        End If
    End Sub
    Private Sub cboParty_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParty.SelectedIndexChanged
        ' SelectedItem must be a ValueDescriptionPair, otherwise DirectCast throws. Its Value is
        ' the LedgerID used in the query.
        Dim StrQry As String = "SELECT [LedgerName],[AliasName],[AccountGroupID],[AccountGroup],[Type],[OpBalance],[CreditLimit],[CreditDays],[Address],[TaxRegNo] " & _
                             " FROM [tblLedger] WHERE [LedgerID]=" & DirectCast(cboParty.SelectedItem, ValueDescriptionPair).Value
        Dim ds As DataSet = obj.ExcuteSelectQuery(StrQry, False)
        ' Only GSTIN, credit limit and credit days are kept. If several rows came back, the last
        ' one would win.
        For Each dr As DataRow In ds.Tables(0).Rows
            PartyGSTIN = dr("TaxRegNo").ToString
            CreditLimit = Val(dr("CreditLimit"))
            CreditDays = Val(dr("CreditDays"))
        Next
    End Sub
    Private Sub grd_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grd.KeyPress
        Try
            ' Both searches apply only with AdvancedSearch on and in the code column. A letter or
            ' digit opens the item search, seeded with that key.
            If AdvancedSearch Then
                If grd.ActiveCell.Col = 2 Then
                    If Char.IsLetterOrDigit(e.KeyChar) Then
                        If e.KeyChar <> " " Then
                            frmItemSearch.MdiParent = Me.MdiParent
                            frmItemSearch.Search(e.KeyChar, Me, "OpeningStock")
                            frmItemSearch.Show()
                            frmItemSearch.Activate()
                        End If
                    End If
                End If
                ' Only when BarCode is also on, a space in the code column opens the batch search.
                If BarCode Then
                    If grd.ActiveCell.Col = 2 Then
                        If e.KeyChar = " " Then
                            frmBatchSearch.MdiParent = Me.MdiParent
                            frmBatchSearch.Search(e.KeyChar, Me, "OpeningStock")
                            frmBatchSearch.Show()
                            frmBatchSearch.Activate()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub cboPrinter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrinter.SelectedIndexChanged
        ' The printer choice is stored with VB's SaveSetting, and BarcodePrint prints to the
        ' printer selected in this combo.
        SaveSetting("TPV", "PurchaseWindow", "Printer", cboPrinter.Text)
    End Sub
    Private Sub chkAutoPrint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoPrint.CheckedChanged
        SaveSetting("TPV", "PurchaseWindow", "AutoPrint", chkAutoPrint.Checked)
    End Sub
    Public Sub BatchSearchLoad(ByVal BatchCode As String)
        Dim str As String = "STOCK ITEM"
        ' Service vouchers look up service items and all other types look up stock items. The
        ' batch code is embedded with its quotes doubled.
        If VchType = "Service" Then str = "SERVICE"
        Dim ds As New DataSet
        Dim Serial As String = ""
        Dim IID As Integer
        Dim StrQry As String = "SELECT [tblBatch].[BatchId],[tblBatch].[BatchType],[tblBatch].[BatchCode],[tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblBatch].[PRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblBatch].[CRate],[tblBatch].[ExpDate],[tblItemMaster].[PIncl] " & _
                               " ,[tblItemMaster].[Description],[tblItemMaster].[Expiry],[tblItemMaster].[BarCodeType] " & _
                                " FROM [tblBatch],[tblItemMaster] WHERE [tblBatch].[ItemID]=[tblItemMaster].[ItemID] AND [tblItemMaster].[ItemType]='" & str & "' AND [tblBatch].[BatchCode]='" & Replace(BatchCode, "'", "''") & "'"
        ds = obj.ExcuteSelectQuery(StrQry, False)
        ' Every matching row writes into the same active grid row, so with several matches the
        ' last one wins. With no match the row is left unchanged.
        For Each dr As DataRow In ds.Tables(0).Rows
            IID = dr("ItemID").ToString
            grd.Cell(grd.ActiveCell.Row, 1).Text = IID
            If AdvancedSearch Then grd.Cell(grd.ActiveCell.Row, 2).Text = dr("ItemCode").ToString
            grd.Cell(grd.ActiveCell.Row, 3).Text = dr("ItemName").ToString
            grd.Cell(grd.ActiveCell.Row, MRP).Text = dr("MRP").ToString
            grd.Cell(grd.ActiveCell.Row, PRate).Text = dr("PRate").ToString
            grd.Cell(grd.ActiveCell.Row, CRat).Text = dr("CRate").ToString
            grd.Cell(grd.ActiveCell.Row, SRate).Text = dr("SRate").ToString
            grd.Cell(grd.ActiveCell.Row, PInc).Text = dr("PIncl").ToString
            grd.Cell(grd.ActiveCell.Row, Exp).Text = dr("Expiry").ToString
            ' The tax percentage is cleared, then set to the global VAT rate only when the tax
            ' type is VAT.
            grd.Cell(grd.ActiveCell.Row, TPer).Text = 0
            If cboTaxType.Text = "VAT" Then grd.Cell(grd.ActiveCell.Row, TPer).Text = GVATPer
            grd.Cell(grd.ActiveCell.Row, 4).Text = dr("BatchId").ToString
            grd.Cell(grd.ActiveCell.Row, BCT).Text = dr("BarCodeType").ToString
            ' For system-generated barcodes, the row is flagged in NBc and the batch combo (column
            ' 5) is filled with every batch code of this item, sorted.
            If dr("BarCodeType") = "System" Then
                grd.Cell(grd.ActiveCell.Row, NBc).Text = "True"
                Dim dttmp As DataSet
                dttmp = obj.ExcuteSelectQuery("SELECT [BatchCode] FROM [tblBatch] WHERE [ItemID]=" & IID & " ORDER BY [BatchCode]", False)
                grd.ComboBox(5).Items.Clear()
                For Each dr1 As DataRow In dttmp.Tables(0).Rows
                    grd.ComboBox(5).Items.Add(dr1("BatchCode").ToString)
                Next
            End If
            grd.Cell(grd.ActiveCell.Row, 5).Text = dr("BatchCode").ToString
            ' Adding a row whenever the active row is the last keeps one blank row at the bottom.
            ' BarcodePrint and the cost-rate loops rely on that row and skip it.
            If grd.ActiveCell.Row = grd.Rows - 1 Then
                grd.Rows = grd.Rows + 1
            End If
            ' Focus moves to the quantity column (7), which BarcodePrint also reads.
            grd.Cell(grd.ActiveCell.Row, 7).SetFocus()
            ' Stock on hand is the sum of quantities in minus out, plus free quantities in minus
            ' out, for this item in the selected cost center. It is rounded to GQtyRound places.
            lblSOH.Text = Math.Round(obj.QOH("SELECT SUM([QtyIN]- [QtyOut]+[FreeQtyIN]- [FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & IID), GQtyRound).ToString(FixQFormat)
        Next
    End Sub
    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        ' The three tables filled here are the sources for LedgerLoad, SalesManLoad and
        ' CostCenterLoad, so those methods need this work to have finished.
        dtSalesMan = SQL.GetDataTable("SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'")
        dtLedger = SQL.GetDataTable("SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='SUPPLIER' OR [CS]='True'")
        dtCostCenter = SQL.GetDataTable("SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter]")
        For Each Printer As String In PrinterSettings.InstalledPrinters
            ' The combo belongs to the UI thread, so each printer name is added through Invoke
            ' rather than from the worker directly.
            cboPrinter.Invoke(Sub() cboPrinter.Items.Add(Printer))
        Next
    End Sub
    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            ' When e.Error is Nothing, reading Message throws and the empty Catch swallows it. The
            ' handler has no visible effect in either case.
            Dim str As String = e.Error.Message
        Catch ex As Exception

        End Try

    End Sub
    Public Sub LedgerLoad()
        ' The flag stops the items from being added twice. It is set only when the table has rows,
        ' so an empty table leaves it False.
        If flgLedgerLoad = False Then
            For Each dr As DataRow In dtLedger.Rows
                cboParty.Items.Add(New ValueDescriptionPair(dr("LedgerID").ToString, dr("LedgerName").ToString))
            Next
        End If
        If dtLedger.Rows.Count > 0 Then
            flgLedgerLoad = True
            ' Any text already typed in the combo is re-applied after the items are present.
            Dim stext As String = cboParty.Text
            If stext.Trim = "" Then
            Else
                cboParty.Text = stext
            End If
        End If
    End Sub
    Public Sub SalesManLoad()
        If flgSalesManLoad = False Then
            For Each dr As DataRow In dtSalesMan.Rows
                cboSalesMan.Items.Add(New ValueDescriptionPair(dr("EmpID").ToString, dr("EmpCode").ToString))
            Next
        End If
        If dtSalesMan.Rows.Count > 0 Then
            flgSalesManLoad = True
            ' When editing, the loaded salesman text is kept. For a new entry, the first salesman
            ' is chosen, then replaced by the stored name if one exists.
            If EditMode = True Then
                Dim stext As String = cboSalesMan.Text
                If stext.Trim = "" Then
                Else
                    cboSalesMan.Text = stext
                End If
            Else
                cboSalesMan.SelectedIndex = 0
                Dim strSalesMan As String = GetRegValue("OpeningStockWindow", "SalesMan")
                If strSalesMan <> "" Then cboSalesMan.Text = strSalesMan
            End If
        End If
    End Sub
    Public Sub CostCenterLoad()
        If flgCostCenterLoad = False Then
            For Each dr As DataRow In dtCostCenter.Rows
                cboCostCenter.Items.Add(New ValueDescriptionPair(dr("CostCenterID").ToString, dr("CostCenter").ToString))
            Next
        End If
        If dtCostCenter.Rows.Count > 0 Then
            flgCostCenterLoad = True
            ' The first cost center is selected only when none is shown yet. BatchSearchLoad reads
            ' the selected cost center for its stock query.
            If cboCostCenter.Text = "" Then cboCostCenter.SelectedIndex = 0
        End If
    End Sub
End Class
