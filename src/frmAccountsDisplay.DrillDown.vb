' Handles double-clicks on the accounts report grid by reading the chosen row and opening a more
' detailed window for it. The value of Report decides which grid columns hold the ID, the module
' name or the account source, so the column layout of each report and the indexes here must change
' together. Trial balance, profit and loss and balance sheet rows open a new copy of this form,
' either as a group report or as a ledger built from two SQL strings. Other reports open the
' voucher entry form for the row's module, attached to frmMain as an MDI child.
Imports FlexCell

Partial Public Class frmAccountsDisplay
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Delegates straight to Daybook with no arguments.
    ''' </summary>
    Private Sub btnShow_Click(sender As Object, e As EventArgs)
        Daybook()
    End Sub
    ''' <summary>
    ''' intVouchID starts at 0 and strModule empty, so a report kind not tested below, or a row
    ''' without data, ends at the guards near the bottom without opening anything.
    ''' </summary>
    Private Sub grd_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles grd.MouseDoubleClick
        Try
            Dim intVouchID As Integer = 0
            Dim strModule As String = ""
            ' Ledger, lGroup and Daybook share one layout, with the voucher ID in column 8 and the
            ' module in column 3. Customer, SalesMan, Supplier and CustSuppAll use columns 7 and
            ' 2.
            If Report = "Ledger" Then
                ' Val yields 0 for blank or non-numeric text, such as a heading or total row, so
                ' the later zero check exits instead of throwing.
                intVouchID = Val(grd.Cell(grd.ActiveCell.Row, 8).Text)
                strModule = grd.Cell(grd.ActiveCell.Row, 3).Text
            End If
            If Report = "Customer" Or Report = "SalesMan" Or Report = "Supplier" Then
                intVouchID = Val(grd.Cell(grd.ActiveCell.Row, 7).Text)
                strModule = grd.Cell(grd.ActiveCell.Row, 2).Text
            End If
            If Report = "CustSuppAll" Then
                intVouchID = Val(grd.Cell(grd.ActiveCell.Row, 7).Text)
                strModule = grd.Cell(grd.ActiveCell.Row, 2).Text
            End If
            If Report = "lGroup" Then
                intVouchID = Val(grd.Cell(grd.ActiveCell.Row, 8).Text)
                strModule = grd.Cell(grd.ActiveCell.Row, 3).Text
            End If
            If Report = "Daybook" Then
                intVouchID = Val(grd.Cell(grd.ActiveCell.Row, 8).Text)
                strModule = grd.Cell(grd.ActiveCell.Row, 3).Text
            End If
            ' In the trial balance, column 1 holds the account ID, column 2 its name and column 6
            ' its source. strModule stays empty here, so after the new form opens, the check on
            ' strModule further down exits.
            If Report = "TBal" Then
                intVouchID = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                If intVouchID = 0 Then Exit Sub
                Dim strAcpageSource As String = grd.Cell(grd.ActiveCell.Row, 6).Text
                ' A fresh instance is opened, so the report that was double-clicked stays on
                ' screen unchanged.
                Dim frmAccDisplay As New frmAccountsDisplay
                If strAcpageSource = "GROUP" Then
                    Dim strReportHead As String = "Accounts Reports - Group [" & grd.Cell(grd.ActiveCell.Row, 2).Text & "] From [" & FyStartDate.ToString("dd-MMM-yyyy") & "] To [" & FyEndDate.ToString("dd-MMM-yyyy") & "]"
                    frmAccDisplay.LoadAccountsGroup(intVouchID, strReportHead, FyStartDate, FyEndDate, False, "1")
                Else
                    ' Opening balance: sums of debits and credits for this account dated strictly
                    ' before FyStartDate. For example, debits of 500 and credits of 200 give a
                    ' Balance of 300.
                    Dim SQLBal As String = "SELECT SUM([AmountD]) AS Debit,SUM([AmountC]) AS Credit,SUM([AmountD])- SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & intVouchID & " AND [TrDate]<'" & FyStartDate.ToString("dd-MMM-yyyy") & "'"
                    ' Rows are grouped per date, type, number, particulars, voucher and narration,
                    ' so several lines of one voucher on this account collapse into a single row
                    ' with summed amounts. The end bound keeps FyEndDate's time of day, while the
                    ' start bound is date only.
                    Dim SQLStr As String = "SELECT [TrDate] AS Date,[Particulars],[TrType] AS [VchType],[VchNo] AS [VchNo],SUM([AmountD]) AS Debit,SUM([AmountC]) AS Credit,SUM([AmountD])- SUM([AmountC]) AS Balance,[VchID],[Narration] FROM [tblAccounts] WHERE [DrLID]=" & intVouchID & " AND [TrDate] BETWEEN '" & FyStartDate.ToString("dd-MMM-yyyy") & "' AND '" & FyEndDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [TrDate],[TrType],[VchNo],[Particulars],[VchID],[Narration] ORDER BY [TrDate]"
                    Dim strReportHead As String = "Accounts Reports - Ledger [" & grd.Cell(grd.ActiveCell.Row, 2).Text & "] From [" & FyStartDate.ToString("dd-MMM-yyyy") & "] To [" & FyEndDate.ToString("dd-MMM-yyyy") & "]"
                    ' "Ledger" is passed as the new form's report kind, so a double-click in that
                    ' form follows the Ledger column layout above.
                    frmAccDisplay.LoadAccounts(SQLStr, SQLBal, strReportHead, "Ledger", FyStartDate, FyEndDate, "2", True, "1")
                End If
                frmAccDisplay.MdiParent = frmMain
                frmAccDisplay.Show()
                frmAccDisplay.Activate()
            End If
            If Report = "PLA" Then
                Dim strAcpageSource As String = ""
                Dim strAcpageName As String = ""
                ' The profit and loss grid has two sides. A click in column 1 or 2 takes the ID
                ' from column 8, the source from 6 and the name from 1. A click in column 3 or 4
                ' uses columns 9, 7 and 3. Any other column leaves intVouchID at 0, so nothing
                ' opens.
                If grd.ActiveCell.Col = 1 Or grd.ActiveCell.Col = 2 Then
                    intVouchID = Val(grd.Cell(grd.ActiveCell.Row, 8).Text)
                    strAcpageSource = grd.Cell(grd.ActiveCell.Row, 6).Text
                    strAcpageName = grd.Cell(grd.ActiveCell.Row, 1).Text
                End If
                If grd.ActiveCell.Col = 3 Or grd.ActiveCell.Col = 4 Then
                    intVouchID = Val(grd.Cell(grd.ActiveCell.Row, 9).Text)
                    strAcpageSource = grd.Cell(grd.ActiveCell.Row, 7).Text
                    strAcpageName = grd.Cell(grd.ActiveCell.Row, 3).Text
                End If
                If intVouchID = 0 Then Exit Sub
                Dim frmAccDisplay As New frmAccountsDisplay
                ' Only the exact text "GROUP" opens a group report. Any other source, including an
                ' empty one, is treated as a ledger account.
                If strAcpageSource = "GROUP" Then
                    Dim strReportHead As String = "Accounts Reports - Group [" & strAcpageName & "] From [" & FyStartDate.ToString("dd-MMM-yyyy") & "] To [" & FyEndDate.ToString("dd-MMM-yyyy") & "]"
                    frmAccDisplay.LoadAccountsGroup(intVouchID, strReportHead, FyStartDate, FyEndDate, False, "1")
                Else
                    Dim SQLBal As String = "SELECT SUM([AmountD]) AS Debit,SUM([AmountC]) AS Credit,SUM([AmountD])- SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & intVouchID & " AND [TrDate]<'" & FyStartDate.ToString("dd-MMM-yyyy") & "'"
                    Dim SQLStr As String = "SELECT [TrDate] AS Date,[Particulars],[TrType] AS [VchType],[VchNo] AS [VchNo],SUM([AmountD]) AS Debit,SUM([AmountC]) AS Credit,SUM([AmountD])- SUM([AmountC]) AS Balance,[VchID],[Narration] FROM [tblAccounts] WHERE [DrLID]=" & intVouchID & " AND [TrDate] BETWEEN '" & FyStartDate.ToString("dd-MMM-yyyy") & "' AND '" & FyEndDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [TrDate],[TrType],[VchNo],[Particulars],[VchID],[Narration] ORDER BY [TrDate]"
                    Dim strReportHead As String = "Accounts Reports - Ledger [" & strAcpageName & "] From [" & FyStartDate.ToString("dd-MMM-yyyy") & "] To [" & FyEndDate.ToString("dd-MMM-yyyy") & "]"
                    frmAccDisplay.LoadAccounts(SQLStr, SQLBal, strReportHead, "Ledger", FyStartDate, FyEndDate, "2", True, "1")
                End If
                frmAccDisplay.MdiParent = frmMain
                frmAccDisplay.Show()
                frmAccDisplay.Activate()
            End If
            ' The balance sheet uses the same two-sided layout and the same drill-down as the
            ' profit and loss branch.
            If Report = "BalSheet" Then
                Dim strAcpageSource As String = ""
                Dim strAcpageName As String = ""
                If grd.ActiveCell.Col = 1 Or grd.ActiveCell.Col = 2 Then
                    intVouchID = Val(grd.Cell(grd.ActiveCell.Row, 8).Text)
                    strAcpageSource = grd.Cell(grd.ActiveCell.Row, 6).Text
                    strAcpageName = grd.Cell(grd.ActiveCell.Row, 1).Text
                End If
                If grd.ActiveCell.Col = 3 Or grd.ActiveCell.Col = 4 Then
                    intVouchID = Val(grd.Cell(grd.ActiveCell.Row, 9).Text)
                    strAcpageSource = grd.Cell(grd.ActiveCell.Row, 7).Text
                    strAcpageName = grd.Cell(grd.ActiveCell.Row, 3).Text
                End If
                If intVouchID = 0 Then Exit Sub
                Dim frmAccDisplay As New frmAccountsDisplay
                If strAcpageSource = "GROUP" Then
                    Dim strReportHead As String = "Accounts Reports - Group [" & strAcpageName & "] From [" & FyStartDate.ToString("dd-MMM-yyyy") & "] To [" & FyEndDate.ToString("dd-MMM-yyyy") & "]"
                    frmAccDisplay.LoadAccountsGroup(intVouchID, strReportHead, FyStartDate, FyEndDate, False, "1")
                Else
                    Dim SQLBal As String = "SELECT SUM([AmountD]) AS Debit,SUM([AmountC]) AS Credit,SUM([AmountD])- SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & intVouchID & " AND [TrDate]<'" & FyStartDate.ToString("dd-MMM-yyyy") & "'"
                    Dim SQLStr As String = "SELECT [TrDate] AS Date,[Particulars],[TrType] AS [VchType],[VchNo] AS [VchNo],SUM([AmountD]) AS Debit,SUM([AmountC]) AS Credit,SUM([AmountD])- SUM([AmountC]) AS Balance,[VchID],[Narration] FROM [tblAccounts] WHERE [DrLID]=" & intVouchID & " AND [TrDate] BETWEEN '" & FyStartDate.ToString("dd-MMM-yyyy") & "' AND '" & FyEndDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [TrDate],[TrType],[VchNo],[Particulars],[VchID],[Narration] ORDER BY [TrDate]"
                    Dim strReportHead As String = "Accounts Reports - Ledger [" & strAcpageName & "] From [" & FyStartDate.ToString("dd-MMM-yyyy") & "] To [" & FyEndDate.ToString("dd-MMM-yyyy") & "]"
                    frmAccDisplay.LoadAccounts(SQLStr, SQLBal, strReportHead, "Ledger", FyStartDate, FyEndDate, "2", True, "1")
                End If
                frmAccDisplay.MdiParent = frmMain
                frmAccDisplay.Show()
                frmAccDisplay.Activate()
            End If

            ' Only the voucher-style reports reach past this point, because the TBal, PLA and
            ' BalSheet branches never set strModule.
            If strModule = "" Then Exit Sub
            If intVouchID = 0 Then Exit Sub

            ' GetParentVoucher turns the module name into the type passed to LoadWindow. An empty
            ' result stops the handler before any form is created.
            Dim strSelectedModuleType As String = obj.GetParentVoucher(strModule)
            If strSelectedModuleType = "" Then Exit Sub
            ' Each recognised module name opens its own entry form through LoadWindow, with the
            ' module, its parent type, True and the voucher ID. The form is then parented to
            ' frmMain and brought to the front. A module name that matches none of these tests
            ' opens nothing.
            If strModule = "Receipt" Or strModule = "Payment" Or strModule = "CreditNote" Or strModule = "DebitNote" Then
                Dim frm As New frmAccounts
                frm.LoadWindow(strModule, strSelectedModuleType, True, intVouchID)
                frm.MdiParent = frmMain
                frm.Show()
                frm.Activate()
            End If
            If strModule = "Journal" Or strModule = "Contra" Then
                Dim frm As frmJournal
                frm = New frmJournal
                frm.LoadWindow(strModule, strSelectedModuleType, True, intVouchID)
                frm.MdiParent = frmMain
                frm.Show()
                frm.Activate()
            End If
            If strModule = "Sales" Then
                If strModule = "POS" Then
                    Dim frm As New frmPOS
                    frm.LoadWindow(strModule, strSelectedModuleType, True, intVouchID)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Else
                    ' A Sales row is always opened in frmSales.
                    Dim frm As New frmSales
                    frm.LoadWindow(strModule, strSelectedModuleType, True, intVouchID)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                End If
            End If
            If strModule = "Purchase" Then
                Dim frm As New frmPurchase
                frm.LoadWindow(strModule, strSelectedModuleType, True, intVouchID)
                frm.MdiParent = frmMain
                frm.Show()
                frm.Activate()
            End If
            ' Returns open in the stock journal form, not in the sales or purchase forms.
            If strModule = "Return" Then
                Dim frm As New frmStockJournal
                frm.LoadWindow(strModule, strSelectedModuleType, True, intVouchID)
                frm.MdiParent = frmMain
                frm.Show()
                frm.Activate()
            End If


        Catch ex As Exception
            ' Errors from reading the grid, from the report loaders or from the opened forms are
            ' only shown to the user. They are not rethrown, and any form already created before
            ' the error is left as it is.
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
