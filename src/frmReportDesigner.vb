' Builds an ad-hoc sales or purchase listing from user choices and shows it in the grid, which can
' then be exported to PDF or Excel, printed or previewed. Load fills the voucher-type and
' cost-center lists that ShowReport later reads, so it must run before a report is built.
' ShowReport assembles a SELECT from the checked column names, the date comparison, the voucher
' type, the payment mode and the cost center, then binds the returned DataTable to grd. Every
' export and print path first clears and re-adds the grid's two report titles, so titles never
' pile up across repeated runs.
Imports System.Drawing.Printing
Public Class frmReportDesigner

#Region "Form Specific KeyDown Events"
    ''' <summary>
    ''' Escape closes the form and F5 rebuilds the report, the same as the Show button.
    ''' </summary>
    Private Sub frmReportDesigner_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F5 Then
            ShowReport()
        End If
    End Sub
#End Region

    Private Sub frmReportDesigner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpFrom.Value = FyStartDate
        dtpTo.Value = FyEndDate
        cboVch.SelectedIndex = 0
        cbGL.SelectedIndex = 0
        cboMOP.SelectedIndex = 0
        If Theme = 1 Then grd.BackColorBkg = Color.FromArgb(38, 122, 105)
        ' The "<ALL>" entry is inserted at index 0 after filling, so selecting index 0 picks the
        ' no-filter option that ShowReport tests for by its text.
        FillItemData(cboVchTypeSales, "SELECT [VchTypeId],[VchType] FROM [tblVchType] WHERE [Active]='True' AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS')  ORDER BY [VchOrder]", False)
        cboVchTypeSales.Items.Insert(0, "<ALL>")
        cboVchTypeSales.SelectedIndex = 0
        FillItemData(cboVchTypePurchase, "SELECT [VchTypeId],[VchType] FROM [tblVchType] WHERE [Active]='True' AND [ParentVoucher]='Purchase' ORDER BY [VchOrder]", False)
        cboVchTypePurchase.Items.Insert(0, "<ALL>")
        cboVchTypePurchase.SelectedIndex = 0
        FillItemData(cboCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter]", True)
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ShowReport()
    End Sub

    ''' <summary>
    ''' Builds the SQL text step by step in Q and stops with a message if no column is checked; any
    ''' failure while querying or casting is caught and shown as a message box instead of being
    ''' raised.
    ''' </summary>
    Public Sub ShowReport()
        Try
            Dim Q As String = "SELECT "
            Dim j As Integer = 0
            Dim s As Boolean
            If cboVch.Text = "Sales" Then
                ' j counts the columns added so far so that only the first column has no leading
                ' comma; s records that at least one column was checked.
                For i = 0 To clbSales.Items.Count - 1
                    If clbSales.GetItemChecked(i) Then
                        If j = 0 Then
                            Q = Q & "[" & clbSales.Items(i).ToString & "]"
                        Else
                            Q = Q & ",[" & clbSales.Items(i).ToString & "]"
                        End If
                        j = j + 1
                        s = True
                    End If
                Next
            End If
            If cboVch.Text = "Purchase" Then
                For i = 0 To clbPurchase.Items.Count - 1
                    If clbPurchase.GetItemChecked(i) Then
                        If j = 0 Then
                            Q = Q & "[" & clbPurchase.Items(i).ToString & "]"
                        Else
                            Q = Q & ",[" & clbPurchase.Items(i).ToString & "]"
                        End If
                        j = j + 1
                        s = True
                    End If
                Next
            End If
            ' s stays False when no box is checked, and also when cboVch is neither "Sales" nor
            ' "Purchase", because then neither loop runs.
            If s = False Then
                MsgBox("Select any field") : Exit Sub
            End If
            ' With Sales and the checked items InvDate and Total, the text so far becomes "SELECT
            ' [InvDate],[Total] FROM [tblSales] WHERE [InvDate]", and the date condition comes
            ' next.
            Q = Q & " FROM "
            If cboVch.Text = "Sales" Then Q = Q & " [tblSales] "
            If cboVch.Text = "Purchase" Then Q = Q & " [tblPurchase] "
            Q = Q & " WHERE "
            If cboVch.Text = "Sales" Then Q = Q & " [InvDate] "
            If cboVch.Text = "Purchase" Then Q = Q & " [VchDate] "
            ' Each picker value is turned into a string by implicit conversion, so its text
            ' follows the current culture's date format; ">=" uses only the From date and "<="
            ' only the To date, matching which pickers cbGL_SelectedIndexChanged enables.
            If cbGL.Text = "Between" Then Q = Q & " BETWEEN '" & dtpFrom.Value & "' AND '" & dtpTo.Value & "' "
            If cbGL.Text = ">=" Then Q = Q & " >='" & dtpFrom.Value & "' "
            If cbGL.Text = "<=" Then Q = Q & " <='" & dtpTo.Value & "' "

            If cboVch.Text = "Sales" Then Q = Q & " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS')"

            If cboVch.Text = "Purchase" Then Q = Q & " AND [ParentVoucher]='Purchase'"

            If cboVch.Text = "Sales" Then
                Dim TrnTypeFilter As String = ""
                ' Single quotes in the type name are doubled so a name that contains an apostrophe
                ' stays inside the SQL string literal.
                If cboVchTypeSales.Text <> "<ALL>" Then TrnTypeFilter = " AND [VchType]='" & cboVchTypeSales.Text.Replace("'", "''") & "' "
                Q = Q & TrnTypeFilter
            End If
            If cboVch.Text = "Purchase" Then
                Dim TrnTypeFilter As String = ""
                If cboVchTypePurchase.Text <> "<ALL>" Then TrnTypeFilter = " AND [VchType]='" & cboVchTypePurchase.Text.Replace("'", "''") & "' "
                Q = Q & TrnTypeFilter
            End If

            Q = Q & " AND [MOP]='" & cboMOP.Text & "' "
            ' The selected cost center must be a ValueDescriptionPair; if nothing is selected,
            ' DirectCast gives Nothing, reading .Value throws, and the Catch block shows the
            ' error.
            Q = Q & " AND [CostCenterID]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
            Dim DB As New clsdbConnect("")
            Dim DT As DataTable = DB.GetDataTable(Q, False)
            grd.DataSource = DT
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmReportDesigner_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        ' Keeps the height but makes the form 130 pixels narrower than the screen, and the grid
        ' fills the width left beside the column list; for example, a 1920-pixel screen and a
        ' 200-pixel list give a 1790-pixel form and a 1560-pixel grid.
        Me.Size = New Size(My.Computer.Screen.Bounds.Width - 30 - 100, Me.Height)
        grd.Size = New Size((Me.Width) - 30 - clbSales.Width, grd.Size.Height)
        ' Centers the form on frmMain's size, then shifts it 60 pixels left and 45 pixels up.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 60
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 45
    End Sub

    ''' <summary>
    ''' Only runs the export when the dialog returns OK; cancelling leaves the grid titles
    ''' unchanged.
    ''' </summary>
    Private Sub PDFToolStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDFToolStrip.Click
        Try
            Dim F As New SaveFileDialog
            F.Filter = "PDF files (*.PDF)|*.pdf"
            F.FileName = "Reports"
            Dim Path As String
            If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                Path = F.FileName
                grd.ReportTitles.Clear()
                grd.ReportTitles.Add(New FlexCell.ReportTitle(GCompanyName, New Font("Georgia", 20, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 0))
                grd.ReportTitles.Add(New FlexCell.ReportTitle("" & Me.Text & "", New Font("Times New Roman", 12, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 20))
                grd.PageSetup.CenterHorizontally = True
                grd.PageSetup.PrintFixedRow = True
                grd.PageSetup.PrintGridLines = True
                grd.ExportToPDF(Path)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub ExcelToolStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelToolStrip.Click
        Try
            Dim F As New SaveFileDialog
            ' Unlike the PDF export, this path sets no page-setup options and only refreshes the
            ' titles.
            F.Filter = "Excel files (*.XLS)|*.xls"
            F.FileName = "Reports"
            Dim Path As String
            If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                Path = F.FileName
                grd.ReportTitles.Clear()
                grd.ReportTitles.Add(New FlexCell.ReportTitle(GCompanyName, New Font("Georgia", 20, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 0))
                grd.ReportTitles.Add(New FlexCell.ReportTitle("" & Me.Text & "", New Font("Times New Roman", 12, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 20))
                grd.ExportToExcel(Path, True, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' PrintSetup must run first so the titles and A4 page settings are in place before printing.
    ''' </summary>
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        PrintSetup()
        grd.Print()
    End Sub

    Private Sub PrintPreviewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintSetup()
        grd.PrintPreview()
    End Sub

    Sub PrintSetup()
        grd.ReportTitles.Clear()
        grd.ReportTitles.Add(New FlexCell.ReportTitle(GCompanyName, New Font("Georgia", 20, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 0))
        grd.ReportTitles.Add(New FlexCell.ReportTitle("" & Me.Text & "", New Font("Times New Roman", 12, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 20))
        grd.PageSetup.CenterHorizontally = True
        grd.PageSetup.PrintFixedRow = True
        grd.PageSetup.PrintGridLines = True
        ' PaperSize measures in hundredths of an inch, so 827 by 1169 is 8.27 by 11.69 inches.
        Dim paperSize As New PaperSize("A4", 827, 1169)
        grd.PageSetup.PaperSize = paperSize
    End Sub

    ''' <summary>
    ''' Swaps which column list and which voucher-type list are visible, so only the lists for the
    ''' chosen voucher kind can be used.
    ''' </summary>
    Private Sub cboVch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVch.SelectedIndexChanged
        If cboVch.Text = "Sales" Then
            clbSales.Visible = True : clbPurchase.Visible = False
            cboVchTypeSales.Visible = True : cboVchTypePurchase.Visible = False
        End If
        If cboVch.Text = "Purchase" Then
            clbSales.Visible = False : clbPurchase.Visible = True
            cboVchTypeSales.Visible = False : cboVchTypePurchase.Visible = True
        End If
    End Sub

    Private Sub cbGL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbGL.SelectedIndexChanged
        If cbGL.Text = "Between" Then
            dtpFrom.Enabled = True
            dtpTo.Enabled = True
        End If
        If cbGL.Text = ">=" Then
            dtpFrom.Enabled = True
            dtpTo.Enabled = False
        End If
        If cbGL.Text = "<=" Then
            dtpFrom.Enabled = False
            dtpTo.Enabled = True
        End If
    End Sub


End Class
