' Builds a trial balance in the FlexCell grid `grd` and keeps the form centred over `frmMain` when
' it is resized. `TrialBalance` clears the grid and writes a title block and a header row. It then
' queries the net balance of each account group between `DFrom` and `DTo` for the cost centres in
' `CostCenterIds`. When `Tpe` is "Detail", it also adds one row per ledger beneath each group.
' Rows tagged "GROUP" in hidden column 6 are summed into a balancing difference row and a final
' totals row, so those form values must be set before the call.
Partial Public Class frmAccountsDisplay
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Any exception is shown in a message box and stops the build, so the grid can be left partly
    ''' filled.
    ''' </summary>
    Sub TrialBalance()
        Try
            Me.Text = "TRIAL BALANCE AS AT [" & DTo.ToString("dd-MMM-yyyy") & "]"
            ' Column 1 holds the ID and column 6 the row-type tag; both are hidden along with
            ' column 5, so only particulars, debit and credit are visible.
            grd.Cols = 7
            Report = "TBal"
            With grd
                .Column(1).Visible = False
                .Column(6).Visible = False
                .Column(2).Width = 250
                .Column(3).Width = 150
                .Column(4).Width = 150
                .Column(3).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(4).Alignment = FlexCell.AlignmentEnum.RightCenter

                Dim RCount, K As Integer
                RCount = .Rows
                ' Rows are deleted from the bottom up so the remaining indices stay valid; row 0
                ' is kept.
                For K = RCount - 1 To 1 Step -1
                    .Row(K).Delete()
                Next K


                ' Rows 1–4 form the title area and row 5 is the header, so data rows are appended
                ' from row 6.
                .Rows = 6

                ' Rows 1–2 are merged across columns 1–4 for the company name, and rows 3–4 for
                ' the report title.
                .Range(1, 1, 2, 4).Merge()
                .Range(3, 1, 4, 4).Merge()

                .Cell(5, 1).Text = "ID"
                .Cell(5, 2).Text = "Particulars"
                .Cell(5, 3).Text = "Debit"
                .Cell(5, 4).Text = "Credit"
                .Column(5).Visible = False
                .Cell(5, 6).Text = "TYPE"

                .Cell(5, 2).FontBold = True
                .Cell(5, 3).FontBold = True
                .Cell(5, 4).FontBold = True

                .Cell(5, 2).Border(FlexCell.EdgeEnum.TopEdge) = FlexCell.LineStyleEnum.Thin
                .Cell(5, 3).Border(FlexCell.EdgeEnum.TopEdge) = FlexCell.LineStyleEnum.Thin
                .Cell(5, 4).Border(FlexCell.EdgeEnum.TopEdge) = FlexCell.LineStyleEnum.Thin

                .Cell(5, 2).Border(FlexCell.EdgeEnum.BottomEdge) = FlexCell.LineStyleEnum.Thin
                .Cell(5, 3).Border(FlexCell.EdgeEnum.BottomEdge) = FlexCell.LineStyleEnum.Thin
                .Cell(5, 4).Border(FlexCell.EdgeEnum.BottomEdge) = FlexCell.LineStyleEnum.Thin

                .Cell(1, 1).Text = GCompanyName
                .Cell(1, 1).Font = New Font("Georgia", 18, FontStyle.Bold)

                .Cell(3, 1).Text = "TRIAL BALANCE AS AT [" & DTo.ToString("dd-MMM-yyyy") & "]"
                .Cell(3, 1).Font = New Font("Times New Roman", 12, FontStyle.Bold)

                .Cell(1, 1).Alignment = FlexCell.AlignmentEnum.CenterCenter
                .Cell(3, 1).Alignment = FlexCell.AlignmentEnum.CenterCenter


                Dim RS As DataTable
                Dim Rs1 As DataTable
                Dim Row, Rows As Object
                Dim RBalance As Double
                Dim TDebit, TCredit As Double
                Dim i, j As Integer
                Dim xSql As String
                Dim Detail As Boolean
                Dim xCostCenterFilter As String
                ' `CostCenterIds` is placed verbatim inside `IN (...)`, so it must already be a
                ' comma-separated list of IDs.
                xCostCenterFilter = " AND [CostCenterId] IN (" & CostCenterIds & ") "
                ' Balance is credits minus debits per group, matched on `DrLID`. The end date
                ' carries its time of day while the start date does not.
                xSql = "SELECT [tblAccountGroup].[AccountGroupID],[tblAccountGroup].[AccountGroup],SUM([AmountC])-SUM([AmountD]) AS Balance " &
                       "FROM [tblAccounts],[tblLedger],[tblAccountGroup] " &
                       " WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] " &
                       " AND [tblLedger].[AccountGroupID]= [tblAccountGroup].[AccountGroupID] " & xCostCenterFilter & " " &
                       " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' " &
                       "GROUP BY [tblAccountGroup].[AccountGroup],[tblAccountGroup].[AccountGroupID]"
                If Tpe = "Detail" Then
                    Detail = True
                End If
                RS = obj.GetDataTable(xSql, False)
                For Each Row In RS.Rows
                    .Rows = .Rows + 1
                    .Cell(.Rows - 1, 1).Text = Row("AccountGroupID").ToString
                    .Cell(.Rows - 1, 2).Text = Row("AccountGroup").ToString
                    ' The "GROUP" tag marks rows that count toward totals; ledger detail rows are
                    ' left untagged so their amounts are not added twice.
                    .Cell(.Rows - 1, 6).Text = "GROUP"
                    If Not String.IsNullOrEmpty(Row("Balance").ToString) Then
                        RBalance = Val(Row("Balance"))
                    End If
                    ' A positive (credit) balance goes in Credit and a negative one in Debit, as
                    ' an absolute value. For example, credits 500 and debits 800 give −300, shown
                    ' as 300 under Debit; a zero balance leaves both cells blank.
                    If RBalance > 0 Then
                        .Cell(.Rows - 1, 4).Text = Math.Abs(RBalance).ToString(FixCFormat)
                    ElseIf RBalance < 0 Then
                        .Cell(.Rows - 1, 3).Text = Math.Abs(RBalance).ToString(FixCFormat)
                    End If

                    If Detail = True Then
                        ' This is the same balance query narrowed to one group and grouped by
                        ' ledger; its rows appear directly under their group row, prefixed with
                        ' ">".
                        xSql = "SELECT [tblLedger].[LedgerID],[tblLedger].[LedgerName],SUM([AmountC])-SUM([AmountD]) AS Balance " &
                                 "FROM [tblAccounts],[tblLedger] " &
                                 "WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] " &
                                 "AND [tblLedger].[AccountGroupID]=" & Row("AccountGroupID").ToString & xCostCenterFilter &
                                 " AND [tblAccounts].[TrDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' " &
                                 "GROUP BY [tblLedger].[LedgerID],[tblLedger].[LedgerName]"
                        Rs1 = obj.GetDataTable(xSql, False)
                        For Each Rows In Rs1.Rows
                            .Rows = .Rows + 1
                            .Cell(.Rows - 1, 1).Text = Rows("LedgerID").ToString
                            .Cell(.Rows - 1, 2).Text = ">" & Rows("LedgerName").ToString
                            If Not String.IsNullOrEmpty(Rows("Balance").ToString) Then
                                RBalance = Val(Rows("Balance"))
                            End If
                            If RBalance > 0 Then
                                .Cell(.Rows - 1, 4).Text = Math.Abs(RBalance).ToString(FixCFormat)
                            ElseIf RBalance < 0 Then
                                .Cell(.Rows - 1, 3).Text = Math.Abs(RBalance).ToString(FixCFormat)
                            End If

                        Next Rows
                    End If
                Next Row

                ' The totals are rebuilt by reading back the formatted cell text of the tagged
                ' group rows with `Val`.
                TDebit = 0
                TCredit = 0
                For i = 1 To .Rows - 1
                    If .Cell(i, 6).Text = "GROUP" Then TDebit = TDebit + Val(.Cell(i, 3).Text)
                    If .Cell(i, 6).Text = "GROUP" Then TCredit = TCredit + Val(.Cell(i, 4).Text)
                Next i

                ' When debits exceed credits, the gap is put in Credit, and the reverse in Debit.
                ' For example, 1000 debit and 900 credit add 100.00 under Credit. The row is
                ' tagged "GROUP" so the totals row below comes out equal on both sides.
                If TDebit - TCredit <> 0 Then
                    .Rows = .Rows + 1
                    .Cell(.Rows - 1, 2).Text = "Difference In Opening Balance"
                    .Cell(.Rows - 1, 2).FontItalic = True
                    .Cell(.Rows - 1, 6).Text = "GROUP"
                    If TDebit - TCredit > 0 Then
                        .Cell(.Rows - 1, 4).Text = Math.Abs(TDebit - TCredit).ToString("0.00")
                    End If
                    If TDebit - TCredit < 0 Then
                        .Cell(.Rows - 1, 3).Text = Math.Abs(TDebit - TCredit).ToString("0.00")
                    End If
                End If

                ' The first added row is a blank separator; the second becomes the totals row.
                .Rows = .Rows + 1
                .Rows = .Rows + 1

                .Cell(.Rows - 1, 2).Border(FlexCell.EdgeEnum.TopEdge) = FlexCell.LineStyleEnum.Thin
                .Cell(.Rows - 1, 3).Border(FlexCell.EdgeEnum.TopEdge) = FlexCell.LineStyleEnum.Thin
                .Cell(.Rows - 1, 4).Border(FlexCell.EdgeEnum.TopEdge) = FlexCell.LineStyleEnum.Thin
                ' The loop stops at `.Rows - 2` so the totals row is not added to itself. The
                ' running sum is kept as text in the totals cells and re-read with `Val` each
                ' pass.
                For j = 1 To .Rows - 2
                    If .Cell(j, 6).Text = "GROUP" Then
                        .Cell(.Rows - 1, 3).Text = Val(.Cell(.Rows - 1, 3).Text) + Val(.Cell(j, 3).Text)
                    End If
                    If .Cell(j, 6).Text = "GROUP" Then
                        .Cell(.Rows - 1, 4).Text = Val(.Cell(.Rows - 1, 4).Text) + Val(.Cell(j, 4).Text)
                    End If
                Next j
                ' The accumulated plain numbers are reformatted with `FixCFormat` to match the
                ' data rows.
                .Cell(.Rows - 1, 3).Text = Val(.Cell(.Rows - 1, 3).Text).ToString(FixCFormat)
                .Cell(.Rows - 1, 3).FontBold = True
                .Cell(.Rows - 1, 4).Text = Val(.Cell(.Rows - 1, 4).Text).ToString(FixCFormat)
                .Cell(.Rows - 1, 4).FontBold = True
                .Cell(.Rows - 1, 3).Border(FlexCell.EdgeEnum.BottomEdge) = FlexCell.LineStyleEnum.Double
                .Cell(.Rows - 1, 4).Border(FlexCell.EdgeEnum.BottomEdge) = FlexCell.LineStyleEnum.Double
                ' A trailing blank row is added after the double-underlined totals.
                .Rows = .Rows + 1

                ' Columns are locked so the report cannot be edited in the grid.
                For i = 1 To .Cols - 1
                    .Column(i).Locked = True
                Next i
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try


    End Sub

    Private Sub frmAccountsDisplay_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' Centres the form over `frmMain`'s size, less fixed offsets of 7 and 42; `Left` and `Top`
        ' are taken as offsets without adding `frmMain`'s position.
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

End Class
