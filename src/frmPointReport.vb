''' <summary>
''' Shows a per-voucher point statement for one chosen customer in a grid, and lets the user export
''' it to PDF or Excel or print it. On load, the customer combo is filled with active customer
''' ledgers. The Show button reads the selected item's Value as the customer id and queries the
''' points table for that customer. It then binds the result to the grid and locks and sizes the
''' columns. The preview and print buttons both call PrintSetup first, so the preview matches the
''' printed page.
''' </summary>
Public Class frmPointReport

    Private Sub frmMigrationReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmPointReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Items become ValueDescriptionPair entries whose Value is the LedgerID; btnShow relies on
        ' this when it casts SelectedItem.
        mdlMain.FillItemData(Me.cboCustomer, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='CUSTOMER' AND [Active]='True'", True)
    End Sub

    Private Sub btnShow_Click(sender As Object, e As EventArgs) Handles btnShow.Click
        Try
            Dim db As New clsdbConnect("")
            ' Grouping by voucher gives one row per voucher, and Balance is that voucher's own
            ' credit minus debit, not a running total: credit 50 and debit 20 give 30. With
            ' nothing selected, reading Value on Nothing throws, and the Catch shows the message.
            Dim sql As String = "SELECT [VchId],[VchDate],[VchNo],SUM([Credit]) AS [Credit Point],SUM([Debit]) AS [Debit Point]," & _
                                "SUM([Credit])-SUM([Debit]) AS [Balance] FROM [tblPoints] WHERE [CustomerId]=" & CLng(CType(cboCustomer.SelectedItem, mdlMain.ValueDescriptionPair).Value) & _
                                " GROUP BY [VchId],[VchDate],[VchNo] ORDER BY [VchDate],[VchId]"
            Dim ds As DataSet = db.ExcuteSelectQuery(sql, False)
            grd.DataSource = ds.Tables(0)
            ' Grid column n holds query column n-1, so columns 1 to 6 are VchId, VchDate, VchNo,
            ' Credit Point, Debit Point and Balance. Locking them all makes the report read-only;
            ' VchId is then hidden and the three amount columns widened.
            For intCol As Integer = 1 To ds.Tables(0).Columns.Count
                grd.Column(intCol).Locked = True
            Next
            grd.Column(1).Visible = False
            grd.Column(4).Width = 120
            grd.Column(5).Width = 120
            grd.Column(6).Width = 150
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmMigrationReport_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        If Me.WindowState <> FormWindowState.Minimized Then
            ' The form width becomes the screen width less 130 while its height is kept, and the
            ' grid follows at 7 pixels narrower.
            Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width - 30 - 100, Me.Height)
            Me.grd.Size = New System.Drawing.Size(Me.Width - 7, Me.grd.Size.Height)

            ' The form is centred on frmMain, then shifted left 60 and up 45. For example, a main
            ' width of 1366 and a form width of 1236 give 683 - 618 - 60 = 5.
            Me.Left = CInt((frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 60)
            Me.Top = CInt((frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 45)
        End If

    End Sub

    Private Sub PDFToolStripButton_Click(sender As Object, e As EventArgs) Handles PDFToolStripButton.Click
        Try
            Dim fileName As String
            Dim SfdPdf As New SaveFileDialog
            SfdPdf.Filter = "PDF files (*.PDF)|*.pdf"
            SfdPdf.FileName = "LoyaltyPoint"
            If SfdPdf.ShowDialog() = Windows.Forms.DialogResult.OK Then
                fileName = SfdPdf.FileName
                grd.PageSetup.CenterHorizontally = True
                grd.PageSetup.PrintFixedRow = True
                grd.PageSetup.PrintGridLines = True
                grd.ExportToPDF(fileName)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub ExcelToolStripButton_Click(sender As Object, e As EventArgs) Handles ExcelToolStripButton.Click
        Try
            Dim fileName As String
            Dim SfdExcel As New SaveFileDialog
            SfdExcel.Filter = "Excel files (*.XLS)|*.xls"
            SfdExcel.FileName = "LoyaltyPoint"
            If SfdExcel.ShowDialog() = Windows.Forms.DialogResult.OK Then
                fileName = SfdExcel.FileName
                grd.ExportToExcel(fileName, True, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Public Sub PrintSetup()

        ' Clearing first stops repeated preview or print calls from stacking duplicate titles.
        grd.ReportTitles.Clear()
        grd.ReportTitles.Add(New FlexCell.ReportTitle(mdlMain.GCompanyName, New Font("Georgia", 20, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 0))
        grd.ReportTitles.Add(New FlexCell.ReportTitle(Me.Text, New Font("Times New Roman", 12, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 20))
        grd.PageSetup.CenterHorizontally = True
        grd.PageSetup.PrintFixedRow = True
        grd.PageSetup.PrintGridLines = True
        ' PaperSize is in hundredths of an inch, so 827 × 1169 is 8.27 × 11.69 inches, which is
        ' A4.
        Dim pSiae As New System.Drawing.Printing.PaperSize("A4", 827, 1169)
        grd.PageSetup.PaperSize = pSiae

    End Sub

    Private Sub PrintPreviewToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintSetup()
        grd.PrintPreview()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        PrintSetup()
        grd.Print()
    End Sub
End Class
