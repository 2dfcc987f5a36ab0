' Fills the grid grd with two accounting reports read through obj from tblAccounts and tblLedger.
' The first is a daybook with an opening balance, a closing row at each change of date and running
' debit and credit totals. The second is a two-sided receipt and payment account whose sides are
' made equal by a carried-down balance. Both reports start from SetWindow and keep only entries
' whose cost centre is in CostCenterIds. They build their SQL text from the DFrom and DTo dates.
' Every method ends by locking each grid column from 1 on.
Imports FlexCell

Partial Public Class frmAccountsDisplay
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes an opening row when entries exist before DFrom, then one row per grouped voucher
    ''' entry between DFrom and DTo. A bold closing row comes before each change of date and one
    ''' more after the last entry. dbDr and dbCr hold totals for the whole report and are not reset
    ''' for each day.
    ''' </summary>
    Public Sub Daybook()
        ' Moves DateTo to 23:59:59 of its day, assuming it starts at midnight; e.g. 01-Jan
        ' 00:00:00 becomes 01-Jan 23:59:59.
        DateTo = DateTo.AddHours(23)
        DateTo = DateTo.AddMinutes(59)
        DateTo = DateTo.AddSeconds(59)

        ' Keeps only header row 0, so rows from any earlier report are dropped before this one is
        ' added.
        Me.grd.Rows = 1
        SetWindow()
        Me.Report = "Daybook"

        Dim dt As New System.Data.DataSet
        ' CostCenterIds is placed as it stands inside IN (...), so it must be a comma-separated
        ' list of IDs; both queries below use this filter.
        Dim CostWhere As String = " AND [CostCenterId] IN (" + Me.CostCenterIds + ") "
        Dim stSql As String
        ' Opening position from every entry dated before DFrom. The aliases are crossed: Credit is
        ' SUM(AmountD) and Debit is SUM(AmountC). Balance is Debit minus Credit, so a positive
        ' Balance means debits exceed credits.
        stSql = "SELECT SUM([AmountD]) AS Credit,SUM([AmountC]) AS Debit,(SUM([AmountC])-SUM([AmountD])) AS Balance FROM [tblAccounts] WHERE [Set]=1 " + CostWhere + " AND [TrDate]<'" & DFrom.ToString("dd-MMM-yyyy") & "'"
        dt = obj.ExcuteSelectQuery(stSql, False)
        System.Windows.Forms.Application.DoEvents()
        Dim entryExist As Boolean = False
        Dim dbCr, dbDr As Double
        dbCr = 0
        dbDr = 0

        Dim dbBalc As Double = 0

        ' Column whose text fills Particulars; the Summary type switches to Particulars2, which
        ' also changes how the second query groups rows.
        Dim nameDr As String = "[Particulars1]"

        If Tpe = "Summary" Then
            nameDr = "[Particulars2]"
        End If

        ' SUM over no rows gives NULL, so the opening row appears only when at least one earlier
        ' entry exists.
        If System.DBNull.Value.Equals(dt.Tables(0).Rows(0)("Debit")) = False Then
            entryExist = True
        End If
        If System.DBNull.Value.Equals(dt.Tables(0).Rows(0)("Credit")) = False Then
            entryExist = True
        End If
        If entryExist = True Then
            Me.grd.Rows = Me.grd.Rows + 1
            Me.grd.Cell(Me.grd.Rows - 1, 1).Text = DFrom.ToString("dd-MMM-yyyy")
            Me.grd.Cell(Me.grd.Rows - 1, 2).Text = "Opening Balance"
            Me.grd.Cell(Me.grd.Rows - 1, 3).Text = ""
            Me.grd.Cell(Me.grd.Rows - 1, 4).Text = ""

            If System.DBNull.Value.Equals(dt.Tables(0).Rows(0)("Debit")) Then
            Else
                Me.grd.Cell(Me.grd.Rows - 1, 5).Text = Val(dt.Tables(0).Rows(0)("Debit")).ToString(FixCFormat)
            End If

            If System.DBNull.Value.Equals(dt.Tables(0).Rows(0)("Credit")) Then
            Else
                Me.grd.Cell(Me.grd.Rows - 1, 6).Text = Val(dt.Tables(0).Rows(0)("Credit")).ToString(FixCFormat)
            End If

            ' A null Balance is written as its empty text and leaves dbBalc, dbDr and dbCr at
            ' zero.
            If System.DBNull.Value.Equals(dt.Tables(0).Rows(0)("Balance")) Then
                Me.grd.Cell(Me.grd.Rows - 1, 7).Text = dt.Tables(0).Rows(0)("Balance").ToString()
            Else
                ' Only the net balance seeds the running totals. E.g. Debit 500 and Credit 200
                ' give Balance 300, so dbDr = 300, dbCr = 0 and the cell reads 300 Dr in
                ' FixCFormat. A Balance of -300 gives dbCr = 300 and Cr.
                Dim Balc As Double = Convert.ToDouble(dt.Tables(0).Rows(0)("Balance"))
                dbBalc = Balc
                If Balc > 0 Then
                    dbDr = Math.Abs(Balc)
                    Me.grd.Cell(Me.grd.Rows - 1, 7).Text = Math.Abs(Balc).ToString(FixCFormat) + " Dr"
                ElseIf Balc < 0 Then
                    dbCr = Math.Abs(Balc)
                    Me.grd.Cell(Me.grd.Rows - 1, 7).Text = Math.Abs(Balc).ToString(FixCFormat) + " Cr"
                Else
                    Me.grd.Cell(Me.grd.Rows - 1, 7).Text = ""
                End If
            End If

            ' Dotted bottom borders set the opening row apart from the entries below it.
            Me.grd.Cell(Me.grd.Rows - 1, 1).Border(EdgeEnum.Bottom) = LineStyleEnum.Dot
            Me.grd.Cell(Me.grd.Rows - 1, 2).Border(EdgeEnum.Bottom) = LineStyleEnum.Dot
            Me.grd.Cell(Me.grd.Rows - 1, 3).Border(EdgeEnum.Bottom) = LineStyleEnum.Dot
            Me.grd.Cell(Me.grd.Rows - 1, 4).Border(EdgeEnum.Bottom) = LineStyleEnum.Dot
            Me.grd.Cell(Me.grd.Rows - 1, 5).Border(EdgeEnum.Bottom) = LineStyleEnum.Dot
            Me.grd.Cell(Me.grd.Rows - 1, 6).Border(EdgeEnum.Bottom) = LineStyleEnum.Dot
            Me.grd.Cell(Me.grd.Rows - 1, 7).Border(EdgeEnum.Bottom) = LineStyleEnum.Dot

        End If

        ' One row per voucher entry in the period, summed over date, voucher, type, particulars
        ' and VchID, with the same crossed aliases. BETWEEN includes both ends, and the upper
        ' bound carries DTo's time of day. Entries within one date are ordered by their largest
        ' AccountID.
        stSql = "SELECT [TrDate],[VchNo],[TrType]," + nameDr + " AS [Particulars],SUM([AmountD]) AS Credit,SUM([AmountC]) AS Debit,SUM([AmountC]-[AmountD]) AS Balance,[VchID] FROM [tblAccounts] WHERE [Set]=1 " + CostWhere + " AND [TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [TrDate],[VchNo],[TrType]," + nameDr + ",[VchID] ORDER BY [TrDate],MAX([AccountID])"

        dt = obj.ExcuteSelectQuery(stSql, False)
        System.Windows.Forms.Application.DoEvents()

        ' dtPrev starts at DFrom. When the first entry is dated after DFrom, a closing row is
        ' written before any entry, showing the opening totals and balance.
        Dim dtPrev As Date = DFrom
        For i As Integer = 0 To dt.Tables(0).Rows.Count - 1 Step 1
            ' TrDate is cut to its date part before comparing, so entries of one day with
            ' different times stay together; a new date closes the previous day.
            If dtPrev <> Convert.ToDateTime(dt.Tables(0).Rows(i)("TrDate")).ToShortDateString Then
                Me.grd.Rows = Me.grd.Rows + 1

                Me.grd.Cell(Me.grd.Rows - 1, 1).Text = ""
                Me.grd.Cell(Me.grd.Rows - 1, 1).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
                Me.grd.Cell(Me.grd.Rows - 1, 1).FontBold = True

                Me.grd.Cell(Me.grd.Rows - 1, 2).Text = "Closing Balance"
                Me.grd.Cell(Me.grd.Rows - 1, 2).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
                Me.grd.Cell(Me.grd.Rows - 1, 2).FontBold = True

                Me.grd.Cell(Me.grd.Rows - 1, 3).Text = ""
                Me.grd.Cell(Me.grd.Rows - 1, 3).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
                Me.grd.Cell(Me.grd.Rows - 1, 3).FontBold = True

                Me.grd.Cell(Me.grd.Rows - 1, 4).Text = ""
                Me.grd.Cell(Me.grd.Rows - 1, 4).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
                Me.grd.Cell(Me.grd.Rows - 1, 4).FontBold = True

                Me.grd.Cell(Me.grd.Rows - 1, 5).Border(EdgeEnum.Right) = LineStyleEnum.Dot
                ' Closing rows show dbDr and dbCr as accumulated since the opening balance, not
                ' the day's amounts alone.
                Me.grd.Cell(Me.grd.Rows - 1, 5).Text = dbDr.ToString(FixCFormat)
                Me.grd.Cell(Me.grd.Rows - 1, 5).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
                Me.grd.Cell(Me.grd.Rows - 1, 5).FontBold = True

                Me.grd.Cell(Me.grd.Rows - 1, 6).Border(EdgeEnum.Right) = LineStyleEnum.Dot
                Me.grd.Cell(Me.grd.Rows - 1, 6).Text = dbCr.ToString(FixCFormat)
                Me.grd.Cell(Me.grd.Rows - 1, 6).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
                Me.grd.Cell(Me.grd.Rows - 1, 6).FontBold = True

                Me.grd.Cell(Me.grd.Rows - 1, 7).Border(EdgeEnum.Right) = LineStyleEnum.Dot
                If dbBalc > 0 Then
                    Me.grd.Cell(Me.grd.Rows - 1, 7).Text = Math.Abs(dbBalc).ToString(FixCFormat) + " Dr"
                ElseIf dbBalc < 0 Then
                    Me.grd.Cell(Me.grd.Rows - 1, 7).Text = Math.Abs(dbBalc).ToString(FixCFormat) + " Cr"
                Else
                    Me.grd.Cell(Me.grd.Rows - 1, 7).Text = ""
                End If

                Me.grd.Cell(Me.grd.Rows - 1, 7).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
                Me.grd.Cell(Me.grd.Rows - 1, 7).FontBold = True

                dbBalc = 0
            End If

            Me.grd.Rows = Me.grd.Rows + 1
            ' dtPrev keeps the entry's date without time and is also the text shown in column 1.
            dtPrev = Convert.ToDateTime(dt.Tables(0).Rows(i)("TrDate")).ToShortDateString
            Me.grd.Cell(Me.grd.Rows - 1, 1).Text = dtPrev.ToString("dd-MMM-yyyy")
            Me.grd.Cell(Me.grd.Rows - 1, 2).Text = dt.Tables(0).Rows(i)("Particulars").ToString
            Me.grd.Cell(Me.grd.Rows - 1, 3).Text = dt.Tables(0).Rows(i)("TrType").ToString()
            Me.grd.Cell(Me.grd.Rows - 1, 4).Text = dt.Tables(0).Rows(i)("VchNo").ToString()

            If System.DBNull.Value.Equals(dt.Tables(0).Rows(i)("Debit")) Then
            Else
                ' A null or zero amount leaves the cell blank, so only the side that carries a
                ' value shows.
                If Val(dt.Tables(0).Rows(i)("Debit")) = 0 Then
                Else
                    Me.grd.Cell(Me.grd.Rows - 1, 5).Text = Convert.ToDouble(dt.Tables(0).Rows(i)("Debit")).ToString(FixCFormat)
                End If
            End If

            ' Added even when the cell was left blank. E.g. a 300 Dr opening plus a 100 debit
            ' entry gives dbDr = 400 and dbBalc = 400, shown as 400 Dr.
            dbDr += Convert.ToDouble(dt.Tables(0).Rows(i)("Debit"))

            If System.DBNull.Value.Equals(dt.Tables(0).Rows(i)("Credit")) Then

            Else
                If Val(dt.Tables(0).Rows(i)("Credit")) = 0 Then

                Else
                    Me.grd.Cell(Me.grd.Rows - 1, 6).Text = Convert.ToDouble(dt.Tables(0).Rows(i)("Credit")).ToString(FixCFormat)
                End If
            End If
            dbCr += Convert.ToDouble(dt.Tables(0).Rows(i)("Credit"))

            ' Positive means debits lead (Dr) and negative means credits lead (Cr), the same sign
            ' rule as the opening Balance.
            dbBalc = dbDr - dbCr

            ' Column 8 carries each entry's VchID with its row; opening and closing rows leave it
            ' empty.
            Me.grd.Cell(Me.grd.Rows - 1, 8).Text = dt.Tables(0).Rows(i)("VchID").ToString()
            ' Lets the form repaint and handle input while a long period is being filled.
            System.Windows.Forms.Application.DoEvents()
        Next

        ' The final closing row is written even when the period has no entries, and then it
        ' repeats the opening figures.
        Me.grd.Rows = Me.grd.Rows + 1

        Me.grd.Cell(Me.grd.Rows - 1, 1).Text = ""
        Me.grd.Cell(Me.grd.Rows - 1, 1).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
        Me.grd.Cell(Me.grd.Rows - 1, 1).FontBold = True

        Me.grd.Cell(Me.grd.Rows - 1, 2).Text = "Closing Balance"
        Me.grd.Cell(Me.grd.Rows - 1, 2).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
        Me.grd.Cell(Me.grd.Rows - 1, 2).FontBold = True

        Me.grd.Cell(Me.grd.Rows - 1, 3).Text = ""
        Me.grd.Cell(Me.grd.Rows - 1, 3).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
        Me.grd.Cell(Me.grd.Rows - 1, 3).FontBold = True

        Me.grd.Cell(Me.grd.Rows - 1, 4).Text = ""
        Me.grd.Cell(Me.grd.Rows - 1, 4).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
        Me.grd.Cell(Me.grd.Rows - 1, 4).FontBold = True

        Me.grd.Cell(Me.grd.Rows - 1, 5).Border(EdgeEnum.Right) = LineStyleEnum.Dot
        Me.grd.Cell(Me.grd.Rows - 1, 5).Text = dbDr.ToString(FixCFormat)
        Me.grd.Cell(Me.grd.Rows - 1, 5).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
        Me.grd.Cell(Me.grd.Rows - 1, 5).FontBold = True

        Me.grd.Cell(Me.grd.Rows - 1, 6).Border(EdgeEnum.Right) = LineStyleEnum.Dot
        Me.grd.Cell(Me.grd.Rows - 1, 6).Text = dbCr.ToString(FixCFormat)
        Me.grd.Cell(Me.grd.Rows - 1, 6).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
        Me.grd.Cell(Me.grd.Rows - 1, 6).FontBold = True

        If dbBalc > 0 Then
            Me.grd.Cell(Me.grd.Rows - 1, 7).Text = Math.Abs(dbBalc).ToString(FixCFormat) + " Dr"
        ElseIf dbBalc < 0 Then
            Me.grd.Cell(Me.grd.Rows - 1, 7).Text = Math.Abs(dbBalc).ToString(FixCFormat) + " Cr"
        Else
            ' Unlike the per-day closing rows, a zero final balance prints as a formatted zero
            ' instead of a blank.
            Me.grd.Cell(Me.grd.Rows - 1, 7).Text = dbBalc.ToString(FixCFormat)
        End If

        Me.grd.Cell(Me.grd.Rows - 1, 7).Border(EdgeEnum.Right) = LineStyleEnum.Dot
        Me.grd.Cell(Me.grd.Rows - 1, 7).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
        Me.grd.Cell(Me.grd.Rows - 1, 7).FontBold = True

        ' Adds an empty row below the report.
        Me.grd.Rows = Me.grd.Rows + 1

        ' Locks every column from 1 on so the report cells can't be edited.
        For j As Integer = 1 To Me.grd.Cols - 1 Step 1
            Me.grd.Column(j).Locked = True
        Next

    End Sub

    Public Sub CashBook()

        Dim stSql As String = "SELECT [TrDate] AS [Date],[Particulars],[AmountD] AS [Amount] FROM [tblAccounts] WHERE [ParentVoucher]='Receipt' AND [Set]=0"

        ' Locks every column from 1 on and leaves the grid rows as they are.
        For i As Integer = 1 To Me.grd.Cols - 1 Step 1
            Me.grd.Column(i).Locked = True
        Next

    End Sub

    ''' <summary>
    ''' Receipts go in columns 1-2 and payments in 3-4, each side filled from the top. A Balance c/d
    ''' figure then makes both totals equal, and a bold totals row follows.
    ''' </summary>
    Public Sub ReceiptPaymentAccount()
        Call SetWindow()
        Me.Text = "Receipt & Payment Account From [" & FyStartDate.ToString("dd-MMM-yyyy") & "] To [" & FyEndDate.ToString("dd-MMM-yyyy") & "]"

        Me.grd.Cols = 5
        Me.grd.Cell(0, 1).Text = "Receipts"
        Me.grd.Cell(0, 2).Text = "Amount"

        Me.grd.Cell(0, 3).Text = "Payments"
        Me.grd.Cell(0, 4).Text = "Amount"

        Me.grd.Column(1).Width = 200
        Me.grd.Column(2).Width = 100
        Me.grd.Column(3).Width = 200
        Me.grd.Column(4).Width = 100

        Me.grd.Column(2).Alignment = AlignmentEnum.RightCenter
        Me.grd.Column(4).Alignment = AlignmentEnum.RightCenter

        ' Clears to the header, then adds one empty row: the receipt loops always write into the
        ' last row and then append, so one empty row stays at the bottom.
        Me.grd.Rows = 1
        Me.grd.Rows = 2

        Dim strSql As String

        Dim DrCrLid As String = ""

        ' Joins the IDs of ledgers in account groups 16 and 17 into a comma list, e.g. IDs 5 and 9
        ' give "5,9". The queries use this list in IN (...) for one side of a voucher and exclude
        ' these groups from the ledgers they list.
        Dim tbl As System.Data.DataTable = obj.GetDataTable("SELECT [LedgerID] FROM [tblLedger] WHERE [AccountGroupID]=16 OR [AccountGroupID]=17", False)

        For Each row As DataRow In tbl.Rows
            If DrCrLid = "" Then
                DrCrLid += row("LedgerID").ToString()
            Else
                DrCrLid += "," + row("LedgerID").ToString()
            End If
        Next

        ' Qualified with tblAccounts so it names that table's column in the joined queries below.
        Dim costWhere As String = " AND [tblAccounts].[CostCenterId] IN (" + CostCenterIds + ") "


        ' Receipts, part one: Sales and POS vouchers whose debited ledger is in DrCrLid, summed
        ' per credited ledger name as AmountD minus AmountC.
        strSql = "SELECT [tblLedger].[LedgerName],(SUM([AmountD])-SUM([AmountC])) AS Balance FROM [tblAccounts],[tblLedger] WHERE [tblAccounts].[CrLID] = [tblLedger].[LedgerID]  AND [tblLedger].[AccountGroupID]<>16 AND [tblLedger].[AccountGroupID]<>17 AND ([tblAccounts].[ParentVoucher]='Sales' OR [tblAccounts].[ParentVoucher]='POS') AND [tblAccounts].[DrLID] IN (" + DrCrLid + ") " + costWhere + " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblLedger].[LedgerName]"

        Dim totAmount As Double = 0

        Dim dtBank As System.Data.DataTable = obj.GetDataTable(strSql, False)
        For Each rBnk As DataRow In dtBank.Rows
            ' Writes into the empty last row, then appends one, so after the loop the last row is
            ' empty again for the next write.
            Me.grd.Cell(Me.grd.Rows - 1, 1).Text = rBnk("LedgerName").ToString()
            Me.grd.Cell(Me.grd.Rows - 1, 2).Text = Val(rBnk("Balance")).ToString(FixCFormat)
            totAmount += Val(rBnk("Balance"))

            Me.grd.Rows += 1

        Next


        ' Receipts, part two: Receipt vouchers per credited ledger outside groups 16 and 17, with
        ' no filter on the debited ledger.
        strSql = "SELECT [tblLedger].[LedgerName],(SUM([AmountD])-SUM([AmountC])) AS Balance FROM [tblAccounts],[tblLedger] WHERE [tblAccounts].[CrLID] = [tblLedger].[LedgerID]  AND [tblLedger].[AccountGroupID]<>16 AND [tblLedger].[AccountGroupID]<>17 AND [tblAccounts].[ParentVoucher]='Receipt' " + costWhere + " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblLedger].[LedgerName]"

        dtBank = obj.GetDataTable(strSql, False)
        For Each rBnk As DataRow In dtBank.Rows
            Me.grd.Cell(Me.grd.Rows - 1, 1).Text = rBnk("LedgerName").ToString()
            Me.grd.Cell(Me.grd.Rows - 1, 2).Text = Val(rBnk("Balance")).ToString(FixCFormat)
            totAmount += Val(rBnk("Balance"))

            Me.grd.Rows += 1
        Next

        ' Payments, part one: Purchase vouchers whose credited ledger is in DrCrLid, summed per
        ' debited ledger name with the same AmountD minus AmountC sign.
        strSql = "SELECT [tblLedger].[LedgerName],(SUM([AmountD])-SUM([AmountC])) AS Balance FROM [tblAccounts],[tblLedger] WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] AND [tblLedger].[AccountGroupID]<>16 AND [tblLedger].[AccountGroupID]<>17 AND [tblAccounts].[ParentVoucher]='Purchase' AND [tblAccounts].[CrLID] IN (" + DrCrLid + ") " + costWhere + " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblLedger].[LedgerName]"

        Dim totAmount1 As Double = 0

        dtBank = obj.GetDataTable(strSql, False)
        ' Payments fill from row 1, apart from the receipts side. A row is appended only when i
        ' reaches grd.Rows, so the last row stays empty in all four columns for the balance line.
        Dim i As Integer = 1
        For Each rBnk As DataRow In dtBank.Rows
            Me.grd.Cell(i, 3).Text = rBnk("LedgerName").ToString()
            Me.grd.Cell(i, 4).Text = Val(rBnk("Balance")).ToString(FixCFormat)
            totAmount1 += Val(rBnk("Balance"))
            i += 1

            If i = Me.grd.Rows Then
                Me.grd.Rows += 1
            End If
        Next


        ' Payments, part two: Payment vouchers, continuing from row i below the purchases.
        strSql = "SELECT [tblLedger].[LedgerName],(SUM([AmountD])-SUM([AmountC])) AS Balance FROM [tblAccounts],[tblLedger] WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] AND [tblLedger].[AccountGroupID]<>16 AND [tblLedger].[AccountGroupID]<>17 AND [tblAccounts].[ParentVoucher]='Payment' AND [tblAccounts].[CrLID] IN (" + DrCrLid + ") " + costWhere + " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblLedger].[LedgerName]"

        dtBank = obj.GetDataTable(strSql, False)
        For Each rBnk As DataRow In dtBank.Rows
            Me.grd.Cell(i, 3).Text = rBnk("LedgerName").ToString()
            Me.grd.Cell(i, 4).Text = Val(rBnk("Balance")).ToString(FixCFormat)
            totAmount1 += Val(rBnk("Balance"))
            i += 1

            If i = Me.grd.Rows Then
                Me.grd.Rows += 1
            End If
        Next

        ' Receipts minus payments; the balance goes on the smaller side. E.g. receipts 1000 and
        ' payments 1200 give -200, so Balance c/d 200 goes on the receipts side and both totals
        ' become 1200. Zero writes no balance line.
        Dim balAmt As Double = totAmount - totAmount1

        If balAmt < 0 Then
            Me.grd.Cell(Me.grd.Rows - 1, 1).Text = "Balance c/d"
            Me.grd.Cell(Me.grd.Rows - 1, 2).Text = Math.Abs(balAmt).ToString(FixCFormat)
            Me.grd.Rows += 1
        End If

        If balAmt > 0 Then
            Me.grd.Cell(Me.grd.Rows - 1, 3).Text = "Balance c/d"
            Me.grd.Cell(Me.grd.Rows - 1, 4).Text = Math.Abs(balAmt).ToString(FixCFormat)
            Me.grd.Rows += 1
        End If

        totAmount = 0
        totAmount1 = 0
        ' Totals are re-read from the grid text so they include the Balance c/d line. Val reads
        ' each cell only up to the first character it can't parse as a number, so the totals
        ' depend on the text FixCFormat writes. Empty cells count as 0.
        For i = 1 To Me.grd.Rows - 1
            totAmount += Val(Me.grd.Cell(i, 2).Text)
            totAmount1 += Val(Me.grd.Cell(i, 4).Text)
        Next

        ' The totals row goes below the last filled row, with thin right borders across all four
        ' columns and thick bottom borders under both amounts.
        Me.grd.Rows = Me.grd.Rows + 1

        Me.grd.Cell(Me.grd.Rows - 1, 1).Border(EdgeEnum.Right) = LineStyleEnum.Thin
        Me.grd.Cell(Me.grd.Rows - 1, 2).Border(EdgeEnum.Right) = LineStyleEnum.Thin
        Me.grd.Cell(Me.grd.Rows - 1, 3).Border(EdgeEnum.Right) = LineStyleEnum.Thin
        Me.grd.Cell(Me.grd.Rows - 1, 4).Border(EdgeEnum.Right) = LineStyleEnum.Thin
        Me.grd.Cell(Me.grd.Rows - 1, 2).Text = totAmount.ToString(FixCFormat)
        Me.grd.Cell(Me.grd.Rows - 1, 2).FontBold = True
        Me.grd.Cell(Me.grd.Rows - 1, 2).Border(EdgeEnum.Bottom) = LineStyleEnum.Thick

        Me.grd.Cell(Me.grd.Rows - 1, 4).Text = totAmount1.ToString(FixCFormat)
        Me.grd.Cell(Me.grd.Rows - 1, 4).FontBold = True
        Me.grd.Cell(Me.grd.Rows - 1, 4).Border(EdgeEnum.Bottom) = LineStyleEnum.Thick

        ' Adds an empty row below the totals.
        Me.grd.Rows = Me.grd.Rows + 1

        ' Locks every column from 1 on so the account can't be edited in the grid.
        For j As Integer = 1 To Me.grd.Cols - 1 Step 1

            Me.grd.Column(j).Locked = True
        Next


    End Sub

End Class
