Imports System.Drawing.Printing
Partial Public Class frmRollPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Printing comes first; an exception there skips the drawer. Errors from either step are shown
    ''' in a message box and not rethrown.
    ''' </summary>
    Public Sub Print()
        Try
            Using pd As PrintDocument = PreparePrintDocument()
                pd.Print()
            End Using

            If chkCashDrawer.Checked Then
                Dim lp As New clsLinePrinter
                Dim cash As String = Chr(27) + Chr(64) + Chr(27) + Chr(112) + Chr(0) + Chr(46) + Chr(125)
                ' frm is typed As Object, so cboPrinter is resolved late-bound at run time.
                lp.CashDrawer(frm.cboPrinter.Text, cash)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Sub PrintPreview()
        Try
            Dim dlg As New PrintPreviewDialog
            dlg.PrintPreviewControl.Zoom = 1
            dlg.Width = 1000
            dlg.Height = 700
            ' Mono's preview dialog has no ToolStrip (its print button prints the document as is).
            If TypeOf dlg.Controls(1) Is ToolStrip Then
                Dim sb As New ToolStripButton
                ' The new button reuses the image of the preview toolstrip's first button, so this
                ' depends on the dialog's control order.
                sb.Image = CType(dlg.Controls(1), ToolStrip).ImageList.Images(0)
                sb.ToolTipText = "Print"
                sb.DisplayStyle = ToolStripItemDisplayStyle.Image
                AddHandler sb.Click, AddressOf Me.PrintPreview_PrintClick
                ' Swapping the built-in print button routes printing through Print, so the cash drawer
                ' option also applies from preview.
                CType(dlg.Controls(1), ToolStrip).Items.RemoveAt(0)
                CType(dlg.Controls(1), ToolStrip).Items.Insert(0, sb)
            End If

            Dim pd As New PrintDocument
            pd = PreparePrintDocument()
            dlg.Document = pd
            dlg.ShowDialog()
            pd.Dispose()
            dlg.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub PrintPreview_PrintClick(ByVal sender As Object, ByVal e As EventArgs)
        Print()
    End Sub

    ''' <summary>
    ''' The document Print and PrintPreview use: roll paper as wide as the layout and long enough for
    ''' every row on two lines, the row counters back at the start of each printing (the preview's
    ''' own print button prints the same document again), the voucher's values in the labels
    ''' (VoucherDocument).
    ''' </summary>
    Private Function PreparePrintDocument() As PrintDocument
        Dim pd As PrintDocument = VoucherDocument(frm, Printer, pl, Convert.ToInt32(txtPaperWidth.Text), pl.Height + frm.grd.Rows * 50, New Margins(0, 0, 0, 0))
        AddHandler pd.BeginPrint, Sub()
                                      LineCount = 0 : Lines = 0
                                  End Sub
        AddHandler pd.PrintPage, AddressOf pd_PrintPage
        Return pd
    End Function
    Private Sub Ctrl_Settings()
        Try

            ' Line Design
            Dim Margin As Integer = Convert.ToInt32(txtMargin.Text)
            Dim HeaderHeight As Integer = Convert.ToInt32(txtHeaderHeight.Text)
            Dim FooterHeight As Integer = Convert.ToInt32(txtFooterHeight.Text)
            Dim PaperWidth As Integer = Convert.ToInt32(txtPaperWidth.Text)
            ' The body is a fixed 200. For example, margin 10, header 100 and footer 50 give
            ' 10+100+200+50+10 = 370.
            Dim HeightSum As Integer = Margin + HeaderHeight + 200 + FooterHeight + Margin

            pl.Size = New Size(PaperWidth, HeightSum)

            Dim p As New Point(0, Margin + HeaderHeight)
            dgv.Location = p
            dgv.Width = pl.Width - 3

            ' Item
            dgv.ColumnHeadersDefaultCellStyle.Font = New Font(cboItemFont.Text, CSng(Val(txtItemSize.Text)))
            ' Five pixels of padding. For example, a 15-pixel font gives 20, or 35 when doubled.
            dgv.ColumnHeadersHeight = dgv.ColumnHeadersDefaultCellStyle.Font.Height + 5
            If chkDoubleHeaderHeight.Checked Then dgv.ColumnHeadersHeight = (dgv.ColumnHeadersDefaultCellStyle.Font.Height) * 2 + 5

        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
