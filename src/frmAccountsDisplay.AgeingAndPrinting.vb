Imports System.Data.SqlClient
Imports FlexCell

Partial Public Class frmAccountsDisplay
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the rows of Query as they come, as the report window's LoadWindow does: one column per
    ''' query column, amounts right aligned, and a bold total under each amount column. clmnWidth
    ''' lists the columns to widen; clmnSum is not used.
    ''' </summary>
    Public Sub LoadWindow(ByVal Query As String, ByVal rptTitle As String, ByVal clmnWidth As String, ByVal clmnSum As String)
        ShowTable(obj.GetDataTable(Query, False), rptTitle, clmnWidth)
    End Sub

    ''' <summary>
    ''' Ageing of every ledger Query lists (LedgerID, LedgerName), in the columns of the one-ledger
    ''' ageing query of frmAccountsReports: the balance up to dateTo, and up to 15, 30, 45 and 60
    ''' days before it, of the entries in the chosen cost centres. Customers show debit less
    ''' credit, suppliers credit less debit. dateFrom is only in the title.
    ''' </summary>
    Public Sub LoadAgeingAccounts(ByVal Query As String, ByVal rptTitle As String, ByVal Party As String, ByVal dateFrom As Date, ByVal dateTo As Date, ByVal strCostCenterIds As String)
        Try
            CostCenterIds = strCostCenterIds
            Dim Ids() As String = strCostCenterIds.Split(","c)
            Dim dt As New DataTable
            dt.Columns.Add(Party.ToUpper & " NAME")
            For Each Head As String In {"CURRENT", "PAST DUE 15+ DAYS", "PAST DUE 30+ DAYS", "PAST DUE 45+ DAYS", "PAST DUE 60+ DAYS"}
                dt.Columns.Add(Head, GetType(Double))
            Next
            For Each Ledger As DataRow In obj.GetDataTable(Query, False).Rows
                Dim Row As DataRow = dt.Rows.Add(Ledger("LedgerName"), 0, 0, 0, 0, 0)
                Dim Entries As New DataTable
                Using da As New SqlDataAdapter(clsdbConnect.Command(cn, "SELECT [TrDate],[CostCenterId],SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=@p0 AND [TrDate]<=@p1 GROUP BY [TrDate],[CostCenterId]", Ledger("LedgerID"), dateTo))
                    da.Fill(Entries)
                End Using
                For Each Entry As DataRow In Entries.Rows
                    If IsDBNull(Entry("Balance")) OrElse Array.IndexOf(Ids, Entry("CostCenterId").ToString) < 0 Then Continue For
                    Dim Amount As Double = If(Party = "Supplier", -Entry("Balance"), Entry("Balance"))
                    For k As Integer = 0 To 4
                        If Entry("TrDate") <= dateTo.AddDays(-15 * k) Then Row(k + 1) += Amount
                    Next
                Next
            Next
            ShowTable(dt, rptTitle, "1")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub ShowTable(ByVal dt As DataTable, ByVal rptTitle As String, ByVal clmnWidth As String)
        Me.Text = rptTitle
        grd.Rows = 1
        grd.Cols = dt.Columns.Count + 1
        ' The rows, a blank row, then the totals.
        grd.Rows = dt.Rows.Count + 3
        For j As Integer = 0 To dt.Columns.Count - 1
            grd.Cell(0, j + 1).Text = dt.Columns(j).Caption
            Dim Amounts As Boolean = dt.Columns(j).DataType Is GetType(Double) Or dt.Columns(j).DataType Is GetType(Decimal)
            Dim Total As Double = 0
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim Value As Object = dt.Rows(i)(j)
                If Amounts And Not IsDBNull(Value) Then
                    Total += Value
                    grd.Cell(i + 1, j + 1).Text = CDbl(Value).ToString(FixCFormat)
                Else
                    grd.Cell(i + 1, j + 1).Text = Value.ToString
                End If
            Next
            If Amounts Then
                grd.Column(j + 1).Width = 120
                grd.Column(j + 1).Alignment = AlignmentEnum.RightCenter
                grd.Cell(grd.Rows - 1, j + 1).Text = Total.ToString(FixCFormat)
                grd.Cell(grd.Rows - 1, j + 1).FontBold = True
                grd.Cell(grd.Rows - 1, j + 1).Border(EdgeEnum.Top) = LineStyleEnum.Thin
            End If
            grd.Column(j + 1).Locked = True
        Next
        For Each Clmn As String In clmnWidth.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
            grd.Column(Val(Clmn)).Width = 200
        Next
    End Sub

    Private Sub PrintSetup()
        grd.ReportTitles.Clear()
        grd.ReportTitles.Add(New FlexCell.ReportTitle(GCompanyName, New Font("Georgia", 20, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 0))
        grd.ReportTitles.Add(New FlexCell.ReportTitle(Me.Text, New Font("Times New Roman", 12, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 20))
        grd.PageSetup.CenterHorizontally = True
        grd.PageSetup.PrintFixedRow = True
        grd.PageSetup.PrintGridLines = True
        grd.PageSetup.PaperSize = New System.Drawing.Printing.PaperSize("A4", 827, 1169)
        grd.PageSetup.LeftMargin = 0.0F
        grd.PageSetup.RightMargin = 0.0F
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        PrintSetup() : grd.Print()
    End Sub

    Private Sub PrintPreviewToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintSetup() : grd.PrintPreview()
    End Sub

    ''' <summary>Excel and PDF both ask for a file name and write the grid with the print titles.</summary>
    Private Sub ExcelToolStripButton_Click(sender As Object, e As EventArgs) Handles ExcelToolStripButton.Click, PDFToolStripButton.Click
        Try
            Dim objSFD As New SaveFileDialog()
            objSFD.Filter = If(sender Is PDFToolStripButton, "PDF files (*.PDF)|*.pdf", "Excel files (*.XLS)|*.xls")
            objSFD.FileName = "Reports"
            If objSFD.ShowDialog() = DialogResult.OK Then
                PrintSetup()
                If sender Is PDFToolStripButton Then
                    grd.ExportToPDF(objSFD.FileName)
                Else
                    grd.ExportToExcel(objSFD.FileName, True, False)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
End Class
