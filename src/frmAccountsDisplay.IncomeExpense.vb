' Builds a two-sided income and expenditure statement in the grid, with expense ledgers in columns
' 1–2 and income ledgers in columns 3–4. Each side comes from a per-ledger query filtered by the
' selected cost centers and the DFrom–DTo range. The difference between the two sides is written
' on the smaller side as a balancing line. Both columns are then re-summed from the grid into bold
' totals, and every column is locked.
Imports FlexCell.Grid
Imports System.Math
Imports FlexCell

Partial Public Class frmAccountsDisplay
    Inherits System.Windows.Forms.Form
    Public Sub IncomeExpenseAccount()
        Me.Text = "Income & Expenditure Account From [" & FyStartDate.ToString("dd-MMM-yyyy") & "] To [" & FyEndDate.ToString("dd-MMM-yyyy") & "]"
        grd.Cols = 5
        grd.Cell(0, 1).Text = "Expenditure"
        grd.Cell(0, 2).Text = "Amount"
        grd.Cell(0, 3).Text = "Income"
        grd.Cell(0, 4).Text = "Amount"
        grd.Column(1).Width = 230
        grd.Column(2).Width = 100
        grd.Column(3).Width = 230
        grd.Column(4).Width = 100
        grd.Column(2).Alignment = AlignmentEnum.RightCenter
        grd.Column(4).Alignment = AlignmentEnum.RightCenter
        ' Shrinking to the header row and then growing to two drops earlier report rows and leaves
        ' one blank data row for the first entry.
        grd.Rows = 1
        grd.Rows = 2
        Dim Cost As String = " AND [tblAccounts].[CostCenterId] IN (" & CostCenterIds & ") "
        ' Expense ledgers are joined on the debit ledger id, and each ledger name gets its debits
        ' minus credits.
        Dim strS As String = "SELECT [tblLedger].[LedgerName],SUM([AmountD])-SUM([AmountC]) AS Amount " _
                            & "FROM [tblAccounts],[tblLedger],[tblAccountGroup] " _
                            & "WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] " _
                            & "AND [tblLedger].[AccountGroupID]=[tblAccountGroup].[AccountGroupID]  " _
                            & " AND ([tblAccountGroup].[BaseGroup]='Direct Expense' OR [tblAccountGroup].[BaseGroup]='Indirect Expense') " & Cost & "" _
                            & " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "'" _
                            & " GROUP BY [tblLedger].[LedgerName]"
        Dim dt As DataTable = obj.GetDataTable(strS, False)
        Dim Expense As Double
        Dim Income As Double
        For Each dr As DataRow In dt.Rows
            ' Each row fills the current last row and then grows the grid, so a blank row always
            ' trails the expense list.
            grd.Cell(grd.Rows - 1, 1).Text = dr("LedgerName").ToString
            grd.Cell(grd.Rows - 1, 2).Text = Val(dr("Amount")).ToString(FixCFormat)
            Expense = Expense + Val(dr("Amount"))
            grd.Rows = grd.Rows + 1
        Next
        strS = "SELECT [tblLedger].[LedgerName],SUM([AmountD])-SUM([AmountC]) AS Amount " _
               & "FROM [tblAccounts],[tblLedger],[tblAccountGroup] " _
               & "WHERE [tblAccounts].[CrLID] = [tblLedger].[LedgerID] " _
               & "AND [tblLedger].[AccountGroupID]=[tblAccountGroup].[AccountGroupID] " _
               & "AND ([tblAccountGroup].[BaseGroup]='Direct Income' OR [tblAccountGroup].[BaseGroup]='Indirect Income') " & Cost & "" _
               & " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "'" _
               & " GROUP BY [tblLedger].[LedgerName]"
        dt = obj.GetDataTable(strS, False)
        ' Income starts again at row 1 with its own counter and shares rows with the expenses,
        ' adding a row only when it reaches the trailing blank one. With three expenses (Rows = 5)
        ' and two incomes, no row is added.
        Dim I = 1
        For Each dr As DataRow In dt.Rows
            grd.Cell(I, 3).Text = dr("LedgerName").ToString
            grd.Cell(I, 4).Text = Val(dr("Amount")).ToString(FixCFormat)
            Income = Income + Val(dr("Amount"))
            I = I + 1
            If I = grd.Rows Then grd.Rows = grd.Rows + 1
        Next
        ' A negative difference means income is larger. For example, expense 800 and income 1000
        ' put 200 on the expenditure side, in the blank last row.
        Dim Diff = Expense - Income
        If Diff < 0 Then
            grd.Cell(grd.Rows - 1, 1).Text = "(Excess of Income over Expenditure)"
            grd.Cell(grd.Rows - 1, 2).Text = Math.Abs(Diff).ToString(FixCFormat)
            grd.Rows = grd.Rows + 1
        End If
        If Diff > 0 Then
            grd.Cell(grd.Rows - 1, 3).Text = "(Excess of Expenditure over Income)"
            grd.Cell(grd.Rows - 1, 4).Text = Math.Abs(Diff).ToString(FixCFormat)
            grd.Rows = grd.Rows + 1
        End If


        ' Totals are recomputed from the grid text, so they include the balancing line and both
        ' sides come out equal.
        Expense = 0
        Income = 0
        For I = 1 To grd.Rows - 1
            Expense = Expense + Val(grd.Cell(I, 2).Text)
            Income = Income + Val(grd.Cell(I, 4).Text)
        Next
        ' Adds the totals row, which gets a top rule and a double bottom rule under each amount.
        grd.Rows = grd.Rows + 1

        grd.Cell(grd.Rows - 1, 1).Border(EdgeEnum.Top) = LineStyleEnum.Single
        grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.Top) = LineStyleEnum.Single
        grd.Cell(grd.Rows - 1, 3).Border(EdgeEnum.Top) = LineStyleEnum.Single
        grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.Top) = LineStyleEnum.Single

        grd.Cell(grd.Rows - 1, 2).Text = Expense.ToString(FixCFormat)
        grd.Cell(grd.Rows - 1, 2).FontBold = True
        grd.Cell(grd.Rows - 1, 2).Border(EdgeEnum.Buttom) = LineStyleEnum.Double
        grd.Cell(grd.Rows - 1, 4).Text = Income.ToString(FixCFormat)
        grd.Cell(grd.Rows - 1, 4).FontBold = True
        grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.Buttom) = LineStyleEnum.Double
        grd.Rows = grd.Rows + 1
        ' Locks every data column so the cells of the report cannot be edited.
        For I = 1 To grd.Cols - 1
            grd.Column(I).Locked = True
        Next
    End Sub
End Class
