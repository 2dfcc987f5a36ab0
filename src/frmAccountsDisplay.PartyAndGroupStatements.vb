' Fills the FlexCell grid grd with two ledger statements read from tblLedger and tblAccounts.
' LoadAccountsAll lists open customer or supplier balances. LoadAccountsGroup lists debits and
' credits for every ledger in one account group. Both methods first set the form title and the
' form-level CostCenterIds and Report fields, lay out and lock the columns, and query the list of
' ledgers. Then, for each ledger, they query its vouchers and write a bold header row, one row per
' voucher and a subtotal row, ending with a grand-total row. Rows are appended: the last row
' (grd.Rows - 1) is always the one being written, and grd.Rows is increased to start the next, so
' output follows whatever rows the grid already holds.
Imports FlexCell

Partial Public Class frmAccountsDisplay
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one section per customer ledger when Party is "Customer", and per supplier ledger for
    ''' any other value. Ledgers whose amount and paid totals are equal for the period are left out.
    ''' The sections are filtered by cost center and by the dateFrom..dateTo range.
    ''' </summary>
    Public Sub LoadAccountsAll(ByVal Party As String, ByVal dateFrom As Date, ByVal dateTo As Date, ByVal rptTitle As String, Optional ByVal strCostCenterIds As String = "1", Optional ByVal Detail As Boolean = True)
        Dim ds As New DataSet
        Dim dsLedger As New DataSet
        Dim GrandTotal, GrandTotalAmt As Double
        Dim sql, DateString As String
        Dim N, ctr, key As Integer
        Dim dr As DataRow
        Dim Total, TotalAmt As Double
        Dim drData As DataRow
        Try
            Me.Text = rptTitle
            CostCenterIds = strCostCenterIds
            grd.Cols = 9
            'Headings
            grd.Cell(0, 1).Text = "Date"
            grd.Cell(0, 2).Text = "VchType"
            grd.Cell(0, 3).Text = "VchNo"
            grd.Cell(0, 4).Text = "Amount"
            grd.Cell(0, 5).Text = "Paid"
            grd.Cell(0, 6).Text = "Balance"
            grd.Cell(0, 7).Text = "VchID"
            grd.Cell(0, 8).Text = "Narration"
            grd.Column(4).Alignment = AlignmentEnum.RightCenter
            grd.Column(5).Alignment = AlignmentEnum.RightCenter
            grd.Column(6).Alignment = AlignmentEnum.RightCenter
            grd.Column(1).Width = 150
            grd.Column(2).Width = 100
            grd.Column(8).Width = 200
            grd.Column(4).Width = 100
            grd.Column(5).Width = 100
            grd.Column(6).Width = 100
            grd.Column(7).Visible = False
            ' Locks columns 1 to 8 so the statement is read-only; column 0 is left as it is.
            For key = 1 To grd.Cols - 1
                grd.Column(key).Locked = True
            Next
            Report = "CustSuppAll"
            ' Builds the cost-center IN list by passing each comma-separated piece through Val and
            ' CLng. Text that is not numeric becomes 0, so "1,2,x" gives "IN (1,2,0)" and a
            ' Nothing list gives "IN (0)". Only digits ever reach the SQL text from this
            ' parameter.
            DateString = " AND [tblAccounts].[CostCenterId] IN (" & String.Join(",", If(strCostCenterIds, "").Split(","c).Select(Function(id) CLng(Val(id)).ToString())) & ") "
            If Party = "Customer" Then
                ' DISTINCT keeps each ledger once, however many postings it has. Ledgers are
                ' listed only if they appear as CrLID in tblAccounts within the chosen cost
                ' centers, with no date limit.
                sql = "SELECT DISTINCT [tblLedger].[LedgerID],[tblLedger].[LedgerName] " &
               "FROM [tblLedger],[tblAccounts] " &
               "WHERE [AccountGroup]='CUSTOMER' AND [tblLedger].[LedgerID]=[tblAccounts].[CrLID]" & DateString &
               " ORDER BY [tblLedger].[LedgerName]"
            Else
                sql = "SELECT DISTINCT [tblLedger].[LedgerID],[tblLedger].[LedgerName] " &
                "FROM [tblLedger],[tblAccounts] " &
                "WHERE [AccountGroup]='SUPPLIER' AND [tblLedger].[LedgerID]=[tblAccounts].[CrLID]" & DateString &
                " ORDER BY [tblLedger].[LedgerName]"
            End If
            dsLedger = obj.ExcuteSelectQuery(sql, False)
            Application.DoEvents()
            ' N starts as the ledger count and is lowered for each skipped ledger, so the status
            ' label's denominator shrinks as the loop runs. pb.Maximum keeps the original count.
            N = dsLedger.Tables(0).Rows.Count
            pb.Visible = True
            lblStatus.Visible = True
            pb.Maximum = N
            'Looping thru the Ledger list
            ctr = 0
            For Each dr In dsLedger.Tables(0).Rows
                If Party = "Customer" Then
                    ' Customer vouchers are matched on CrLID and supplier vouchers on DrLID. The
                    ' start date is formatted without a time, so the range starts at midnight of
                    ' dateFrom, while the end date keeps its time of day. Rows with the same date,
                    ' type, number, VchID and narration are summed into one row.
                    sql = "SELECT [TrDate] AS Date,[TrType] AS [VchType]," &
                "[VchNo] AS [VchNo],SUM([AmountC]) AS Amount,SUM([AmountD]) AS Paid," &
                "SUM([AmountD])- SUM([AmountC]) AS Balance,[VchID],[Narration] " &
                "FROM [tblAccounts] " &
                "WHERE [CrLID]=" & Val(dr("LedgerID")) & DateString &
                " AND [TrDate] BETWEEN '" & dateFrom.ToString("dd-MMM-yyyy") & "' AND '" & dateTo.ToString("dd-MMM-yyyy HH:mm:ss") & "'" &
                " GROUP BY [TrDate],[TrType],[VchNo],[VchID],[Narration]"
                Else
                    sql = "SELECT [TrDate] AS Date,[TrType] AS [VchType]," &
                "[VchNo] AS [VchNo],SUM([AmountC]) AS Amount,SUM([AmountD]) AS Paid," &
                "SUM([AmountD])- SUM([AmountC]) AS Balance,[VchID],[Narration] " &
                "FROM [tblAccounts] " &
                "WHERE [DrLID]=" & Val(dr("LedgerID")) & DateString &
                " AND [TrDate] BETWEEN '" & dateFrom.ToString("dd-MMM-yyyy") & "' AND '" & dateTo.ToString("dd-MMM-yyyy HH:mm:ss") & "'" &
                " GROUP BY [TrDate],[TrType],[VchNo],[VchID],[Narration]"
                End If
                ds = obj.ExcuteSelectQuery(sql, False)
                Application.DoEvents()
                TotalAmt = 0 : Total = 0
                ' First pass over the vouchers: it only decides whether this ledger is shown.
                ' Absolute values are summed, so negative amounts still add to the totals.
                For Each drData In ds.Tables(0).Rows
                    Total += Math.Abs(Val(drData("Amount")))
                    TotalAmt += Math.Abs(Val(drData("Paid")))
                Next
                ' A ledger is skipped when its amount and paid totals are equal. For example,
                ' 1,000 billed and 1,000 paid gives 0 and the ledger is not shown. A ledger with
                ' no vouchers in the range gives 0 - 0 and is skipped too. Skipped ledgers do not
                ' advance pb or ctr.
                If Total - TotalAmt = 0 Then
                    N = N - 1 : Continue For
                Else
                    grd.Cell(grd.Rows - 1, 1).Text = dr("LedgerName").ToString : grd.Cell(grd.Rows - 1, 1).FontBold = True 'Ledger Name
                    grd.Cell(grd.Rows - 1, 1).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                    grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                    grd.Cell(grd.Rows - 1, 3).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                    grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                    grd.Cell(grd.Rows - 1, 5).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                    grd.Cell(grd.Rows - 1, 6).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                    grd.Cell(grd.Rows - 1, 1).SetFocus()
                    grd.Rows = grd.Rows + 1
                    ' Grand totals collect only the ledgers that pass the check above, again as
                    ' absolute values.
                    For Each drData In ds.Tables(0).Rows
                        GrandTotal += Math.Abs(Val(drData("Amount")))
                        GrandTotalAmt += Math.Abs(Val(drData("Paid")))
                    Next
                    For Each drData In ds.Tables(0).Rows
                        grd.Cell(grd.Rows - 1, 1).Text = FormatDateTime(CDate(drData("Date")), DateFormat.ShortDate)
                        grd.Cell(grd.Rows - 1, 2).Text = drData("VchType").ToString
                        grd.Cell(grd.Rows - 1, 3).Text = drData("VchNo").ToString
                        ' Zero amounts leave the cell blank rather than writing 0.
                        If Val(drData("Amount")) <> 0 Then grd.Cell(grd.Rows - 1, 4).Text = Math.Abs(Val(drData("Amount"))).ToString(FixCFormat)
                        If Val(drData("Paid")) <> 0 Then grd.Cell(grd.Rows - 1, 5).Text = Math.Abs(Val(drData("Paid"))).ToString(FixCFormat)
                        ' The row balance is read back from the two displayed cells, and a blank
                        ' cell counts as 0 through Val. For example, Amount 500 and Paid 200 show
                        ' 300. The query's own Balance column (Paid minus Amount) is not read.
                        grd.Cell(grd.Rows - 1, 6).Text = (Val(grd.Cell(grd.Rows - 1, 4).Text) - Val(grd.Cell(grd.Rows - 1, 5).Text)).ToString(FixCFormat)
                        grd.Cell(grd.Rows - 1, 7).Text = drData("VchID").ToString
                        grd.Cell(grd.Rows - 1, 8).Text = drData("Narration").ToString
                        grd.Rows = grd.Rows + 1
                    Next
                    ' Double borders mark the blank row under the last voucher. The subtotal row
                    ' is then added below it and bordered the same way.
                    grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.Outside) = LineStyleEnum.Double
                    grd.Cell(grd.Rows - 1, 5).Border(EdgeEnum.Outside) = LineStyleEnum.Double
                    grd.Cell(grd.Rows - 1, 6).Border(EdgeEnum.Outside) = LineStyleEnum.Double
                    grd.Rows = grd.Rows + 1
                    ' The subtotal comes from Total and TotalAmt of the first pass, not from
                    ' re-adding the displayed rows.
                    grd.Cell(grd.Rows - 1, 4).Text = Total.ToString(FixCFormat)
                    grd.Cell(grd.Rows - 1, 4).FontBold = True
                    grd.Cell(grd.Rows - 1, 5).Text = TotalAmt.ToString(FixCFormat)
                    grd.Cell(grd.Rows - 1, 5).FontBold = True
                    grd.Cell(grd.Rows - 1, 6).Text = (Val(grd.Cell(grd.Rows - 1, 4).Text) - Val(grd.Cell(grd.Rows - 1, 5).Text)).ToString(FixCFormat)
                    grd.Cell(grd.Rows - 1, 6).FontBold = True
                    grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.Outside) = LineStyleEnum.Double
                    grd.Cell(grd.Rows - 1, 5).Border(EdgeEnum.Outside) = LineStyleEnum.Double
                    grd.Cell(grd.Rows - 1, 6).Border(EdgeEnum.Outside) = LineStyleEnum.Double
                    grd.Rows = grd.Rows + 1
                    ' ctr counts only ledgers that were written, so the label reads "shown so far
                    ' / ledgers not yet skipped".
                    lblStatus.Text = "Records : " & (ctr + 1).ToString & "/" & N.ToString : pb.Value += 1
                    ctr = ctr + 1
                End If
            Next
            pb.Visible = False
            'Total Grid
            grd.Cell(grd.Rows - 1, 1).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
            grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
            grd.Cell(grd.Rows - 1, 3).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
            grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
            grd.Cell(grd.Rows - 1, 5).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
            grd.Cell(grd.Rows - 1, 6).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
            grd.Rows = grd.Rows + 1
            grd.Cell(grd.Rows - 1, 4).Text = GrandTotal.ToString(FixCFormat)
            grd.Cell(grd.Rows - 1, 5).Text = GrandTotalAmt.ToString(FixCFormat)
            ' The grand balance is worked out from the totals themselves, not from the displayed
            ' cells as the per-row balances are.
            grd.Cell(grd.Rows - 1, 6).Text = (GrandTotal - GrandTotalAmt).ToString(FixCFormat)
            grd.Cell(grd.Rows - 1, 4).FontBold = True
            grd.Cell(grd.Rows - 1, 5).FontBold = True
            grd.Cell(grd.Rows - 1, 6).FontBold = True
            grd.Cell(grd.Rows - 1, 1).SetFocus()
            grd.Cell(grd.Rows - 1, 1).Border(EdgeEnum.Outside) = LineStyleEnum.Thick
            grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.Outside) = LineStyleEnum.Thick
            grd.Cell(grd.Rows - 1, 3).Border(EdgeEnum.Outside) = LineStyleEnum.Thick
            grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.Outside) = LineStyleEnum.Thick
            grd.Cell(grd.Rows - 1, 5).Border(EdgeEnum.Outside) = LineStyleEnum.Thick
            grd.Cell(grd.Rows - 1, 6).Border(EdgeEnum.Outside) = LineStyleEnum.Thick
            grd.Rows = grd.Rows + 1
        Catch ex As Exception
            ' On any failure the progress bar and label are hidden, and the rows already written
            ' stay in the grid.
            pb.Visible = False : lblStatus.Visible = False
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Writes one section per ledger debited under account group GroupId, with Debit, Credit and a
    ''' Dr/Cr-suffixed Balance. When Summary is True, vouchers are merged by calendar day and type,
    ''' and the Particulars and VchNo columns are hidden.
    ''' </summary>
    Public Sub LoadAccountsGroup(ByVal GroupId As Integer, ByVal rptTitle As String, ByVal dtFrom As Date, ByVal dtTo As Date, ByVal Summary As Boolean, Optional ByVal strCostCenterIds As String = "1")
        Dim strQuery, strCostCenter As String
        Dim dsLedger As DataSet
        Dim Balance, TotalCr, TotalDr As Double
        Dim i, ctr, key As Integer
        Dim dtrLedger As DataRow
        Dim ds As DataSet
        Dim CrAmt, DrAmt As Double
        Dim drData As DataRow
        Try
            Me.Text = rptTitle
            CostCenterIds = strCostCenterIds

            ' Same cost-center filter as in LoadAccountsAll: each piece goes through Val and CLng,
            ' so text that is not numeric becomes 0.
            strCostCenter = " AND [tblAccounts].[CostCenterId] IN (" & String.Join(",", If(strCostCenterIds, "").Split(","c).Select(Function(id) CLng(Val(id)).ToString())) & ") "

            grd.Cols = 10
            dsLedger = New DataSet
            grd.Cell(0, 1).Text = "Date"
            grd.Cell(0, 2).Text = "Particulars"
            grd.Cell(0, 3).Text = "VchType"
            grd.Cell(0, 4).Text = "VchNo"
            grd.Cell(0, 5).Text = "Debit"
            grd.Cell(0, 6).Text = "Credit"
            grd.Cell(0, 7).Text = "Balance"
            grd.Cell(0, 8).Text = "VchID"
            grd.Column(3).Width = 100
            grd.Column(2).Width = 200
            grd.Column(5).Width = 100
            grd.Column(6).Width = 100
            grd.Column(7).Width = 100
            ' In summary mode these two columns are hidden because the summary query returns
            ' neither Particulars nor VchNo.
            If Summary Then grd.Column(2).Visible = False
            If Summary Then grd.Column(4).Visible = False
            grd.Column(8).Visible = False
            grd.Column(5).Alignment = AlignmentEnum.RightCenter
            grd.Column(6).Alignment = AlignmentEnum.RightCenter
            grd.Column(7).Alignment = AlignmentEnum.RightCenter
            'Lock Columns
            For key = 1 To grd.Cols - 1
                grd.Column(key).Locked = True
            Next
            Report = "lGroup"
            ' GROUP BY removes duplicate ledgers. Ledgers are picked by DrLID postings in the
            ' group and cost centers with no date limit. So a ledger with nothing in the date
            ' range still gets a header and a zero subtotal.
            strQuery = "SELECT [tblLedger].[LedgerId],[tblLedger].[LedgerName] " &
                        "FROM [tblLedger],[tblAccounts] WHERE [tblAccounts].[DrLID]=[tblLedger].[LedgerID] AND [AccountGroupID]=" & GroupId & strCostCenter &
                        " GROUP BY [tblLedger].[LedgerId],[tblLedger].[LedgerName] ORDER BY [tblLedger].[LedgerName]"
            dsLedger = obj.ExcuteSelectQuery(strQuery, False)

            'Looping thru the ledgers of the AccountGroupID specified
            'under the heading of the ledgers

            i = dsLedger.Tables(0).Rows.Count
            pb.Visible = True : lblStatus.Visible = True
            pb.Maximum = i
            ctr = 0
            For Each dtrLedger In dsLedger.Tables(0).Rows
                ' Column 1 holds the word "Ledger" and column 2 the bold ledger name, which marks
                ' the header row of each section.
                grd.Cell(grd.Rows - 1, 1).Text = "Ledger"
                grd.Cell(grd.Rows - 1, 2).Text = dtrLedger("LedgerName").ToString : grd.Cell(grd.Rows - 1, 2).FontBold = True
                grd.Cell(grd.Rows - 1, 1).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 3).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 5).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 6).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 7).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 2).SetFocus() : Application.DoEvents()
                grd.Rows = grd.Rows + 1
                'Getting Transactions for specified Date period
                'Data grouped by TrDate and VchNo
                strQuery = "SELECT [TrDate] AS Date,[Particulars],[TrType] AS [VchType],[VchNo] AS [VchNo]," &
                    "SUM([AmountD]) AS Debit,SUM([AmountC]) AS Credit,SUM([AmountD])- SUM([AmountC]) AS Balance," &
                    "[VchID] FROM [tblAccounts] WHERE [DrLID]=" &
                    Val(dtrLedger("LedgerID")) & strCostCenter &
                    " AND [TrDate] BETWEEN '" & dtFrom.ToString("dd-MMM-yyyy") & "' AND '" & dtTo.ToString("dd-MMM-yyyy HH:mm:ss") &
                    "' GROUP BY [TrDate],[TrType],[VchNo],[Particulars],[VchID]"

                'If Summary then data grouped by date&type
                If Summary Then
                    ' Date style 101 gives the first 10 characters as mm/dd/yyyy, and converting
                    ' that back gives midnight of the same day. For example, two Receipt entries
                    ' at 09:15 and 17:40 on one day merge into a single row.
                    strQuery = "SELECT CONVERT(DATETIME, CONVERT(VARCHAR(10),[TrDate],101),101) AS [Date]," &
                    "[TrType] AS [VchType]," &
                    "SUM([AmountD]) AS [Debit],SUM([AmountC]) AS [Credit],SUM([AmountD])- SUM([AmountC]) AS [Balance] " &
                    "FROM [tblAccounts] WHERE [DrLID]=" &
                    Val(dtrLedger("LedgerID")) & strCostCenter &
                    " AND [TrDate] BETWEEN '" & dtFrom.ToString("dd-MMM-yyyy") & "' AND '" & dtTo.ToString("dd-MMM-yyyy HH:mm:ss") &
                    "' GROUP BY CONVERT(DATETIME, CONVERT(VARCHAR(10),[TrDate],101),101),[TrType] " &
                    "ORDER BY CONVERT(DATETIME, CONVERT(VARCHAR(10),[TrDate],101),101)"
                End If
                ' The DataSet made on this line is replaced at once by the query result.
                ds = New DataSet
                ds = obj.ExcuteSelectQuery(strQuery, False)
                For Each drData In ds.Tables(0).Rows
                    ' Dates are written as dd-MMM-yyyy here, while LoadAccountsAll uses the system
                    ' short-date format.
                    grd.Cell(grd.Rows - 1, 1).Text = Convert.ToDateTime(drData("Date")).ToString("dd-MMM-yyyy")
                    If Not Summary Then grd.Cell(grd.Rows - 1, 2).Text = drData("Particulars").ToString
                    grd.Cell(grd.Rows - 1, 3).Text = drData("VchType").ToString
                    If Not Summary Then grd.Cell(grd.Rows - 1, 4).Text = drData("VchNo").ToString
                    If Val(drData("Debit")) <> 0 Then grd.Cell(grd.Rows - 1, 5).Text = Val(drData("Debit")).ToString(FixCFormat)
                    If Val(drData("Credit")) <> 0 Then grd.Cell(grd.Rows - 1, 6).Text = Val(drData("Credit")).ToString(FixCFormat)
                    ' Balance is debit minus credit from the displayed cells. A negative result is
                    ' shown unsigned with " Cr" and a positive one with " Dr". For example, Debit
                    ' 100 and Credit 250 give -150, shown as 150 Cr in FixCFormat.
                    Balance = Val(grd.Cell(grd.Rows - 1, 5).Text) - Val(grd.Cell(grd.Rows - 1, 6).Text)
                    If Balance < 0 Then
                        grd.Cell(grd.Rows - 1, 7).Text = Math.Abs(Balance).ToString(FixCFormat) & " Cr"
                    ElseIf Balance > 0 Then
                        grd.Cell(grd.Rows - 1, 7).Text = Math.Abs(Balance).ToString(FixCFormat) & " Dr"
                    Else
                        grd.Cell(grd.Rows - 1, 7).Text = Math.Abs(Balance).ToString(FixCFormat)
                    End If
                    ' VchID is read only in detail mode. The summary result has no VchID column,
                    ' so reading it from the DataRow would throw.
                    If Not Summary Then grd.Cell(grd.Rows - 1, 8).Text = drData("VchID").ToString
                    grd.Rows = grd.Rows + 1
                Next
                grd.Cell(grd.Rows - 1, 5).Border(EdgeEnum.Outside) = LineStyleEnum.Double
                grd.Cell(grd.Rows - 1, 6).Border(EdgeEnum.Outside) = LineStyleEnum.Double
                grd.Cell(grd.Rows - 1, 7).Border(EdgeEnum.Outside) = LineStyleEnum.Double
                grd.Rows = grd.Rows + 1
                'Initializing the Dr and Cr total
                CrAmt = 0 : DrAmt = 0
                'Adding up all the transactions under a particular heading
                For Each drData In ds.Tables(0).Rows
                    DrAmt = DrAmt + Val(drData("Debit"))
                    TotalDr += Val(drData("Debit"))
                    CrAmt = CrAmt + Val(drData("Credit"))
                    TotalCr += Val(drData("Credit"))
                Next
                grd.Cell(grd.Rows - 1, 5).Text = DrAmt.ToString(FixCFormat) : grd.Cell(grd.Rows - 1, 5).FontBold = True
                grd.Cell(grd.Rows - 1, 6).Text = CrAmt.ToString(FixCFormat) : grd.Cell(grd.Rows - 1, 6).FontBold = True
                Balance = DrAmt - CrAmt
                If Balance < 0 Then
                    grd.Cell(grd.Rows - 1, 7).Text = Math.Abs(Balance).ToString(FixCFormat) & " Cr"
                ElseIf Balance > 0 Then
                    grd.Cell(grd.Rows - 1, 7).Text = Math.Abs(Balance).ToString(FixCFormat) & " Dr"
                Else
                    ' A zero balance is shown with no Dr/Cr suffix.
                    grd.Cell(grd.Rows - 1, 7).Text = Balance.ToString(FixCFormat)
                End If
                grd.Cell(grd.Rows - 1, 7).FontBold = True
                grd.Rows = grd.Rows + 1
                ' The top double border on the next blank row closes the ledger's subtotal block.
                grd.Cell(grd.Rows - 1, 5).Border(EdgeEnum.Top) = LineStyleEnum.Double
                grd.Cell(grd.Rows - 1, 6).Border(EdgeEnum.Top) = LineStyleEnum.Double
                grd.Cell(grd.Rows - 1, 7).Border(EdgeEnum.Top) = LineStyleEnum.Double
                lblStatus.Text = "Records : " & (ctr + 1).ToString & "/" & i.ToString
                pb.Value += 1
                ctr = ctr + 1
            Next
            pb.Visible = False
            'Total Grid....
            grd.Cell(grd.Rows - 1, 1).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
            grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
            grd.Cell(grd.Rows - 1, 3).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
            grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
            grd.Cell(grd.Rows - 1, 5).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
            grd.Cell(grd.Rows - 1, 6).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
            grd.Cell(grd.Rows - 1, 7).Border(EdgeEnum.Outside) = LineStyleEnum.Thin
            grd.Rows = grd.Rows + 1
            grd.Cell(grd.Rows - 1, 5).Text = TotalDr.ToString(FixCFormat)
            grd.Cell(grd.Rows - 1, 5).FontBold = True
            grd.Cell(grd.Rows - 1, 6).Text = TotalCr.ToString(FixCFormat)
            grd.Cell(grd.Rows - 1, 6).FontBold = True
            ' The grand balance uses the same sign rule as the rows: below zero shows Cr, above
            ' zero shows Dr.
            Balance = TotalDr - TotalCr
            If Balance < 0 Then
                grd.Cell(grd.Rows - 1, 7).Text = Math.Abs(Balance).ToString(FixCFormat) & " Cr"
            ElseIf Balance > 0 Then
                grd.Cell(grd.Rows - 1, 7).Text = Math.Abs(Balance).ToString(FixCFormat) & " Dr"
            Else
                grd.Cell(grd.Rows - 1, 7).Text = Balance.ToString(FixCFormat)
            End If
            grd.Cell(grd.Rows - 1, 7).FontBold = True
            grd.Cell(grd.Rows - 1, 1).Border(EdgeEnum.Outside) = LineStyleEnum.Thick
            grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.Outside) = LineStyleEnum.Thick
            grd.Cell(grd.Rows - 1, 3).Border(EdgeEnum.Outside) = LineStyleEnum.Thick
            grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.Outside) = LineStyleEnum.Thick
            grd.Cell(grd.Rows - 1, 5).Border(EdgeEnum.Outside) = LineStyleEnum.Thick
            grd.Cell(grd.Rows - 1, 6).Border(EdgeEnum.Outside) = LineStyleEnum.Thick
            grd.Cell(grd.Rows - 1, 7).Border(EdgeEnum.Outside) = LineStyleEnum.Thick
            grd.Rows = grd.Rows + 1
            ' Focus moves to the grand-total balance cell after the last row is added.
            grd.Cell(grd.Rows - 1, 7).SetFocus()
        Catch ex As Exception
            ' Hides the progress bar and label on failure. Sections already written stay in the
            ' grid.
            pb.Visible = False : lblStatus.Visible = False
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
