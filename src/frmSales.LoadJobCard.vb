' Loads a saved job card into the sales form so it can be billed. LoadJobCard clears the form with
' NewEntry and then runs one two-statement batch that returns the header table and the detail
' table. Header values fill the totals, discount, party and narration controls. Each detail line
' is written into a new grid row and then refreshed from the batch table or the item master,
' depending on BarCode. Calculation then recomputes that row. The form-level iLoad flag is raised
' while the controls are filled and cleared at the end.
Imports FlexCell
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "Grid Constatns"
#End Region

    Public Sub LoadJobCard(ID As Integer)
        Dim Sql As String
        ' NewEntry runs first so values from a previous bill do not survive in controls or grid
        ' rows that this job card leaves empty.
        NewEntry()
        Sql = "SELECT [JCId],[JCNo],[AN],[JCDate],[VchType],[JobTitle],[LedgerId],[Party],[Qty],[Free],[GrossAmt],[ItemDiscount],[Amount],[DiscountPer],[Discount],[OtherExpense],[RoundOff],[CostCenterId],[CostCenter],[BillAmt],[Narration],[Address],[MobileNo],[PartyGSTIN],[Cancelled],[UserId],[Date],[Processed] FROM [tblJobCard] WHERE [JCId]=" & ID
        ' Both SELECTs are sent as one batch, so the returned DataSet holds the header in
        ' Tables(0) and the lines in Tables(1), with the lines in SlNo order.
        Sql = Sql & " SELECT [SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[SerialNo],[Description],[Qty],[Free],[PRate],[Rate],[CRate],[MRP],[GrossAmt],[ItemDiscountPer],[ItemDiscount],[ExpDate],[Amount],[blnExp],[ItemType],[Unit] FROM [tblJobCardDetails] WHERE [JCId]=" & ID & " ORDER BY [SlNo]"
        Dim DS As DataSet = obj.ExcuteSelectQuery(Sql, False)
        ' Each header row overwrites the same controls, so if more than one row matched, the last
        ' one would win. iLoad is set to True only when at least one header row exists.
        For Each dRow As DataRow In DS.Tables(0).Rows
            'JCId,JCNo,AN,JCDate,VchType,JobTitle,LedgerId,Party,Qty,Free,GrossAmt,ItemDiscount,Amount,DiscountPer,Discount,OtherExpense,RoundOff,CostCenterId,CostCenter,BillAmt,Narration,Address,MobileNo,PartyGSTIN,Cancelled,UserId,Date,Processed 
            iLoad = True
            txtInvNo.Tag = dRow("JCId").ToString
            dtpDate.Value = dRow("JCDate").ToString
            txtInvNo.Text = dRow("JCNo").ToString
            ' Quantities, amounts and the bill total are rounded to their own global precisions
            ' and formatted with matching patterns. Discounts and other expense are fixed at two
            ' decimals instead.
            lblQty.Text = Math.Round(Val(dRow("Qty")), GQtyRound).ToString(FixQFormat)
            lblFree.Text = Math.Round(Val(dRow("Free")), GQtyRound).ToString(FixQFormat)
            lblGrossAmt.Text = Math.Round(Val(dRow("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
            lblItemDiscount.Text = Val(dRow("ItemDiscount")).ToString("0.00")
            lblAmount.Text = Math.Round(Val(dRow("Amount")), GCurrencyRound).ToString(FixCFormat)
            txtDisPer.Text = Val(dRow("DiscountPer"))
            txtDiscount.Text = Val(dRow("Discount")).ToString("0.00")
            txtOtherExpense.Text = Val(dRow("OtherExpense")).ToString("0.00")
            txtRoundOff.Text = Val(dRow("RoundOff"))
            txtNarration.Text = dRow("Narration").ToString
            cboCostCenter.Text = dRow("CostCenter").ToString
            lblTotal.Text = Math.Round(Val(dRow("BillAmt")), GBillAmountRound).ToString(FixBFormat)
            ' The label shows the rounded bill amount, but Tag keeps the unrounded value. For
            ' example, BillAmt 1234.567 with a rounding of 2 displays as 1234.57, while Tag holds
            ' "1234.567".
            lblTotal.Tag = (Val(dRow("BillAmt")).ToString)
            ' The walk-in placeholder party is not copied into the combo, so the combo keeps
            ' whatever NewEntry left in it. The ledger id in Tag is still taken from the row.
            If Not dRow("Party").ToString = "<GENERAL CUSTOMER>" Then cboParty.Text = dRow("Party").ToString
            cboParty.Tag = dRow("LedgerID").ToString
            txtAddress.Text = dRow("Address").ToString
            txtMobileNo.Text = dRow("MobileNo").ToString
            txtPartyGSTIN.Text = dRow("PartyGSTIN").ToString
        Next

        Dim Slno, k As Integer
        Slno = 1
        k = DS.Tables(1).Rows.Count
        ' The grid grows by exactly the number of detail lines. Slno starts at 1 and advances once
        ' per line, so with three lines they land in rows 1, 2 and 3.
        grd.Rows += k
        For Each dRow As DataRow In DS.Tables(1).Rows
            With grd
                ' Stored values are written first, so a cell keeps its saved value if the master
                ' lookup below finds nothing for it.
                .Cell(Slno, 1).Text = dRow("BatchId").ToString
                .Cell(Slno, BCT).Text = dRow("BatchType").ToString
                .Cell(Slno, 2).Text = dRow("BatchCode").ToString
                .Cell(Slno, 3).Text = dRow("ItemId").ToString
                .Cell(Slno, 4).Text = dRow("ItemCode").ToString
                .Cell(Slno, 5).Text = dRow("ItemName").ToString
                .Cell(Slno, 6).Text = dRow("SerialNo").ToString
                .Cell(Slno, Des).Text = dRow("Description").ToString
                .Cell(Slno, 8).Text = Math.Round(Val(dRow("Qty")), GQtyRound).ToString(FixQFormat)
                .Cell(Slno, 9).Text = Math.Round(Val(dRow("Free")), GQtyRound).ToString(FixQFormat)
                .Cell(Slno, PRat).Text = Math.Round(Val(dRow("PRate")), GPriceRound).ToString(FixPFormat)
                .Cell(Slno, Rat).Text = Math.Round(Val(dRow("Rate")), GPriceRound).ToString(FixPFormat)
                .Cell(Slno, 7).Text = Math.Round(Val(dRow("MRP")), GPriceRound).ToString(FixPFormat)
                .Cell(Slno, CRat).Text = Math.Round(Val(dRow("CRate")), GPriceRound).ToString(FixPFormat)
                .Cell(Slno, groAmt).Text = Math.Round(Val(dRow("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(Slno, 16).Text = dRow("ItemDiscountPer").ToString
                .Cell(Slno, DisAmt).Text = Math.Round(Val(dRow("ItemDiscount")), GCurrencyRound).ToString(FixCFormat)
                .Cell(Slno, EXD).Text = dRow("ExpDate").ToString
                .Cell(Slno, Amt).Text = Math.Round(Val(dRow("Amount")), GCurrencyRound).ToString(FixCFormat)
                .Cell(Slno, Exp).Text = dRow("blnExp").ToString
                .Cell(Slno, Unt).Text = dRow("Unit").ToString
                .Cell(Slno, ItTp).Text = dRow("ItemType").ToString
                If BarCode Then
                    ' In barcode mode the line is matched by its batch code joined to the item
                    ' master, with single quotes doubled inside the literal. If several batches
                    ' share the code, each match overwrites the row, so the last one returned
                    ' stays.
                    Sql = "SELECT [tblBatch].[BatchId],[tblBatch].[BatchType],[tblBatch].[BatchCode],[tblItemMaster].[CategoryID],[tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblItemMaster].[HSNCode],[tblBatch].[PRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblBatch].[CRate],[tblBatch].[ExpDate],[tblItemMaster].[SIncl]  ,[tblItemMaster].[IGST],[tblItemMaster].[CGST],[tblItemMaster].[SGST],[tblItemMaster].[Cess],[tblItemMaster].[CCess],[tblItemMaster].[Description],[tblItemMaster].[Expiry],[tblBatch].[Size],[tblItemMaster].[Slab],[tblItemMaster].[ItemType],[tblItemMaster].[Unit],[tblItemMaster].[SaleUnit],[tblItemMaster].[CRatio],[tblItemMaster].[SRate1],[tblItemMaster].[MRP1],[tblItemMaster].[blnSU],[tblBatch].[Active],[tblItemMaster].[Active] AS [iActive],[tblItemMaster].[CommPer],[tblItemMaster].[MinRate],[tblItemMaster].[MnfID] FROM [tblBatch],[tblItemMaster] WHERE [tblBatch].[ItemID]=[tblItemMaster].[ItemID] And [tblBatch].[BatchCode]='" & dRow("BatchCode").ToString.Replace("'", "''") & "'"
                    Dim dt As DataTable = obj.GetDataTable(Sql, False)
                    For Each dRow1 As DataRow In dt.Rows
                        grd.Cell(Slno, 1).Text = dRow1("BatchId").ToString
                        grd.Cell(Slno, 3).Text = dRow1("ItemID").ToString
                        grd.Cell(Slno, 4).Text = dRow1("ItemCode").ToString
                        grd.Cell(Slno, 5).Text = dRow1("ItemName").ToString
                        grd.Cell(Slno, 7).Text = dRow1("MRP").ToString
                        grd.Cell(Slno, PRat).Text = dRow1("PRate").ToString
                        grd.Cell(Slno, Rat).Text = dRow1("SRate").ToString
                        grd.Cell(Slno, CRat).Text = dRow1("CRate").ToString
                        ' Rates and MRP from the batch replace the saved line values as raw text,
                        ' without the rounding applied above.
                        grd.Cell(Slno, taxInc).Text = dRow1("SIncl").ToString
                        grd.Cell(Slno, BCT).Text = dRow1("BatchType").ToString
                        grd.Cell(Slno, Des).Text = dRow1("Description").ToString
                        grd.Cell(Slno, Exp).Text = dRow1("Expiry").ToString
                        grd.Cell(Slno, Sze).Text = dRow1("Size").ToString
                        grd.Cell(Slno, Unt).Text = dRow1("Unit").ToString
                        grd.Cell(Slno, Rto).Text = dRow1("CRatio").ToString
                        grd.Cell(Slno, SUnt).Text = dRow1("SaleUnit").ToString
                        grd.Cell(Slno, bSU).Text = dRow1("blnSU").ToString
                        grd.Cell(Slno, ItTp).Text = dRow1("ItemType").ToString
                        ' The tax percentage is zero unless the tax checkbox is ticked, in which
                        ' case the item's IGST rate is used.
                        grd.Cell(Slno, TPer).Text = 0
                        If chkTax.Checked Then
                            grd.Cell(Slno, TPer).Text = dRow1("IGST").ToString
                        End If
                    Next
                    ' Calculation runs once per line in this branch, even when no batch matched
                    ' and the row still holds only its saved values.
                    Calculation(Slno)
                Else

                    ' Outside barcode mode the line is refreshed from the item master by ItemID
                    ' alone. Batch-level fields such as batch id, size and batch type keep their
                    ' saved values.
                    Sql = "SELECT [ItemCode],[ItemName],[CategoryID],[HSNCode],[Unit],[MRP],[SRate],[PRate],[CRate],[SIncl],[PIncl],[IGST],[SGST],[CGST],[Cess],[CCess],[Description],[Expiry],[Slab],[ItemType],[SaleUnit],[CRatio],[SRate1],[MRP1],[blnSU],[CommPer],[MinRate],[MnfID] FROM [tblItemMaster] WHERE [tblItemMaster].[ItemID]=" & dRow("ItemID").ToString
                    Dim dt As DataTable = obj.GetDataTable(Sql, False)
                    For Each dRow1 As DataRow In dt.Rows
                        ' The item code cell is replaced only when AdvancedSearch is on. Otherwise
                        ' the saved code stays.
                        If AdvancedSearch Then grd.Cell(Slno, 4).Text = dRow1("ItemCode").ToString
                        grd.Cell(Slno, 5).Text = dRow1("ItemName").ToString
                        grd.Cell(Slno, PRat).Text = dRow1("PRate").ToString
                        grd.Cell(Slno, CRat).Text = dRow1("CRate").ToString
                        grd.Cell(Slno, Rat).Text = dRow1("SRate").ToString
                        grd.Cell(Slno, 7).Text = dRow1("MRP").ToString
                        grd.Cell(Slno, taxInc).Text = dRow1("SIncl").ToString
                        grd.Cell(Slno, Des).Text = dRow1("Description").ToString
                        grd.Cell(Slno, Exp).Text = dRow1("Expiry").ToString
                        grd.Cell(Slno, ItTp).Text = dRow1("ItemType").ToString
                        grd.Cell(Slno, Unt).Text = dRow1("Unit").ToString
                        grd.Cell(Slno, Rto).Text = dRow1("CRatio").ToString
                        grd.Cell(Slno, SUnt).Text = dRow1("SaleUnit").ToString
                        grd.Cell(Slno, bSU).Text = dRow1("blnSU").ToString
                        grd.Cell(Slno, TPer).Text = 0
                        If chkTax.Checked = True Then
                            grd.Cell(Slno, TPer).Text = dRow1("IGST").ToString
                        End If
                        ' Here Calculation sits inside the loop, so it runs only when the item
                        ' still exists in the master. A deleted item leaves the row uncalculated.
                        Calculation(Slno)
                    Next
                End If
                ' Slno must advance for every detail line, even when a lookup returns nothing, so
                ' that later lines keep their own rows.
                Slno += 1
            End With
        Next
        ' The flag is cleared only after every row has been filled and calculated.
        iLoad = False
    End Sub

End Class
