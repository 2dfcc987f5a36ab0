' Prints a trade document page by page through the PrintPage event, copying the layout designed on
' the panel pl and the column setup of the grid dgv onto the page, and taking item rows and totals
' from the form frm. Each call draws the header labels and boxes, a ruled column-heading band,
' then item rows from frm.grd in dgv display order until the rows run out or the page is full.
' When the page is full it closes the table, sets HasMorePages and returns; the next call resumes
' from the form-level counters LineCount and PageNo, while Lines and Y are reset on every page.
' Only the call that prints the last row draws the totals row and the footer labels, logos and
' boxes. The tree view tv decides which header, detail-total and footer items are printed, matched
' to controls and columns by name.
Partial Public Class frmNewSTDPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lines, Y, LineCount and PageNo live outside this method and carry state between calls. Lines
    ''' is set back to zero only when a page break is taken. LineCount is never reset here, so it
    ''' must be at its starting row before printing begins.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim oPen As System.Drawing.Pen
        ' A one-pixel pen built from the brush colour, used for the border, every ruled line and
        ' the column dividers; it is disposed on both exits (page break and last page).
        oPen = New System.Drawing.Pen(Brushes.DarkSlateGray)

        ' Counts pages printed so far. The counter is only incremented here and is not read in
        ' this method.
        PageNo = PageNo + 1

        ' With pre-printed stationery checked, the border is skipped, as are all later ruled
        ' lines. Header and footer labels, logos and boxes are still drawn.
        If chkPreprint.Checked = False Then If chkBorder.Checked = True Then e.Graphics.DrawRectangle(oPen, e.MarginBounds)

        ' Vertical padding in pixels, added above and below ruled lines and between wrapped lines
        ' of an item.
        Dim HeaderMargin As Integer = 5
        Dim HeaderFont As System.Drawing.Font
        Dim sbHeader As New SolidBrush(Color.Black)
        Dim X As Integer = 0
        Dim pf As System.Drawing.Point
        Dim fprint As Boolean
        ' shwHead and fprint are not reset inside the loop, so a control whose name has no
        ' matching tree node reuses the decision made for the previous control of its kind. Both
        ' start False.
        Dim shwHead As Boolean

        ' Header pass: each control is drawn at its panel location as absolute page coordinates,
        ' so the designer layout maps one-to-one onto the page, with no offset for margins.
        For Each C As Control In pl.Controls
            If TypeOf C Is Label Then
                ' Labels with TabIndex 0 are treated as header labels; footer labels use TabIndex
                ' 4 further down.
                If C.TabIndex = 0 Then
                    ' The checked state of the node under "Header" with the same name as the label
                    ' decides whether it prints. If several nodes match, the last one wins.
                    For Each i As TreeNode In tv.Nodes("Header").Nodes
                        If C.Name = i.Name Then
                            shwHead = i.Checked
                        End If
                    Next

                    ' The label text is printed in the same font face and size as the on-screen
                    ' label.
                    If shwHead = True Then
                        pf = New Point(C.Location.X, C.Location.Y)
                        HeaderFont = New System.Drawing.Font(C.Font.Name, C.Font.Size, FontStyle.Regular)
                        ' Only boldness is carried over from the label font. Italic or underline
                        ' on the label are not reproduced, because the font is rebuilt with either
                        ' Regular or Bold.
                        If C.Font.Bold = True Then HeaderFont.Dispose() : HeaderFont = New System.Drawing.Font(C.Font.Name, C.Font.Size, FontStyle.Bold)
                        e.Graphics.DrawString(C.Text, HeaderFont, sbHeader, pf)
                        HeaderFont.Dispose()
                    End If
                End If
            End If

            ' Picture boxes serve two roles: the company logo image, or plain boxes whose outlines
            ' are drawn as rectangles.
            If TypeOf C Is PictureBox Then
                For Each i As TreeNode In tv.Nodes("Header").Nodes
                    If C.Name = i.Name Then
                        fprint = i.Checked
                    End If
                Next

                If fprint = True Then
                    ' The logo is drawn from the form's CompanyLogo control rather than from C,
                    ' using its background image scaled to the control's size. Nothing is drawn
                    ' when it has no image.
                    If C.Name = "CompanyLogo" Then
                        If CompanyLogo.BackgroundImage IsNot Nothing Then
                            e.Graphics.DrawImage(CompanyLogo.BackgroundImage, CompanyLogo.Location.X, CompanyLogo.Location.Y, CompanyLogo.Width, CompanyLogo.Height)
                        End If
                    ElseIf C.Name = "Box1" Or C.Name = "Box2" Or C.Name = "Box3" Or C.Name = "Box4" Or C.Name = "Box8" Or C.Name = "Box9" Or C.Name = "Box10" Or C.Name = "Box11" Or C.Name = "Box12" Or C.Name = "Box13" Then
                        ' Header boxes are outlined with a stock pen regardless of the pre-print
                        ' setting, so they appear even on pre-printed stationery.
                        e.Graphics.DrawRectangle(Pens.DarkSlateGray, C.Location.X, C.Location.Y, C.Width, C.Height)
                    End If
                End If
            End If
        Next

        ' The table starts below the header area: top margin plus header height, both read as
        ' integers from text boxes. Convert.ToInt32 throws if either box holds non-integer text.
        Y = Convert.ToInt32(txtHeaderHeight.Text) + Convert.ToInt32(txtMarginT.Text)

        If chkPreprint.Checked = False Then
            e.Graphics.DrawLine(oPen, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)
        End If
        ' OrginalTop marks the top of the table. It is where vertical column dividers start, and
        ' it is the origin for the fixed-layout totals position and for the page-full test.
        Dim OrginalTop As Integer = Y
        Y = Y + HeaderMargin

        ' Left is the running x position of the current column. It starts at the left page margin,
        ' not at the panel position of the grid.
        Dim Left As Integer = e.MarginBounds.Left
        X = e.MarginBounds.Left

        ' All column headings, item cells and totals share this one font, built from the chosen
        ' face name and the size typed into txtItemSize.
        Dim FontSize As Single = CSng(txtItemSize.Text)
        HeaderFont = New System.Drawing.Font(cboItemFont.Text, FontSize, FontStyle.Regular)
        ' NameCharCount is read from the same up-down as the fixed lines-per-page limit used
        ' later.
        Dim NameCharCount As Integer = Convert.ToInt32(UD.Value)
        ' NameWrapCount is the character limit used to split item names and to cut or wrap
        ' descriptions.
        Dim NameWrapCount As Integer = Convert.ToInt32(txtItemChar.Text)
        Dim BoxItem As String = ""

        ' Columns are printed in their on-screen display order. For each position K, the inner
        ' loop finds the column whose DisplayIndex equals K. If no column matches, BoxItem keeps
        ' the previous name, and that column is processed again.
        For K As Integer = 0 To dgv.Columns.Count - 1
            For Each D As DataGridViewColumn In dgv.Columns
                If K = D.DisplayIndex Then
                    BoxItem = D.Name
                End If
            Next

            ' Hidden columns take no space at all: they neither print nor advance Left.
            If dgv.Columns.Item(BoxItem).Visible = True Then
                Dim s As String = dgv.Columns.Item(BoxItem).HeaderText
                Dim Width As SizeF = e.Graphics.MeasureString(s, HeaderFont)
                Dim Alignment As String = "Left"
                Dim MLeft As Integer = 0
                Dim MRight As Integer = 0

                ' Only the three Middle alignments are mapped. Any other header alignment,
                ' including NotSet, prints left-aligned. The same mapping is used for the cells
                ' below the heading.
                If dgv.Columns.Item(BoxItem).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft Then Alignment = "Left"
                If dgv.Columns.Item(BoxItem).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then Alignment = "Center"
                If dgv.Columns.Item(BoxItem).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then Alignment = "Right"

                ' MLeft and MRight bound the column on paper, using the grid column's pixel width
                ' as the printed width.
                MLeft = Left
                MRight = Left + dgv.Columns.Item(BoxItem).Width

                ' A heading is printed only if its measured text, started at the column's left
                ' edge, still ends inside the right margin. Left still advances afterwards, so
                ' later columns keep their positions even when one heading is skipped.
                If e.MarginBounds.Right >= Left + Width.Width Then
                    If Alignment = "Right" Then
                        ' Right alignment places the text so that it ends at the column's right
                        ' edge. Example: MLeft 100, column width 80, text width 30 gives x = 180 -
                        ' 30 = 150.
                        Width = e.Graphics.MeasureString(s, HeaderFont)
                        pf = New Point(CInt(MRight - Width.Width), Y)
                        e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                    ElseIf Alignment = "Center" Then
                        ' Centring uses a rectangle exactly one font height tall spanning the
                        ' column, with the text centred both ways.
                        Dim MRect As New RectangleF(MLeft, Y, MRight - MLeft, HeaderFont.Height)
                        Dim format As New StringFormat
                        format.Alignment = StringAlignment.Center
                        format.LineAlignment = StringAlignment.Center
                        e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        format.Dispose()
                    Else
                        pf = New Point(MLeft, Y)
                        e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                    End If
                End If

                ' The column width is added whether or not the heading was drawn.
                Left += dgv.Columns.Item(BoxItem).Width
            End If
        Next

        ' The heading band is one font height tall, or two when double height is checked; the
        ' extra height is empty space under the heading text.
        Y = Y + HeaderFont.Height
        If chkHeaderDoubleHeight.Checked = True Then Y = Y + HeaderFont.Height

        ' Padding, a ruled line, then padding again separate the heading band from the first item
        ' row.
        Y = Y + HeaderMargin
        If chkPreprint.Checked = False Then
            e.Graphics.DrawLine(oPen, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)
        End If
        Y = Y + HeaderMargin

        Dim NameTop As Integer = Y

        ' Rows are printed from LineCount + 1 up to grd.Rows - 2. Because LineCount is a
        ' form-level counter incremented before use, a new page resumes with the row after the
        ' last one printed.
        Do While LineCount < frm.grd.Rows - 2
            ' Lines counts printed text lines on this page. A row adds one here, plus one for each
            ' extra line from a split name, a serial number, a description line or a wrapped
            ' description.
            Lines = Lines + 1
            LineCount = LineCount + 1
            ' Each row restarts at the left margin. Y is shared by all cells of the row, so any
            ' column that adds lines pushes later columns in display order down with it.
            Left = e.MarginBounds.Left

            ' The same display-order lookup as for the headings, repeated for every row.
            For K As Integer = 0 To dgv.Columns.Count - 1
                For Each D As DataGridViewColumn In dgv.Columns
                    If K = D.DisplayIndex Then
                        BoxItem = D.Name
                    End If
                Next

                If dgv.Columns.Item(BoxItem).Visible = True Then
                    ' Each cell uses its column's header alignment; the cell's own style is not
                    ' consulted.
                    Dim Alignment As String = "Left"
                    Dim MLeft As Integer = 0
                    Dim MRight As Integer = 0

                    If dgv.Columns.Item(BoxItem).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft Then Alignment = "Left"
                    If dgv.Columns.Item(BoxItem).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then Alignment = "Center"
                    If dgv.Columns.Item(BoxItem).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then Alignment = "Right"

                    MLeft = Left
                    MRight = Left + dgv.Columns.Item(BoxItem).Width
                    ' The centring rectangle and StringFormat are rebuilt for each cell at the
                    ' current Y. Cells drawn after Y has advanced within this column still use the
                    ' rectangle at the row's first line.
                    Dim MRect As New RectangleF(MLeft, Y, MRight - MLeft, HeaderFont.Height)
                    Dim format As New StringFormat
                    format.Alignment = StringAlignment.Center
                    format.LineAlignment = StringAlignment.Center

                    ' The serial column prints the running row number, not grid text, and always
                    ' at the column's left edge.
                    If dgv.Columns.Item(BoxItem).Name = "SlNo" Then
                        pf = New Point(MLeft, Y)
                        ' The row number is padded to two digits after a leading space. Row 3
                        ' prints " 03"; row 123 prints " 123".
                        e.Graphics.DrawString(" " & LineCount.ToString("00"), HeaderFont, Brushes.Black, pf)
                    End If

                    If dgv.Columns.Item(BoxItem).Name = "ItemCode" Then
                        ' Cell text is read from frm.grd at row LineCount, using the column index
                        ' that frm exposes for each field.
                        Dim s As String = frm.grd.Cell(LineCount, frm.ICo).Text

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    ' The item name column can expand to several printed lines: a split name, an
                    ' optional serial line and optional description lines.
                    If dgv.Columns.Item(BoxItem).Name = "ItemName" Then
                        Dim s As String = frm.grd.Cell(LineCount, frm.INa).Text

                        ' A name longer than the limit is split once: the first NameWrapCount
                        ' characters go on this line and the rest on the next, without further
                        ' wrapping. Example: limit 10 and a 23-character name give lines of 10 and
                        ' 13 characters.
                        If s.Length > NameWrapCount Then
                            Dim p1 As String = s.Substring(0, NameWrapCount)
                            Dim p2 As String = s.Substring(NameWrapCount)

                            If Alignment = "Right" Then
                                pf = New Point(CInt(MRight - e.Graphics.MeasureString(p1, HeaderFont).Width), Y)
                                e.Graphics.DrawString(p1, HeaderFont, Brushes.Black, pf)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(p1, HeaderFont, Brushes.Black, MRect, format)
                            Else
                                pf = New Point(MLeft, Y)
                                e.Graphics.DrawString(p1, HeaderFont, Brushes.Black, pf)
                            End If

                            ' Moving Y down here also lowers every column printed after the name
                            ' on this row.
                            Y = Y + HeaderFont.Height + HeaderMargin
                            Lines = Lines + 1

                            If Alignment = "Right" Then
                                pf = New Point(CInt(MRight - e.Graphics.MeasureString(p2, HeaderFont).Width), Y)
                                e.Graphics.DrawString(p2, HeaderFont, Brushes.Black, pf)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(p2, HeaderFont, Brushes.Black, MRect, format)
                            Else
                                pf = New Point(MLeft, Y)
                                e.Graphics.DrawString(p2, HeaderFont, Brushes.Black, pf)
                            End If
                        Else
                            If Alignment = "Right" Then
                                pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                                e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                            Else
                                pf = New Point(MLeft, Y)
                                e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                            End If
                        End If

                        ' The serial number goes on its own line under the name only when the
                        ' checkbox and GSerialNo are both set and the serial cell is not blank.
                        If chkSerialNoASLine2.Checked Then
                            s = frm.grd.Cell(LineCount, frm.SNr).Text

                            If GSerialNo And s.Trim <> "" Then
                                Y = Y + HeaderFont.Height + HeaderMargin
                                Lines = Lines + 1

                                If Alignment = "Right" Then
                                    pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                                    e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                                ElseIf Alignment = "Center" Then
                                    e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                                Else
                                    pf = New Point(MLeft, Y)
                                    e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                                End If
                            End If
                        End If

                        ' Description lines under the name start a new printed line for each
                        ' line-feed-separated piece of the description cell.
                        If chkDescriptionAsLine2.Checked Then
                            s = frm.grd.Cell(LineCount, frm.Des).Text

                            If s.Trim <> "" Then
                                ' Splitting on line feed only means a carriage return before it
                                ' stays at the end of the piece.
                                Dim tmp As String() = s.Split(Chr(10))

                                For Each tmp1 As String In tmp
                                    ' Each piece is cut to the name limit rather than wrapped, so
                                    ' text past NameWrapCount characters in a piece is not
                                    ' printed.
                                    If tmp1.Length > NameWrapCount Then
                                        tmp1 = tmp1.Substring(0, NameWrapCount)
                                    End If

                                    ' Y moves down before each piece, so the first description
                                    ' line goes below the name, or below the serial line when one
                                    ' was printed.
                                    Y = Y + HeaderFont.Height + HeaderMargin
                                    Lines = Lines + 1

                                    If Alignment = "Right" Then
                                        pf = New Point(CInt(MRight - e.Graphics.MeasureString(tmp1, HeaderFont).Width), Y)
                                        e.Graphics.DrawString(tmp1, HeaderFont, Brushes.Black, pf)
                                    ElseIf Alignment = "Center" Then
                                        e.Graphics.DrawString(tmp1, HeaderFont, Brushes.Black, MRect, format)
                                    Else
                                        pf = New Point(MLeft, Y)
                                        e.Graphics.DrawString(tmp1, HeaderFont, Brushes.Black, pf)
                                    End If
                                Next
                            End If
                        End If
                    End If

                    If dgv.Columns.Item(BoxItem).Name = "Batch" Then
                        Dim s As String = frm.grd.Cell(LineCount, frm.BCo).Text

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    If dgv.Columns.Item(BoxItem).Name = "SerialNo" Then
                        Dim s As String = frm.grd.Cell(LineCount, frm.SNr).Text

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    If dgv.Columns.Item(BoxItem).Name = "Qty" Then
                        ' Val reads the leading number of the cell text and gives 0 for empty or
                        ' non-numeric text. Example: "12.5 kg" becomes 12.5, which is then rounded
                        ' to GQtyRound places and formatted with FixQFormat.
                        Dim q As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.Qty).Text), GQtyRound)
                        Dim s As String = q.ToString(FixQFormat)

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    If dgv.Columns.Item(BoxItem).Name = "Free" Then
                        Dim q As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.Free).Text), GQtyRound)
                        Dim s As String = q.ToString(FixQFormat)

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    ' Unit is printed only when the source form has the same Name as frmSales or
                    ' frmPurchase; for other forms the column keeps its space but stays empty.
                    If frm.Name = frmSales.Name Or frm.Name = frmPurchase.Name Then
                        If dgv.Columns.Item(BoxItem).Name = "Unit" Then
                            Dim s As String = frm.grd.Cell(LineCount, frm.Unt).Text

                            If Alignment = "Right" Then
                                pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                                e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                            Else
                                pf = New Point(MLeft, Y)
                                e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                            End If
                        End If
                    End If

                    If dgv.Columns.Item(BoxItem).Name = "PRate" Then
                        ' Prices are rounded to GPriceRound places and formatted with FixPFormat.
                        ' Rate and MRP below follow the same rule.
                        Dim q As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.PRat).Text), GPriceRound)
                        Dim s As String = q.ToString(FixPFormat)

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    If dgv.Columns.Item(BoxItem).Name = "Rate" Then
                        Dim q As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.Rat).Text), GPriceRound)
                        Dim s As String = q.ToString(FixPFormat)

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    If dgv.Columns.Item(BoxItem).Name = "MRP" Then
                        Dim q As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.MRP).Text), GPriceRound)
                        Dim s As String = q.ToString(FixPFormat)

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    ' ARate is a per-unit rate worked out here rather than read from the grid: the
                    ' taxable value divided by quantity.
                    If dgv.Columns.Item(BoxItem).Name = "ARate" Then
                        Dim q As Double = Val(frm.grd.Cell(LineCount, frm.txbl).Text)
                        ' A zero quantity gives 0 instead of dividing. Example: taxable 250 and
                        ' quantity 3 give 83.333…, which with GPriceRound of 2 becomes 83.33.
                        If Val(frm.grd.Cell(LineCount, frm.Qty).Text) <> 0 Then q = Math.Round(q / Val(frm.grd.Cell(LineCount, frm.Qty).Text), GPriceRound) Else q = 0
                        ' ARate uses the fixed pattern "0.00", not FixPFormat, so it always shows
                        ' two decimals.
                        Dim s As String = q.ToString("0.00")

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    If dgv.Columns.Item(BoxItem).Name = "GrossAmt" Then
                        ' Currency columns are rounded to GCurrencyRound places and formatted with
                        ' FixCFormat.
                        Dim q As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.groAmt).Text), GCurrencyRound)
                        Dim s As String = q.ToString(FixCFormat)

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    If dgv.Columns.Item(BoxItem).Name = "DisPer" Then
                        ' Discount percent and amount are printed exactly as the grid text, with
                        ' no rounding or formatting.
                        Dim s As String = frm.grd.Cell(LineCount, frm.DisPer).Text

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    If dgv.Columns.Item(BoxItem).Name = "DisAmt" Then
                        Dim s As String = frm.grd.Cell(LineCount, frm.DisAmt).Text

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    If dgv.Columns.Item(BoxItem).Name = "Description" Then
                        ' Without wrapping, a description column shows at most NameWrapCount
                        ' characters of the cell on the row's single line.
                        If chkWrap.Checked = False Then
                            Dim s As String = frm.grd.Cell(LineCount, frm.Des).Text

                            ' With wrapping, a description longer than the limit is cut into
                            ' fixed-size chunks on successive lines, always left-aligned whatever
                            ' the column alignment.
                            If s.Length > NameWrapCount Then s = s.Substring(0, NameWrapCount)

                            If Alignment = "Right" Then
                                pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                                e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                            Else
                                pf = New Point(MLeft, Y)
                                e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                            End If
                        Else
                            Dim s As String = frm.grd.Cell(LineCount, frm.Des).Text

                            Dim DL As Integer = s.Length

                            If DL > NameWrapCount Then
                                Dim LineLen As Integer = NameWrapCount
                                ' The line count is the length divided by the limit, rounded up.
                                ' Example: 25 characters with limit 10 give 3 lines, holding
                                ' characters 0–9, 10–19 and 20–24.
                                Dim NoOfLines As Integer = CInt(Math.Ceiling(DL / LineLen))
                                Dim StrPosition As Integer = 0
                                Dim tmp As String = ""

                                For i As Integer = 1 To NoOfLines
                                    Try
                                        ' Full chunks are taken while they fit; the last chunk
                                        ' takes only the remaining characters.
                                        If DL >= StrPosition + LineLen Then
                                            tmp = s.Substring(StrPosition, LineLen)
                                        Else
                                            tmp = s.Substring(StrPosition, DL - StrPosition)
                                        End If

                                        StrPosition = StrPosition + LineLen

                                        pf = New Point(MLeft, Y)
                                        e.Graphics.DrawString(tmp, HeaderFont, Brushes.Black, pf)

                                        ' Y advances between chunks but not after the last one,
                                        ' because the row-end step below adds the final line
                                        ' height.
                                        If i <> NoOfLines Then
                                            Y = Y + HeaderFont.Height + HeaderMargin
                                            Lines = Lines + 1
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Next
                            Else
                                pf = New Point(MLeft, Y)
                                e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                            End If
                        End If
                    End If

                    If dgv.Columns.Item(BoxItem).Name = "Amount" Then
                        Dim q As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.Amt).Text), GCurrencyRound)
                        Dim s As String = q.ToString(FixCFormat)

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    ' Taxable amount is the taxable value minus the non-taxable part, rounded as
                    ' currency. Example: 1000 and 200 print 800 in the FixCFormat pattern.
                    If dgv.Columns.Item(BoxItem).Name = "TaxableAmt" Then
                        Dim q As Double = Val(frm.grd.Cell(LineCount, frm.txbl).Text)
                        q = Math.Round(q - Val(frm.grd.Cell(LineCount, frm.Ntxbl).Text), GCurrencyRound)
                        Dim s As String = q.ToString(FixCFormat)

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    If dgv.Columns.Item(BoxItem).Name = "NonTaxable" Then
                        Dim q As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.Ntxbl).Text), GCurrencyRound)
                        Dim s As String = q.ToString(FixCFormat)

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    ' Tax percent, like the discount columns, is copied as raw grid text.
                    If dgv.Columns.Item(BoxItem).Name = "TaxPer" Then
                        Dim s As String = frm.grd.Cell(LineCount, frm.TPer).Text

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    If dgv.Columns.Item(BoxItem).Name = "TaxAmt" Then
                        Dim q As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.TaxAmt).Text), GCurrencyRound)
                        Dim s As String = q.ToString(FixCFormat)

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    If dgv.Columns.Item(BoxItem).Name = "NetAmt" Then
                        Dim q As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.NetAmt).Text), GCurrencyRound)
                        Dim s As String = q.ToString(FixCFormat)

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    ' The manufacturer column is filled only when the source form has the same
                    ' Name as frmBatchPOS or frmSales.
                    If frm.Name = frmBatchPOS.Name Or frm.Name = frmSales.Name Then
                        If dgv.Columns.Item(BoxItem).Name = "Mnf" Then
                            Dim s As String = frm.grd.Cell(LineCount, frm.Mnf).Text

                            If Alignment = "Right" Then
                                pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                                e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                            Else
                                pf = New Point(MLeft, Y)
                                e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                            End If
                        End If
                    End If

                    ' Expiry date is printed as the grid shows it, with no date parsing.
                    If dgv.Columns.Item(BoxItem).Name = "ExpDate" Then
                        Dim s As String = frm.grd.Cell(LineCount, frm.EXD).Text

                        If Alignment = "Right" Then
                            pf = New Point(CInt(MRight - e.Graphics.MeasureString(s, HeaderFont).Width), Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        ElseIf Alignment = "Center" Then
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                        Else
                            pf = New Point(MLeft, Y)
                            e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                        End If
                    End If

                    ' The StringFormat made for this cell is released before moving to the next
                    ' column.
                    format.Dispose()

                    ' Left advances by the column width whether or not anything was printed in the
                    ' cell.
                    Left = Left + dgv.Columns.Item(BoxItem).Width
                End If
            Next

            ' One line height plus padding ends the row. Extra lines taken inside the row have
            ' already moved Y.
            Y = Y + HeaderFont.Height + HeaderMargin

            If chkPreprint.Checked = False Then
                If chkShowGridLine.Checked = True Then
                    ' The optional row separator is drawn 2 pixels above the next row's top,
                    ' inside the padding.
                    e.Graphics.DrawLine(oPen, e.MarginBounds.Left, Y - 2, e.MarginBounds.Right, Y - 2)
                End If
            End If

            ' Two paging modes: a fixed number of printed lines per page, or filling the page by
            ' height.
            Dim PageChange As Boolean = False

            If rdoFix.Checked = True Then
                ' In fixed mode the page breaks once the next line would exceed the UD limit and
                ' rows remain. Example: with a limit of 10, a break happens when Lines reaches 10.
                ' A row that adds several lines can still push the count past the limit before the
                ' test.
                If Lines + 1 > Convert.ToInt32(UD.Value) AndAlso LineCount < frm.grd.Rows - 2 Then PageChange = True
            Else
                ' In height mode the bottom of the printed items is estimated from Lines and the
                ' line pitch. This estimate leaves out the heading band.
                Dim ItemBottom As Integer = OrginalTop + Lines * (HeaderFont.Height + HeaderMargin)

                ' The page is full when that estimate reaches the margin height less the top
                ' margin and header height. This test does not check for remaining rows, so when
                ' the last row fills the page, the totals and footer go to an extra page.
                If ItemBottom >= e.MarginBounds.Height - (Convert.ToInt32(txtMarginT.Text) + Convert.ToInt32(txtHeaderHeight.Text)) Then PageChange = True
            End If

            If PageChange = True Then
                ' Lines is set back to zero so the next page counts from its own top. Y is
                ' recomputed at the start of the next call.
                Lines = 0
                Left = e.MarginBounds.Left

                ' Vertical dividers at the left edge of each visible column, in display order, run
                ' from the table top down to the current Y. Dividers start only while the column's
                ' left edge is inside the right margin.
                For K As Integer = 0 To dgv.ColumnCount - 1
                    For Each D As DataGridViewColumn In dgv.Columns
                        If K = D.DisplayIndex Then
                            BoxItem = D.Name
                        End If
                    Next

                    If dgv.Columns.Item(BoxItem).Visible = True Then
                        Dim CT As Integer = 0
                        Dim CR As Integer = 0

                        If e.MarginBounds.Right >= Left Then
                            CT = CInt(CR = Left)

                            If chkPreprint.Checked = False Then
                                e.Graphics.DrawLine(oPen, Left, OrginalTop, Left, Y)
                            End If

                            Left = Left + dgv.Columns.Item(BoxItem).Width
                        End If
                    End If
                Next

                ' A final divider closes the table at the right margin edge.
                Left = e.MarginBounds.Left + e.MarginBounds.Width
                If chkPreprint.Checked = False Then
                    e.Graphics.DrawLine(oPen, Left, OrginalTop, Left, Y)
                End If

                If chkPreprint.Checked = False Then
                    e.Graphics.DrawLine(oPen, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)
                End If

                ' The item font, pen and brush are released here because this path returns early;
                ' the last page disposes them at the end.
                HeaderFont.Dispose()
                oPen.Dispose()
                sbHeader.Dispose()
                ' Setting HasMorePages makes the print document call this handler again for the
                ' next page. The header and column headings are redrawn there, but the totals and
                ' footer are not drawn on this page.
                e.HasMorePages = True
                Exit Sub
            End If
        Loop

        ' In fixed mode a short last page drops the totals to the same height as a full page. It
        ' places the totals line UD + 2 line pitches below the table top, so totals sit at one
        ' place on every last page.
        If rdoFix.Checked = True Then
            If Lines < Convert.ToInt32(UD.Value) Then
                ' Example: limit 10, font height 15 and padding 5 give OrginalTop + 12 × 20 =
                ' OrginalTop + 240.
                Y = OrginalTop + ((Convert.ToInt32(UD.Value) + 2) * (HeaderFont.Height + HeaderMargin))
            End If
        End If

        If chkPreprint.Checked = False Then
            e.Graphics.DrawLine(oPen, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)
        End If
        Y = Y + HeaderMargin

        ' Totals are drawn on a single line, one per checked node under "Detail", each placed
        ' under the grid column with the node's name.
        For Each M As TreeNode In tv.Nodes("Detail").Nodes
            If M.Checked = True Then
                Dim GridColumn As String = M.Name

                ' The node name must also be a dgv column name, since the column is looked up by
                ' it. Totals for hidden columns are skipped.
                If dgv.Columns(GridColumn).Visible = True Then
                    Dim TotalValue As Double = 0

                    ' For each total, the columns are walked again in display order only to find
                    ' the x range of the matching column.
                    Left = e.MarginBounds.Left

                    For K As Integer = 0 To dgv.ColumnCount - 1
                        For Each D As DataGridViewColumn In dgv.Columns
                            If K = D.DisplayIndex Then
                                BoxItem = D.Name
                            End If
                        Next

                        If dgv.Columns.Item(BoxItem).Visible = True Then
                            Dim s1 As String = dgv.Columns.Item(BoxItem).HeaderText
                            Dim Width1 As SizeF = e.Graphics.MeasureString(s1, HeaderFont)
                            Dim Alignment1 As String = "Left"
                            Dim MLeft1 As Integer = 0
                            Dim MRight1 As Integer = 0

                            If dgv.Columns.Item(BoxItem).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft Then Alignment1 = "Left"
                            If dgv.Columns.Item(BoxItem).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then Alignment1 = "Center"
                            If dgv.Columns.Item(BoxItem).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then Alignment1 = "Right"

                            MLeft1 = Left
                            MRight1 = Left + dgv.Columns.Item(BoxItem).Width

                            ' Only the column whose name equals the node's name gets text; the
                            ' loop still advances Left past all the others.
                            If dgv.Columns.Item(BoxItem).Name = GridColumn Then
                                ' Data stays False for column names without a mapped total label,
                                ' so nothing is printed for them, not even the "0.00" default.
                                Dim s As String = "0.00"
                                Dim Data As Boolean = False

                                ' The quantity total comes from lblQty, except for purchase
                                ' returns (lblQtyOut) and sales returns (lblQtyIn), chosen by
                                ' frm.ParentVoucher.
                                If GridColumn = "Qty" Then
                                    s = frm.lblQty.Text
                                    Data = True

                                    If frm.ParentVoucher = "PurchaseReturn" Then
                                        s = frm.lblQtyOut.Text
                                        Data = True
                                    End If

                                    If frm.ParentVoucher = "SalesReturn" Then
                                        s = frm.lblQtyIn.Text
                                        Data = True
                                    End If
                                End If

                                ' The remaining totals are copied as text from the matching
                                ' summary labels on frm, so their formatting is whatever those
                                ' labels show.
                                If GridColumn = "Free" Then
                                    s = frm.lblFree.Text
                                    Data = True
                                End If

                                If GridColumn = "GrossAmt" Then
                                    s = frm.lblGrossAmt.Text
                                    Data = True
                                End If

                                If GridColumn = "DisAmt" Then
                                    s = frm.lblItemDiscount.Text
                                    Data = True
                                End If

                                If GridColumn = "Amount" Then
                                    s = frm.lblAmount.Text
                                    Data = True
                                End If

                                If GridColumn = "TaxableAmt" Then
                                    s = frm.lblTaxableAmt.Text
                                    Data = True
                                End If

                                If GridColumn = "NonTaxable" Then
                                    s = frm.lblNonTaxAmt.Text
                                    Data = True
                                End If

                                If GridColumn = "TaxAmt" Then
                                    s = frm.lblTaxAmt.Text
                                    Data = True
                                End If

                                If GridColumn = "NetAmt" Then
                                    s = frm.lblNetAmt.Text
                                    Data = True
                                End If

                                ' Totals use the same alignment rules as the column headings and
                                ' cells.
                                If Alignment1 = "Right" Then
                                    Width1 = e.Graphics.MeasureString(s, HeaderFont)
                                    pf = New Point(CInt(MRight1 - Width1.Width), Y)

                                    If Data = True Then
                                        e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                                    End If
                                ElseIf Alignment1 = "Center" Then
                                    Dim MRect As New RectangleF(MLeft1, Y, MRight1 - MLeft1, HeaderFont.Height)
                                    Dim format As New StringFormat
                                    format.Alignment = StringAlignment.Center
                                    format.LineAlignment = StringAlignment.Center

                                    If Data = True Then
                                        e.Graphics.DrawString(s, HeaderFont, Brushes.Black, MRect, format)
                                    End If
                                    format.Dispose()
                                Else
                                    pf = New Point(MLeft1, Y)

                                    If Data = True Then
                                        e.Graphics.DrawString(s, HeaderFont, Brushes.Black, pf)
                                    End If
                                End If
                            End If

                            Left = Left + dgv.Columns.Item(BoxItem).Width
                        End If
                    Next
                End If
            End If
        Next

        ' The totals line takes one line pitch and is closed by a ruled line.
        Y = Y + HeaderFont.Height + HeaderMargin
        If chkPreprint.Checked = False Then
            e.Graphics.DrawLine(oPen, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)
        End If

        ' Vertical dividers now run from the table top through the totals line, using the same
        ' left-edge test as on a page break.
        Left = e.MarginBounds.Left

        For K As Integer = 0 To dgv.ColumnCount - 1
            For Each D As DataGridViewColumn In dgv.Columns
                If K = D.DisplayIndex Then
                    BoxItem = D.Name
                End If
            Next

            If dgv.Columns.Item(BoxItem).Visible = True Then
                Dim CT As Integer = 0
                Dim CR As Integer = 0

                If e.MarginBounds.Right >= Left Then
                    CT = CInt(CR = Left)

                    If chkPreprint.Checked = False Then
                        e.Graphics.DrawLine(oPen, Left, OrginalTop, Left, Y)
                    End If

                    Left = Left + dgv.Columns.Item(BoxItem).Width
                End If
            End If
        Next

        ' The right-hand edge of the table is drawn at the right margin.
        Left = e.MarginBounds.Left + e.MarginBounds.Width
        If chkPreprint.Checked = False Then
            e.Graphics.DrawLine(oPen, Left, OrginalTop, Left, Y)
        End If

        If chkPreprint.Checked = False Then
            e.Graphics.DrawLine(oPen, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)
        End If

        ' Fixed mode draws nothing extra. Height mode also rules a line at top margin + header
        ' height + footer height, measured from the page top.
        If rdoFix.Checked = True Then
        Else
            Dim LineTop As Integer = Convert.ToInt32(txtMarginT.Text) + Convert.ToInt32(txtHeaderHeight.Text) + Convert.ToInt32(txtFooterHeight.Text)

            If chkPreprint.Checked = False Then
                e.Graphics.DrawLine(oPen, e.MarginBounds.Left, LineTop, e.MarginBounds.Right, LineTop)
            End If
        End If

        ' The item font is released before the footer pass, which reuses the same variable for
        ' label fonts.
        HeaderFont.Dispose()

        ' shwFoot and fprintFoot, like their header counterparts, start False and carry over from
        ' one control to the next when no tree node matches.
        Dim shwFoot As Boolean
        Dim fprintFoot As Boolean

        ' The footer pass mirrors the header pass and draws at fixed panel positions, so footer
        ' items do not move with the number of item rows.
        For Each C As Control In pl.Controls
            If TypeOf C Is Label Then
                ' Labels with TabIndex 4 are footer labels, shown according to the nodes under
                ' "Footer".
                If C.TabIndex = 4 Then
                    For Each i As TreeNode In tv.Nodes("Footer").Nodes
                        If C.Name = i.Name Then
                            shwFoot = i.Checked
                        End If
                    Next

                    If shwFoot = True Then
                        pf = New Point(C.Location.X, C.Location.Y)
                        HeaderFont = New System.Drawing.Font(C.Font.Name, C.Font.Size, FontStyle.Regular)
                        If C.Font.Bold = True Then HeaderFont.Dispose() : HeaderFont = New System.Drawing.Font(C.Font.Name, C.Font.Size, FontStyle.Bold)
                        e.Graphics.DrawString(C.Text, HeaderFont, sbHeader, pf)
                        HeaderFont.Dispose()
                    End If
                End If
            End If

            If TypeOf C Is PictureBox Then
                For Each i As TreeNode In tv.Nodes("Footer").Nodes
                    If C.Name = i.Name Then
                        fprintFoot = i.Checked
                    End If
                Next

                If fprintFoot = True Then
                    ' The footer logo is drawn from the FooterLogo control. The QR picture boxes
                    ' are drawn from their own background images, and only when one is set.
                    If C.Name = "FooterLogo" Then
                        If FooterLogo.BackgroundImage IsNot Nothing Then
                            e.Graphics.DrawImage(FooterLogo.BackgroundImage, FooterLogo.Location.X, FooterLogo.Location.Y, FooterLogo.Width, FooterLogo.Height)
                        End If
                    ElseIf C.Name = "QRCode" Or C.Name = "QRPay" Then
                        If C.BackgroundImage IsNot Nothing Then
                            e.Graphics.DrawImage(C.BackgroundImage, C.Location.X, C.Location.Y, C.Width, C.Height)
                        End If
                    ElseIf C.Name = "Box5" Or C.Name = "Box6" Or C.Name = "Box7" Or C.Name = "Box14" Or C.Name = "Box15" Then
                        ' Footer boxes are outlined with a stock pen, even on pre-printed
                        ' stationery.
                        e.Graphics.DrawRectangle(Pens.DarkSlateGray, C.Location.X, C.Location.Y, C.Width, C.Height)
                    End If
                End If
            End If
        Next

        ' The pen and brush are released only when the last page has been drawn; the page-break
        ' path releases them before returning.
        oPen.Dispose()
        sbHeader.Dispose()
    End Sub
End Class
