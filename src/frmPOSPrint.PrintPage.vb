' Renders a sales document onto one printed page in three bands, driven by layout settings on this
' form and data on the calling form frm. The header band copies checked labels and pictures from
' pl at their designer positions, then walks dgv's columns in DisplayIndex order to lay out column
' titles. The item band prints one text row per grid row of frm.grd, and the totals band prints
' values from frm's total labels. The footer band re-anchors footer controls below the last drawn
' line. The running vertical cursor Y, the row counter LineCount and the line tally Lines are
' class-level fields that this handler reads and advances.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports BarcodeLib
Imports Newtonsoft.Json
Imports QRCoder
Partial Public Class frmPOSPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrintPage handler that draws everything in a single pass. It never sets e.HasMorePages,
    ''' which defaults to False, so every item row goes onto this one page however long it gets. Any
    ''' exception, such as non-numeric text in a size box or a missing column name, stops drawing at
    ''' that point and is shown in a message box; whatever was already drawn stays on the page.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' These flags are declared once for the whole method and are only written when a matching
        ' tree node is found, so each keeps the last value it was given.
        Dim bool As Boolean
        Dim boolImage As Boolean
        Dim boolFooter As Boolean
        Dim boolFooterImage As Boolean

        Try
            Dim p As New Pen(Brushes.Black)
            Dim LeftSpacing As Integer = 5
            Const TopSpacing As Integer = 5
            Dim Bm As SolidBrush = New SolidBrush(Color.Black)
            ' Header pass, which uses only the controls of pl. A label or picture is drawn at its
            ' own Location, so what appears on screen in pl matches the page's header position.
            For Each ctl As Control In pl.Controls
                If TypeOf ctl Is Label Then
                    ' A TabIndex of 0 marks a label as belonging to the header; footer labels use
                    ' 4 and are handled in the last loop.
                    If ctl.TabIndex = 0 Then
                        ' The node whose Name equals the control's Name decides, through its check
                        ' box, whether the control is printed.
                        For Each nd As TreeNode In tv.Nodes("Header").Nodes
                            If ctl.Name = nd.Name Then
                                bool = nd.Checked
                            End If
                        Next

                        If bool = True Then
                            Dim loc = ctl.Location
                            Dim pt = New Point(loc.X, loc.Y)
                            ' Only the font name, size and boldness are carried over; italic or
                            ' underline set on the label are not reproduced on paper.
                            Dim fn As New Font(ctl.Font.Name, ctl.Font.Size, FontStyle.Regular)
                            If ctl.Font.Bold = True Then
                                fn.Dispose()
                                fn = New Font(ctl.Font.Name, ctl.Font.Size, FontStyle.Bold)
                            End If
                            e.Graphics.DrawString(ctl.Text, fn, Bm, pt)
                            fn.Dispose()
                        End If
                    End If
                End If
                ' Pictures follow the same rule, but only the ones named CompanyLogo, Box1 and
                ' Box2 draw anything. The boxes are drawn as outlines of the control's bounds, not
                ' as images.
                If TypeOf ctl Is PictureBox Then
                    For Each nd As TreeNode In tv.Nodes("Header").Nodes
                        If ctl.Name = nd.Name Then
                            boolImage = nd.Checked
                        End If
                    Next

                    If boolImage = True Then
                        ' The logo is scaled into the control's width and height, so the printed
                        ' size follows the control, not the image.
                        If ctl.Name = "CompanyLogo" Then
                            If CompanyLogo.BackgroundImage IsNot Nothing Then
                                e.Graphics.DrawImage(CompanyLogo.BackgroundImage, CompanyLogo.Location.X, CompanyLogo.Location.Y, CompanyLogo.Width, CompanyLogo.Height)
                            End If
                        ElseIf ctl.Name = "Box1" Or ctl.Name = "Box2" Then
                            e.Graphics.DrawRectangle(Pens.DarkSlateGray, ctl.Location.X, ctl.Location.Y, ctl.Width, ctl.Height)
                        End If
                    End If
                End If
            Next
            ' The item table starts 5 pixels below the header height typed by the user. For
            ' example, a header height of 120 puts the top rule at Y = 125 and the column titles
            ' at 130.
            Y = Convert.ToInt32(txtHeaderHeight.Text) + TopSpacing
            e.Graphics.DrawLine(p, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)
            ' This is kept as the upper end of the optional vertical column lines drawn after the
            ' totals.
            Dim firstTopColumn As Integer = Y
            Y = Y + LeftSpacing
            Dim xColumn As Integer = e.MarginBounds.Left
            Dim ox As Integer = e.MarginBounds.Left
            ' The text is converted implicitly to a Single, so a non-numeric size raises an error
            ' here. The same font df is used for titles, rows and totals.
            Dim fs As Single = txtItemSize.Text
            Dim df As New Font(cboItemFont.Text, fs, FontStyle.Regular)
            Dim CellValue As String = ""
            ' The outer index runs over display positions, and the inner loop finds the column at
            ' that position. Columns are therefore printed in the order the user arranged them in
            ' dgv, not their collection order.
            For j = 0 To dgv.Columns.Count - 1
                For Each col As DataGridViewColumn In dgv.Columns
                    If j = col.DisplayIndex Then
                        CellValue = col.Name
                    End If
                Next
                ' Hidden columns take no space, because xColumn only advances for visible ones.
                If dgv.Columns(CellValue).Visible = True Then
                    Dim Txt As String = dgv.Columns(CellValue).HeaderText
                    Dim StringSize As SizeF = e.Graphics.MeasureString(Txt, df)
                    Dim Alignment As String = "Left"
                    Dim Width1 As Integer = 0
                    Dim width2 As Integer = 0

                    ' The header cell's alignment picks one of three placements. Any alignment
                    ' other than MiddleLeft, MiddleCenter or MiddleRight falls back to left.
                    If dgv.Columns(CellValue).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft Then
                        Alignment = "Left"
                    End If
                    If dgv.Columns(CellValue).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                        Alignment = "Center"
                    End If
                    If dgv.Columns(CellValue).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then
                        Alignment = "Right"
                    End If

                    ' Width1 and width2 are the left and right pixel edges of this column's slot,
                    ' measured from the left margin by adding up the widths of earlier visible
                    ' columns. Example: with a margin of 50 and widths of 40 and 120, the second
                    ' column spans 90 to 210.
                    Width1 = xColumn
                    width2 = xColumn + dgv.Columns(CellValue).Width

                    ' A title is drawn only if it would fit before the right margin when started
                    ' at the column's left edge. The column's width is still added, so later
                    ' columns keep their positions.
                    If e.MarginBounds.Right >= xColumn + StringSize.Width Then
                        If Alignment = "Right" Then
                            StringSize = e.Graphics.MeasureString(Txt, df)
                            ' For right alignment, the measured text width is subtracted from the
                            ' right edge, and the Single result is narrowed to whole pixels by the
                            ' Point constructor.
                            Dim pt As New Point(width2 - StringSize.Width, Y)
                            e.Graphics.DrawString(Txt, df, Brushes.Black, pt)
                        ElseIf Alignment = "Center" Then
                            ' Centring uses a rectangle one font-height tall spanning the slot,
                            ' with both axes centred.
                            Dim rect As New RectangleF(Width1, Y, width2 - Width1, df.Height)
                            Dim stringFomat As New StringFormat
                            stringFomat.Alignment = StringAlignment.Center
                            stringFomat.LineAlignment = StringAlignment.Center
                            e.Graphics.DrawString(Txt, df, Brushes.Black, rect, stringFomat)
                            stringFomat.Dispose()
                        Else
                            Dim pt As New Point(Width1, Y)
                            e.Graphics.DrawString(Txt, df, Brushes.Black, pt)
                        End If
                    End If
                    xColumn = xColumn + dgv.Columns(CellValue).Width
                End If
            Next
            ' The cursor moves past the title line. If the double-height option is ticked, one
            ' more line is added, leaving room for titles that wrap or take two rows.
            Y = Y + df.Height + LeftSpacing
            If chkDoubleHeaderHeight.Checked = True Then
                Y = Y + df.Height + LeftSpacing
            End If
            ' A further 5-pixel gap comes before the rule under the titles. For example, with Y =
            ' 130 and a font height of 15, the rule lands at 155 without doubling and at 175 with
            ' it.
            Y = Y + LeftSpacing
            e.Graphics.DrawLine(p, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)
            Dim firstBottomColumn As Integer = Y
            Y = Y + LeftSpacing
            ' LineCount is a field that this loop increments before reading the row, so rows 1
            ' through Rows - 2 are printed and row 0 and the last row are skipped. For example,
            ' with Rows = 5 and LineCount starting at 0, rows 1, 2 and 3 print. The loop does not
            ' reset the counter, so it resumes from whatever value the field already holds.
            Do While LineCount < frm.grd.Rows - 2
                ' Lines counts printed text lines, including the extra description lines added
                ' below.
                Lines = Lines + 1
                LineCount = LineCount + 1
                ' Each row restarts at the left margin and repeats the same display-order column
                ' walk as the titles, so values line up under their headings.
                xColumn = e.MarginBounds.Left
                For l = 0 To dgv.ColumnCount - 1
                    For Each col As DataGridViewColumn In dgv.Columns
                        If l = col.DisplayIndex Then
                            CellValue = col.Name
                        End If
                    Next
                    If dgv.Columns(CellValue).Visible = True Then
                        Dim Alignment As String = "Left"
                        Dim Width1 As Integer = 0
                        Dim width2 As Integer = 0

                        If dgv.Columns(CellValue).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft Then
                            Alignment = "Left"
                        End If
                        If dgv.Columns(CellValue).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                            Alignment = "Center"
                        End If
                        If dgv.Columns(CellValue).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then
                            Alignment = "Right"
                        End If

                        Width1 = xColumn
                        width2 = xColumn + dgv.Columns(CellValue).Width
                        ' The centring rectangle and format are built once per column at the row's
                        ' current Y, and they are shared by whichever single value branch below
                        ' matches the column's name.
                        Dim rect As New RectangleF(Width1, Y, width2 - Width1, df.Height)
                        Dim stringFomat As New StringFormat
                        stringFomat.Alignment = StringAlignment.Center
                        stringFomat.LineAlignment = StringAlignment.Center
                        Dim CellValue1 As String
                        ' The serial number comes from the loop counter, not the grid. It gets a
                        ' leading space and at least two digits: row 7 prints " 07" and row 123
                        ' prints " 123".
                        If dgv.Columns(CellValue).Name = "SlNo" Then
                            Dim pt As New Point(Width1, Y)
                            e.Graphics.DrawString(" " & LineCount.ToString("00"), df, Brushes.Black, pt)
                        End If
                        ' Each known column Name maps to one column index on frm's grid. A visible
                        ' column whose name matches none of these branches leaves an empty slot of
                        ' its width.
                        If dgv.Columns(CellValue).Name = "ItemCode" Then
                            CellValue1 = frm.grd.Cell(LineCount, frm.ICo).Text
                            ' Val returns 0 for a non-numeric width, which turns the code into an
                            ' empty string. Padding first and then cutting gives exactly that many
                            ' characters. For example, a width of 6 turns "AB12" into "AB12  " and
                            ' "ABCDEFGH" into "ABCDEF".
                            Dim iCodeChars As Integer = Val(txtItemWidth.Text)
                            CellValue1 = CellValue1.PadRight(iCodeChars, " ")
                            CellValue1 = CellValue1.Substring(0, iCodeChars)
                            If Alignment = "Right" Then
                                Dim stringSize1 As New SizeF
                                stringSize1 = e.Graphics.MeasureString(CellValue1, df)
                                Dim pt As New Point(width2 - stringSize1.Width, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, rect, stringFomat)
                            Else
                                Dim pt As New Point(Width1, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            End If
                        End If
                        ' The item name is cut to the same txtItemWidth character count that is
                        ' used for the code column.
                        If dgv.Columns(CellValue).Name = "ItemName" Then
                            CellValue1 = frm.grd.Cell(LineCount, frm.INa).Text
                            Dim iDisChars As Integer = Val(txtItemWidth.Text)
                            CellValue1 = CellValue1.PadRight(iDisChars, " ")
                            CellValue1 = CellValue1.Substring(0, iDisChars)
                            If Alignment = "Right" Then
                                Dim stringSize1 As New SizeF
                                stringSize1 = e.Graphics.MeasureString(CellValue1, df)
                                Dim pt As New Point(width2 - stringSize1.Width, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, rect, stringFomat)
                            Else
                                Dim pt As New Point(Width1, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            End If
                            ' With this option ticked, a non-blank description is printed on its
                            ' own line under the name, in the same column and alignment.
                            If chkDescriptionASLine2.Checked = True Then
                                CellValue1 = ""
                                ' The description column is only read when the calling form is one
                                ' of these three, matched by form Name; for any other caller the
                                ' text stays empty and nothing extra prints.
                                If frm.Name = frmSales.Name Or frm.Name = frmPOS.Name Or frm.Name = frmBatchPOS.Name Then
                                    CellValue1 = frm.grd.Cell(LineCount, frm.Des).Text
                                End If
                                If CellValue1.Trim <> "" Then
                                    ' Y is moved down before the remaining columns of this row are
                                    ' drawn. Columns that come after ItemName in display order
                                    ' therefore print on the description line, and the row's final
                                    ' step adds another line beneath it.
                                    Y = Y + df.Height + LeftSpacing
                                    Lines = Lines + 1
                                    If Alignment = "Right" Then
                                        Dim stringSize1 As New SizeF
                                        stringSize1 = e.Graphics.MeasureString(CellValue1, df)
                                        Dim pt As New Point(width2 - stringSize1.Width, Y)
                                        e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                                    ElseIf Alignment = "Center" Then
                                        Dim rect1 As New RectangleF(Width1, Y, width2 - Width1, df.Height)
                                        e.Graphics.DrawString(CellValue1, df, Brushes.Black, rect1, stringFomat)
                                    Else
                                        Dim pt As New Point(Width1, Y)
                                        e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                                    End If
                                End If
                            Else
                                ' Without a description line, this option still reserves a blank
                                ' second line for every row.
                                If chkItemLine2.Checked Then Y = Y + df.Height + LeftSpacing
                            End If
                        End If
                        ' Numeric cells are read with Val, which stops at the first character it
                        ' cannot parse, so "1,200" reads as 1 and blank text reads as 0. The value
                        ' is then rounded to the quantity precision, for example 3.456 with
                        ' GQtyRound = 2 becomes 3.46, and formatted with FixQFormat.
                        If dgv.Columns(CellValue).Name = "Qty" Then
                            Dim value As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.Qty).Text), GQtyRound)
                            CellValue1 = value.ToString(FixQFormat)
                            If Alignment = "Right" Then
                                Dim stringSize1 As New SizeF
                                stringSize1 = e.Graphics.MeasureString(CellValue1, df)
                                Dim pt As New Point(width2 - stringSize1.Width, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, rect, stringFomat)
                            Else
                                Dim pt As New Point(Width1, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            End If
                        End If
                        ' Free quantity uses the same quantity rounding and format as Qty.
                        If dgv.Columns(CellValue).Name = "Free" Then
                            Dim value As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.Free).Text), GQtyRound)
                            CellValue1 = value.ToString(FixQFormat)
                            If Alignment = "Right" Then
                                Dim stringSize1 As New SizeF
                                stringSize1 = e.Graphics.MeasureString(CellValue1, df)
                                Dim pt As New Point(width2 - stringSize1.Width, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, rect, stringFomat)
                            Else
                                Dim pt As New Point(Width1, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            End If
                        End If
                        ' Rate and MRP use the price precision GPriceRound and the format
                        ' FixPFormat, rather than the currency settings.
                        If dgv.Columns(CellValue).Name = "Rate" Then
                            Dim value As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.Rat).Text), GPriceRound)
                            CellValue1 = value.ToString(FixPFormat)
                            If Alignment = "Right" Then
                                Dim stringSize1 As New SizeF
                                stringSize1 = e.Graphics.MeasureString(CellValue1, df)
                                Dim pt As New Point(width2 - stringSize1.Width, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, rect, stringFomat)
                            Else
                                Dim pt As New Point(Width1, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            End If
                        End If
                        If dgv.Columns(CellValue).Name = "MRP" Then
                            Dim value As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.MRP).Text), GPriceRound)
                            CellValue1 = value.ToString(FixPFormat)
                            If Alignment = "Right" Then
                                Dim stringSize1 As New SizeF
                                stringSize1 = e.Graphics.MeasureString(CellValue1, df)
                                Dim pt As New Point(width2 - stringSize1.Width, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, rect, stringFomat)
                            Else
                                Dim pt As New Point(Width1, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            End If
                        End If
                        ' Money columns round to GCurrencyRound and format with FixCFormat, so
                        ' their decimals match the currency setting.
                        If dgv.Columns(CellValue).Name = "GrossAmt" Then
                            Dim value As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.groAmt).Text), GCurrencyRound)
                            CellValue1 = value.ToString(FixCFormat)
                            If Alignment = "Right" Then
                                Dim stringSize1 As New SizeF
                                stringSize1 = e.Graphics.MeasureString(CellValue1, df)
                                Dim pt As New Point(width2 - stringSize1.Width, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, rect, stringFomat)
                            Else
                                Dim pt As New Point(Width1, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            End If
                        End If
                        ' The discount percentage is rounded to the currency precision but printed
                        ' with default formatting, so trailing zeros are dropped: 5.50 prints as
                        ' "5.5".
                        If dgv.Columns(CellValue).Name = "DisPer" Then
                            Dim value As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.DisPer).Text), GCurrencyRound)
                            ' DisAmt below is handled the same way, rounded to currency precision
                            ' with default formatting and no fixed decimal count.
                            CellValue1 = value.ToString()
                            If Alignment = "Right" Then
                                Dim stringSize1 As New SizeF
                                stringSize1 = e.Graphics.MeasureString(CellValue1, df)
                                Dim pt As New Point(width2 - stringSize1.Width, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, rect, stringFomat)
                            Else
                                Dim pt As New Point(Width1, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            End If
                        End If
                        If dgv.Columns(CellValue).Name = "DisAmt" Then
                            Dim value As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.DisAmt).Text), GCurrencyRound)
                            CellValue1 = value.ToString()
                            If Alignment = "Right" Then
                                Dim stringSize1 As New SizeF
                                stringSize1 = e.Graphics.MeasureString(CellValue1, df)
                                Dim pt As New Point(width2 - stringSize1.Width, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, rect, stringFomat)
                            Else
                                Dim pt As New Point(Width1, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            End If
                        End If
                        If dgv.Columns(CellValue).Name = "Amount" Then
                            Dim value As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.Amt).Text), GCurrencyRound)
                            CellValue1 = value.ToString(FixCFormat)
                            If Alignment = "Right" Then
                                Dim stringSize1 As New SizeF
                                stringSize1 = e.Graphics.MeasureString(CellValue1, df)
                                Dim pt As New Point(width2 - stringSize1.Width, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, rect, stringFomat)
                            Else
                                Dim pt As New Point(Width1, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            End If
                        End If
                        If dgv.Columns(CellValue).Name = "TaxableAmt" Then
                            Dim value As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.txbl).Text), GCurrencyRound)
                            CellValue1 = value.ToString(FixCFormat)
                            If Alignment = "Right" Then
                                Dim stringSize1 As New SizeF
                                stringSize1 = e.Graphics.MeasureString(CellValue1, df)
                                Dim pt As New Point(width2 - stringSize1.Width, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, rect, stringFomat)
                            Else
                                Dim pt As New Point(Width1, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            End If
                        End If
                        If dgv.Columns(CellValue).Name = "NonTaxable" Then
                            Dim value As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.Ntxbl).Text), GCurrencyRound)
                            CellValue1 = value.ToString(FixCFormat)
                            If Alignment = "Right" Then
                                Dim stringSize1 As New SizeF
                                stringSize1 = e.Graphics.MeasureString(CellValue1, df)
                                Dim pt As New Point(width2 - stringSize1.Width, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, rect, stringFomat)
                            Else
                                Dim pt As New Point(Width1, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            End If
                        End If
                        ' The tax percentage is printed exactly as the grid shows it, without
                        ' parsing or rounding.
                        If dgv.Columns(CellValue).Name = "TaxPer" Then
                            CellValue1 = frm.grd.Cell(LineCount, frm.TPer).Text
                            If Alignment = "Right" Then
                                Dim stringSize1 As New SizeF
                                stringSize1 = e.Graphics.MeasureString(CellValue1, df)
                                Dim pt As New Point(width2 - stringSize1.Width, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, rect, stringFomat)
                            Else
                                Dim pt As New Point(Width1, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            End If
                        End If
                        If dgv.Columns(CellValue).Name = "TaxAmt" Then
                            Dim value As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.TaxAmt).Text), GCurrencyRound)
                            CellValue1 = value.ToString(FixCFormat)
                            If Alignment = "Right" Then
                                Dim stringSize1 As New SizeF
                                stringSize1 = e.Graphics.MeasureString(CellValue1, df)
                                Dim pt As New Point(width2 - stringSize1.Width, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, rect, stringFomat)
                            Else
                                Dim pt As New Point(Width1, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            End If
                        End If
                        If dgv.Columns(CellValue).Name = "NetAmt" Then
                            Dim value As Double = Math.Round(Val(frm.grd.Cell(LineCount, frm.NetAmt).Text), GCurrencyRound)
                            CellValue1 = value.ToString(FixCFormat)
                            If Alignment = "Right" Then
                                Dim stringSize1 As New SizeF
                                stringSize1 = e.Graphics.MeasureString(CellValue1, df)
                                Dim pt As New Point(width2 - stringSize1.Width, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            ElseIf Alignment = "Center" Then
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, rect, stringFomat)
                            Else
                                Dim pt As New Point(Width1, Y)
                                e.Graphics.DrawString(CellValue1, df, Brushes.Black, pt)
                            End If
                        End If
                        ' The per-column StringFormat is released here, after whichever value
                        ' branch matched has used it.
                        stringFomat.Dispose()
                        xColumn = xColumn + dgv.Columns(CellValue).Width
                    End If
                Next
                ' Each row advances by one font height plus 5 pixels. With a font height of 15,
                ' rows start 20 pixels apart.
                Y = Y + df.Height + LeftSpacing
            Loop
            ' This rule closes the item band. The totals line is drawn 5 pixels below it.
            e.Graphics.DrawLine(p, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)
            Y = Y + LeftSpacing
            ' Each checked node under Summation asks for a total under one column. All totals
            ' share a single line, because Y is not advanced between nodes.
            Dim SummColumnNames As TreeNodeCollection = tv.Nodes("Summation").Nodes
            For Each nd As TreeNode In SummColumnNames
                If nd.Checked Then
                    ' The column name is the node name with its first five characters removed. A
                    ' node name shorter than five characters raises an error that ends the page in
                    ' the Catch block.
                    Dim colName = nd.Name.Substring(5)
                    ' A name with no matching column gives Nothing here, which also ends in the
                    ' Catch block. A hidden column prints no total.
                    If dgv.Columns(colName).Visible = True Then
                        Dim Width3 As Double = 0.0
                        ' The full display-order walk is repeated only to find the x range of the
                        ' one column whose name matches colName; the other columns just add their
                        ' widths.
                        xColumn = e.MarginBounds.Left
                        For l = 0 To dgv.ColumnCount - 1
                            For Each col As DataGridViewColumn In dgv.Columns
                                If l = col.DisplayIndex Then
                                    CellValue = col.Name
                                End If
                            Next
                            If dgv.Columns(CellValue).Visible = True Then
                                Dim Txt As String = dgv.Columns(CellValue).HeaderText
                                Dim StringSize As SizeF = e.Graphics.MeasureString(Txt, df)
                                Dim Alignment As String = "Left"
                                Dim Width1 As Integer = 0
                                Dim width2 As Integer = 0

                                If dgv.Columns(CellValue).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft Then
                                    Alignment = "Left"
                                End If
                                If dgv.Columns(CellValue).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                                    Alignment = "Center"
                                End If
                                If dgv.Columns(CellValue).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then
                                    Alignment = "Right"
                                End If

                                Width1 = xColumn
                                width2 = xColumn + dgv.Columns(CellValue).Width
                                If dgv.Columns(CellValue).Name = colName Then
                                    ' Totals are copied as text from the calling form's labels, so
                                    ' their formatting is whatever those labels show. A column
                                    ' with no label mapping here, such as Rate, prints the literal
                                    ' "0.00".
                                    Dim formatedValue As String = "0.00"
                                    If colName = "Qty" Then
                                        formatedValue = frm.lblQty.Text
                                    End If
                                    If colName = "Free" Then
                                        formatedValue = frm.lblFree.Text
                                    End If
                                    If colName = "GrossAmt" Then
                                        formatedValue = frm.lblGrossAmt.Text
                                    End If
                                    If colName = "DisAmt" Then
                                        formatedValue = frm.lblItemDiscount.Text
                                    End If
                                    If colName = "Amount" Then
                                        formatedValue = frm.lblAmount.Text
                                    End If
                                    If colName = "TaxableAmt" Then
                                        formatedValue = frm.lblTaxableAmt.Text
                                    End If
                                    If colName = "NonTaxable" Then
                                        formatedValue = frm.lblNonTaxAmt.Text
                                    End If
                                    If colName = "TaxAmt" Then
                                        formatedValue = frm.lblTaxAmt.Text
                                    End If
                                    If colName = "NetAmt" Then
                                        formatedValue = frm.lblNetAmt.Text
                                    End If
                                    ' Totals use the same three alignment rules as the item
                                    ' values, taken from the column's header cell.
                                    If Alignment = "Right" Then
                                        StringSize = e.Graphics.MeasureString(formatedValue, df)
                                        Dim pt As New Point(width2 - StringSize.Width, Y)
                                        e.Graphics.DrawString(formatedValue, df, Brushes.Black, pt)
                                    ElseIf Alignment = "Center" Then
                                        Dim rect As New RectangleF(Width1, Y, width2 - Width1, df.Height)
                                        Dim stringFomat As New StringFormat
                                        stringFomat.Alignment = StringAlignment.Center
                                        stringFomat.LineAlignment = StringAlignment.Center
                                        e.Graphics.DrawString(formatedValue, df, Brushes.Black, rect, stringFomat)
                                        stringFomat.Dispose()
                                    Else
                                        Dim pt As New Point(Width1, Y)
                                        e.Graphics.DrawString(formatedValue, df, Brushes.Black, pt)
                                    End If
                                End If
                                xColumn = xColumn + dgv.Columns(CellValue).Width
                            End If

                        Next
                    End If
                End If
            Next
            ' The cursor moves past the totals line to the closing rule. Y at this rule is where
            ' the footer band is anchored.
            Y = Y + df.Height + LeftSpacing
            e.Graphics.DrawLine(p, e.MarginBounds.Left, Y, e.MarginBounds.Right, Y)
            Dim LastHLine As Integer = Y

            ' The vertical lines run from the top rule to the closing rule at the left edge of
            ' each visible column that starts inside the right margin. No line is drawn at the
            ' right edge of the last column.
            If chkVerticalLine.Checked = True Then
                xColumn = e.MarginBounds.Left
                For l = 0 To dgv.ColumnCount - 1
                    For Each col As DataGridViewColumn In dgv.Columns
                        If l = col.DisplayIndex Then
                            CellValue = col.Name
                        End If
                    Next


                    If dgv.Columns(CellValue).Visible = True Then
                        Dim Width2 As Integer = 0
                        Dim ToWidth As Integer = 0
                        ' Unlike the titles, a column that starts past the right margin does not
                        ' advance xColumn.
                        If e.MarginBounds.Right >= xColumn Then
                            Width2 = xColumn
                            ToWidth = xColumn
                            e.Graphics.DrawLine(p, Width2, firstTopColumn, ToWidth, Y)
                            xColumn = xColumn + dgv.Columns(CellValue).Width
                        End If
                    End If
                Next
            End If
            ' The footer height is parsed from text, and a non-numeric value raises an error
            ' before any footer is drawn.
            Dim FHeight As Integer = Convert.ToInt32(txtFooterHeight.Text)
            ' bottomRect is the header height plus 100 plus the footer height. After the footer
            ' height is subtracted below, the reference point is header height plus 100.
            Dim bottomRect = Convert.ToInt32(txtHeaderHeight.Text) + 100 + Convert.ToInt32(txtFooterHeight.Text)

            For Each ctl As Control In pl.Controls
                If TypeOf ctl Is Label Then
                    ' A TabIndex of 4 marks a label as belonging to the footer. It is printed only
                    ' if its matching node under Footer is checked.
                    If ctl.TabIndex = 4 Then
                        For Each nd As TreeNode In tv.Nodes("Footer").Nodes
                            If ctl.Name = nd.Name Then
                                boolFooter = nd.Checked
                            End If
                        Next
                        If boolFooter = True Then
                            Dim loc = ctl.Location
                            Dim EachYPos = loc.Y
                            ' A footer label keeps its vertical distance from the reference point,
                            ' now measured from the closing rule. Example: with a header of 120, a
                            ' footer of 80 and the label at Y = 250, fix is 220, so the label
                            ' prints 30 pixels below the rule.
                            Dim fix = (bottomRect - FHeight)
                            Dim mVariableYPos = EachYPos - fix
                            Dim pt = New Point(loc.X, Y + mVariableYPos)
                            Dim fn As New Font(ctl.Font.Name, ctl.Font.Size, FontStyle.Regular)
                            If ctl.Font.Bold = True Then
                                fn.Dispose()
                                fn = New Font(ctl.Font.Name, ctl.Font.Size, FontStyle.Bold)
                            End If
                            e.Graphics.DrawString(ctl.Text, fn, Bm, pt)
                            fn.Dispose()
                        End If
                    End If
                End If
                If TypeOf ctl Is PictureBox Then
                    For Each nd As TreeNode In tv.Nodes("Footer").Nodes
                        If ctl.Name = nd.Name Then
                            boolFooterImage = nd.Checked
                        End If
                    Next

                    If boolFooterImage = True Then
                        ' The QR image is drawn at the control's size. It is skipped when no image
                        ' has been set.
                        If ctl.Name = "QRCode" Then
                            If ctl.BackgroundImage IsNot Nothing Then
                                Dim EachYPos = ctl.Location.Y
                                ' Pictures and boxes use a different reference from labels: pl's
                                ' height minus the footer height. Example: with pl 400 pixels
                                ' high, a footer of 80 and a box at Y = 330, fix is 320, so it
                                ' prints 10 pixels below the closing rule.
                                Dim fix = (pl.Height - FHeight)
                                Dim mVariableYPos = EachYPos - fix
                                Dim pt = New Point(ctl.Location.X, Y + mVariableYPos)
                                e.Graphics.DrawImage(ctl.BackgroundImage, ctl.Location.X, Y + mVariableYPos, ctl.Width, ctl.Height)
                            End If
                        End If
                        ' Box3 and Box4 are outlines in the footer, re-anchored the same way as
                        ' the QR image.
                        If ctl.Name = "Box3" Or ctl.Name = "Box4" Then
                            Dim EachYPos = ctl.Location.Y
                            Dim fix = (pl.Height - FHeight)
                            Dim mVariableYPos = EachYPos - fix
                            Dim pt = New Point(ctl.Location.X, Y + mVariableYPos)
                            e.Graphics.DrawRectangle(Pens.DarkSlateGray, ctl.Location.X, Y + mVariableYPos, ctl.Width, ctl.Height)
                        End If
                    End If
                End If
            Next
            ' The pen, brush and item font are released only when this point is reached; the early
            ' exit through Catch skips these calls.
            p.Dispose()
            Bm.Dispose()
            df.Dispose()
        Catch ex As Exception
            ' Errors are reported to the user rather than passed up to the print system, so
            ' printing continues with whatever this page already holds.
            MsgBox(ex.Message)
        End Try
    End Sub


End Class
