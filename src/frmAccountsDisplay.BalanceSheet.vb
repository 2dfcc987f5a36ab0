Imports FlexCell

Partial Public Class frmAccountsDisplay
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills grd with a two-sided balance sheet as at DTo, with liabilities in columns 1 and 2 and
    ''' assets in 3 and 4. Each side lists account groups by base group and, when Tpe is "Detail",
    ''' the group's ledgers under each one. Hidden columns carry row data: 6 and 7 mark the rows
    ''' that count toward each side's total, and 8 and 9 hold the group or ledger id. Totals are
    ''' read back from the grid text at the end, so every amount cell must stay in a form Val can
    ''' read.
    ''' </summary>
    Public Sub BalanceSheet()
        ' This caption is also the second title PrintSetup adds, so prints and exports carry the
        ' same heading.
        Me.Text = "BALANCE SHEET AS AT [" & DTo.ToString("dd-MMM-yyyy") & "]"

        ' Ten columns, 0 to 9. Columns 5 to 9 are hidden below, which leaves 1 to 4 on view.
        grd.Cols = 10

        Report = "BalSheet"

        grd.Column(6).Visible = False
        grd.Column(7).Visible = False
        grd.Column(8).Visible = False
        grd.Column(9).Visible = False

        ' Name columns are wider than amount columns, and both amount columns are right aligned.
        grd.Column(1).Width = 230
        grd.Column(3).Width = 230
        grd.Column(2).Width = 125
        grd.Column(4).Width = 125

        grd.Column(2).Alignment = AlignmentEnum.RightCenter
        grd.Column(4).Alignment = AlignmentEnum.RightCenter

        ' Setting Rows to 1 drops any earlier report's rows before the fixed layout is rebuilt.
        grd.Rows = 1

        grd.Rows = 2
        ' Rows 0 to 5 are fixed: rows 1-2 and 3-4 are merged for the company name and the title,
        ' row 5 holds the headings, and data starts at row 6.
        grd.Rows = 6

        grd.Range(1, 1, 2, 4).Merge()

        grd.Range(3, 1, 4, 4).Merge()

        grd.Cell(5, 1).Text = "Liabilities"
        grd.Cell(5, 1).Alignment = AlignmentEnum.CenterCenter
        grd.Cell(5, 2).Text = "Amount"
        grd.Cell(5, 3).Text = "Assets"
        grd.Cell(5, 3).Alignment = AlignmentEnum.CenterCenter
        grd.Cell(5, 4).Text = "Amount"
        ' Row 0 labels for the hidden helper columns. Only the markers and ids written into them
        ' later affect the report.
        grd.Cell(0, 6).Text = "TYPEL"
        grd.Cell(0, 7).Text = "TYPEA"
        grd.Column(5).Visible = False
        grd.Cell(0, 8).Text = "LLD"
        grd.Cell(0, 9).Text = "ALD"

        grd.Cell(5, 1).FontBold = True
        grd.Cell(5, 2).FontBold = True
        grd.Cell(5, 3).FontBold = True
        grd.Cell(5, 4).FontBold = True

        grd.Cell(5, 1).Border(EdgeEnum.TopEdge) = LineStyleEnum.Single
        grd.Cell(5, 2).Border(EdgeEnum.TopEdge) = LineStyleEnum.Single
        grd.Cell(5, 3).Border(EdgeEnum.TopEdge) = LineStyleEnum.Single
        grd.Cell(5, 4).Border(EdgeEnum.TopEdge) = LineStyleEnum.Single

        grd.Cell(5, 1).Border(EdgeEnum.BottomEdge) = LineStyleEnum.Single
        grd.Cell(5, 2).Border(EdgeEnum.BottomEdge) = LineStyleEnum.Single
        grd.Cell(5, 3).Border(EdgeEnum.BottomEdge) = LineStyleEnum.Single
        grd.Cell(5, 4).Border(EdgeEnum.BottomEdge) = LineStyleEnum.Single

        grd.Cell(1, 1).Text = GCompanyName
        grd.Cell(1, 1).Font = New Font("Georgia", 18, FontStyle.Bold)

        grd.Cell(3, 1).Text = "BALANCE SHEET AS AT [" & DTo.ToString("dd-MMM-yyyy") & "]"
        grd.Cell(3, 1).Font = New Font("Times New Roman", 12, FontStyle.Bold)

        grd.Cell(1, 1).Alignment = AlignmentEnum.CenterCenter
        grd.Cell(3, 1).Alignment = AlignmentEnum.CenterCenter

        Dim SQL As String
        Dim DTable As DataTable
        ' RowNo is the next row to write on the liabilities side. It is reset to 6 before the
        ' assets side is filled.
        Dim RowNo As Integer = 6
        Dim Data As Object
        Dim L As Object
        Dim LED As DataTable

        Dim child As Boolean

        ' Detail mode adds ledger rows under each group. Any other Tpe shows group rows only.
        If Tpe = "Detail" Then child = True Else child = False

        Dim ML As String

        ' Cost-centre filter shared by every query here, including the stock query. CostCenterIds
        ' is inserted as it stands, so it must be a non-empty comma list of ids for the IN clause
        ' to be valid.
        ML = " AND [CostCenterId] IN (" & CostCenterIds & ") "

        ' Capital groups, one row per group, with the balance taken as AmountC minus AmountD over
        ' the group's ledgers from DFrom to DTo. All liability queries use this sign and the asset
        ' queries the reverse, so each side's usual balance comes out positive.
        SQL = "SELECT [tblAccountGroup].[AccountGroupID],[tblAccountGroup].[AccountGroup],SUM([AmountC])-SUM([AmountD]) AS Balance FROM [tblAccounts],[tblLedger],[tblAccountGroup]  " & _
              "WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID]  " & _
              "AND [tblLedger].[AccountGroupID]= [tblAccountGroup].[AccountGroupID] AND [tblAccountGroup].[BaseGroup]='Capital' " & _
              ML & " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & _
              "GROUP BY [tblAccountGroup].[AccountGroup],[tblAccountGroup].[AccountGroupID]"

        DTable = Obj.GetDataTable(SQL, False)

        For Each Data In DTable.Rows
            ' The grid grows one row at a time, only when RowNo passes the last row. With six rows
            ' to start, the first data row adds row 6.
            If RowNo > (grd.Rows - 1) Then
                grd.Rows = grd.Rows + 1
            End If

            grd.Cell(RowNo, 8).Text = Data("AccountGroupID").ToString
            grd.Cell(RowNo, 1).Text = Data("AccountGroup").ToString
            ' Only group rows get the GROUP mark. The ledger rows below them don't, so the totals
            ' count each amount once.
            grd.Cell(RowNo, 6).Text = "GROUP"

            ' A NULL sum gives an empty string and leaves the cell blank, which Val later reads as
            ' 0.
            If Not String.IsNullOrEmpty(Data("Balance").ToString) Then
                grd.Cell(RowNo, 2).Text = (Val(Data("Balance"))).ToString(FixCFormat)
            End If

            RowNo = RowNo + 1

            If child = True Then
                ' Detail mode lists the group's ledgers right under it, each with a ">" prefix,
                ' using the same balance sign and filters.
                SQL = "SELECT [tblLedger].[LedgerID],[tblLedger].[LedgerName],SUM([AmountC])-SUM([AmountD]) AS Balance FROM [tblAccounts],[tblLedger] " & _
                      "WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID]  AND [tblLedger].[AccountGroupID]=" & Data("AccountGroupID").ToString & _
                      ML & " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblLedger].[LedgerID],[tblLedger].[LedgerName]"

                LED = Obj.GetDataTable(SQL, False)

                For Each L In LED.Rows
                    If RowNo > (grd.Rows - 1) Then
                        grd.Rows = grd.Rows + 1
                    End If

                    ' Ledger rows reuse column 8 for the ledger id. The missing GROUP mark in
                    ' column 6 is what tells them apart from group rows.
                    grd.Cell(RowNo, 8).Text = L("LedgerID").ToString
                    grd.Cell(RowNo, 1).Text = ">" & L("LedgerName").ToString

                    If Not String.IsNullOrEmpty(L("Balance").ToString) Then
                        grd.Cell(RowNo, 2).Text = (Val(L("Balance"))).ToString(FixCFormat)
                    End If

                    RowNo = RowNo + 1
                Next
            End If
        Next

        ' Longterm Liability groups continue on the liabilities side below the Capital rows, in
        ' the same layout.
        SQL = "SELECT [tblAccountGroup].[AccountGroupID],[tblAccountGroup].[AccountGroup],SUM([AmountC])-SUM([AmountD]) AS Balance FROM " & _
                "[tblAccounts],[tblLedger],[tblAccountGroup]  WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID]  AND " & _
                "[tblLedger].[AccountGroupID]= [tblAccountGroup].[AccountGroupID] AND [tblAccountGroup].[BaseGroup]='Longterm Liability' " & _
                 ML & " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblAccountGroup].[AccountGroup],[tblAccountGroup].[AccountGroupID]"

        DTable = Obj.GetDataTable(SQL, False)

        For Each Data In DTable.Rows

            If RowNo > (grd.Rows - 1) Then
                grd.Rows = grd.Rows + 1
            End If

            grd.Cell(RowNo, 8).Text = Data("AccountGroupID").ToString
            grd.Cell(RowNo, 1).Text = Data("AccountGroup").ToString
            grd.Cell(RowNo, 6).Text = "GROUP"

            If Not String.IsNullOrEmpty(Data("Balance").ToString) Then
                grd.Cell(RowNo, 2).Text = (Val(Data("Balance"))).ToString(FixCFormat)
            End If


            RowNo = RowNo + 1

            If child = True Then
                SQL = "SELECT [tblLedger].[LedgerID],[tblLedger].[LedgerName],SUM([AmountC])-SUM([AmountD]) AS Balance FROM [tblAccounts],[tblLedger] " & _
                                    "WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID]  AND [tblLedger].[AccountGroupID]=" & Data("AccountGroupID").ToString & _
                                     ML & " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblLedger].[LedgerID],[tblLedger].[LedgerName]"

                LED = Obj.GetDataTable(SQL, False)

                For Each L In LED.Rows
                    If RowNo > (grd.Rows - 1) Then
                        grd.Rows = grd.Rows + 1
                    End If

                    grd.Cell(RowNo, 8).Text = L("LedgerID").ToString
                    grd.Cell(RowNo, 1).Text = ">" & L("LedgerName").ToString

                    If Not String.IsNullOrEmpty(L("Balance").ToString) Then
                        grd.Cell(RowNo, 2).Text = (Val(L("Balance"))).ToString(FixCFormat)
                    End If

                    RowNo = RowNo + 1
                Next
            End If
        Next

        ' Current Liability groups come last and close the liabilities list.
        SQL = "SELECT [tblAccountGroup].[AccountGroupID],[tblAccountGroup].[AccountGroup],SUM([AmountC])-SUM([AmountD]) AS Balance FROM [tblAccounts],[tblLedger],[tblAccountGroup] " & _
              " WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] AND [tblLedger].[AccountGroupID] = [tblAccountGroup].[AccountGroupID] " & _
              "AND [tblAccountGroup].[BaseGroup]='Current Liability' " & ML & " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & _
              "GROUP BY [tblAccountGroup].[AccountGroup],[tblAccountGroup].[AccountGroupID]"

        DTable = Obj.GetDataTable(SQL, False)

        For Each Data In DTable.Rows
            If RowNo > (grd.Rows - 1) Then
                grd.Rows = grd.Rows + 1
            End If

            grd.Cell(RowNo, 8).Text = Data("AccountGroupID").ToString
            grd.Cell(RowNo, 1).Text = Data("AccountGroup").ToString
            grd.Cell(RowNo, 6).Text = "GROUP"

            If Not String.IsNullOrEmpty(Data("Balance").ToString) Then
                grd.Cell(RowNo, 2).Text = (Val(Data("Balance"))).ToString(FixCFormat)
            End If

            RowNo = RowNo + 1

            If child = True Then
                SQL = "SELECT [tblLedger].[LedgerID],[tblLedger].[LedgerName],SUM([AmountC])-SUM([AmountD]) AS Balance FROM [tblAccounts],[tblLedger] " & _
                "WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID]  AND [tblLedger].[AccountGroupID]=" & Data("AccountGroupID").ToString & _
                 ML & " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblLedger].[LedgerID],[tblLedger].[LedgerName]"

                LED = Obj.GetDataTable(SQL, False)

                For Each L In LED.Rows
                    If RowNo > (grd.Rows - 1) Then
                        grd.Rows = grd.Rows + 1
                    End If

                    grd.Cell(RowNo, 8).Text = L("LedgerID").ToString
                    grd.Cell(RowNo, 1).Text = ">" & L("LedgerName").ToString

                    If Not String.IsNullOrEmpty(L("Balance").ToString) Then
                        grd.Cell(RowNo, 2).Text = (Val(L("Balance"))).ToString(FixCFormat)
                    End If

                    RowNo = RowNo + 1
                Next
            End If

        Next

        ' Assets start again at row 6 so they sit beside the liabilities. Rows are added only if
        ' the assets list runs longer.
        RowNo = 6

        ' Current Asset groups go in columns 3 and 4, marked in column 7 with ids in column 9,
        ' with the balance taken as AmountD minus AmountC.
        SQL = "SELECT [tblAccountGroup].[AccountGroupID],[tblAccountGroup].[AccountGroup],SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts],[tblLedger],[tblAccountGroup] " & _
              " WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] AND [tblLedger].[AccountGroupID]= [tblAccountGroup].[AccountGroupID] AND [tblAccountGroup].[BaseGroup]='Current Asset' " & _
              ML & " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND " & _
              "'" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblAccountGroup].[AccountGroup],[tblAccountGroup].[AccountGroupID]"

        DTable = Obj.GetDataTable(SQL, False)

        For Each Data In DTable.Rows
            If RowNo > (grd.Rows - 1) Then
                grd.Rows = grd.Rows + 1
            End If

            grd.Cell(RowNo, 9).Text = Data("AccountGroupID").ToString
            grd.Cell(RowNo, 3).Text = Data("AccountGroup").ToString
            grd.Cell(RowNo, 7).Text = "GROUP"

            If Not String.IsNullOrEmpty(Data("Balance").ToString) Then
                grd.Cell(RowNo, 4).Text = (Val(Data("Balance"))).ToString(FixCFormat)
            End If

            RowNo = RowNo + 1

            If child = True Then
                SQL = "SELECT [tblLedger].[LedgerID],[tblLedger].[LedgerName],SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts],[tblLedger] " & _
                      "WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID]  AND [tblLedger].[AccountGroupID]=" & Data("AccountGroupID").ToString & _
                       ML & " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblLedger].[LedgerID],[tblLedger].[LedgerName]"

                LED = Obj.GetDataTable(SQL, False)

                For Each L In LED.Rows
                    If RowNo > (grd.Rows - 1) Then
                        grd.Rows = grd.Rows + 1
                    End If

                    ' Asset ledger rows likewise carry their ledger id in column 9 without the
                    ' column 7 mark.
                    grd.Cell(RowNo, 9).Text = L("LedgerID").ToString
                    grd.Cell(RowNo, 3).Text = ">" & L("LedgerName").ToString

                    If Not String.IsNullOrEmpty(L("Balance").ToString) Then
                        grd.Cell(RowNo, 4).Text = (Val(L("Balance"))).ToString(FixCFormat)
                    End If

                    RowNo = RowNo + 1
                Next
            End If
        Next

        ' Fixed Asset groups follow the current assets on the same side.
        SQL = "SELECT [tblAccountGroup].[AccountGroupID],[tblAccountGroup].[AccountGroup],SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts],[tblLedger],[tblAccountGroup] " & _
              " WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] AND [tblLedger].[AccountGroupID]=[tblAccountGroup].[AccountGroupID] AND [tblAccountGroup].[BaseGroup]='Fixed Asset' " & _
              ML & " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & _
              "GROUP BY [tblAccountGroup].[AccountGroup],[tblAccountGroup].[AccountGroupID]"

        DTable = Obj.GetDataTable(SQL, False)

        For Each Data In DTable.Rows
            If RowNo > (grd.Rows - 1) Then
                grd.Rows = grd.Rows + 1
            End If

            grd.Cell(RowNo, 9).Text = Data("AccountGroupID").ToString
            grd.Cell(RowNo, 3).Text = Data("AccountGroup").ToString
            grd.Cell(RowNo, 7).Text = "GROUP"

            If Not String.IsNullOrEmpty(Data("Balance").ToString) Then
                grd.Cell(RowNo, 4).Text = (Val(Data("Balance"))).ToString(FixCFormat)
            End If

            RowNo = RowNo + 1

            If child = True Then
                SQL = "SELECT [tblLedger].[LedgerID],[tblLedger].[LedgerName],SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts],[tblLedger] " & _
                      "WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID]  AND [tblLedger].[AccountGroupID]=" & Data("AccountGroupID").ToString & _
                       ML & " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY  [tblLedger].[LedgerID],[tblLedger].[LedgerName]"

                LED = Obj.GetDataTable(SQL, False)

                For Each L In LED.Rows
                    If RowNo > (grd.Rows - 1) Then
                        grd.Rows = grd.Rows + 1
                    End If

                    grd.Cell(RowNo, 9).Text = L("LedgerID").ToString
                    grd.Cell(RowNo, 3).Text = ">" & L("LedgerName").ToString

                    If Not String.IsNullOrEmpty(L("Balance").ToString) Then
                        grd.Cell(RowNo, 4).Text = (Val(L("Balance"))).ToString(FixCFormat)
                    End If

                    RowNo = RowNo + 1
                Next
            End If

        Next


        Dim PL As Double
        ' GetPL's result goes on a new row as PROFIT, marked so that it counts in the liabilities
        ' total.
        PL = GetPL()

        ' Adding the row before filling it puts PROFIT and Stock In Hand below the longer of the
        ' two lists.
        grd.Rows = grd.Rows + 1

        grd.Cell(grd.Rows - 1, 1).Text = "PROFIT"
        grd.Cell(grd.Rows - 1, 2).Text = PL.ToString(FixCFormat)
        grd.Cell(grd.Rows - 1, 6).Text = "GROUP"

        Dim Q As Double

        SQL = "SELECT DISTINCT [ItemID],SUM([PValue]) AS Value FROM [tblStockHistory] WHERE [VchDate]<='" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & ML & " GROUP BY [ItemID]"
        ' PValue is stored positive on outgoing rows too, so stock is valued as the Profit & Loss's
        ' closing stock is: average purchase rate times quantity in less out, up to DTo.
        SQL = "SELECT DISTINCT [ItemID],(AVG(PRate)*SUM([QtyIN]-[QtyOut])) AS Value FROM [tblStockHistory] WHERE [VchDate]<='" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & ML & " GROUP BY [ItemID]"

        ' With BarCode on, stock is grouped per batch code and MRP instead of per item. Either
        ' way, Q is the sum of every returned row's Value.
        If BarCode = True Then
            SQL = "SELECT DISTINCT [BatchCode],[MRP],SUM([PValue]) AS Value FROM [tblStockHistory] WHERE [VchDate]<='" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & ML & " GROUP BY [BatchCode],[MRP]"
            SQL = "SELECT DISTINCT [BatchCode],[MRP],(AVG(PRate)*SUM([QtyIN]-[QtyOut])) AS Value FROM [tblStockHistory] WHERE [VchDate]<='" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & ML & " GROUP BY [BatchCode],[MRP]"

        End If

        DTable = Obj.GetDataTable(SQL, False)

        For Each Data In DTable.Rows
            Q = Q + Val(Data("Value"))
        Next


        ' Stock In Hand shares the PROFIT row on the assets side and is marked so it counts in the
        ' assets total.
        grd.Cell(grd.Rows - 1, 3).Text = "Stock In Hand"
        grd.Cell(grd.Rows - 1, 4).Text = Q.ToString(FixQFormat)
        grd.Cell(grd.Rows - 1, 7).Text = "GROUP"

        Dim LT1 As Double
        Dim LT2 As Double

        Dim I As Integer

        ' First pass: LT1 sums column 2 over the rows marked in column 6, and LT2 sums column 4
        ' over the rows marked in column 7. Val reads only the leading number of the cell text, so
        ' this relies on the amount formats giving text that Val reads in full.
        For I = 1 To grd.Rows - 1
            If grd.Cell(I, 6).Text = "GROUP" Then
                LT1 = LT1 + Val(grd.Cell(I, 2).Text)
            End If
            If grd.Cell(I, 7).Text = "GROUP" Then
                LT2 = LT2 + Val(grd.Cell(I, 4).Text)
            End If
        Next


        ' When either side is nonzero and the two sides differ, the gap LT2 - LT1 goes on the
        ' liabilities side as a marked row. Example: liabilities 900 and assets 1,000 add a row of
        ' 100, and liabilities 1,050 against assets 1,000 add -50.
        If LT1 > 0 Or LT1 < 0 Or LT2 > 0 Or LT2 < 0 Then
            If LT2 - LT1 <> 0 Then
                grd.Rows = grd.Rows + 1
                grd.Cell(grd.Rows - 1, 1).Text = "Difference In Opening Balance"
                grd.Cell(grd.Rows - 1, 1).FontItalic = True
                grd.Cell(grd.Rows - 1, 2).Text = (LT2 - LT1).ToString(FixCFormat)
                grd.Cell(grd.Rows - 1, 6).Text = "GROUP"
            End If
        End If

        ' The second pass also counts the difference row, so the two totals shown match whenever
        ' that row was added. In the first example above, both sides show 1,000.
        LT1 = 0
        LT2 = 0

        For I = 1 To grd.Rows - 1
            If grd.Cell(I, 6).Text = "GROUP" Then
                LT1 = LT1 + Val(grd.Cell(I, 2).Text)
            End If
            If grd.Cell(I, 7).Text = "GROUP" Then
                LT2 = LT2 + Val(grd.Cell(I, 4).Text)
            End If
        Next

        ' One blank row is left, then the totals row follows.
        grd.Rows = grd.Rows + 1

        grd.Rows = grd.Rows + 1

        grd.Cell(grd.Rows - 1, 1).Border(EdgeEnum.TopEdge) = LineStyleEnum.Single
        grd.Cell(grd.Rows - 1, 1).Text = ""
        ' The second-pass totals are set bold with a double bottom border as the closing figures
        ' of each side.
        grd.Cell(grd.Rows - 1, 2).Text = LT1.ToString(FixCFormat)
        grd.Cell(grd.Rows - 1, 3).Border(EdgeEnum.TopEdge) = LineStyleEnum.Single
        grd.Cell(grd.Rows - 1, 3).Text = ""
        grd.Cell(grd.Rows - 1, 4).Text = LT2.ToString(FixCFormat)


        grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.TopEdge) = LineStyleEnum.Single
        grd.Cell(grd.Rows - 1, 2).FontBold = True
        grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.BottomEdge) = LineStyleEnum.Double

        grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.TopEdge) = LineStyleEnum.Single
        grd.Cell(grd.Rows - 1, 4).FontBold = True
        grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.BottomEdge) = LineStyleEnum.Double

        ' Adds a trailing empty row below the totals.
        grd.Rows = grd.Rows + 1


        ' Locks columns 1 to 9 so the report cannot be edited. Column 0 is not touched.
        For I = 1 To grd.Cols - 1
            grd.Column(I).Locked = True
        Next

    End Sub


End Class
