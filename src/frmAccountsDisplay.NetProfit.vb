' Computes net profit or loss for the DFrom–DTo period by running a series of queries through the
' GetDataTable call and summing the returned values. It first values opening and closing stock,
' then totals expense and income account-group balances for the period. It combines these four
' totals in a trading and profit-and-loss style. The work shares only the form members DFrom, DTo,
' BarCode and obj.
Imports Microsoft.SqlServer
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Partial Public Class frmAccountsDisplay
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Returns income plus closing stock minus expenses and opening stock. On any exception it
    ''' shows the message and returns 0, so a caller cannot tell a failure from a zero result.
    ''' </summary>
    Public Function GetPL() As Double
        Try
            Dim DVal As Double
            Dim DOpening, DClosing As Double
            Dim DTexp, DTincm As Double
            Dim SQL As String
            Dim dt As New DataTable
            'particulars calculation
            '******************************OPENING STOCK CALULATION******************************
            SQL = "SELECT DISTINCT [ItemID],SUM(PValue) AS Value FROM [tblStockHistory] WHERE ([VchDate]<'" & DFrom.ToString("dd-MMM-yyyy") & "' OR [ParentVoucher]='Opening' OR [ParentVoucher]='OpeningStock') GROUP BY [ItemID]"
            ' Opening stock covers rows dated before DFrom, plus any opening voucher rows whatever
            ' their date. Each item is valued as its average purchase rate times its net quantity
            ' in minus out.
            SQL = "SELECT DISTINCT [ItemID],(AVG([PRate])*SUM([QtyIn]-[QtyOut])) AS Value FROM [tblStockHistory] WHERE ([VchDate]<'" & DFrom.ToString("dd-MMM-yyyy") & "' OR [ParentVoucher]='Opening' OR [ParentVoucher]='OpeningStock') GROUP BY [ItemID]"
            ' With BarCode set, stock is grouped per batch code and MRP instead of per item. Each
            ' distinct batch/MRP pair gets its own average rate.
            If BarCode = True Then
                SQL = "SELECT DISTINCT [BatchCode],[MRP],SUM([PValue]) AS Value FROM [tblStockHistory] WHERE ([VchDate]<'" & DFrom.ToString("dd-MMM-yyyy") & "' OR [ParentVoucher]='Opening' OR [ParentVoucher]='OpeningStock') GROUP BY [BatchCode],[MRP]"
                SQL = "SELECT DISTINCT [BatchCode],[MRP],(AVG([PRate])*SUM([QtyIn]-[QtyOut])) AS Value FROM [tblStockHistory] WHERE ([VchDate]<'" & DFrom.ToString("dd-MMM-yyyy") & "' OR [ParentVoucher]='Opening' OR [ParentVoucher]='OpeningStock') GROUP BY [BatchCode],[MRP]"
            End If
            dt = obj.GetDataTable(SQL, False)
            For Each row As DataRow In dt.Rows
                If IsDBNull(row("Value")) = False Then
                    ' NULL values, for example where an average has no rate, are skipped. An empty
                    ' result leaves the total at its default of 0.
                    DOpening = DOpening + Val(row("Value"))
                End If
            Next
            '******************************CLOSING STOCK CALULATION******************************
            DClosing = 0
            SQL = "SELECT DISTINCT [ItemID],SUM(PValue) AS Value FROM [tblStockHistory] WHERE [VchDate]<='" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [ItemID]"
            ' Closing stock takes every row up to and including the DTo timestamp, so it also
            ' includes the rows counted in opening stock. There is no separate opening-voucher
            ' filter here.
            SQL = "SELECT DISTINCT [ItemID],(AVG([PRate])*SUM([QtyIn]-[QtyOut])) AS Value FROM [tblStockHistory] WHERE [VchDate]<='" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [ItemID]"
            If BarCode = True Then
                SQL = "SELECT DISTINCT [BatchCode],[MRP],SUM([PValue]) AS Value FROM [tblStockHistory] WHERE [VchDate]<='" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [BatchCode],[MRP]"
                SQL = "SELECT DISTINCT [BatchCode],[MRP],(AVG([PRate])*SUM([QtyIn]-[QtyOut])) AS Value FROM [tblStockHistory] WHERE [VchDate]<='" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [BatchCode],[MRP]"
            End If
            dt = obj.GetDataTable(SQL, False)
            For Each row As DataRow In dt.Rows
                If IsDBNull(row("Value")) = False Then
                    DClosing = DClosing + Val(row("Value"))
                End If
            Next
            '******************************ACCOUNTS CALULATION******************************
            SQL = "SELECT [tblAccountGroup].[AccountGroupID],[tblAccountGroup].[AccountGroup],SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts],[tblLedger],[tblAccountGroup] " & _
            " WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] " & _
            " AND [tblLedger].[AccountGroupID]= [tblAccountGroup].[AccountGroupID] AND [tblAccountGroup].[BaseGroup]='Direct Expense' AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "'" & _
            " GROUP BY [tblAccountGroup].[AccountGroup],[tblAccountGroup].[AccountGroupID]"
            ' Direct expense groups are balanced as debit minus credit over transactions dated
            ' between DFrom and DTo. Ledgers are joined through the debit ledger column only.
            dt = obj.GetDataTable(SQL, False)
            For Each row As Object In dt.Rows
                If IsDBNull(row("Balance")) = False Then
                    ' Each group balance is formatted to two decimals and implicitly converted
                    ' back when added. A balance of 12.345 therefore contributes 12.35, not
                    ' 12.345.
                    DTexp = DTexp + Val(row("Balance")).ToString("0.00")
                End If
            Next
            ' Indirect expenses accumulate into the same total as direct expenses, so the result
            ' does not separate gross profit from net profit.
            SQL = "SELECT [tblAccountGroup].[AccountGroupID],[tblAccountGroup].[AccountGroup],SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts],[tblLedger],[tblAccountGroup] " & _
            " WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] " & _
            " AND [tblLedger].[AccountGroupID]= [tblAccountGroup].[AccountGroupID] AND [tblAccountGroup].[BaseGroup]='Indirect Expense' AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & _
            " GROUP BY [tblAccountGroup].[AccountGroup],[tblAccountGroup].[AccountGroupID]"
            dt = obj.GetDataTable(SQL, False)
            For Each row As Object In dt.Rows
                If IsDBNull(row("Balance")) = False Then
                    DTexp = DTexp + Val(row("Balance")).ToString("0.00")
                End If
            Next
            ' Income groups use credit minus debit, so normal income balances come out positive
            ' and add to profit.
            SQL = "SELECT [tblAccountGroup].[AccountGroupID],[tblAccountGroup].[AccountGroup],SUM([AmountC])-SUM([AmountD]) AS Balance FROM [tblAccounts],[tblLedger],[tblAccountGroup] " & _
            " WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID]" & _
            " AND [tblLedger].[AccountGroupID]= [tblAccountGroup].[AccountGroupID] AND [tblAccountGroup].[BaseGroup]='Direct Income' AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "'" & _
            " GROUP BY [tblAccountGroup].[AccountGroup],[tblAccountGroup].[AccountGroupID]"
            dt = obj.GetDataTable(SQL, False)
            For Each row As Object In dt.Rows
                If IsDBNull(row("Balance")) = False Then
                    ' Uses the same per-group two-decimal rounding as the expense totals.
                    DTincm = DTincm + Val(row("Balance")).ToString("0.00")
                End If
            Next
            ' Indirect income joins direct income in one total, using the same date range and
            ' join.
            SQL = "SELECT [tblAccountGroup].[AccountGroupID],[tblAccountGroup].[AccountGroup],SUM([AmountC])-SUM([AmountD]) AS Balance FROM [tblAccounts],[tblLedger],[tblAccountGroup] " & _
            " WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID]" & _
            " AND [tblLedger].[AccountGroupID]= [tblAccountGroup].[AccountGroupID] AND [tblAccountGroup].[BaseGroup]='Indirect Income' AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "'" & _
            " GROUP BY [tblAccountGroup].[AccountGroup],[tblAccountGroup].[AccountGroupID]"
            dt = obj.GetDataTable(SQL, False)
            For Each row As Object In dt.Rows
                If IsDBNull(row("Balance")) = False Then
                    DTincm = DTincm + Val(row("Balance")).ToString("0.00")
                End If
            Next
            '******************************FINAL CALULATION******************************
            DVal = DTincm + DClosing - (DTexp + DOpening)
            ' For example, with income 5000, closing stock 2000, expenses 3000 and opening stock
            ' 1500, the result is 5000 + 2000 - (3000 + 1500) = 2500. A negative value means a
            ' loss.
            Return DVal
        Catch ex As Exception
            MsgBox(ex.Message)
            ' A zero return after the message box means the calculation failed, not that there was
            ' no profit.
            Return 0
        End Try
    End Function
End Class
