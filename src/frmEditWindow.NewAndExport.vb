' Fills a FlexCell grid from a DataSet, prints or previews it, and exports it to Excel or PDF
' files the user picks. The New button opens an entry window chosen by the selected tree node, and
' every window it opens becomes an MDI child of frmMain. First the node's Text picks a master
' form, then its Tag picks a voucher form, so both can match on one click. A background worker
' runs TSLAutoSync, and the Show button reloads the grid through FillGrid.
Imports System.Data.SqlClient
Imports FlexCell.Grid


Partial Public Class frmEditWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inside FillData this field is hidden by that method's parameter of the same name, so
    ''' FillData reads only the DataSet passed to it.
    ''' </summary>
    Private ds As DataSet

    ''' <summary>
    ''' Reads only Tables(0), so the DataSet needs at least one table. Column captions go in row 0
    ''' and data row i goes in grid row i+1, starting at grid column 1; column 0 is left untouched.
    ''' Example: 3 columns and 5 rows give Cols 5 and Rows 7. An empty table leaves both at 2.
    ''' </summary>
    Public Sub FillData(ByVal ds As DataSet)
        Dim i As Integer
        Dim j As Integer

        ' Cols starts at 2 so that column 1 exists for the first caption. Each pass then adds one
        ' column after writing, which keeps index j+1 in range on the next pass. The grid ends
        ' with one spare column past the data.
        grd.Cols = 2
        For j = 0 To ds.Tables(0).Columns.Count - 1
            grd.Cell(0, j + 1).Text = ds.Tables(0).Columns(j).Caption
            grd.Cols = grd.Cols + 1
        Next

        ' Rows grows the same way: row i+1 exists before it is written, and one blank row remains
        ' at the end.
        grd.Rows = 2
        For i = 0 To ds.Tables(0).Rows.Count - 1
            For j = 0 To ds.Tables(0).Columns.Count - 1
                ' ToString turns DBNull values into empty text, so null fields show as blank
                ' cells.
                grd.Cell(i + 1, j + 1).Text = ds.Tables(0).Rows(i)(j).ToString
            Next
            grd.Rows = grd.Rows + 1
        Next

    End Sub


    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        grd.Print()
    End Sub

    Private Sub PrintPreviewToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripButton.Click
        grd.PrintPreview()
    End Sub


    ''' <summary>
    ''' If no node is selected, SelectedNode is Nothing and the first Select throws. The Catch below
    ''' turns that into a message box.
    ''' </summary>
    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        Try
            Dim vchType As String
            Dim controlName As String
            Select Case trvMain.SelectedNode.Text

                ' Master forms are used through their default instances. A second click reuses the
                ' same window rather than opening another.
                Case "Category"
                    frmCategory.MdiParent = frmMain
                    frmCategory.LoadWindow(False)
                    frmCategory.Show()
                    frmCategory.Activate()

                Case "Manufacturer"
                    frmManufacturer.MdiParent = frmMain
                    frmManufacturer.LoadWindow()
                    frmManufacturer.Show()
                    frmManufacturer.Activate()

                Case "Item"
                    frmItem.MdiParent = frmMain
                    frmItem.LoadWindow(False)
                    frmItem.Show()
                    frmItem.Activate()

                Case "Account Group"
                    frmAccountGroup.MdiParent = frmMain
                    frmAccountGroup.Show()
                    frmAccountGroup.Activate()

                Case "Ledger"
                    frmLedger.MdiParent = frmMain
                    frmLedger.Show()
                    frmLedger.Activate()

                Case "Customer"
                    frmParty.MdiParent = frmMain
                    frmParty.LoadWindow("Customer", False)
                    frmParty.Show()
                    frmParty.Activate()


                Case "Supplier"
                    frmParty.MdiParent = frmMain
                    frmParty.LoadWindow("Supplier", False)
                    frmParty.Show()
                    frmParty.Activate()

                Case "Area"
                    frmArea.MdiParent = frmMain
                    frmArea.LoadWindow()
                    frmArea.Show()
                    frmArea.Activate()


                Case "Salesman"
                    frmSalesMan.MdiParent = frmMain
                    frmSalesMan.Show()
                    frmSalesMan.Activate()

                Case "Voucher Type"
                    frmVchType.MdiParent = frmMain
                    frmVchType.LoadWindow(False)
                    frmVchType.Show()
                    frmVchType.Activate()

                Case "Cost Center"
                    frmCostCenter.MdiParent = frmMain
                    frmCostCenter.LoadWindow(False)
                    frmCostCenter.Show()
                    frmCostCenter.Activate()

                Case "Counter"
                    frmCounter.MdiParent = frmMain
                    frmCounter.Show()
                    frmCounter.Activate()
                Case "Size"
                    frmSize.MdiParent = frmMain
                    frmSize.Show()
                    frmSize.Activate()
                Case "Unit"
                    frmUnit.MdiParent = frmMain
                    frmUnit.Show()
                    frmUnit.Activate()
                Case "Group Item"
                    frmGroupItem.MdiParent = frmMain
                    frmGroupItem.Show()
                    frmGroupItem.Activate()
                Case "Users"
                    frmUser.MdiParent = frmMain
                    frmUser.Show()
                    frmUser.Activate()
            End Select


            ' Tag is an Object converted to String here. A node with no Tag gives Nothing, which
            ' matches no case below, so only the first Select acts.
            vchType = trvMain.SelectedNode.Tag
            ' The node's Name is handed to each voucher form's LoadWindow together with the type.
            controlName = trvMain.SelectedNode.Name


            ' Each voucher click creates a new form instance, so several vouchers can be open at
            ' once. Sales, Quotation and ServiceReceipt share frmSales. The return, opening and
            ' physical stock types share frmStockJournal.
            Select Case vchType
                Case "Sales"
                    Dim f As New frmSales
                    f.MdiParent = frmMain
                    f.LoadWindow(controlName, vchType)
                    f.Show()
                    f.Activate()

                Case "Quotation"
                    Dim f As New frmSales
                    f.MdiParent = frmMain
                    f.LoadWindow(controlName, vchType)
                    f.Show()
                    f.Activate()

                Case "SalesReturn"
                    Dim f As New frmStockJournal
                    f.MdiParent = frmMain
                    f.LoadWindow(controlName, vchType)
                    f.Show()
                    f.Activate()

                Case "Purchase"
                    Dim f As New frmPurchase
                    f.MdiParent = frmMain
                    f.LoadWindow(controlName, vchType)
                    f.Show()
                    f.Activate()

                Case "PurchaseReturn"
                    Dim f As New frmStockJournal
                    f.MdiParent = frmMain
                    f.LoadWindow(controlName, vchType)
                    f.Show()
                    f.Activate()

                Case "OpeningStock"
                    Dim f As New frmStockJournal
                    f.MdiParent = frmMain
                    f.LoadWindow(controlName, vchType)
                    f.Show()
                    f.Activate()

                Case "Receipt"
                    Dim f As New frmAccounts
                    f.MdiParent = frmMain
                    f.LoadWindow(controlName, vchType, False)
                    f.Show()
                    f.Activate()

                Case "Payment"
                    Dim f As New frmAccounts
                    f.MdiParent = frmMain
                    f.LoadWindow(controlName, vchType, False)
                    f.Show()
                    f.Activate()

                Case "Journal"
                    Dim f As New frmJournal
                    f.MdiParent = frmMain
                    f.LoadWindow(controlName, vchType, False)
                    f.Show()
                    f.Activate()

                ' In this case and in CreditNote, DebitNote, PhysicalStock and Production,
                ' LoadWindow runs before MdiParent is set. The other cases set the parent first.
                Case "Contra"
                    Dim f As New frmJournal
                    f.LoadWindow(controlName, vchType, False)
                    f.MdiParent = frmMain
                    f.Show()
                    f.Activate()

                Case "CreditNote"
                    Dim f As New frmAccounts
                    f.LoadWindow(controlName, vchType, False)
                    f.MdiParent = frmMain
                    f.Show()
                    f.Activate()

                Case "DebitNote"
                    Dim f As New frmAccounts
                    f.LoadWindow(controlName, vchType, False)
                    f.MdiParent = frmMain
                    f.Show()
                    f.Activate()

                Case "PhysicalStock"
                    Dim f As New frmStockJournal
                    f.LoadWindow(controlName, vchType)
                    f.MdiParent = frmMain
                    f.Show()
                    f.Activate()

                Case "Production"
                    Dim f As New frmProduction
                    f.LoadWindow(controlName, vchType)
                    f.MdiParent = frmMain
                    f.Show()
                    f.Activate()

                Case "ServiceReceipt"
                    Dim f As New frmSales
                    f.MdiParent = frmMain
                    f.LoadWindow(controlName, vchType)
                    f.Show()
                    f.Activate()

                Case "JobCard"
                    Dim f As New frmJobCard
                    f.MdiParent = frmMain
                    f.LoadWindow(controlName, vchType)
                    f.Show()
                    f.Activate()

            End Select

        Catch ex As Exception
            ' Any failure in either Select is reported only by its message. A window opened before
            ' the failure stays open.
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub OpenToolStripButton_Click(sender As Object, e As EventArgs) Handles OpenToolStripButton.Click
        ShowWindow()
    End Sub

    ''' <summary>
    ''' Cancelling the dialog skips the export. The suggested name is "Excel" with the .xls filter.
    ''' </summary>
    Private Sub ExcelToolStrip_Click(sender As Object, e As EventArgs) Handles ExcelToolStrip.Click

        Try

            Dim sfd As New SaveFileDialog
            sfd.Filter = "Excel files (*.XLS)|*.xls"
            sfd.FileName = "Excel"
            If sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim fpath As String
                fpath = sfd.FileName
                ' Writes the grid as it currently stands, including the spare row and column
                ' FillData leaves.
                grd.ExportToExcel(fpath, False, False)

            End If
        Catch ex As Exception
            ' Export errors, such as a file locked by another program, are shown as an information
            ' box and are not rethrown.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try


    End Sub



    ''' <summary>
    ''' DoWork runs on a worker thread, so TSLAutoSync executes off the UI thread.
    ''' </summary>
    Private Sub bwTSL_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwTSL.DoWork
        TSLAutoSync()
    End Sub

    ''' <summary>
    ''' Same flow as the Excel export: a cancelled dialog writes nothing, and errors are shown, not
    ''' rethrown.
    ''' </summary>
    Private Sub PDFToolStrip_Click(sender As Object, e As EventArgs) Handles PDFToolStrip.Click
        Try
            Dim sfd As New SaveFileDialog
            sfd.Filter = "PDF files (*.PDF)|*.pdf"
            sfd.FileName = "pdf"
            If sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim fpath As String
                fpath = sfd.FileName
                grd.ExportToPDF(fpath)

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to btnShow's Click event.
    ''' </summary>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnShow.Click
        FillGrid()
    End Sub


End Class
