Imports System.Drawing.Printing

Partial Public Class frmPOSPrint
    Inherits System.Windows.Forms.Form

    '###################################################################################################
    'THIS EVENT IS FIRED BY THE CALLING FORM TO DO THE ACTUAL PRINTING
    Public Sub Print()
        Try
            Using pd As PrintDocument = PreparePrintDocument()
                pd.Print()
            End Using

            ''/ IF CASH DRAWER OPTION IS SELECTED Then
            If chkCashDrawer.Checked Then
                Dim lp As New clsLinePrinter
                ' The kick sequence is sent unchanged to the printer named in the calling form's
                ' cboPrinter; frm is late-bound, so a missing member only fails at run time and
                ' lands in the catch below.
                Dim strKickCode As String = ChrW(27) & "@" & ChrW(27) & "p" & ChrW(0) & ".}"
                lp.CashDrawer(frm.cboPrinter.Text, strKickCode)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    '###################################################################################################
    '###################################################################################################
    'THIS SUB IS CALLED BY THE CALLING FORM BUT DOESN'T PRINT
    'INSTEAD THIX FIRES A PREVIEW FORM.
    'HOWEVER IT ALSO ENCLOSES THE PRINT EVENT WHEN THE PRINT BUTTON IS
    'CLICKED ON THE PRE-VIEW WINDOW
    Public Sub PrintPreview()
        Try
            'CREATE PRE-VIEW DIALOG TO BE SHOWN
            Dim pdp As New PrintPreviewDialog
            'THIX IX TO PREVENT THE PRE-VIEW FROM SHOWING THE FIRST ITEM IN A HUGE SIZE
            pdp.PrintPreviewControl.Zoom = 1
            'SET DESIRED SIZE
            pdp.Width = 1000
            pdp.Height = 700
            ' Mono's preview dialog has no ToolStrip (its print button prints the document as is).
            If TypeOf pdp.Controls(1) Is ToolStrip Then
                'CREATE TO TOOL BUTTON TO ENCLOSE THE PRINT EVENT/STRUCTURE
                Dim tb As New ToolStripButton
                'ADD THE TOOL BUTTON CONTAINING THE PRINTER IMAGE
                tb.Image = DirectCast(DirectCast(pdp.Controls(1), ToolStrip).ImageList.Images(0), Image)
                tb.ToolTipText = "Print"
                tb.DisplayStyle = ToolStripItemDisplayStyle.Image
                'ADD EVENTHANDLER TO THE BUTTON'X SPAREPART
                'TO PRINT WHEN THE BUTTON IS CLICKED ON THE PREVIEW WINDOW
                AddHandler tb.Click, AddressOf PrintPreview_PrintClick
                'REMOVE THE EXISTING PRINT BUTTON AND RE-INSERT A NEW ONE WITHE EVENT STRUCTURE ENCLOSED
                DirectCast(pdp.Controls(1), ToolStrip).Items.RemoveAt(0)
                DirectCast(pdp.Controls(1), ToolStrip).Items.Insert(0, tb)
            End If
            '*************************************************
            'PASS SOME USEFUL ARGUMENTS TO THE PRINT DOCUMENT
            Dim pd As PrintDocument = PreparePrintDocument()
            pdp.Document = pd
            pdp.ShowDialog()
            ' ShowDialog blocks until the preview closes, so disposing here is after use.
            pd.Dispose()
            pdp.Dispose()
            '*************************************************
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub PrintPreview_PrintClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Builds a fresh document rather than reusing the previewed one.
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
    '###################################################################################################


    '###################################################################################################
    'CALLED AS NECESSARY TO SET THE FORM CONTROLS
    Private Sub Ctrl_Settings()
        Try
            'CONTROL SIZES MUST BE DETEMINED BY THE PRINTER
            'SET PRINTER INFO IN MniPrinterSetup
            'THIS ENSURES THAT THE ACTUAL PRINT AREA YOU HAVE IS PROPERLY UTILIZED WITHOUT
            'MUCH HUSTLE
            Dim intHeaderH As Integer = Convert.ToInt32(txtHeaderHeight.Text)
            Dim intFooterH As Integer = Convert.ToInt32(txtFooterHeight.Text)
            Dim intPaperWidth As Integer = Convert.ToInt32(txtPaperWidth.Text)

            ' 100 is the item area. E.g. header 120 and footer 80 give 300.
            Dim intPageHeight As Integer = intHeaderH + 100 + intFooterH
            pl.Size = New Size(intPaperWidth, intPageHeight)
            Dim LctnPoint As New Point(0, intHeaderH)
            dgv.Location = LctnPoint
            dgv.Width = Me.Width - 3

            ' Val returns 0 for bad text, and a zero font size throws.
            dgv.ColumnHeadersDefaultCellStyle.Font = New Font(cboItemFont.Text, Val(txtItemSize.Text))
            dgv.ColumnHeadersHeight = dgv.ColumnHeadersDefaultCellStyle.Font.Height + 5
            If (chkDoubleHeaderHeight.Checked = True) Then
                ' Padding is added once: font height 15 gives 35, not 40.
                dgv.ColumnHeadersHeight = dgv.ColumnHeadersDefaultCellStyle.Font.Height * 2 + 5
            End If
            '###################################################################
        Catch
            Throw
        End Try
    End Sub
    '###################################################################################################

End Class
