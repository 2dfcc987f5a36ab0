' Renders one page of an item-wise document, such as a sales or purchase bill, to the printer from
' inside a PrintPage handler, using the layout set up on this form. Label and picture controls on
' panel pl supply header and footer text, positions and images, and checked nodes in tree view tv
' decide which of them print. The visible columns of dgv, taken in display order, set each printed
' column's width, heading and alignment, while row values come from grid grd on form frm and
' totals come from labels on frm. The counters LineCount, Lines, PageNo and Y are not locals, so
' each call resumes at the next unprinted row. A full page sets HasMorePages and returns early, so
' only the last page gets the totals row and the footer.
Partial Public Class frmSTDPrint
    Inherits Form

    ''' <summary>
    ''' Draws one page per call in three bands: the header from panel controls and the column
    ''' headings, as many item rows as fit, and then, only once all rows are printed, the totals row
    ''' and footer. Every coordinate is an absolute position in the page's Graphics units, and the
    ''' design-panel control locations are used directly, so the panel layout maps one-to-one onto
    ''' the page.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Rule and border pen shared by the whole page; it is disposed both on the page-break exit
        ' and at the normal end, so any new exit path must dispose it too.
        Dim ps As New Pen(Brushes.DarkSlateGray)
        ' PageNo and the other counters used below (Y, Lines, LineCount) are declared outside this
        ' method, so their values carry over from one page event to the next.
        PageNo += 1
        ' Preprinted stationery already carries its own lines and borders, so every rule and box
        ' drawn with ps is skipped when chkPreprint is checked; text is still drawn.
        If chkPreprint.Checked = False Then
            If chkBorder.Checked = True Then e.Graphics.DrawRectangle(ps, e.MarginBounds)
        End If
        ' Vertical gap added between bands and between printed lines; one printed line takes
        ' txtFont.Height + LineSpace.
        Dim LineSpace As Integer = 5
        Dim ItemBrush As New SolidBrush(Color.Black)
        Dim PageStartY As Integer = 0
        Dim txtFont As Font
        Dim TPoint As Point

        ' Header pass over the design panel: labels with TabIndex 0 are header labels, and picture
        ' boxes are logos or frame boxes, each printed only if its tree node is checked.
        For Each ctl As Control In Me.pl.Controls
            If TypeOf (ctl) Is Label Then
                If ctl.TabIndex = 0 Then
                    Dim PrtHead As Boolean
                    ' Finds the node under "Header" whose Name equals the control's Name; the
                    ' node's check state decides whether the label prints.
                    For Each No As TreeNode In tv.Nodes.Item("Header").Nodes
                        If ctl.Name = No.Name Then PrtHead = No.Checked
                    Next
                    If PrtHead Then
                        ' The label's on-screen location becomes its print position unchanged, so
                        ' moving a label on the panel moves it on paper.
                        TPoint = New Point(ctl.Location.X, ctl.Location.Y)
                        txtFont = New Font(ctl.Font.Name, ctl.Font.Size, FontStyle.Regular)
                        ' Only the bold style is carried over; a label that is italic or
                        ' underlined prints as regular text. The regular font is disposed before
                        ' its replacement is created so that only one font is held at a time.
                        If ctl.Font.Bold = True Then txtFont.Dispose() : txtFont = New Font(ctl.Font.Name, ctl.Font.Size, FontStyle.Bold)
                        e.Graphics.DrawString(ctl.Text, txtFont, ItemBrush, TPoint)
                        txtFont.Dispose()
                    End If
                End If
            End If
            ' Picture boxes come in two kinds: the company logo, drawn as an image stretched to
            ' the control's size, and the named Box controls, which print as plain rectangles
            ' outlining that area.
            If TypeOf (ctl) Is PictureBox Then
                Dim PrtLogo As Boolean
                For Each No As TreeNode In tv.Nodes.Item("Header").Nodes
                    If ctl.Name = No.Name Then PrtLogo = No.Checked
                Next
                If PrtLogo Then
                    If ctl.Name = "CompanyLogo" Then
                        ' Nothing is drawn when no background image is set, so the logo node can
                        ' stay checked without an image being loaded.
                        If Not CompanyLogo.BackgroundImage Is Nothing Then e.Graphics.DrawImage(CompanyLogo.BackgroundImage, CompanyLogo.Location.X, CompanyLogo.Location.Y, CompanyLogo.Width, CompanyLogo.Height)
                    ElseIf ctl.Name = "Box1" Or ctl.Name = "Box2" Or ctl.Name = "Box3" Or ctl.Name = "Box4" Or ctl.Name = "Box8" Or ctl.Name = "Box9" Or ctl.Name = "Box10" Or ctl.Name = "Box11" Or ctl.Name = "Box12" Or ctl.Name = "Box13" Then
                        e.Graphics.DrawRectangle(System.Drawing.Pens.DarkSlateGray, ctl.Location.X, ctl.Location.Y, ctl.Width, ctl.Height)
                    End If
                End If
            End If
        Next
        ' The column-heading band starts below the top margin plus the header height.
        ' Convert.ToInt32 throws on text that is not a whole number, so both boxes must hold
        ' integers. For example, margin 40 and header 200 put the heading rule at Y = 240.
        Y = Convert.ToInt32(txtHeaderHeight.Text) + Convert.ToInt32(txtMarginT.Text)
        If chkPreprint.Checked = False Then
            e.Graphics.DrawLine(ps, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)
        End If
        ' PageStartY marks the top of the item table; the vertical column lines and the page-fill
        ' test below measure from it.
        PageStartY = Y
        Y = Y + LineSpace
        Dim X1 As Integer = e.MarginBounds.Left
        Dim Y1 As Integer = e.MarginBounds.Left
        ' The text of txtItemSize converts implicitly to Single here, so non-numeric text fails at
        ' this line before anything else in the item band is drawn.
        Dim FontSize As Single = txtItemSize.Text
        ' This one font is used for headings, item rows and totals. The font is released before
        ' the footer pass reuses the variable.
        txtFont = New Font(cboItemFont.Text, FontSize, FontStyle.Regular)
        Dim D As Integer = UD.Value
        ' N is the character limit per printed line; ItemName, Description and the
        ' description-as-line-2 lines are cut or split at this many characters.
        Dim N As Integer = Convert.ToInt32(txtItemChar.Text)
        Dim H As String = ""
        ' Walks the display positions 0 to Count-1 and, for each position, finds the column whose
        ' DisplayIndex matches, so headings print in the order the user arranged them in dgv
        ' rather than in collection order.
        For Z As Integer = 0 To dgv.Columns.Count - 1
            For Each No As DataGridViewColumn In dgv.Columns
                If Z = No.DisplayIndex Then H = No.Name
            Next
            ' Hidden columns neither print nor take up width, so X1 advances only for visible
            ' ones.
            If dgv.Columns(H).Visible = True Then
                Dim HW As String = dgv.Columns(H).HeaderText
                Dim HWS As SizeF = e.Graphics.MeasureString(HW, txtFont)
                Dim Al As String = "Left"
                Dim HL As Integer = 0
                Dim HR As Integer = 0
                ' Only the MiddleLeft, MiddleCenter and MiddleRight header alignments are
                ' recognised; any other alignment falls back to Left. The same rule sets the
                ' alignment of the item values and totals below.
                If dgv.Columns(H).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft Then Al = "Left"
                If dgv.Columns(H).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then Al = "Center"
                If dgv.Columns(H).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then Al = "Right"
                ' HL and HR are the left and right edges of the column's slot. For example, X1 =
                ' 50 and width 120 give HL = 50 and HR = 170.
                HL = X1
                HR = X1 + dgv.Columns(H).Width
                ' A heading prints only when its text, starting at the column's left edge, still
                ' ends inside the right margin. X1 advances either way, so later columns keep
                ' their positions.
                If e.MarginBounds.Right >= X1 + HWS.Width Then
                    If Al = "Right" Then
                        HWS = e.Graphics.MeasureString(HW, txtFont)
                        ' Right alignment places the text so that it ends at the column's right
                        ' edge. In the example above, a heading 40 wide starts at 170 - 40 = 130.
                        TPoint = New Point(HR - HWS.Width, Y)
                        e.Graphics.DrawString(HW, txtFont, Brushes.Black, TPoint)
                    ElseIf Al = "Center" Then
                        ' Centering uses a rectangle one font-height tall spanning the column,
                        ' with StringFormat centering the text both horizontally and vertically
                        ' inside it.
                        Dim r As RectangleF = New RectangleF(HL, Y, HR - HL, txtFont.Height)
                        Dim sf As StringFormat = New StringFormat()
                        sf.Alignment = StringAlignment.Center
                        sf.LineAlignment = StringAlignment.Center
                        e.Graphics.DrawString(HW, txtFont, Brushes.Black, r, sf)
                        sf.Dispose()
                    Else
                        TPoint = New Point(HL, Y)
                        e.Graphics.DrawString(HW, txtFont, Brushes.Black, TPoint)
                    End If
                End If
                X1 = X1 + dgv.Columns(H).Width
            End If
        Next
        ' Moves below the heading text, adding a second font-height when double-height headings
        ' are chosen, so the rule below clears two-line heading texts.
        Y = Y + txtFont.Height
        If chkHeaderDoubleHeight.Checked = True Then Y = Y + txtFont.Height
        Y = Y + LineSpace
        If chkPreprint.Checked = False Then
            e.Graphics.DrawLine(ps, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)
        End If
        Y = Y + LineSpace
        ' The item band begins here; each row below starts at the current Y and pushes it down.
        Dim PageEndY As Integer = Y
        ' Prints rows while LineCount is below grd.Rows - 2. LineCount is increased before it is
        ' used, so starting from 0 a grid with Rows = 7 prints rows 1 through 5. Because LineCount
        ' survives between calls, the next page picks up at the row after the last one printed.
        While LineCount < frm.grd.Rows - 2
            ' Lines counts printed lines on the current page, not rows; wrapped names, serial
            ' numbers and descriptions add to it below, and the page-full test relies on that
            ' count.
            Lines += 1
            LineCount += 1
            ' Each row restarts at the left margin and steps across the visible columns in display
            ' order, just as the heading pass did.
            X1 = e.MarginBounds.Left
            For Z As Integer = 0 To dgv.Columns.Count - 1
                For Each No As DataGridViewColumn In dgv.Columns
                    If Z = No.DisplayIndex Then H = No.Name
                Next
                If dgv.Columns(H).Visible = True Then
                    Dim Al As String = "Left"
                    Dim HL As Integer = 0
                    Dim HR As Integer = 0
                    Dim r As RectangleF
                    Dim sf As StringFormat
                    ' A value takes the alignment of its column's header cell, so values line up
                    ' under their headings.
                    If dgv.Columns(H).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft Then Al = "Left"
                    If dgv.Columns(H).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then Al = "Center"
                    If dgv.Columns(H).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then Al = "Right"
                    HL = X1
                    HR = X1 + dgv.Columns(H).Width
                    ' The centering rectangle and format are built once per cell and shared by
                    ' whichever field branch matches. The rectangle keeps the row's starting Y
                    ' even if Y moves down while this cell is drawn.
                    r = New RectangleF(HL, Y, HR - HL, txtFont.Height)
                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = StringAlignment.Center
                    ' The serial column prints the running row number as two digits with a leading
                    ' space, for example " 07", instead of a grid value.
                    If dgv.Columns(H).Name = "SlNo" Then
                        TPoint = New Point(HL, Y)
                        e.Graphics.DrawString(" " & LineCount.ToString("00"), txtFont, Brushes.Black, TPoint)
                    End If
                    If dgv.Columns(H).Name = "ItemCode" Then
                        ' Each field branch reads grid grd at row LineCount and the column index
                        ' that form frm exposes for that field.
                        Dim itm As String = frm.grd.Cell(LineCount, frm.ICo).Text
                        If Al = "Right" Then
                            Dim ItmWS As SizeF = e.Graphics.MeasureString(itm, txtFont)
                            TPoint = New Point(HR - ItmWS.Width, Y)
                            e.Graphics.DrawString(itm, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(itm, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(itm, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    If dgv.Columns(H).Name = "ItemName" Then
                        Dim itm As String = frm.grd.Cell(LineCount, frm.INa).Text
                        ' Names longer than N characters print on two lines: the first N
                        ' characters, then all the rest with no further splitting. With N = 20, a
                        ' 27-character name prints 20 characters and then 7.
                        If itm.Length > N Then
                            Dim itm1 As String = itm.Substring(0, N)
                            Dim itm2 As String = itm.Substring(N)
                            If Al = "Right" Then
                                Dim Itm1WS As SizeF = e.Graphics.MeasureString(itm1, txtFont)
                                TPoint = New Point(HR - Itm1WS.Width, Y)
                                e.Graphics.DrawString(itm1, txtFont, Brushes.Black, TPoint)
                            ElseIf Al = "Center" Then
                                e.Graphics.DrawString(itm1, txtFont, Brushes.Black, r, sf)
                            Else
                                TPoint = New Point(HL, Y)
                                e.Graphics.DrawString(itm1, txtFont, Brushes.Black, TPoint)
                            End If

                            ' Y is shared by the whole row, so once the name moves down, any
                            ' column after this one in display order is drawn on the lower line.
                            ' The extra line is counted in Lines for the page-full test.
                            Y = Y + txtFont.Height + LineSpace
                            Lines += 1
                            If Al = "Right" Then
                                Dim Itm2WS As SizeF = e.Graphics.MeasureString(itm2, txtFont)
                                TPoint = New Point(HR - Itm2WS.Width, Y)
                                e.Graphics.DrawString(itm2, txtFont, Brushes.Black, TPoint)
                            ElseIf Al = "Center" Then
                                e.Graphics.DrawString(itm2, txtFont, Brushes.Black, r, sf)
                            Else
                                TPoint = New Point(HL, Y)
                                e.Graphics.DrawString(itm2, txtFont, Brushes.Black, TPoint)
                            End If
                        Else
                            If Al = "Right" Then
                                Dim ItmWS As SizeF = e.Graphics.MeasureString(itm, txtFont)
                                TPoint = New Point(HR - ItmWS.Width, Y)
                                e.Graphics.DrawString(itm, txtFont, Brushes.Black, TPoint)
                            ElseIf Al = "Center" Then
                                e.Graphics.DrawString(itm, txtFont, Brushes.Black, r, sf)
                            Else
                                TPoint = New Point(HL, Y)
                                e.Graphics.DrawString(itm, txtFont, Brushes.Black, TPoint)
                            End If
                        End If
                        ' Optionally prints the item's serial number on its own line under the
                        ' name, but only when the GSerialNo setting is on and the serial is not
                        ' blank.
                        If chkSerialNoASLine2.Checked = True Then
                            Dim SNa As String = frm.grd.Cell(LineCount, frm.SNr).Text
                            If GSerialNo And SNa.Trim <> "" Then
                                Y = Y + txtFont.Height + LineSpace
                                Lines += 1
                                If Al = "Right" Then
                                    Dim SNaWS As SizeF = e.Graphics.MeasureString(SNa, txtFont)
                                    TPoint = New Point(HR - SNaWS.Width, Y)
                                    e.Graphics.DrawString(SNa, txtFont, Brushes.Black, TPoint)
                                ElseIf Al = "Center" Then
                                    e.Graphics.DrawString(SNa, txtFont, Brushes.Black, r, sf)
                                Else
                                    TPoint = New Point(HL, Y)
                                    e.Graphics.DrawString(SNa, txtFont, Brushes.Black, TPoint)
                                End If
                            End If
                        End If
                        ' Optionally prints the description under the name. The text is split at
                        ' line-feed characters, and each piece gets its own line and adds one to
                        ' Lines.
                        If chkDescriptionAsLine2.Checked = True Then
                            Dim Des As String = frm.grd.Cell(LineCount, frm.Des).Text
                            If Des.Trim <> "" Then
                                Dim DesA() As String = Des.Split(vbLf)
                                For Each Desc As String In DesA
                                    ' Each description piece is cut to N characters rather than
                                    ' wrapped, so anything past N on a piece is dropped.
                                    If Desc.Length > N Then Desc = Desc.Substring(0, N)
                                    Y = Y + txtFont.Height + LineSpace
                                    Lines += 1
                                    If Al = "Right" Then
                                        Dim DesWS As SizeF = e.Graphics.MeasureString(Desc, txtFont)
                                        TPoint = New Point(HR - DesWS.Width, Y)
                                        e.Graphics.DrawString(Desc, txtFont, Brushes.Black, TPoint)
                                    ElseIf Al = "Center" Then
                                        e.Graphics.DrawString(Desc, txtFont, Brushes.Black, r, sf)
                                    Else
                                        TPoint = New Point(HL, Y)
                                        e.Graphics.DrawString(Desc, txtFont, Brushes.Black, TPoint)
                                    End If
                                Next
                            End If
                        End If
                    End If
                    If dgv.Columns(H).Name = "Batch" Then
                        Dim BCo As String = frm.grd.Cell(LineCount, frm.BCo).Text
                        If Al = "Right" Then
                            Dim BcoWS As SizeF = e.Graphics.MeasureString(BCo, txtFont)
                            TPoint = New Point(HR - BcoWS.Width, Y)
                            e.Graphics.DrawString(BCo, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(BCo, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(BCo, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    If dgv.Columns(H).Name = "SerialNo" Then
                        Dim SNa As String = frm.grd.Cell(LineCount, frm.SNr).Text
                        If Al = "Right" Then
                            Dim SNaWS As SizeF = e.Graphics.MeasureString(SNa, txtFont)
                            TPoint = New Point(HR - SNaWS.Width, Y)
                            e.Graphics.DrawString(SNa, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(SNa, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(SNa, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    If dgv.Columns(H).Name = "Qty" Then
                        ' Val reads the leading numeric part of the cell text and gives 0 for text
                        ' with no number, so a blank quantity prints as zero. The value is rounded
                        ' to GQtyRound places and formatted with FixQFormat.
                        Dim Qty As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.Qty).Text), GQtyRound)
                        Dim QtyS As String = Qty.ToString(FixQFormat)
                        If Al = "Right" Then
                            Dim QtySWS As SizeF = e.Graphics.MeasureString(QtyS, txtFont)
                            TPoint = New Point(HR - QtySWS.Width, Y)
                            e.Graphics.DrawString(QtyS, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(QtyS, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(QtyS, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    If dgv.Columns(H).Name = "Free" Then
                        ' Free quantity follows the same rounding and format as Qty, so both
                        ' columns show the same number of decimals.
                        Dim Fre As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.Free).Text), GQtyRound)
                        Dim FreS As String = Fre.ToString(FixQFormat)
                        If Al = "Right" Then
                            Dim FreSWS As SizeF = e.Graphics.MeasureString(FreS, txtFont)
                            TPoint = New Point(HR - FreSWS.Width, Y)
                            e.Graphics.DrawString(FreS, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(FreS, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(FreS, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    ' The Unit column is printed only when the source form is the sales or
                    ' purchase form, compared by form Name; for other forms the column keeps its
                    ' width but stays blank.
                    If frm.Name = frmSales.Name Or frm.Name = frmPurchase.Name Then
                        If dgv.Columns(H).Name = "Unit" Then
                            Dim Uni As String = frm.grd.Cell(LineCount, frm.Unt).Text
                            If Al = "Right" Then
                                Dim UniWS As SizeF = e.Graphics.MeasureString(Uni, txtFont)
                                TPoint = New Point(HR - UniWS.Width, Y)
                                e.Graphics.DrawString(Uni, txtFont, Brushes.Black, TPoint)
                            ElseIf Al = "Center" Then
                                e.Graphics.DrawString(Uni, txtFont, Brushes.Black, r, sf)
                            Else
                                TPoint = New Point(HL, Y)
                                e.Graphics.DrawString(Uni, txtFont, Brushes.Black, TPoint)
                            End If
                        End If
                    End If
                    If dgv.Columns(H).Name = "PRate" Then
                        ' Price columns (PRate, Rate, MRP) round to GPriceRound places and use
                        ' FixPFormat. Amount columns further down use GCurrencyRound and
                        ' FixCFormat instead.
                        Dim PRa As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.PRat).Text), GPriceRound)
                        Dim PRas As String = PRa.ToString(FixPFormat)
                        If Al = "Right" Then
                            Dim PRasWS As SizeF = e.Graphics.MeasureString(PRas, txtFont)
                            TPoint = New Point(HR - PRasWS.Width, Y)
                            e.Graphics.DrawString(PRas, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(PRas, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(PRas, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    If dgv.Columns(H).Name = "Rate" Then
                        Dim Rat As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.Rat).Text), GPriceRound)
                        Dim Ras As String = Rat.ToString(FixPFormat)
                        If Al = "Right" Then
                            Dim RatsWS As SizeF = e.Graphics.MeasureString(Ras, txtFont)
                            TPoint = New Point(HR - RatsWS.Width, Y)
                            e.Graphics.DrawString(Ras, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(Ras, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(Ras, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    If dgv.Columns(H).Name = "MRP" Then
                        Dim Mrp As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.MRP).Text), GPriceRound)
                        Dim Mrps As String = Mrp.ToString(FixPFormat)
                        If Al = "Right" Then
                            Dim MrpsWS As SizeF = e.Graphics.MeasureString(Mrps, txtFont)
                            TPoint = New Point(HR - MrpsWS.Width, Y)
                            e.Graphics.DrawString(Mrps, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(Mrps, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(Mrps, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    If dgv.Columns(H).Name = "ARate" Then
                        ' The average rate is the taxable value divided by the quantity, rounded
                        ' to the price precision but always shown with two decimals. For example,
                        ' taxable 250 over quantity 4 prints 62.50, and a zero quantity prints
                        ' 0.00 instead of dividing.
                        Dim AQty As Double = Val(frm.grd.Cell(LineCount, frm.Qty).Text)
                        Dim Ara As Double = 0
                        If AQty <> 0 Then Ara = Math.Round(Val(frm.grd.Cell(LineCount, frm.txbl).Text) / AQty, GPriceRound)
                        Dim Aras As String = Ara.ToString("0.00")
                        If Al = "Right" Then
                            Dim ArasWS As SizeF = e.Graphics.MeasureString(Aras, txtFont)
                            TPoint = New Point(HR - ArasWS.Width, Y)
                            e.Graphics.DrawString(Aras, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(Aras, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(Aras, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    If dgv.Columns(H).Name = "GrossAmt" Then
                        Dim Groa As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.groAmt).Text), GCurrencyRound)
                        Dim Groas As String = Groa.ToString(FixCFormat)
                        If Al = "Right" Then
                            Dim GroasWs As SizeF = e.Graphics.MeasureString(Groas, txtFont)
                            TPoint = New Point(HR - GroasWs.Width, Y)
                            e.Graphics.DrawString(Groas, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(Groas, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(Groas, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    If dgv.Columns(H).Name = "DisPer" Then
                        ' Discount percent and discount amount print the raw cell text, with no
                        ' rounding or formatting.
                        Dim Dper As String = frm.grd.Cell(LineCount, frm.DisPer).Text
                        If Al = "Right" Then
                            Dim DperWS As SizeF = e.Graphics.MeasureString(Dper, txtFont)
                            TPoint = New Point(HR - DperWS.Width, Y)
                            e.Graphics.DrawString(Dper, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(Dper, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(Dper, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    If dgv.Columns(H).Name = "DisAmt" Then
                        Dim Damt As String = frm.grd.Cell(LineCount, frm.DisAmt).Text
                        If Al = "Right" Then
                            Dim DamtWS As SizeF = e.Graphics.MeasureString(Damt, txtFont)
                            TPoint = New Point(HR - DamtWS.Width, Y)
                            e.Graphics.DrawString(Damt, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(Damt, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(Damt, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    If dgv.Columns(H).Name = "Description" Then
                        ' With wrapping off, the description is cut to N characters and aligned
                        ' like the other columns; with wrapping on, it is split into N-character
                        ' lines below.
                        If chkWrap.Checked = False Then
                            Dim Itm As String = frm.grd.Cell(LineCount, frm.Des).Text
                            If Itm.Length > N Then
                                Itm = Itm.Substring(0, N)
                            End If
                            If Al = "Right" Then
                                Dim ItmWS As SizeF = e.Graphics.MeasureString(Itm, txtFont)
                                TPoint = New Point(HR - ItmWS.Width, Y)
                                e.Graphics.DrawString(Itm, txtFont, Brushes.Black, TPoint)
                            ElseIf Al = "Center" Then
                                e.Graphics.DrawString(Itm, txtFont, Brushes.Black, r, sf)
                            Else
                                TPoint = New Point(HL, Y)
                                e.Graphics.DrawString(Itm, txtFont, Brushes.Black, TPoint)
                            End If
                        Else
                            Dim Des As String = frm.grd.Cell(LineCount, frm.Des).Text
                            Dim RW1 As Integer = Des.Length
                            If RW1 > N Then
                                Dim NC As Integer = N
                                ' SP is the number of N-character chunks, rounded up. For example,
                                ' a 45-character description with N = 20 gives SP = 3: chunks at
                                ' offsets 0 and 20 of 20 characters each, then the last 5
                                ' characters.
                                Dim SP As Integer = Math.Ceiling(RW1 / NC)
                                Dim W1 As Integer = 0
                                Dim Itm As String = ""
                                For i As Integer = 1 To SP
                                    Try
                                        ' The final chunk takes whatever is left (RW1 - W1
                                        ' characters) so Substring never reads past the end. Any
                                        ' exception inside the chunk is caught and that chunk is
                                        ' skipped.
                                        If RW1 >= W1 + NC Then Itm = Des.Substring(W1, NC) Else Itm = Des.Substring(W1, RW1 - W1)
                                        W1 += NC
                                        ' Wrapped description chunks are always drawn from the
                                        ' column's left edge, whatever the header alignment.
                                        TPoint = New Point(HL, Y)
                                        e.Graphics.DrawString(Itm, txtFont, Brushes.Black, TPoint)
                                        ' Y and Lines advance between chunks only, never after the
                                        ' last one, because the row advance after the column loop
                                        ' moves past the final line.
                                        If i <> SP Then
                                            Y = Y + txtFont.Height + LineSpace
                                            Lines += 1
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next
                            Else
                                TPoint = New Point(HL, Y)
                                e.Graphics.DrawString(Des, txtFont, Brushes.Black, TPoint)
                            End If
                        End If
                    End If
                    If dgv.Columns(H).Name = "Amount" Then
                        Dim Tamt As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.Amt).Text), GCurrencyRound)
                        Dim Tamts As String = Tamt.ToString(FixCFormat)
                        If Al = "Right" Then
                            Dim TamtsWS As SizeF = e.Graphics.MeasureString(Tamts, txtFont)
                            TPoint = New Point(HR - TamtsWS.Width, Y)
                            e.Graphics.DrawString(Tamts, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(Tamts, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(Tamts, txtFont, Brushes.Black, TPoint)
                        End If

                    End If
                    If dgv.Columns(H).Name = "TaxableAmt" Then
                        Dim Tax As Double = Val(frm.grd.Cell(LineCount, frm.txbl).Text)
                        Dim TaxN As Double = Val(frm.grd.Cell(LineCount, frm.Ntxbl).Text)
                        ' The taxable column prints the txbl cell minus the non-taxable cell. For
                        ' example, 1000 taxable with 200 non-taxable prints 800 after currency
                        ' rounding.
                        Dim Txa As Double = Math.Round((Tax) - (TaxN), GCurrencyRound)
                        Dim Txas As String = Txa.ToString(FixCFormat)
                        If Al = "Right" Then
                            Dim TxasWS As SizeF = e.Graphics.MeasureString(Txas, txtFont)
                            TPoint = New Point(HR - TxasWS.Width, Y)
                            e.Graphics.DrawString(Txas, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(Txas, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(Txas, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    If dgv.Columns(H).Name = "NonTaxable" Then
                        Dim Txa As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.Ntxbl).Text), GCurrencyRound)
                        Dim Txas As String = Txa.ToString(FixCFormat)
                        If Al = "Right" Then
                            Dim TxasWS As SizeF = e.Graphics.MeasureString(Txas, txtFont)
                            TPoint = New Point(HR - TxasWS.Width, Y)
                            e.Graphics.DrawString(Txas, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(Txas, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(Txas, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    If dgv.Columns(H).Name = "TaxPer" Then
                        Dim Taxp As String = frm.grd.Cell(LineCount, frm.TPer).Text
                        If Al = "Right" Then
                            Dim TaxpWS As SizeF = e.Graphics.MeasureString(Taxp, txtFont)
                            TPoint = New Point(HR - TaxpWS.Width, Y)
                            e.Graphics.DrawString(Taxp, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(Taxp, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(Taxp, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    If dgv.Columns(H).Name = "TaxAmt" Then
                        Dim Taxa As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.TaxAmt).Text), GCurrencyRound)
                        Dim Taxas As String = Taxa.ToString(FixCFormat)
                        If Al = "Right" Then
                            Dim TaxasWS As SizeF = e.Graphics.MeasureString(Taxas, txtFont)
                            TPoint = New Point(HR - TaxasWS.Width, Y)
                            e.Graphics.DrawString(Taxas, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(Taxas, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(Taxas, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    If dgv.Columns(H).Name = "NetAmt" Then
                        Dim Net As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.NetAmt).Text), GCurrencyRound)
                        Dim Nets As String = Net.ToString(FixCFormat)
                        If Al = "Right" Then
                            Dim NetsWS As SizeF = e.Graphics.MeasureString(Nets, txtFont)
                            TPoint = New Point(HR - NetsWS.Width, Y)
                            e.Graphics.DrawString(Nets, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(Nets, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(Nets, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    ' The manufacturer column prints only when the source form is the batch POS
                    ' form or the sales form, compared by form Name.
                    If frm.Name = frmBatchPOS.Name Or frm.Name = frmSales.Name Then
                        If dgv.Columns(H).Name = "Mnf" Then
                            Dim Mnf As String = frm.grd.Cell(LineCount, frm.Mnf).Text
                            If Al = "Right" Then
                                Dim MnfWS As SizeF = e.Graphics.MeasureString(Mnf, txtFont)
                                TPoint = New Point(HR - MnfWS.Width, Y)
                                e.Graphics.DrawString(Mnf, txtFont, Brushes.Black, TPoint)
                            ElseIf Al = "Center" Then
                                e.Graphics.DrawString(Mnf, txtFont, Brushes.Black, r, sf)
                            Else
                                TPoint = New Point(HL, Y)
                                e.Graphics.DrawString(Mnf, txtFont, Brushes.Black, TPoint)
                            End If
                        End If


                    End If
                    If dgv.Columns(H).Name = "ExpDate" Then
                        Dim Exd As String = frm.grd.Cell(LineCount, frm.EXD).Text
                        If Al = "Right" Then
                            Dim ExdWS As SizeF = e.Graphics.MeasureString(Exd, txtFont)
                            TPoint = New Point(HR - ExdWS.Width, Y)
                            e.Graphics.DrawString(Exd, txtFont, Brushes.Black, TPoint)
                        ElseIf Al = "Center" Then
                            e.Graphics.DrawString(Exd, txtFont, Brushes.Black, r, sf)
                        Else
                            TPoint = New Point(HL, Y)
                            e.Graphics.DrawString(Exd, txtFont, Brushes.Black, TPoint)
                        End If
                    End If
                    ' The per-cell StringFormat is disposed here for every visible column,
                    ' whichever field branch ran.
                    sf.Dispose()
                    X1 = X1 + dgv.Columns(H).Width
                End If
            Next
            ' Closes the row: Y moves one line past the row's last printed line. The optional grid
            ' line is drawn 2 units above the new Y so it sits inside the gap rather than on the
            ' next row's text.
            Y = Y + txtFont.Height + LineSpace
            If chkPreprint.Checked = False Then
                If chkShowGridLine.Checked = True Then
                    e.Graphics.DrawLine(ps, e.MarginBounds.Left, Y - 2, e.MarginBounds.Right, Y - 2)
                End If
            End If
            ' The page-full test runs after every row, so a row is never split across pages, even
            ' when its wrapped lines carry it past the limit.
            Dim PageComplete As Boolean = False
            If rdoFix.Checked = True Then
                ' Fixed mode: the page is full once one more line would exceed the UD count. With
                ' UD = 10, the test triggers when Lines reaches 10, and wrapped lines count toward
                ' that number.
                If Lines + 1 > CInt(UD.Value) Then PageComplete = True
            Else
                ' Flowing mode: the page is full when the lines used so far, measured from
                ' PageStartY, reach the margin height minus the top margin and header. For
                ' example, PageStartY 240, 15-unit font plus 5 spacing, margin height 900 and
                ' margin plus header 240 stop the page at Lines = 33.
                If PageStartY + (Lines * (txtFont.Height + LineSpace)) >= e.MarginBounds.Height - (Convert.ToInt32(txtMarginT.Text) + Convert.ToInt32(txtHeaderHeight.Text)) Then PageComplete = True
            End If
            If PageComplete = True Then
                ' Lines starts again from zero for the next page, while LineCount keeps its value
                ' so the next call resumes at the following row.
                Lines = 0
                X1 = e.MarginBounds.Left
                ' Draws the table's vertical rules at each visible column's left edge, from the
                ' top of the item band down to the current Y, skipping edges that fall beyond the
                ' right margin.
                For Z As Integer = 0 To dgv.ColumnCount - 1
                    For Each No As DataGridViewColumn In dgv.Columns
                        If Z = No.DisplayIndex Then H = No.Name
                    Next
                    If dgv.Columns(H).Visible = True Then
                        Dim PreColX As Integer = 0
                        Dim X As Integer = 0
                        If e.MarginBounds.Right >= X1 Then
                            If X = X1 Then PreColX = -1 Else PreColX = 0
                            If chkPreprint.Checked = False Then e.Graphics.DrawLine(ps, X1, PageStartY, X1, Y)
                            X1 = X1 + dgv.Columns(H).Width
                        End If
                    End If
                Next
                ' The right-hand rule is drawn at the right margin, not at the last column's edge,
                ' so the table frame always spans the full margin width.
                X1 = e.MarginBounds.Left + e.MarginBounds.Width
                If chkPreprint.Checked = False Then e.Graphics.DrawLine(ps, X1, PageStartY, X1, Y)
                If chkPreprint.Checked = False Then e.Graphics.DrawLine(ps, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y) 'Bottom

                ' HasMorePages makes the print document raise this event again for another page.
                ' Returning here skips the totals row and footer, so they print only on the page
                ' that finishes the rows.
                e.HasMorePages = True
                txtFont.Dispose()
                ps.Dispose()
                ItemBrush.Dispose()
                Exit Sub
            End If
        End While
        ' In fixed mode, a short last page pushes Y down as if all UD lines plus two more had
        ' printed, so the totals line always sits at the same height. With UD = 10, PageStartY 240
        ' and 20 units per line, Y becomes 480.
        If rdoFix.Checked = True Then
            If Lines < CInt(UD.Value) Then
                Y = PageStartY + ((CInt(UD.Value) + 2) * (txtFont.Height + LineSpace))
            End If
        End If
        If chkPreprint.Checked = False Then
            e.Graphics.DrawLine(ps, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)
        End If
        Y = Y + LineSpace
        ' Totals row: each checked node under "Detail" names a column. When that column is
        ' visible, its total prints in that column's slot, all on the same Y line.
        For Each No As TreeNode In tv.Nodes.Item("Detail").Nodes
            If No.Checked = True Then
                Dim Fld As String = No.Name
                If dgv.Columns(Fld).Visible = True Then
                    Dim Amt As Double = 0
                    X1 = e.MarginBounds.Left
                    ' Walks the visible columns in display order only to find X1 for the column
                    ' named Fld; other columns just advance X1.
                    For Z As Integer = 0 To dgv.ColumnCount - 1
                        For Each No1 As DataGridViewColumn In dgv.Columns
                            If Z = No1.DisplayIndex Then H = No1.Name
                        Next
                        If dgv.Columns(H).Visible = True Then
                            Dim HW As String = dgv.Columns(H).HeaderText
                            Dim HWS As SizeF = e.Graphics.MeasureString(HW, txtFont)
                            Dim Al As String = "Left"
                            Dim HL As Integer = 0
                            Dim HR As Integer = 0
                            If dgv.Columns(H).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft Then Al = "Left"
                            If dgv.Columns(H).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then Al = "Center"
                            If dgv.Columns(H).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then Al = "Right"
                            HL = X1
                            HR = X1 + dgv.Columns(H).Width
                            If dgv.Columns(H).Name = Fld Then
                                ' DRaw stays False for any field without a mapping below, so
                                ' checking such a node reserves the slot but prints nothing.
                                Dim TtlTxt As String = "0.00"
                                Dim DRaw As Boolean = False
                                ' Totals are taken as already-formatted text from labels on the
                                ' source form, not summed here, so they match what that form
                                ' displays.
                                If Fld = "Qty" Then
                                    TtlTxt = frm.lblQty.Text
                                    DRaw = True
                                    ' Return vouchers show their directional quantity total
                                    ' instead: outgoing quantity for purchase returns and incoming
                                    ' quantity for sales returns.
                                    If frm.ParentVoucher = "PurchaseReturn" Then
                                        TtlTxt = frm.lblQtyOut.Text
                                        DRaw = True
                                    End If
                                    If frm.ParentVoucher = "SalesReturn" Then
                                        TtlTxt = frm.lblQtyIn.Text
                                        DRaw = True
                                    End If
                                End If
                                If Fld = "Free" Then
                                    TtlTxt = frm.lblFree.Text
                                    DRaw = True
                                End If
                                If Fld = "GrossAmt" Then
                                    TtlTxt = frm.lblGrossAmt.Text
                                    DRaw = True
                                End If
                                If Fld = "DisAmt" Then
                                    TtlTxt = frm.lblItemDiscount.Text
                                    DRaw = True
                                End If
                                If Fld = "Amount" Then
                                    TtlTxt = frm.lblAmount.Text
                                    DRaw = True
                                End If
                                If Fld = "TaxableAmt" Then
                                    TtlTxt = frm.lblTaxableAmt.Text
                                    DRaw = True
                                End If
                                If Fld = "NonTaxable" Then
                                    TtlTxt = frm.lblNonTaxAmt.Text
                                    DRaw = True
                                End If
                                If Fld = "TaxAmt" Then
                                    TtlTxt = frm.lblTaxAmt.Text
                                    DRaw = True
                                End If
                                If Fld = "NetAmt" Then
                                    TtlTxt = frm.lblNetAmt.Text
                                    DRaw = True
                                End If
                                ' Totals use the same header alignment rules as the item values,
                                ' so each total sits under its column.
                                If Al = "Right" Then
                                    HWS = e.Graphics.MeasureString(TtlTxt, txtFont)
                                    TPoint = New Point(HR - HWS.Width, Y)
                                    If DRaw = True Then e.Graphics.DrawString(TtlTxt, txtFont, Brushes.Black, TPoint)
                                ElseIf Al = "Center" Then
                                    Dim r As RectangleF = New RectangleF(HL, Y, HR - HL, txtFont.Height)
                                    Dim sf As StringFormat = New StringFormat()
                                    sf.Alignment = StringAlignment.Center
                                    sf.LineAlignment = StringAlignment.Center
                                    If DRaw = True Then e.Graphics.DrawString(TtlTxt, txtFont, Brushes.Black, r, sf)
                                    sf.Dispose()
                                Else
                                    TPoint = New Point(HL, Y)
                                    If DRaw = True Then e.Graphics.DrawString(TtlTxt, txtFont, Brushes.Black, TPoint)
                                End If
                            End If

                            X1 = X1 + dgv.Columns(H).Width

                        End If
                    Next

                End If
            End If
        Next
        ' Moves below the totals line and closes the table with a bottom rule.
        Y = Y + txtFont.Height + LineSpace
        If chkPreprint.Checked = False Then
            e.Graphics.DrawLine(ps, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)
        End If 'Bottom
        ' Redraws the vertical column rules, now from the top of the item band down past the
        ' totals, using the same edge walk as the page-break path.
        X1 = e.MarginBounds.Left
        For Z As Integer = 0 To dgv.ColumnCount - 1
            For Each No As DataGridViewColumn In dgv.Columns
                If Z = No.DisplayIndex Then H = No.Name
            Next
            If dgv.Columns(H).Visible = True Then
                Dim PreColX As Integer = 0
                Dim X As Integer = 0
                If e.MarginBounds.Right >= X1 Then
                    If X = X1 Then PreColX = -1 Else PreColX = 0
                    If chkPreprint.Checked = False Then e.Graphics.DrawLine(ps, X1, PageStartY, X1, Y)
                    X1 = X1 + dgv.Columns(H).Width
                End If
            End If
        Next
        X1 = e.MarginBounds.Left + e.MarginBounds.Width
        If chkPreprint.Checked = False Then e.Graphics.DrawLine(ps, X1, PageStartY, X1, Y)
        If chkPreprint.Checked = False Then e.Graphics.DrawLine(ps, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y) 'Bottom
        If rdoFix.Checked = True Then
        Else
            ' In flowing mode, an extra rule is drawn at the top margin plus header height plus
            ' footer height, measured from the top of the page rather than from the last row.
            Dim PageH As Integer = (Convert.ToInt32(txtMarginT.Text) + Convert.ToInt32(txtHeaderHeight.Text) + Convert.ToInt32(txtFooterHeight.Text))
            If chkPreprint.Checked = False Then e.Graphics.DrawLine(ps, e.MarginBounds.Left, PageH, e.MarginBounds.Right, PageH)
        End If
        ' The item font is released before the footer pass, which creates and disposes its own
        ' fonts in the same variable.
        txtFont.Dispose()
        ' Footer pass, mirroring the header pass: labels with TabIndex 4 and picture boxes, each
        ' printed only if its node under "Footer" is checked, at their panel positions.
        For Each ctl As Control In Me.pl.Controls
            If TypeOf (ctl) Is Label Then
                If ctl.TabIndex = 4 Then
                    Dim PrtHead As Boolean
                    For Each No As TreeNode In tv.Nodes.Item("Footer").Nodes
                        If ctl.Name = No.Name Then PrtHead = No.Checked
                    Next
                    If PrtHead Then
                        TPoint = New Point(ctl.Location.X, ctl.Location.Y)
                        txtFont = New Font(ctl.Font.Name, ctl.Font.Size, FontStyle.Regular)
                        If ctl.Font.Bold = True Then txtFont.Dispose() : txtFont = New Font(ctl.Font.Name, ctl.Font.Size, FontStyle.Bold)
                        e.Graphics.DrawString(ctl.Text, txtFont, ItemBrush, TPoint)
                        txtFont.Dispose()
                    End If
                End If
            End If
            If TypeOf (ctl) Is PictureBox Then
                Dim PrtLogo As Boolean
                For Each No As TreeNode In tv.Nodes.Item("Footer").Nodes
                    If ctl.Name = No.Name Then PrtLogo = No.Checked
                Next
                If PrtLogo Then
                    ' The footer logo and the two QR picture boxes print their background image
                    ' stretched to the control's size, and print nothing when no image is set.
                    If ctl.Name = "FooterLogo" Then
                        If Not FooterLogo.BackgroundImage Is Nothing Then e.Graphics.DrawImage(FooterLogo.BackgroundImage, FooterLogo.Location.X, FooterLogo.Location.Y, FooterLogo.Width, FooterLogo.Height)
                    ElseIf ctl.Name = "QRCode" Or ctl.Name = "QRPay" Then
                        If Not ctl.BackgroundImage Is Nothing Then e.Graphics.DrawImage(ctl.BackgroundImage, ctl.Location.X, ctl.Location.Y, ctl.Width, ctl.Height)
                    ElseIf ctl.Name = "Box5" Or ctl.Name = "Box6" Or ctl.Name = "Box7" Or ctl.Name = "Box14" Or ctl.Name = "Box15" Then
                        e.Graphics.DrawRectangle(System.Drawing.Pens.DarkSlateGray, ctl.Location.X, ctl.Location.Y, ctl.Width, ctl.Height)
                    End If
                End If
            End If
        Next
        ' Normal end of the last page: the shared pen and brush are disposed here, matching the
        ' early page-break exit.
        ps.Dispose()
        ItemBrush.Dispose()

    End Sub
End Class
