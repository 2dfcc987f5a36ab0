' Renders one printed page of an item listing for a roll-style layout. Header and footer items are
' copied from the controls of pl, and the rows of frm.grd are drawn as a table whose column order,
' visibility, widths and alignments come from dgv. The page is built top to bottom in one pass:
' header controls, a rule, column captions, a rule, every remaining grid row, a rule, one line of
' totals, a rule, optional vertical column lines, then the footer controls shifted to sit below
' the totals. Checked nodes under tv's "Header", "Summation" and "Footer" groups decide which
' items appear, matched by node Name against control or column names. Y, Lines and LineCount are
' not declared here; the method reads and advances them, so their starting values must be set
' before printing, and they keep their final values afterwards.
Imports System.Drawing.Printing

Partial Public Class frmRollPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a PrintDocument's PrintPage event, as its sender and PrintPageEventArgs signature
    ''' shows. It never sets e.HasMorePages, which defaults to False, so printing stops after this
    ''' page.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As Drawing.Printing.PrintPageEventArgs)
        ' Any exception from bad numeric text, an unexpected node name or a failed drawing call
        ' jumps to the Catch, leaving the page with whatever was drawn before the failure.
        Try

            ' These four flags are set from tree node Checked states during the control walks and
            ' are not reset between controls, so a control with no matching node inherits the
            ' previous control's value.
            Dim BMainHeader As Boolean
            Dim BHeaderImage As Boolean
            Dim BFooter As Boolean
            Dim BFooterImage As Boolean
            ' PM1 draws all the horizontal rules and vertical column lines. TBr2 is used only for
            ' header and footer label text; the table itself uses Brushes.Black directly.
            Dim PM1 As Pen = New Pen(Brushes.Black)
            ' Fixed gap, in page units, added around each rule and between table rows.
            Dim fontspacing As Integer = 5
            Dim TBr2 As New SolidBrush(Color.Black)
            Dim fn As Font
            Dim pP As Point
            Dim Canvas As Integer = 0
            Dim XPosBand1 As Integer
            Dim XPosBand2 As Integer
            ' Holds "Left", "Center" or "Right" as text and is reset to "Left" before each column
            ' is examined.
            Dim strHAlignment As String
            Dim FontSizee As Single
            Dim FCol As String
            Dim SCol As String
            Dim ColCount As Integer
            Dim arrFCol As TreeNodeCollection
            Dim YPosBandBottom As Integer
            ' The Val_ variables hold a rounded cell value only long enough to format it; they do
            ' not accumulate anything, because totals are read from frm's labels instead.
            Dim Val_Length As Integer
            Dim Val_Qty As Double
            Dim Val_Price As Double
            Dim Val_GrossAmt As Double
            Dim Val_DisPer As Double
            Dim Val_DisAmt As Double
            Dim Val_Amount As Double
            Dim Val_TaxableAmt As Double
            Dim Val_NonTaxable As Double
            Dim Val_TaxAmt As Double
            Dim Val_NetAmt As Double

            ' Header pass: only labels whose TabIndex is 0 count as header labels, while picture
            ' boxes are checked regardless of TabIndex. Positions come straight from each
            ' control's Location, so the design layout maps one-to-one onto page coordinates.
            For Each mCtrl As Control In pl.Controls
                If TypeOf (mCtrl) Is Label Then
                    If mCtrl.TabIndex = 0 Then
                        ' Looks for the node whose Name equals the control's Name; if none
                        ' matches, BMainHeader keeps whatever it held before.
                        For Each mnode As TreeNode In tv.Nodes("Header").Nodes
                            If mCtrl.Name = mnode.Name Then BMainHeader = mnode.Checked
                        Next

                        If BMainHeader Then
                            pP = New Point(mCtrl.Location.X, mCtrl.Location.Y)

                            ' Only Bold carries over from the control's font, because the style is
                            ' either Regular or Bold; italic, underline and strikeout are dropped.
                            fn = New Font(mCtrl.Font.Name, mCtrl.Font.Size, FontStyle.Regular)
                            If mCtrl.Font.Bold Then fn = New Font(mCtrl.Font.Name, mCtrl.Font.Size, FontStyle.Bold)
                            e.Graphics.DrawString(mCtrl.Text, fn, TBr2, pP)
                        End If
                    End If
                End If


                If TypeOf (mCtrl) Is PictureBox Then
                    For Each mnode As TreeNode In tv.Nodes("Header").Nodes
                        If mCtrl.Name = mnode.Name Then BHeaderImage = mnode.Checked
                    Next
                    If BHeaderImage Then
                        ' The logo is drawn from the CompanyLogo field itself, scaled into that
                        ' control's width and height. A logo with no background image is skipped.
                        If mCtrl.Name = "CompanyLogo" Then
                            If Not CompanyLogo.BackgroundImage Is Nothing Then
                                e.Graphics.DrawImage(CompanyLogo.BackgroundImage, CompanyLogo.Location.X, CompanyLogo.Location.Y, CompanyLogo.Width, CompanyLogo.Height)
                            End If
                        ElseIf mCtrl.Name = "Box1" Or mCtrl.Name = "Box2" Then
                            ' Box1 and Box2 print only as an outline at the control's bounds;
                            ' nothing inside them is drawn.
                            e.Graphics.DrawRectangle(Pens.DarkSlateGray, mCtrl.Location.X, mCtrl.Location.Y, mCtrl.Width, mCtrl.Height)
                        End If
                    End If
                End If
            Next

            ' The table starts below the header band at header height plus margin; for example,
            ' 120 and 10 put the first rule at Y = 130. Non-integer text makes Convert.ToInt32
            ' throw, which ends the page in the Catch.
            Y = Convert.ToInt32(txtHeaderHeight.Text) + Convert.ToInt32(txtMargin.Text)

            e.Graphics.DrawLine(PM1, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)

            ' Despite its name, XPosBand1 holds a vertical position: the top rule's Y, used later
            ' as the start of every vertical column line.
            XPosBand1 = Y
            Y = Y + fontspacing


            ' XPosBand2 is the running left edge of the next column. It is reset to the left
            ' margin before each band and advanced by each visible column's Width.
            XPosBand2 = e.MarginBounds.Left

            Canvas = e.MarginBounds.Left

            ' One font, built from the chosen family and size, serves the captions, the rows and
            ' the totals. Non-numeric size text makes CType throw.
            FontSizee = CType(txtItemSize.Text, Single)
            fn = New Font(cboItemFont.Text, FontSizee, FontStyle.Regular)
            FCol = ""
            ' Visits columns in on-screen order: for each display position x, the inner loop finds
            ' the column whose DisplayIndex equals x. With column A at DisplayIndex 1 and column B
            ' at DisplayIndex 0, position 0 picks B and position 1 picks A.
            For x = 0 To dgv.Columns.Count - 1
                For Each dgvCol As DataGridViewColumn In dgv.Columns
                    If x = dgvCol.DisplayIndex Then
                        FCol = dgvCol.Name
                    End If
                Next

                ' Hidden columns take no horizontal space, because XPosBand2 advances only inside
                ' this check.
                If dgv.Columns(FCol).Visible Then
                    Dim HeaderSiz As SizeF
                    Dim sDisplayText As String = dgv.Columns(FCol).HeaderText
                    HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)

                    strHAlignment = "Left"
                    Dim sX1 As Integer = 0
                    Dim sX2 As Integer = 0

                    ' Only the three Middle alignments are recognised; any other header alignment,
                    ' including NotSet, prints left-aligned. The same mapping is applied to data
                    ' cells and totals, so the header cell's alignment governs the whole column.
                    If (dgv.Columns(FCol).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft) Then strHAlignment = "Left"
                    If (dgv.Columns(FCol).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter) Then strHAlignment = "Center"
                    If (dgv.Columns(FCol).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight) Then strHAlignment = "Right"

                    sX1 = XPosBand2
                    sX2 = XPosBand2 + dgv.Columns(FCol).Width
                    ' A caption is drawn only if it fits before the right margin, measured from
                    ' the column's left edge. The column still advances XPosBand2 even when its
                    ' caption is skipped, so later columns keep their positions.
                    If e.MarginBounds.Right >= XPosBand2 + HeaderSiz.Width Then
                        If (strHAlignment = "Right") Then
                            HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                            ' Right alignment ends the text at the column's right edge: a column
                            ' starting at 100 with width 80 and text 30 wide starts the text at
                            ' 180 - 30 = 150.
                            pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                            e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)

                        ElseIf (strHAlignment = "Center") Then
                            ' Centre alignment lets StringFormat centre the text inside a
                            ' rectangle that spans the column and is one font height tall.
                            Dim rect As New RectangleF(sX1, Y, sX2 - sX1, fn.Height)
                            Dim stringFormat As New StringFormat()
                            stringFormat.Alignment = StringAlignment.Center
                            stringFormat.LineAlignment = StringAlignment.Center
                            e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                        Else
                            pP = New Point(sX1, Y)
                            e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                        End If
                    End If
                    XPosBand2 = XPosBand2 + dgv.Columns(FCol).Width
                End If
            Next

            ' The caption band is one font height tall, or two when chkDoubleHeaderHeight is
            ' checked, plus the spacing gap before the rule.
            Y = Y + fn.Height
            If chkDoubleHeaderHeight.Checked Then Y = Y + fn.Height

            Y = Y + fontspacing

            e.Graphics.DrawLine(PM1, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)
            YPosBandBottom = Y

            Y = Y + fontspacing

            ' Prints rows 1 to Rows - 2 of frm.grd. LineCount is incremented before it is used, so
            ' starting from 0 with Rows = 5 prints rows 1, 2 and 3, and the loop stops when
            ' LineCount reaches 3. There is no page-height test, so all remaining rows go on this
            ' page and Y grows with each one.
            Do While LineCount < frm.grd.Rows - 2

                ' Lines counts printed lines, including description lines added below an item
                ' name. LineCount is both the grid row index and the serial number shown.
                Lines = Lines + 1
                LineCount = LineCount + 1


                XPosBand2 = e.MarginBounds.Left

                ' Uses the same display-order lookup as the caption band, so each value lands
                ' under its caption.
                For x = 0 To dgv.ColumnCount - 1

                    For Each dgvCol As DataGridViewColumn In dgv.Columns
                        If x = dgvCol.DisplayIndex Then
                            FCol = dgvCol.Name
                        End If
                    Next
                    If dgv.Columns(FCol).Visible Then
                        strHAlignment = "Left"
                        Dim sX1 As Integer = 0
                        Dim sX2 As Integer = 0
                        Dim sDisplayText As String

                        If (dgv.Columns(FCol).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft) Then strHAlignment = "Left"
                        If (dgv.Columns(FCol).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter) Then strHAlignment = "Center"
                        If (dgv.Columns(FCol).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight) Then strHAlignment = "Right"

                        sX1 = XPosBand2
                        sX2 = XPosBand2 + dgv.Columns(FCol).Width
                        ' rect and stringFormat are built for every visible column, but only the
                        ' Center branches use them.
                        Dim rect As New RectangleF(sX1, Y, sX2 - sX1, fn.Height)
                        Dim stringFormat As New StringFormat()
                        stringFormat.Alignment = StringAlignment.Center
                        stringFormat.LineAlignment = StringAlignment.Center

                        ' The serial number is printed with a leading space and at least two
                        ' digits, always left-aligned; for example, row 7 prints " 07", and rows
                        ' of 100 or more print all their digits.
                        If dgv.Columns(FCol).Name = "SlNo" Then
                            pP = New Point(sX1, Y)
                            e.Graphics.DrawString(" " & LineCount.ToString("00"), fn, Brushes.Black, pP)
                        End If

                        If dgv.Columns(FCol).Name = "ItemCode" Then
                            sDisplayText = frm.grd.Cell(LineCount, frm.ICo).Text
                            ' Forces the text to exactly txtItemWidth characters: a width of 6
                            ' turns "AB" into "AB" plus four spaces and cuts "ABCDEFGH" to
                            ' "ABCDEF". Non-numeric width text gives 0 through Val and prints an
                            ' empty string, and a negative width makes PadRight throw.
                            Val_Length = CInt(Val(txtItemWidth.Text))
                            sDisplayText = sDisplayText.PadRight(Val_Length, " "c)
                            sDisplayText = sDisplayText.Substring(0, Val_Length)

                            If (strHAlignment = "Right") Then
                                Dim HeaderSiz As SizeF
                                HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                                pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            ElseIf (strHAlignment = "Center") Then
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                            Else
                                pP = New Point(sX1, Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            End If
                        End If

                        If dgv.Columns(FCol).Name = "ItemName" Then
                            sDisplayText = frm.grd.Cell(LineCount, frm.INa).Text
                            ' Item names share the txtItemWidth character limit with item codes.
                            Val_Length = CInt(Val(txtItemWidth.Text))
                            sDisplayText = sDisplayText.PadRight(Val_Length, " "c)
                            sDisplayText = sDisplayText.Substring(0, Val_Length)

                            If (strHAlignment = "Right") Then
                                Dim HeaderSiz As SizeF
                                HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                                pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            ElseIf (strHAlignment = "Center") Then
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                            Else
                                pP = New Point(sX1, Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            End If

                            ' With chkDescriptionASLine2 checked, the description goes on a second
                            ' line, but only when frm is one of the three forms named. For any
                            ' other form, or a blank description, no line is added. Otherwise,
                            ' chkItemLine2 reserves an empty second line.
                            If chkDescriptionASLine2.Checked Then

                                sDisplayText = ""
                                If frm.Name = frmSales.Name Or frm.Name = frmPOS.Name Or frm.Name = frmBatchPOS.Name Then
                                    sDisplayText = frm.grd.Cell(LineCount, frm.Des).Text
                                End If
                                If sDisplayText.Trim <> "" Then
                                    ' Moving Y here also moves every column after ItemName in
                                    ' display order down to the second line for this row, while
                                    ' columns before it stay on the first. rect.Y follows so that
                                    ' the Center branch draws on the new line too.
                                    Y = Y + fn.Height + fontspacing
                                    Lines = Lines + 1
                                    rect.Y = Y
                                    If (strHAlignment = "Right") Then
                                        Dim HeaderSiz As SizeF
                                        HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                                        pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                        e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)

                                    ElseIf (strHAlignment = "Center") Then
                                        e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                                    Else
                                        pP = New Point(sX1, Y)
                                        e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                                    End If
                                End If
                            ElseIf chkItemLine2.Checked Then
                                ' Reserves a blank line below the item name without counting it in
                                ' Lines. Columns after ItemName in this row are drawn on that
                                ' lower line as well.
                                Y = Y + fn.Height + fontspacing
                            End If
                        End If


                        If dgv.Columns(FCol).Name = "Qty" Then
                            ' Val reads the leading number of the cell text, giving 0 for blank or
                            ' non-numeric cells. The value is rounded to GQtyRound places and
                            ' formatted with FixQFormat.
                            Val_Qty = Math.Round(Val(frm.grd.Cell(LineCount, frm.Qty).Text), GQtyRound)
                            sDisplayText = Val_Qty.ToString(FixQFormat)

                            If (strHAlignment = "Right") Then
                                Dim HeaderSiz As SizeF
                                HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                                pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            ElseIf (strHAlignment = "Center") Then
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                            Else
                                pP = New Point(sX1, Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            End If
                        End If

                        If dgv.Columns(FCol).Name = "Free" Then
                            ' Free quantities use the same rounding and format as Qty.
                            Val_Qty = Math.Round(Val(frm.grd.Cell(LineCount, frm.Free).Text), GQtyRound)
                            sDisplayText = Val_Qty.ToString(FixQFormat)

                            If (strHAlignment = "Right") Then
                                Dim HeaderSiz As SizeF
                                HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                                pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            ElseIf (strHAlignment = "Center") Then
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                            Else
                                pP = New Point(sX1, Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            End If
                        End If

                        If dgv.Columns(FCol).Name = "Rate" Then
                            ' Rate and MRP use the price rounding and format from mdlMain.
                            Val_Price = Math.Round(Val(frm.grd.Cell(LineCount, frm.Rat).Text), mdlMain.GPriceRound)
                            sDisplayText = Val_Price.ToString(mdlMain.FixPFormat)

                            If (strHAlignment = "Right") Then
                                Dim HeaderSiz As SizeF
                                HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                                pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            ElseIf (strHAlignment = "Center") Then
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                            Else
                                pP = New Point(sX1, Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            End If
                        End If

                        If dgv.Columns(FCol).Name = "MRP" Then
                            Val_Price = Math.Round(Val(frm.grd.Cell(LineCount, frm.MRP).Text), mdlMain.GPriceRound)
                            sDisplayText = Val_Price.ToString(mdlMain.FixPFormat)

                            If (strHAlignment = "Right") Then
                                Dim HeaderSiz As SizeF
                                HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                                pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            ElseIf (strHAlignment = "Center") Then
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                            Else
                                pP = New Point(sX1, Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            End If
                        End If

                        If dgv.Columns(FCol).Name = "GrossAmt" Then
                            ' Currency columns round to mdlMain.GCurrencyRound places and format
                            ' with FixCFormat.
                            Val_GrossAmt = Math.Round(Val(frm.grd.Cell(LineCount, frm.groAmt).Text), mdlMain.GCurrencyRound)
                            sDisplayText = Val_GrossAmt.ToString(mdlMain.FixCFormat)
                            If (strHAlignment = "Right") Then
                                Dim HeaderSiz As SizeF
                                HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                                pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)

                            ElseIf (strHAlignment = "Center") Then
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                            Else
                                pP = New Point(sX1, Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            End If
                        End If

                        If dgv.Columns(FCol).Name = "DisPer" Then
                            ' DisPer and DisAmt are rounded to currency precision but printed with
                            ' plain ToString, so trailing zeros are not padded: 5.50 prints as 5.5
                            ' and 10 prints as 10.
                            Val_DisPer = Math.Round(Val(frm.grd.Cell(LineCount, frm.DisPer).Text), mdlMain.GCurrencyRound)
                            sDisplayText = Val_DisPer.ToString()
                            If (strHAlignment = "Right") Then
                                Dim HeaderSiz As SizeF
                                HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                                pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)

                            ElseIf (strHAlignment = "Center") Then
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                            Else
                                pP = New Point(sX1, Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            End If
                        End If

                        If dgv.Columns(FCol).Name = "DisAmt" Then
                            Val_DisAmt = Math.Round(Val(frm.grd.Cell(LineCount, frm.DisAmt).Text), mdlMain.GCurrencyRound)
                            sDisplayText = Val_DisAmt.ToString()
                            If (strHAlignment = "Right") Then
                                Dim HeaderSiz As SizeF
                                HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                                pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            ElseIf (strHAlignment = "Center") Then
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                            Else
                                pP = New Point(sX1, Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            End If
                        End If

                        If dgv.Columns(FCol).Name = "Amount" Then
                            Val_Amount = Math.Round(Val(frm.grd.Cell(LineCount, frm.Amt).Text), mdlMain.GCurrencyRound)
                            sDisplayText = Val_Amount.ToString(mdlMain.FixCFormat)
                            If (strHAlignment = "Right") Then
                                Dim HeaderSiz As SizeF
                                HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                                pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            ElseIf (strHAlignment = "Center") Then
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                            Else
                                pP = New Point(sX1, Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            End If
                        End If

                        If dgv.Columns(FCol).Name = "TaxableAmt" Then
                            Val_TaxableAmt = Math.Round(Val(frm.grd.Cell(LineCount, frm.txbl).Text), mdlMain.GCurrencyRound)
                            sDisplayText = Val_TaxableAmt.ToString(mdlMain.FixCFormat)
                            If (strHAlignment = "Right") Then
                                Dim HeaderSiz As SizeF
                                HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                                pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            ElseIf (strHAlignment = "Center") Then
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                            Else
                                pP = New Point(sX1, Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            End If
                        End If

                        If dgv.Columns(FCol).Name = "NonTaxable" Then
                            Val_NonTaxable = Math.Round(Val(frm.grd.Cell(LineCount, frm.Ntxbl).Text), mdlMain.GCurrencyRound)
                            sDisplayText = Val_NonTaxable.ToString(mdlMain.FixCFormat)
                            If (strHAlignment = "Right") Then
                                Dim HeaderSiz As SizeF
                                HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                                pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            ElseIf (strHAlignment = "Center") Then
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                            Else
                                pP = New Point(sX1, Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            End If
                        End If

                        If dgv.Columns(FCol).Name = "TaxPer" Then
                            ' TaxPer prints the cell text unchanged, with no parsing or rounding.
                            sDisplayText = frm.grd.Cell(LineCount, frm.TPer).Text
                            If (strHAlignment = "Right") Then
                                Dim HeaderSiz As SizeF
                                HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                                pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            ElseIf (strHAlignment = "Center") Then
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                            Else
                                pP = New Point(sX1, Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            End If
                        End If

                        If dgv.Columns(FCol).Name = "TaxAmt" Then
                            Val_TaxAmt = Math.Round(Val(frm.grd.Cell(LineCount, frm.TaxAmt).Text), mdlMain.GCurrencyRound)
                            sDisplayText = Val_TaxAmt.ToString(mdlMain.FixCFormat)
                            If (strHAlignment = "Right") Then
                                Dim HeaderSiz As SizeF
                                HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                                pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            ElseIf (strHAlignment = "Center") Then
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                            Else
                                pP = New Point(sX1, Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            End If
                        End If

                        If dgv.Columns(FCol).Name = "NetAmt" Then
                            Val_NetAmt = Math.Round(Val(frm.grd.Cell(LineCount, frm.NetAmt).Text), mdlMain.GCurrencyRound)
                            sDisplayText = Val_NetAmt.ToString(mdlMain.FixCFormat)
                            If (strHAlignment = "Right") Then
                                Dim HeaderSiz As SizeF
                                HeaderSiz = e.Graphics.MeasureString(sDisplayText, fn)
                                pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            ElseIf (strHAlignment = "Center") Then
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, rect, stringFormat)
                            Else
                                pP = New Point(sX1, Y)
                                e.Graphics.DrawString(sDisplayText, fn, Brushes.Black, pP)
                            End If
                        End If

                        ' Advancing by Width for every visible column keeps data cells aligned
                        ' under their captions, even where a caption was skipped for overflowing
                        ' the margin.
                        XPosBand2 = XPosBand2 + dgv.Columns(FCol).Width
                    End If
                Next
                ' The row pitch is one font height plus the spacing gap, taken from whatever Y has
                ' reached, including any second line added for the item name.
                Y = Y + fn.Height + fontspacing
            Loop
            e.Graphics.DrawLine(PM1, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)
            Y = Y + fontspacing

            ' Totals band: each checked node under "Summation" contributes one total. Y is not
            ' advanced between nodes, so all totals share a single line.
            arrFCol = tv.Nodes("Summation").Nodes
            For Each sNode As TreeNode In arrFCol
                If sNode.Checked Then
                    ' The node Name minus its first five characters must equal a dgv column name.
                    ' A name shorter than five characters makes Substring throw.
                    SCol = sNode.Name.Substring(5)
                    If dgv.Columns(SCol).Visible Then

                        Dim ColWidth As Double = 0
                        XPosBand2 = e.MarginBounds.Left
                        ColCount = dgv.ColumnCount - 1

                        ' Walks all visible columns in display order only to find the x position
                        ' of the column named SCol; every other column just advances XPosBand2.
                        For colIndex As Integer = 0 To ColCount

                            For Each dgvCol As DataGridViewColumn In dgv.Columns
                                If colIndex = dgvCol.DisplayIndex Then
                                    FCol = dgvCol.Name
                                End If
                            Next
                            If dgv.Columns(FCol).Visible Then
                                Dim BColHeader As String = dgv.Columns(FCol).HeaderText
                                Dim HeaderSiz As SizeF
                                HeaderSiz = e.Graphics.MeasureString(BColHeader, fn)
                                strHAlignment = "Left"

                                If (dgv.Columns(FCol).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft) Then strHAlignment = "Left"
                                If (dgv.Columns(FCol).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter) Then strHAlignment = "Center"
                                If (dgv.Columns(FCol).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight) Then strHAlignment = "Right"

                                Dim sX1 As Integer = 0
                                Dim sX2 As Integer = 0
                                sX1 = XPosBand2
                                sX2 = XPosBand2 + dgv.Columns(FCol).Width

                                ' Only the column whose name equals SCol draws text, and the total
                                ' is placed by that column's header alignment, just like its data
                                ' cells.
                                If dgv.Columns(FCol).Name = SCol Then

                                    ' Totals are the already formatted texts of frm's total
                                    ' labels. A summed column not listed below, such as Rate or
                                    ' TaxPer, prints the literal 0.00.
                                    Dim Tot As String = "0.00"
                                    If SCol = "Qty" Then
                                        Tot = frm.lblQty.Text
                                    End If
                                    If SCol = "Free" Then
                                        Tot = frm.lblFree.Text
                                    End If
                                    If SCol = "GrossAmt" Then
                                        Tot = frm.lblGrossAmt.Text
                                    End If
                                    If SCol = "DisAmt" Then
                                        Tot = frm.lblItemDiscount.Text
                                    End If
                                    If SCol = "Amount" Then
                                        Tot = frm.lblAmount.Text
                                    End If
                                    If SCol = "TaxableAmt" Then
                                        Tot = frm.lblTaxableAmt.Text
                                    End If
                                    If SCol = "NonTaxable" Then
                                        Tot = frm.lblNonTaxAmt.Text
                                    End If
                                    If SCol = "TaxAmt" Then
                                        Tot = frm.lblTaxAmt.Text
                                    End If
                                    If SCol = "NetAmt" Then
                                        Tot = frm.lblNetAmt.Text
                                    End If
                                    If (strHAlignment = "Right") Then
                                        HeaderSiz = e.Graphics.MeasureString(Tot, fn)
                                        pP = New Point(CInt(sX2 - HeaderSiz.Width), Y)
                                        e.Graphics.DrawString(Tot, fn, Brushes.Black, pP)
                                    ElseIf (strHAlignment = "Center") Then
                                        Dim rect As New RectangleF(sX1, Y, sX2 - sX1, fn.Height)
                                        Dim stringFormat As New StringFormat()
                                        stringFormat.Alignment = StringAlignment.Center
                                        stringFormat.LineAlignment = StringAlignment.Center
                                        e.Graphics.DrawString(Tot, fn, Brushes.Black, rect, stringFormat)
                                    Else
                                        pP = New Point(sX1, Y)
                                        e.Graphics.DrawString(Tot, fn, Brushes.Black, pP)
                                    End If

                                End If
                                XPosBand2 = XPosBand2 + dgv.Columns(FCol).Width
                            End If
                        Next

                    End If
                End If
            Next

            ' Steps past the totals line to the closing rule, which also becomes the bottom end of
            ' the vertical lines.
            Y = Y + fn.Height + fontspacing
            e.Graphics.DrawLine(PM1, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)

            YPosBandBottom = Y

            ' Vertical lines run from the top rule (XPosBand1) to the closing rule (Y) at the left
            ' edge of each visible column; no line is drawn at the right edge of the last column.
            ' Once a column's left edge passes the right margin, XPosBand2 stops advancing, so no
            ' later column gets a line.
            If chkVerticalLine.Checked Then
                XPosBand2 = e.MarginBounds.Left
                ColCount = dgv.ColumnCount - 1
                For colIndex As Integer = 0 To ColCount
                    For Each dgvCol As DataGridViewColumn In dgv.Columns
                        If colIndex = dgvCol.DisplayIndex Then
                            FCol = dgvCol.Name
                        End If
                    Next
                    If dgv.Columns(FCol).Visible Then
                        Dim sX1 As Integer = 0
                        Dim sX2 As Integer = 0
                        If e.MarginBounds.Right >= XPosBand2 Then
                            sX1 = XPosBand2
                            sX2 = XPosBand2
                            e.Graphics.DrawLine(PM1, sX1, XPosBand1, sX2, Y)
                            XPosBand2 = XPosBand2 + dgv.Columns(FCol).Width
                        End If
                    End If
                Next
            End If


            ' YPosBandBottom is reused here to hold the footer band's height: footer height plus
            ' margin.
            YPosBandBottom = Convert.ToInt32(txtFooterHeight.Text) + Convert.ToInt32(txtMargin.Text)

            ' Footer pass: labels with TabIndex 4, plus the QRCode, Box3 and Box4 picture boxes,
            ' are matched against the "Footer" nodes.
            For Each mCtrl As Control In pl.Controls
                If TypeOf (mCtrl) Is Label Then
                    If mCtrl.TabIndex = 4 Then
                        For Each mnode As TreeNode In tv.Nodes("Footer").Nodes
                            If mCtrl.Name = mnode.Name Then BFooter = mnode.Checked
                        Next
                        If BFooter Then
                            ' The footer band is taken as the bottom YPosBandBottom units of pl,
                            ' and each item keeps its offset from that band's top, measured from
                            ' the current Y. For example, with pl.Height 1000, a band of 200 and a
                            ' label at 850, the offset is 850 - 800 = 50, so the label prints 50
                            ' below the closing rule.
                            pP = New Point(mCtrl.Location.X, Y + (mCtrl.Location.Y - (pl.Height - YPosBandBottom)))


                            ' Replaces the item font; as in the header, only Bold is carried over
                            ' from the label's font.
                            fn = New Font(mCtrl.Font.Name, mCtrl.Font.Size, FontStyle.Regular)
                            If mCtrl.Font.Bold Then fn = New Font(mCtrl.Font.Name, mCtrl.Font.Size, FontStyle.Bold)
                            e.Graphics.DrawString(mCtrl.Text, fn, TBr2, pP)
                        End If
                    End If
                End If

                If TypeOf (mCtrl) Is PictureBox Then
                    For Each mnode As TreeNode In tv.Nodes("Footer").Nodes
                        If mCtrl.Name = mnode.Name Then BFooterImage = mnode.Checked
                    Next
                    If BFooterImage Then
                        ' The QR code is drawn from mCtrl's own BackgroundImage at the shifted
                        ' position, at the control's size, and is skipped when it has no image.
                        If mCtrl.Name = "QRCode" Then
                            If Not mCtrl.BackgroundImage Is Nothing Then
                                pP = New Point(mCtrl.Location.X, Y + (mCtrl.Location.Y - (pl.Height - YPosBandBottom)))
                                e.Graphics.DrawImage(mCtrl.BackgroundImage, mCtrl.Location.X, Y + (mCtrl.Location.Y - (pl.Height - YPosBandBottom)), mCtrl.Width, mCtrl.Height)
                            End If
                        End If
                        ' Box3 and Box4 print as outlines at the shifted footer position.
                        If mCtrl.Name = "Box3" Or mCtrl.Name = "Box4" Then
                            pP = New Point(mCtrl.Location.X, Y + (mCtrl.Location.Y - (pl.Height - YPosBandBottom)))
                            e.Graphics.DrawRectangle(Pens.DarkSlateGray, mCtrl.Location.X, Y + (mCtrl.Location.Y - (pl.Height - YPosBandBottom)), mCtrl.Width, mCtrl.Height)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' Shows the exception message and returns without rethrowing, so the page is still
            ' output with whatever was drawn before the failure.
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
