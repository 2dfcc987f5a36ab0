' Builds a two-sided profit and loss statement in the FlexCell grid for the period from DFrom to
' DTo, limited to the cost centres in CostCenterIds. The left pair of columns holds debit items
' ("To" rows) and the right pair holds credit items ("By" rows). Hidden columns 6 and 7 mark which
' rows count toward each side's total, and hidden columns 8 and 9 hold group or ledger IDs. The
' method fills the trading section first (stock, direct expenses and direct income) and balances
' it with a gross profit or loss row. It then appends indirect expenses and income below and
' balances them with a net profit or loss row that rescans every marked row in the grid.
Imports FlexCell
Partial Public Class frmAccountsDisplay
    Inherits System.Windows.Forms.Form

    Public Sub ProfitLoss()
        ' The window caption and the grid title in row 3 use the same period text, so a change to
        ' one should be made to the other.
        Me.Text = "PROFIT & LOSS ACCOUNT FROM [" + DFrom.ToString("dd-MMM-yyyy") + "] TO [" + DTo.ToString("dd-MMM-yyyy") + "]"
        ' Ten columns: 1 to 4 are the visible statement, 5 is a hidden spacer, 6 and 7 are hidden
        ' "GROUP" markers, and 8 and 9 are hidden IDs for the left and right sides.
        grd.Cols = 10 : Report = "PLA"

        grd.Column(6).Visible = False
        grd.Column(7).Visible = False
        grd.Column(8).Visible = False
        grd.Column(9).Visible = False
        grd.Column(5).Visible = False

        grd.Column(1).Width = 230 : grd.Column(3).Width = 230
        grd.Column(2).Width = 125 : grd.Column(4).Width = 125

        grd.Column(2).Alignment = AlignmentEnum.GeneralRight
        grd.Column(4).Alignment = AlignmentEnum.GeneralRight

        Dim Cnt As Integer = grd.Rows
        ' Deletes from the bottom up so that removing a row does not shift the indices still to be
        ' visited; row 0 is kept.
        For I As Integer = Cnt - 1 To 1 Step -1
            grd.Row(I).Delete()
        Next

        ' Rows 1 to 2 become the company title and rows 3 to 4 the period title once merged, and
        ' row 5 holds the column headings, so the first data row is 6.
        grd.Rows = 6
        grd.Range(1, 1, 2, 4).Merge()
        grd.Range(3, 1, 4, 4).Merge()

        grd.Cell(5, 1).Text = "Particulars" : grd.Cell(5, 1).Alignment = AlignmentEnum.GeneralCenter
        grd.Cell(5, 2).Text = "Amount"

        grd.Cell(5, 3).Text = "Particulars" : grd.Cell(5, 3).Alignment = AlignmentEnum.GeneralCenter
        grd.Cell(5, 4).Text = "Amount"

        ' Headings over the hidden ID columns, which hold left-side and right-side IDs
        ' respectively.
        grd.Cell(5, 8).Text = "LLD"
        grd.Cell(5, 9).Text = "RLD"

        grd.Cell(5, 1).FontBold = True : grd.Cell(5, 2).FontBold = True
        grd.Cell(5, 3).FontBold = True : grd.Cell(5, 4).FontBold = True

        grd.Cell(5, 1).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin
        grd.Cell(5, 2).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin
        grd.Cell(5, 3).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin
        grd.Cell(5, 4).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin

        grd.Cell(5, 1).Border(EdgeEnum.NoEdge Or EdgeEnum.BottomEdge) = LineStyleEnum.Thin
        grd.Cell(5, 2).Border(EdgeEnum.NoEdge Or EdgeEnum.BottomEdge) = LineStyleEnum.Thin
        grd.Cell(5, 3).Border(EdgeEnum.NoEdge Or EdgeEnum.BottomEdge) = LineStyleEnum.Thin
        grd.Cell(5, 4).Border(EdgeEnum.NoEdge Or EdgeEnum.BottomEdge) = LineStyleEnum.Thin

        grd.Cell(1, 1).Text = GCompanyName : grd.Cell(1, 1).Font = New System.Drawing.Font("Georgia", 18, FontStyle.Bold)
        grd.Cell(3, 1).Text = "PROFIT & LOSS ACCOUNT FROM [" + DFrom.ToString("dd-MMM-yyyy") + "] TO [" + DTo.ToString("dd-MMM-yyyy") + "]"
        grd.Cell(3, 1).Font = New System.Drawing.Font("Times New Roman", 12, FontStyle.Bold)

        grd.Cell(1, 1).Alignment = AlignmentEnum.GeneralCenter
        grd.Cell(3, 1).Alignment = AlignmentEnum.GeneralCenter

        Dim Str, S As String
        ' This cost-centre clause is appended to every query below, so CostCenterIds must be a
        ' non-empty comma-separated list; an empty value produces "IN ( )", which SQL rejects.
        S = " AND [CostCenterId] IN (" + CostCenterIds + ") "

        Dim Dt As New DataTable, OpeningStock As Double = 0
        Str = "SELECT DISTINCT [ItemID],SUM([PValue]) AS Value FROM [tblStockHistory] WHERE ([VchDate]<'" & DFrom.ToString("dd-MMM-yyyy") & "' OR [ParentVoucher]='Opening' OR [ParentVoucher]='OpeningStock')  " & S & "  GROUP BY [ItemID]"
        ' Opening stock per item is the average purchase rate times net quantity before the start
        ' date, plus any "Opening" or "OpeningStock" voucher rows. For example, rates 10 and 12
        ' with 5 in and 2 out give 11 * 3 = 33.
        Str = "SELECT DISTINCT [ItemID],(AVG(PRate)*SUM([QtyIN]-[QtyOut])) AS Value FROM [tblStockHistory] WHERE ([VchDate]<'" & DFrom.ToString("dd-MMM-yyyy") & "' OR [ParentVoucher]='Opening' OR [ParentVoucher]='OpeningStock')  " & S & "  GROUP BY [ItemID]"
        ' In barcode mode, stock is grouped per batch and MRP, and only the date filter applies;
        ' opening vouchers dated on or after DFrom are not included.
        If BarCode = True Then
            Str = "SELECT DISTINCT [BatchCode],[MRP],SUM([PValue]) AS Value FROM [tblStockHistory] WHERE [VchDate]<'" & DFrom.ToString("dd-MMM-yyyy") & "' " & S & " GROUP BY [BatchCode],[MRP]"
            Str = "SELECT DISTINCT [BatchCode],[MRP],(AVG(PRate)*SUM([QtyIN]-[QtyOut])) AS Value FROM [tblStockHistory] WHERE [VchDate]<'" & DFrom.ToString("dd-MMM-yyyy") & "' " & S & " GROUP BY [BatchCode],[MRP]"
        End If
        Dt = obj.GetDataTable(Str, False)
        For Each Dr As DataRow In Dt.Rows
            ' Null group values are skipped, so an item with no rate contributes nothing rather
            ' than failing.
            If Not IsDBNull(Dr("Value")) Then OpeningStock += Val(Dr("Value"))
        Next

        Dim ClosingStock As Double = 0
        Str = "SELECT DISTINCT [ItemID],SUM([PValue]) AS Value FROM [tblStockHistory] WHERE [VchDate]<='" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & S & " GROUP BY [ItemID]"
        ' Closing stock uses the same valuation up to and including DTo, with its time part, so it
        ' covers everything from the opening through the period end.
        Str = "SELECT DISTINCT [ItemID],(AVG(PRate)*SUM([QtyIN]-[QtyOut])) AS Value FROM [tblStockHistory] WHERE [VchDate]<='" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & S & " GROUP BY [ItemID]"
        If BarCode = True Then
            Str = "SELECT DISTINCT [BatchCode],[MRP],SUM([PValue]) AS Value FROM [tblStockHistory] WHERE [VchDate]<='" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & S & " GROUP BY [BatchCode],[MRP]"
            Str = "SELECT DISTINCT [BatchCode],[MRP],(AVG(PRate)*SUM([QtyIN]-[QtyOut])) AS Value FROM [tblStockHistory] WHERE [VchDate]<='" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & S & " GROUP BY [BatchCode],[MRP]"
        End If
        Dt = obj.GetDataTable(Str, False)
        For Each Dr As DataRow In Dt.Rows
            If Not IsDBNull(Dr("Value")) Then ClosingStock += Val(Dr("Value"))
        Next

        ' The opening stock row is added only when the value is non-zero. It is marked "GROUP" so
        ' the totals loop counts it on the left side.
        If OpeningStock <> 0 Then
            grd.Rows = grd.Rows + 1
            grd.Cell(grd.Rows - 1, 1).Text = "To Opening Stock"
            grd.Cell(grd.Rows - 1, 2).Text = OpeningStock.ToString(FixQFormat)
            grd.Cell(grd.Rows - 1, 6).Text = "GROUP"
        End If

        Dim IsDetail As Boolean = False, PGT As Boolean = False, SGT As Boolean = False
        If Tpe = "Detail" Then IsDetail = True
        ' CtRw is the first row after any opening stock. The left and right sections both start
        ' here so that their rows sit side by side.
        Dim CtRw As Integer = grd.Rows, GRw As Integer = CtRw

        ' Direct expense groups are balanced as debits minus credits, so a normal expense shows as
        ' a positive amount on the left.
        Str = "SELECT [tblAccountGroup].[AccountGroupID],[tblAccountGroup].[AccountGroup],SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts],[tblLedger],[tblAccountGroup]  " & _
                "WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID]  AND [tblLedger].[AccountGroupID]= [tblAccountGroup].[AccountGroupID] AND [tblAccountGroup].[BaseGroup]='Direct Expense' " & S & _
                " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblAccountGroup].[AccountGroup],[tblAccountGroup].[AccountGroupID]"
        Dt = obj.GetDataTable(Str, False)
        ' PGT records that trading expenses exist; this decides whether a gross result row is
        ' printed.
        If Dt.Rows.Count > 0 Then PGT = True
        For Each Dr As Object In Dt.Rows
            ' The grid grows only when the cursor passes the last row, so the right side later
            ' reuses rows that the left side already created.
            If GRw > grd.Rows - 1 Then grd.Rows = grd.Rows + 1
            grd.Cell(GRw, 8).Text = Dr("AccountGroupID").ToString
            grd.Cell(GRw, 1).Text = Dr("AccountGroup").ToString : grd.Cell(GRw, 6).Text = "GROUP"
            If Not IsDBNull(Dr("Balance")) Then grd.Cell(GRw, 2).Text = Val(Dr("Balance")).ToString(FixCFormat)
            GRw += 1

            ' In detail mode, each group row is followed by its ledgers. Ledger rows get a ">"
            ' prefix and no "GROUP" marker, so the totals count only the group amounts and the
            ' ledgers are not counted twice.
            If IsDetail = True Then
                Str = "SELECT [tblLedger].[LedgerID],[tblLedger].[LedgerName],SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts],[tblLedger] " & _
                      "WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID]  AND [tblLedger].[AccountGroupID]=" & Dr("AccountGroupID").ToString & S & _
                      " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblLedger].[LedgerID],[tblLedger].[LedgerName]"
                Dim Dt1 As DataTable = obj.GetDataTable(Str, False)
                For Each Dr1 As Object In Dt1.Rows
                    If GRw > grd.Rows - 1 Then grd.Rows = grd.Rows + 1
                    ' The hidden ID column holds a ledger ID here but a group ID on group rows;
                    ' only the "GROUP" marker tells the two kinds apart.
                    grd.Cell(GRw, 8).Text = Dr1("LedgerID").ToString
                    grd.Cell(GRw, 1).Text = ">" & Dr1("LedgerName").ToString
                    If Not IsDBNull(Dr1("Balance")) Then grd.Cell(GRw, 2).Text = Val(Dr1("Balance")).ToString(FixCFormat)
                    GRw += 1
                Next
            End If
        Next

        ' Rewinds the cursor so that direct income fills the right-hand columns of the same rows
        ' used by direct expenses.
        GRw = CtRw

        ' Income groups are balanced as credits minus debits, so normal income shows as a positive
        ' amount on the right.
        Str = "SELECT [tblAccountGroup].[AccountGroupID],[tblAccountGroup].[AccountGroup],SUM([AmountC])-SUM([AmountD]) AS Balance FROM [tblAccounts],[tblLedger],[tblAccountGroup]  " & _
                "WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] AND [tblLedger].[AccountGroupID]= [tblAccountGroup].[AccountGroupID] AND [tblAccountGroup].[BaseGroup]='Direct Income' " & S & _
                " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblAccountGroup].[AccountGroup],[tblAccountGroup].[AccountGroupID]"
        Dt = obj.GetDataTable(Str, False)
        If Dt.Rows.Count > 0 Then SGT = True
        For Each Dr As Object In Dt.Rows
            If GRw > grd.Rows - 1 Then grd.Rows = grd.Rows + 1
            grd.Cell(GRw, 9).Text = Dr("AccountGroupID").ToString
            grd.Cell(GRw, 3).Text = Dr("AccountGroup").ToString : grd.Cell(GRw, 7).Text = "GROUP"
            If Not IsDBNull(Dr("Balance")) Then grd.Cell(GRw, 4).Text = Val(Dr("Balance")).ToString(FixCFormat)
            GRw += 1

            If IsDetail = True Then
                Str = "SELECT [tblLedger].[LedgerID],[tblLedger].[LedgerName],SUM([AmountC])-SUM([AmountD]) AS Balance FROM [tblAccounts],[tblLedger] " & _
                      "WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] AND [tblLedger].[AccountGroupID]=" & Dr("AccountGroupID").ToString & S & _
                      " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblLedger].[LedgerID],[tblLedger].[LedgerName]"
                Dim Dt1 As DataTable = obj.GetDataTable(Str, False)
                For Each Dr1 As Object In Dt1.Rows
                    If GRw > grd.Rows - 1 Then grd.Rows = grd.Rows + 1
                    grd.Cell(GRw, 9).Text = Dr1("LedgerID").ToString
                    grd.Cell(GRw, 3).Text = ">" & Dr1("LedgerName").ToString
                    If Not IsDBNull(Dr1("Balance")) Then grd.Cell(GRw, 4).Text = Val(Dr1("Balance")).ToString(FixCFormat)
                    GRw += 1
                Next
            End If
        Next

        ' Closing stock is always placed on a newly appended row rather than at the cursor, so it
        ' sits below every trading row on the right side.
        If ClosingStock <> 0 Then
            grd.Rows = grd.Rows + 1
            grd.Cell(grd.Rows - 1, 3).Text = "By Closing Stock"
            grd.Cell(grd.Rows - 1, 4).Text = ClosingStock.ToString(FixQFormat)
            grd.Cell(grd.Rows - 1, 7).Text = "GROUP"
        End If

        Dim LVal1 As Double = 0, LVal2 As Double = 0
        ' Side totals are rebuilt by reading back the displayed amount text of marked rows, so
        ' they match what the grid shows.
        For I As Integer = 1 To grd.Rows - 1
            If grd.Cell(I, 6).Text = "GROUP" Then LVal1 += Val(grd.Cell(I, 2).Text)
            If grd.Cell(I, 7).Text = "GROUP" Then LVal2 += Val(grd.Cell(I, 4).Text)
        Next

        ' A positive difference means credits exceed debits. For example, opening stock 1000 plus
        ' purchases 5000 gives 6000 on the left, and sales 8000 plus closing stock 1500 gives 9500
        ' on the right, so PVal is 3500, a gross profit.
        Dim PVal As Double = LVal2 - LVal1

        ' The gross result is printed only when the trading section has content. The first added
        ' row is a blank spacer and the second holds the result.
        If PGT = True Or SGT = True Or OpeningStock <> 0 Or ClosingStock <> 0 Then
            grd.Rows = grd.Rows + 1
            grd.Rows = grd.Rows + 1
            ' The balancing figure is placed on the smaller side and added to that side's total,
            ' so both totals end up equal; in the example, LVal1 becomes 9500.
            If PVal > 0 Then
                grd.Cell(grd.Rows - 1, 1).Text = "To Gross Profit"
                grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 2).Text = Math.Abs(PVal).ToString(FixCFormat)
                grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.NoEdge Or EdgeEnum.BottomEdge) = LineStyleEnum.Thin
                LVal1 = LVal1 + Math.Abs(PVal)
            ElseIf PVal < 0 Then
                grd.Cell(grd.Rows - 1, 3).Text = "By Gross Loss"
                grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 4).Text = Math.Abs(PVal).ToString(FixCFormat)
                grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.NoEdge Or EdgeEnum.BottomEdge) = LineStyleEnum.Thin
                LVal2 = LVal2 + Math.Abs(PVal)
            Else
                grd.Cell(grd.Rows - 1, 1).Text = "To Gross Profit"
                grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 2).Text = PVal.ToString(FixCFormat)
                grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.NoEdge Or EdgeEnum.BottomEdge) = LineStyleEnum.Thin
            End If
        End If

        ' The trading totals row, after a spacer, is always added, even when there was no trading
        ' data, in which case both totals show zero.
        grd.Rows = grd.Rows + 1
        grd.Rows = grd.Rows + 1
        grd.Cell(grd.Rows - 1, 1).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin
        grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin
        ' A thick bottom border closes each trading total. The gross result row has no "GROUP"
        ' marker, so it is left out of the later net calculation.
        grd.Cell(grd.Rows - 1, 2).Text = LVal1.ToString(FixCFormat) : grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.NoEdge Or EdgeEnum.BottomEdge) = LineStyleEnum.Thick
        grd.Cell(grd.Rows - 1, 3).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin
        grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin
        grd.Cell(grd.Rows - 1, 4).Text = LVal2.ToString(FixCFormat) : grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.NoEdge Or EdgeEnum.BottomEdge) = LineStyleEnum.Thick

        ' Indirect items start on the first row after the trading totals. Ind1 and Ind2 record
        ' whether any indirect expense or income group was found.
        Dim Ctr1 As Integer = grd.Rows, Ind1 As Boolean = False, Ind2 As Boolean = False
        GRw = Ctr1

        Str = "SELECT [tblAccountGroup].[AccountGroupID],[tblAccountGroup].[AccountGroup],SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts],[tblLedger],[tblAccountGroup]  " & _
                "WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID]  AND [tblLedger].[AccountGroupID]= [tblAccountGroup].[AccountGroupID] AND [tblAccountGroup].[BaseGroup]='Indirect Expense' " & S & _
                " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "'  GROUP BY [tblAccountGroup].[AccountGroup],[tblAccountGroup].[AccountGroupID]"
        Dt = obj.GetDataTable(Str, False)
        ' The indirect sections use the same side-by-side fill as the direct ones: groups are
        ' marked "GROUP", and detail ledgers are added without a marker.
        If Dt.Rows.Count > 0 Then Ind1 = True
        For Each Dr As Object In Dt.Rows
            If GRw > grd.Rows - 1 Then grd.Rows = grd.Rows + 1
            grd.Cell(GRw, 8).Text = Dr("AccountGroupID").ToString
            grd.Cell(GRw, 1).Text = Dr("AccountGroup").ToString : grd.Cell(GRw, 6).Text = "GROUP"
            If Not IsDBNull(Dr("Balance")) Then grd.Cell(GRw, 2).Text = Val(Dr("Balance")).ToString(FixCFormat)
            GRw += 1

            If IsDetail = True Then
                Str = "SELECT [tblLedger].[LedgerID],[tblLedger].[LedgerName],SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts],[tblLedger] " & _
                      "WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID]  AND [tblLedger].[AccountGroupID]=" & Dr("AccountGroupID").ToString & S & _
                      " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblLedger].[LedgerID],[tblLedger].[LedgerName]"
                Dim Dt1 As DataTable = obj.GetDataTable(Str, False)
                For Each Dr1 As Object In Dt1.Rows
                    If GRw > grd.Rows - 1 Then grd.Rows = grd.Rows + 1
                    grd.Cell(GRw, 8).Text = Dr1("LedgerID").ToString
                    grd.Cell(GRw, 1).Text = ">" & Dr1("LedgerName").ToString
                    If Not IsDBNull(Dr1("Balance")) Then grd.Cell(GRw, 2).Text = Val(Dr1("Balance")).ToString(FixCFormat)
                    GRw += 1
                Next
            End If
        Next

        ' Rewinds the cursor so indirect income shares rows with indirect expenses.
        GRw = Ctr1

        Str = "SELECT [tblAccountGroup].[AccountGroupID],[tblAccountGroup].[AccountGroup],SUM([AmountC])-SUM([AmountD]) AS Balance FROM [tblAccounts],[tblLedger],[tblAccountGroup]  " & _
                "WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] AND [tblLedger].[AccountGroupID]= [tblAccountGroup].[AccountGroupID] AND [tblAccountGroup].[BaseGroup]='Indirect Income' " & S & _
                " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblAccountGroup].[AccountGroup],[tblAccountGroup].[AccountGroupID]"
        Dt = obj.GetDataTable(Str, False)
        If Dt.Rows.Count > 0 Then Ind2 = True
        For Each Dr As Object In Dt.Rows
            If GRw > grd.Rows - 1 Then grd.Rows = grd.Rows + 1
            grd.Cell(GRw, 9).Text = Dr("AccountGroupID").ToString
            grd.Cell(GRw, 3).Text = Dr("AccountGroup").ToString : grd.Cell(GRw, 7).Text = "GROUP"
            If Not IsDBNull(Dr("Balance")) Then grd.Cell(GRw, 4).Text = Val(Dr("Balance")).ToString(FixCFormat)
            GRw += 1

            If IsDetail = True Then
                Str = "SELECT [tblLedger].[LedgerID],[tblLedger].[LedgerName],SUM([AmountC])-SUM([AmountD]) AS Balance FROM [tblAccounts],[tblLedger] " & _
                      "WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] AND [tblLedger].[AccountGroupID]=" & Dr("AccountGroupID").ToString & S & _
                      " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblLedger].[LedgerID],[tblLedger].[LedgerName]"
                Dim Dt1 As DataTable = obj.GetDataTable(Str, False)
                For Each Dr1 As Object In Dt1.Rows
                    If GRw > grd.Rows - 1 Then grd.Rows = grd.Rows + 1
                    grd.Cell(GRw, 9).Text = Dr1("LedgerID").ToString
                    grd.Cell(GRw, 3).Text = ">" & Dr1("LedgerName").ToString
                    If Not IsDBNull(Dr1("Balance")) Then grd.Cell(GRw, 4).Text = Val(Dr1("Balance")).ToString(FixCFormat)
                    GRw += 1
                Next
            End If
        Next

        ' The totals are reset and the whole grid is rescanned, so the net figures include the
        ' trading section's marked rows as well as the indirect rows. The gross result row itself
        ' is excluded.
        LVal1 = 0 : LVal2 = 0
        For I As Integer = 1 To grd.Rows - 1
            If grd.Cell(I, 6).Text = "GROUP" Then LVal1 += Val(grd.Cell(I, 2).Text)
            If grd.Cell(I, 7).Text = "GROUP" Then LVal2 += Val(grd.Cell(I, 4).Text)
        Next

        If Ind1 = True Or Ind2 = True Then
            grd.Rows = grd.Rows + 1
            ' NVal equals gross profit plus indirect income minus indirect expense. In the example
            ' above, with indirect expense 1200 and income 200, LVal1 = 7200 and LVal2 = 9700,
            ' giving a net profit of 2500.
            Dim NVal As Double = LVal2 - LVal1
            ' The net result follows the same placement rule as the gross result: a profit goes on
            ' the left, a loss on the right, and its absolute value is added to that side so the
            ' final totals agree.
            If NVal > 0 Then
                grd.Cell(grd.Rows - 1, 1).Text = "Net Profit"
                grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 2).Text = Math.Abs(NVal).ToString(FixCFormat)
                grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.NoEdge Or EdgeEnum.BottomEdge) = LineStyleEnum.Thin
                LVal1 = LVal1 + Math.Abs(NVal)
            ElseIf NVal < 0 Then
                grd.Cell(grd.Rows - 1, 3).Text = "Net Loss"
                grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 4).Text = Math.Abs(NVal).ToString(FixCFormat)
                grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.NoEdge Or EdgeEnum.BottomEdge) = LineStyleEnum.Thin
                LVal2 = LVal2 + Math.Abs(NVal)
            Else
                grd.Cell(grd.Rows - 1, 1).Text = "Net Profit"
                grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 2).Text = NVal.ToString(FixCFormat)
                grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.NoEdge Or EdgeEnum.BottomEdge) = LineStyleEnum.Thin
            End If
        End If

        ' The closing totals row, preceded by a spacer, is added only when indirect items exist,
        ' so a statement with only trading data ends at the trading totals.
        If Ind1 = True Or Ind2 = True Then
            grd.Rows = grd.Rows + 1
            grd.Rows = grd.Rows + 1
            grd.Cell(grd.Rows - 1, 1).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin
            grd.Cell(grd.Rows - 1, 1).Text = ""
            ' These totals cover both sections. In the example, both sides show 9700 after the net
            ' profit is added.
            grd.Cell(grd.Rows - 1, 2).Text = LVal1.ToString(FixCFormat)
            grd.Cell(grd.Rows - 1, 3).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin
            grd.Cell(grd.Rows - 1, 3).Text = ""
            grd.Cell(grd.Rows - 1, 4).Text = LVal2.ToString(FixCFormat)
            grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin : grd.Cell(grd.Rows - 1, 2).FontBold = True
            grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.NoEdge Or EdgeEnum.BottomEdge) = LineStyleEnum.Thick
            grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.NoEdge Or EdgeEnum.TopEdge) = LineStyleEnum.Thin : grd.Cell(grd.Rows - 1, 4).FontBold = True
            grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.NoEdge Or EdgeEnum.BottomEdge) = LineStyleEnum.Thick
        End If

        ' A final blank row is appended below the statement.
        grd.Rows = grd.Rows + 1
    End Sub

End Class
