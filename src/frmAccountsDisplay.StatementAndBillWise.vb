' These two routines fill the form's FlexCell grid `grd` with account statements, using `obj` to
' run queries and `FixCFormat` to format numbers. LoadAccounts merges opening-balance rows into
' the transaction rows. It then draws either a ledger layout (Debit/Credit with a running Dr/Cr
' balance) or a party layout (Amount/Paid with a running balance), and closes with a bold totals
' row framed by borders. LoadBillWiseAccounts writes one row per invoice with a cumulative
' balance, then a totals row. Both set form-level state (Report, CostCenterIds, Display), lock the
' grid columns, and report any exception in a message box instead of rethrowing it.
Imports Trader.mdlGeneral
Imports Trader.mdlMain
Imports FlexCell
Imports FlexCell.Util
Partial Public Class frmAccountsDisplay
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Query supplies the transactions in ds.Tables(0) and Query1 supplies opening balances.
    ''' Display picks the layout: "Ledger", or one of "Customer", "SalesMan" and "Supplier"; any
    ''' other value only gets the column-width and locking steps. clmnWidth is a comma-separated
    ''' list of column indexes to widen, and Summary hides Particulars in the ledger layout.
    ''' </summary>
    Sub LoadAccounts(ByVal Query As String, ByVal Query1 As String, ByVal rptTitle As String, ByVal Display As String, ByVal DFrom As Date, ByVal DTo As Date, Optional ByVal clmnWidth As String = "", Optional Summary As Boolean = False, Optional ByVal strCostCenterIds As String = "1")
        Try
            Me.Text = rptTitle
            CostCenterIds = strCostCenterIds
            Dim Total As Double
            Dim ds As New DataSet
            ds = obj.ExcuteSelectQuery(Query, False)
            ' Lets the form repaint between the two queries.
            Application.DoEvents()
            Dim obtable As DataTable
            obtable = obj.GetDataTable(Query1, False)

            ' Each opening row becomes a new transaction row dated DFrom with VchType "Opening".
            ' It copies Debit/Credit for the ledger and Amount/Paid otherwise, and leaves VchNo,
            ' VchID and Narration empty.
            For Each objrow1 As DataRow In obtable.Rows
                Dim objnewrow = ds.Tables(0).NewRow
                objnewrow("Date") = DFrom
                objnewrow("VchType") = "Opening"
                If Display = "Ledger" Then
                    If Summary = False Then
                        objnewrow("Particulars") = "Opening Balance"
                    End If
                    If IsDBNull(objrow1("Debit")) = False Then
                        objnewrow("Debit") = objrow1("Debit")
                    End If
                    If IsDBNull(objrow1("Credit")) = False Then
                        objnewrow("Credit") = objrow1("Credit")
                    End If
                Else
                    If IsDBNull(objrow1("Amount")) = False Then
                        objnewrow("Amount") = objrow1("Amount")
                    End If
                    If IsDBNull(objrow1("Paid")) = False Then
                        objnewrow("Paid") = objrow1("Paid")
                    End If
                End If
                If IsDBNull(objrow1("Balance")) = False Then
                    objnewrow("Balance") = objrow1("Balance")
                End If
                ' An opening row is added only when its Balance is present and not zero, so a zero
                ' opening balance produces no line. InsertAt(0) puts it ahead of every transaction
                ' so the running balance starts from it; several opening rows would end up in
                ' reverse order.
                If IsDBNull(objrow1("Balance")) = False Then
                    If Val(objrow1("Balance")) <> 0 Then
                        ds.Tables(0).Rows.InsertAt(objnewrow, 0)
                    End If
                End If
            Next
            If Display = "Ledger" Then
                Report = "Ledger"
                ' Columns 1 to 9 are used; column 8 holds the voucher id hidden from view.
                grd.Cols = 10
                grd.Cell(0, 1).Text = "Date"
                grd.Cell(0, 2).Text = "Particulars"
                grd.Cell(0, 3).Text = "VchType"
                grd.Cell(0, 4).Text = "VchNo"
                grd.Cell(0, 5).Text = "Debit"
                grd.Cell(0, 6).Text = "Credit"
                grd.Cell(0, 7).Text = "Balance"
                grd.Cell(0, 8).Text = "VchId"
                grd.Column(8).Visible = False
                grd.Cell(0, 9).Text = "Narration"
                grd.Column(9).Width = 200
                grd.Column(3).Width = 100
                grd.Column(5).Width = 100
                grd.Column(6).Width = 100
                grd.Column(7).Width = 100
                grd.Column(5).Alignment = AlignmentEnum.RightCenter
                grd.Column(6).Alignment = AlignmentEnum.RightCenter
                grd.Column(7).Alignment = AlignmentEnum.RightCenter
                If Summary = True Then
                    grd.Column(2).Visible = False
                End If
                Dim i As Integer = 1
                ' The grid gains one row per data row, and i always points at the row being
                ' written, so the row after the last one written is left empty.
                For Each objrow As DataRow In ds.Tables(0).Rows
                    grd.Cell(i, 1).Text = Convert.ToDateTime(objrow("Date")).ToString("dd-MMM-yyyy")
                    If Not Summary = True Then
                        grd.Cell(i, 2).Text = objrow("Particulars").ToString
                    End If
                    grd.Cell(i, 3).Text = objrow("VchType").ToString
                    grd.Cell(i, 4).Text = objrow("VchNo").ToString
                    ' Math.Abs drops any sign; the column alone says whether an amount is a debit
                    ' or a credit.
                    If Val(objrow("Debit")) <> 0 Then
                        grd.Cell(i, 5).Text = Math.Abs(Val(objrow("Debit"))).ToString(FixCFormat)
                    End If
                    If Val(objrow("Credit")) <> 0 Then
                        grd.Cell(i, 6).Text = Math.Abs(Val(objrow("Credit"))).ToString(FixCFormat)
                    End If
                    ' The running balance is read back from the cell text just written, so a blank
                    ' cell counts as zero through Val. For example, a debit of 500 followed by a
                    ' credit of 200 shows 500 Dr then 300 Dr; a further credit of 400 shows 100
                    ' Cr.
                    Total = Total + Val(grd.Cell(i, 5).Text) - Val(grd.Cell(i, 6).Text)
                    If Total < 0 Then
                        grd.Cell(i, 7).Text = Math.Abs(Total).ToString(FixCFormat) & " Cr"
                    ElseIf Total > 0 Then
                        grd.Cell(i, 7).Text = Math.Abs(Total).ToString(FixCFormat) & " Dr"
                    Else
                        grd.Cell(i, 7).Text = Math.Abs(Total).ToString(FixCFormat)
                    End If
                    grd.Cell(i, 8).Text = objrow("VchID").ToString
                    grd.Cell(i, 9).Text = objrow("Narration").ToString
                    grd.Rows = grd.Rows + 1
                    i = i + 1
                    grd.Cell(i, 1).SetFocus()
                    Application.DoEvents()
                Next
                ' grd.Rows - 1 is now the empty row after the data, so the thick top border
                ' separates the data from the totals row that follows.
                grd.Cell(grd.Rows - 1, 5).Border(EdgeEnum.Top) = LineStyleEnum.Thick
                grd.Cell(grd.Rows - 1, 6).Border(EdgeEnum.Top) = LineStyleEnum.Thick
                grd.Cell(grd.Rows - 1, 7).Border(EdgeEnum.Top) = LineStyleEnum.Thick
                grd.Rows = grd.Rows + 1
                Dim Debit As Double
                Dim Credit As Double
                ' The totals are summed again from the dataset rows as absolute values, not from
                ' the grid. The net is Debit minus Credit with the same Dr/Cr labelling, so totals
                ' of 700 debit and 900 credit show 200 Cr.
                For Each objrow1 As DataRow In ds.Tables(0).Rows
                    Debit = Debit + Math.Abs(Val(objrow1("Debit")))
                    Credit = Credit + Math.Abs(Val(objrow1("Credit")))
                Next
                If Debit > 0 Then
                    grd.Cell(grd.Rows - 1, 5).Text = Debit.ToString(FixCFormat) & " Dr"
                Else
                    grd.Cell(grd.Rows - 1, 5).Text = Debit.ToString(FixCFormat)
                End If
                grd.Cell(grd.Rows - 1, 5).FontBold = True
                If Credit > 0 Then
                    grd.Cell(grd.Rows - 1, 6).Text = Credit.ToString(FixCFormat) & " Cr"
                Else
                    grd.Cell(grd.Rows - 1, 6).Text = Credit.ToString(FixCFormat)
                End If
                grd.Cell(grd.Rows - 1, 6).FontBold = True
                Total = Debit - Credit
                If Total < 0 Then
                    grd.Cell(grd.Rows - 1, 7).Text = Math.Abs(Total).ToString(FixCFormat) & " Cr"
                ElseIf Total > 0 Then
                    grd.Cell(grd.Rows - 1, 7).Text = Math.Abs(Total).ToString(FixCFormat) & " Dr"
                Else
                    grd.Cell(grd.Rows - 1, 7).Text = Total.ToString(FixCFormat)
                End If
                grd.Cell(grd.Rows - 1, 7).FontBold = True
                ' One more row with a thin bottom border closes the totals block.
                grd.Rows = grd.Rows + 1
                grd.Cell(grd.Rows - 1, 5).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 6).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 7).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
                grd.Cell(i, 1).SetFocus()
            ElseIf Display = "Customer" Or Display = "SalesMan" Or Display = "Supplier" Then
                ' Party layout: Amount is column 4, Paid is 5, Balance is 6, and a hidden VchID is
                ' 7.
                grd.Cols = 9
                Report = Display
                grd.Cell(0, 1).Text = "Date"
                grd.Cell(0, 2).Text = "VchType"
                grd.Cell(0, 3).Text = "VchNo"
                grd.Cell(0, 4).Text = "Amount"
                grd.Cell(0, 5).Text = "Paid"
                grd.Cell(0, 6).Text = "Balance"
                grd.Cell(0, 7).Text = "VchID"
                grd.Cell(0, 8).Text = "Narration"
                grd.Column(7).Visible = False
                grd.Column(2).Width = 100
                grd.Column(8).Width = 200
                grd.Column(4).Width = 100
                grd.Column(5).Width = 100
                grd.Column(6).Width = 100
                grd.Column(4).Alignment = AlignmentEnum.RightCenter
                grd.Column(5).Alignment = AlignmentEnum.RightCenter
                grd.Column(6).Alignment = AlignmentEnum.RightCenter
                Total = 0
                Dim i As Integer = 1
                For Each objrow As DataRow In ds.Tables(0).Rows
                    grd.Cell(i, 1).Text = Convert.ToDateTime(objrow("Date")).ToString("dd-MMM-yyyy")
                    grd.Cell(i, 2).Text = objrow("VchType").ToString
                    grd.Cell(i, 3).Text = objrow("VchNo").ToString
                    ' For Supplier the values swap columns: the Amount field goes under the "Paid"
                    ' header and the Paid field under "Amount". The running balance (column 4
                    ' minus column 5) therefore rises with payments for suppliers and with amounts
                    ' for other parties.
                    If Display = "Supplier" Then
                        If Val(objrow("Amount")) <> 0 Then
                            grd.Cell(i, 5).Text = Math.Abs(Val(objrow("Amount"))).ToString(FixCFormat)
                        End If
                    Else
                        If Val(objrow("Amount")) <> 0 Then
                            grd.Cell(i, 4).Text = Math.Abs(Val(objrow("Amount"))).ToString(FixCFormat)
                        End If
                    End If
                    If Display = "Supplier" Then
                        If Val(objrow("Paid")) <> 0 Then
                            grd.Cell(i, 4).Text = Math.Abs(Val(objrow("Paid"))).ToString(FixCFormat)
                        End If
                    Else
                        If Val(objrow("Paid")) <> 0 Then
                            grd.Cell(i, 5).Text = Math.Abs(Val(objrow("Paid"))).ToString(FixCFormat)
                        End If
                    End If
                    Total = Total + Val(grd.Cell(i, 4).Text) - Val(grd.Cell(i, 5).Text)
                    ' The balance is shown as an absolute value without Dr/Cr, so its sign is not
                    ' visible. For a customer, an Amount of 1000 then a Paid of 400 shows 1000
                    ' then 600.
                    grd.Cell(i, 6).Text = Math.Abs(Total).ToString(FixCFormat)
                    grd.Cell(i, 7).Text = objrow("VchID").ToString
                    grd.Cell(i, 8).Text = objrow("Narration").ToString
                    grd.Rows = grd.Rows + 1
                    i = i + 1
                    Application.DoEvents()
                    grd.Cell(i, 1).SetFocus()
                Next
                grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.Top) = LineStyleEnum.Thick
                grd.Cell(grd.Rows - 1, 5).Border(EdgeEnum.Top) = LineStyleEnum.Thick
                grd.Cell(grd.Rows - 1, 6).Border(EdgeEnum.Top) = LineStyleEnum.Thick
                grd.Rows = grd.Rows + 1
                Dim Amount As Double
                Dim Paid As Double
                ' The variable names follow the grid columns, not the fields. For non-suppliers,
                ' Paid sums the Amount field and Amount sums the Paid field. As a result, in every
                ' case the column 4 total is Paid and the column 5 total is Amount, matching what
                ' each row wrote there.
                For Each objrow1 As DataRow In ds.Tables(0).Rows
                    If Display = "Supplier" Then
                        Amount = Amount + Math.Abs(Val(objrow1("Amount")))
                    Else
                        Paid = Paid + Math.Abs(Val(objrow1("Amount")))
                    End If
                    If Display = "Supplier" Then
                        Paid = Paid + Math.Abs(Val(objrow1("Paid")))
                    Else
                        Amount = Amount + Math.Abs(Val(objrow1("Paid")))
                    End If
                Next
                grd.Cell(grd.Rows - 1, 4).Text = Paid.ToString(FixCFormat)
                grd.Cell(grd.Rows - 1, 4).FontBold = True
                grd.Cell(grd.Rows - 1, 5).Text = Amount.ToString(FixCFormat)
                grd.Cell(grd.Rows - 1, 5).FontBold = True
                ' Paid minus Amount is column 4 minus column 5, the same direction as the per-row
                ' running balance, and it is also shown as an absolute value.
                Total = Paid - Amount
                grd.Cell(grd.Rows - 1, 6).Text = Math.Abs(Total).ToString(FixCFormat)
                grd.Cell(grd.Rows - 1, 6).FontBold = True
                grd.Rows = grd.Rows + 1
                grd.Cell(grd.Rows - 1, 4).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 5).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 6).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
                grd.Cell(i, 1).SetFocus()
            End If
            Try
                ' For example, "2,9" widens columns 2 and 9 to 200. A non-numeric entry throws
                ' during the implicit conversion; the inner handler swallows it, so widening stops
                ' at that entry without reaching the outer message box.
                If clmnWidth <> "" Then
                    Dim arrClmns() As String = clmnWidth.Split(",")
                    For i = 0 To arrClmns.Length - 1
                        Dim iClmn As Integer
                        iClmn = arrClmns(i)
                        grd.Column(iClmn).Width = 200
                    Next
                End If
            Catch ex As Exception

            End Try
            ' Every column from 1 up to Cols - 1 is locked; column 0 is left as it was.
            For j = 1 To grd.Cols - 1
                grd.Column(j).Locked = True
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the form-level Display and runs one query that should return InvNo, BillAmt, Paid and
    ''' Balance. Only "Customer" and "Supplier" fill the grid. grd.Cols is not set here, so the grid
    ''' needs at least six columns already.
    ''' </summary>
    Sub LoadBillWiseAccounts(ByVal Query As String, ByVal rptTitle As String, ByVal _Display As String)
        Try
            Display = _Display
            Me.Text = rptTitle
            Dim ds As New DataSet
            ds = obj.ExcuteSelectQuery(Query, False)
            If Display = "Customer" Or Display = "Supplier" Then
                grd.Cell(0, 1).Text = "Invoice No"
                grd.Cell(0, 2).Text = "Bill Amount"
                grd.Cell(0, 3).Text = "Paid"
                grd.Cell(0, 4).Text = "Balance"
                grd.Cell(0, 5).Text = "Cumulative"
                grd.Column(2).Alignment = AlignmentEnum.RightCenter
                grd.Column(3).Alignment = AlignmentEnum.RightCenter
                grd.Column(4).Alignment = AlignmentEnum.RightCenter
                grd.Column(5).Alignment = AlignmentEnum.RightCenter
                Dim Cumulative As Double = 0
                Dim Paid As Double
                ' Each invoice is written into the current last grid row before the grid grows, so
                ' this depends on the grid ending with an empty row on entry. Cumulative adds each
                ' balance read back from its cell: balances of 300, 0 and 150 give 300, 300 and
                ' 450.
                For Each objrow As DataRow In ds.Tables(0).Rows
                    grd.Cell(grd.Rows - 1, 1).Text = objrow("InvNo").ToString
                    grd.Cell(grd.Rows - 1, 2).Text = Val(objrow("BillAmt")).ToString(FixCFormat)
                    ' Paid is summed from the raw values without Math.Abs, so a negative payment
                    ' lowers the total.
                    Paid = Paid + Val(objrow("Paid"))
                    grd.Cell(grd.Rows - 1, 3).Text = Val(objrow("Paid")).ToString(FixCFormat)
                    grd.Cell(grd.Rows - 1, 4).Text = Val(objrow("Balance")).ToString(FixCFormat)
                    Cumulative = Cumulative + Val(grd.Cell(grd.Rows - 1, 4).Text)
                    grd.Cell(grd.Rows - 1, 5).Text = Cumulative.ToString(FixCFormat)
                    grd.Rows = grd.Rows + 1
                    Application.DoEvents()
                Next
                ' Only Paid and Cumulative get totals; the final Cumulative already equals the sum
                ' of all balances, and the Bill Amount and Balance totals stay blank.
                grd.Cell(grd.Rows - 1, 3).Border(EdgeEnum.Top) = LineStyleEnum.Thick
                grd.Cell(grd.Rows - 1, 5).Border(EdgeEnum.Top) = LineStyleEnum.Thick
                grd.Rows = grd.Rows + 1
                grd.Cell(grd.Rows - 1, 3).Text = Paid.ToString(FixCFormat)
                grd.Cell(grd.Rows - 1, 3).FontBold = True
                grd.Cell(grd.Rows - 1, 5).Text = Cumulative.ToString(FixCFormat)
                grd.Cell(grd.Rows - 1, 5).FontBold = True
                grd.Rows = grd.Rows + 1
                grd.Cell(grd.Rows - 1, 3).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
                grd.Cell(grd.Rows - 1, 5).Border(EdgeEnum.Bottom) = LineStyleEnum.Thin
            End If
            ' Columns 1 to Cols - 1 are locked, the same as at the end of LoadAccounts.
            For j = 1 To grd.Cols - 1
                grd.Column(j).Locked = True
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
End Class
