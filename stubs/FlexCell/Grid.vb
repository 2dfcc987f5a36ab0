' Stand-in for the FlexCell grid control (FlexCell.Grid), written from the program's calls (not
' from the maker's library). A painted grid: row 0 is the fixed header, column 0 the row-number
' column. One in-place editor at a time (a TextBox, the column's combo or a DateTimePicker); keys
' typed in it reach the grid's KeyDown, KeyPress and KeyUp as keys typed on the grid do.
Imports System.Text.RegularExpressions

Namespace FlexCell

    Partial Public Class Grid
        Inherits UserControl

        Public Class CellChangeEventArgs
            Inherits EventArgs
            Public ReadOnly Row As Integer, Col As Integer

            Friend Sub New(row As Integer, col As Integer)
                Me.Row = row
                Me.Col = col
            End Sub
        End Class

        ' Index is the combo's column.
        Public Class ComboClickEventArgs
            Inherits EventArgs
            Public ReadOnly Index As Integer

            Friend Sub New(index As Integer)
                Me.Index = index
            End Sub
        End Class

        ' Raised when a cell's text changes, typed or set from code.
        Public Event CellChange(Sender As Object, e As CellChangeEventArgs)
        ' Raised when an item of a combo column is chosen.
        Public Event ComboClick(Sender As Object, e As ComboClickEventArgs)

        Private ReadOnly mRows As New List(Of GridRow)
        Private ReadOnly mCols As New List(Of GridColumn)
        ' Merged ranges: Left/Top the first column/row, Right/Bottom one past the last.
        Friend ReadOnly Merges As New List(Of Rectangle)
        Private aRow As Integer = 1, aCol As Integer = 1
        Private topRow As Integer = 1, leftCol As Integer = 1
        ' Where each column and row starts on screen, -1 when hidden or scrolled off.
        Private xs() As Integer, ys() As Integer
        Private ReadOnly vs As New VScrollBar With {.Dock = DockStyle.Right, .Minimum = 1}
        Private ReadOnly hs As New HScrollBar With {.Dock = DockStyle.Bottom}
        ' The editors are children only while shown: a container hands its focus to the child it
        ' last had, hidden or not (Mono), so a removed editor leaves the focus to the grid.
        Private ReadOnly txt As New TextBox
        Private ReadOnly dtp As New DateTimePicker With {.Format = DateTimePickerFormat.Short}
        Private editor As Control
        Private mSource As Object

        Public Sub New()
            BackColor = Color.White
            ForeColor = Color.Black
            DoubleBuffered = True
            Controls.AddRange({vs, hs})
            HookEditor(txt)
            HookEditor(dtp)
            AddHandler vs.Scroll, AddressOf Scrolled
            AddHandler hs.Scroll, AddressOf Scrolled
            Cols = 6
            Rows = 10
        End Sub

        Public Property BackColorBkg As Color = SystemColors.AppWorkspace
        ' Every other row's colour; Transparent for none.
        Public Property BackColor2 As Color = Color.Transparent
        Public Property BackColorFixed As Color = SystemColors.Control
        Public Property BackColorFixedSel As Color = SystemColors.ControlDark
        Public Property GridColor As Color = Color.Silver
        ' The active cell's frame.
        Public Property CellBorderColor As Color = Color.Black
        Public Shadows Property DefaultFont As Font = Control.DefaultFont
        Public Property DefaultRowHeight As Short = 20
        Public Property DisplayRowArrow As Boolean
        Public Property DisplayRowNumber As Boolean
        Public Shadows Property BorderStyle As BorderStyleEnum = BorderStyleEnum.FixedSingle
        Public Property SelectionMode As SelectionModeEnum
        Public Property HideGridLines As Boolean
        ' Set by the designers and kept only: check boxes are drawn by ControlPaint, one cell is
        ' selected at a time, empty cells show nothing, date cells use the short date.
        Public Property CellBorderColorFixed As Color
        Public Property CheckedImage As Bitmap
        Public Property UncheckedImage As Bitmap
        Public Property MultiSelect As Boolean
        Public Property NullText As String
        Public Property DateFormat As DateFormatEnum
        ' Columns 1 to FrozenCols stay in view when scrolling sideways.
        Public Property FrozenCols As Integer
        Public ReadOnly Property PageSetup As New GridPageSetup
        Public ReadOnly Property ReportTitles As New List(Of ReportTitle)

        Public Property Rows As Integer
            Get
                Return mRows.Count
            End Get
            Set(value As Integer)
                If value <= aRow Then EndEdit(False)
                If value < mRows.Count Then mRows.RemoveRange(value, mRows.Count - value)
                Do While mRows.Count < value
                    mRows.Add(New GridRow(Me, mCols.Count))
                Loop
                Merges.RemoveAll(Function(m) m.Bottom > value)
                Changed()
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return mCols.Count
            End Get
            Set(value As Integer)
                If value <= aCol Then EndEdit(False)
                If value < mCols.Count Then
                    mCols.RemoveRange(value, mCols.Count - value)
                    For Each r In mRows
                        r.Cells.RemoveRange(value, r.Cells.Count - value)
                    Next
                End If
                Do While mCols.Count < value
                    mCols.Add(New GridColumn(Me, If(mCols.Count = 0, 40, 80)))
                    For Each r In mRows
                        r.Cells.Add(New GridCell(r))
                    Next
                Loop
                Merges.RemoveAll(Function(m) m.Right > value)
                Changed()
            End Set
        End Property

        ' The getters below repaint the grid, since what is changed through them shows.
        Public Function Cell(row As Integer, col As Integer) As GridCell
            Invalidate()
            Return mRows(row).Cells(col)
        End Function

        Public Function Column(col As Integer) As GridColumn
            Invalidate()
            Return mCols(col)
        End Function

        Public Function Row(index As Integer) As GridRow
            Invalidate()
            Return mRows(index)
        End Function

        Public Function Range(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As GridRange
            Return New GridRange(Me, Rectangle.FromLTRB(col1, row1, col2 + 1, row2 + 1))
        End Function

        Public Function ComboBox(col As Integer) As GridComboBox
            With mCols(col)
                If .Combo Is Nothing Then
                    .Combo = New GridComboBox
                    HookEditor(.Combo)
                    AddHandler .Combo.DropDownClosed, AddressOf ComboClosed
                End If
                Return .Combo
            End With
        End Function

        Public ReadOnly Property ActiveCell As GridCell
            Get
                Return mRows(aRow).Cells(aCol)
            End Get
        End Property

        ' A bound table fills the grid: its captions in row 0, its nth field in column n.
        Public Property DataSource As Object
            Get
                Return mSource
            End Get
            Set(value As Object)
                mSource = value
                Dim t = TryCast(value, DataTable)
                If t Is Nothing Then Return
                Rows = 1
                Cols = 1
                Cols = t.Columns.Count + 1
                Rows = t.Rows.Count + 1
                For Each c In mCols
                    FillColumn(c)
                Next
            End Set
        End Property

        ' A bound column's caption and values, in the column's FormatString if it has one.
        Friend Sub FillColumn(col As GridColumn)
            Dim t = TryCast(mSource, DataTable), c = mCols.IndexOf(col)
            If t Is Nothing OrElse c < 1 OrElse c > t.Columns.Count Then Return
            mRows(0).Cells(c).mText = t.Columns(c - 1).Caption
            For r As Integer = 1 To Math.Min(t.Rows.Count, mRows.Count - 1)
                Dim v = t.Rows(r - 1)(c - 1)
                mRows(r).Cells(c).mText = If(col.FormatString <> "" AndAlso TypeOf v Is IFormattable, DirectCast(v, IFormattable).ToString(col.FormatString, Nothing), v.ToString())
            Next
            Invalidate()
        End Sub

        Friend Function RowIndex(row As GridRow) As Integer
            Return mRows.IndexOf(row)
        End Function

        Friend Function EditedText(c As GridCell) As String
            If editor IsNot Nothing AndAlso editor IsNot dtp AndAlso c Is ActiveCell Then Return editor.Text
            Return c.mText
        End Function

        Friend Sub SetText(c As GridCell, value As String)
            If EditedText(c) = value Then Return
            c.mText = value
            If editor IsNot Nothing AndAlso editor IsNot dtp AndAlso c Is ActiveCell Then
                editor.Text = value
                txt.Select(txt.TextLength, 0)
            End If
            Invalidate()
            RaiseEvent CellChange(Me, New CellChangeEventArgs(c.Row, c.Col))
        End Sub

        Friend Sub DeleteRow(row As GridRow)
            EndEdit(False)
            mRows.Remove(row)
            Changed()
        End Sub

        ' After the shape changes the active cell stays inside, on a data row and column where there is one.
        Private Sub Changed()
            aRow = Math.Max(Math.Min(aRow, mRows.Count - 1), Math.Min(1, mRows.Count - 1))
            aCol = Math.Max(Math.Min(aCol, mCols.Count - 1), Math.Min(1, mCols.Count - 1))
            Invalidate()
        End Sub

        Friend Sub SetActive(row As Integer, col As Integer, Optional withFocus As Boolean = False)
            EndEdit()
            aRow = row
            aCol = col
            EnsureVisible()
            Invalidate()
            If withFocus Then Focus()
        End Sub

        Private Function RowH(r As Integer) As Integer
            Return mRows(r).Height
        End Function

        Private Function ColW(c As Integer) As Integer
            Return If(mCols(c).Visible, mCols(c).Width, 0)
        End Function

        Private Shared Function Total(first As Integer, last As Integer, size As Func(Of Integer, Integer)) As Integer
            Dim sum As Integer
            For i As Integer = first To last
                sum += size(i)
            Next
            Return sum
        End Function

        ' Start of each column or row laid side by side; -1 where the size is 0.
        Private Shared Function Positions(count As Integer, size As Func(Of Integer, Integer)) As Integer()
            Dim p(count - 1) As Integer, at As Integer
            For i As Integer = 0 To count - 1
                Dim s = size(i)
                p(i) = If(s > 0, at, -1)
                at += s
            Next
            Return p
        End Function

        Private Sub DoLayout()
            xs = Positions(mCols.Count, Function(c) If(c > FrozenCols AndAlso c < leftCol, 0, ColW(c)))
            ys = Positions(mRows.Count, Function(r) If(r > 0 AndAlso r < topRow, 0, RowH(r)))
        End Sub

        ' The area drawn for a cell, widened over a merged range; empty when not shown, or when the
        ' range is drawn from an earlier cell of it.
        Private Function CellArea(r As Integer, c As Integer, px() As Integer, py() As Integer) As Rectangle
            If px(c) < 0 OrElse py(r) < 0 Then Return Rectangle.Empty
            Dim b As New Rectangle(px(c), py(r), ColW(c), RowH(r))
            For Each m In Merges
                If Not m.Contains(c, r) Then Continue For
                For rr As Integer = m.Top To m.Bottom - 1
                    For cc As Integer = m.Left To m.Right - 1
                        If px(cc) < 0 OrElse py(rr) < 0 Then Continue For
                        If rr < r OrElse (rr = r AndAlso cc < c) Then Return Rectangle.Empty
                        b = Rectangle.Union(b, New Rectangle(px(cc), py(rr), ColW(cc), RowH(rr)))
                    Next
                Next
                Exit For
            Next
            Return b
        End Function

        Private Sub EnsureVisible()
            If aRow > 0 Then
                Dim room = ClientSize.Height - RowH(0) - If(hs.Visible, hs.Height, 0)
                topRow = Math.Min(topRow, aRow)
                If Total(topRow, aRow, AddressOf RowH) > room Then
                    topRow = aRow
                    Do While topRow > 1 AndAlso Total(topRow - 1, aRow, AddressOf RowH) <= room
                        topRow -= 1
                    Loop
                End If
            End If
            If aCol > FrozenCols Then
                leftCol = Math.Min(leftCol, aCol)
                Dim room = ClientSize.Width - If(vs.Visible, vs.Width, 0) - Total(0, FrozenCols, AddressOf ColW)
                Do While leftCol < aCol AndAlso Total(leftCol, aCol, AddressOf ColW) > room
                    leftCol += 1
                Loop
            End If
        End Sub

        Private Sub UpdateScroll()
            Dim fit = Math.Max(1, (ClientSize.Height - RowH(0) - hs.Height) \ Math.Max(1, CInt(DefaultRowHeight)))
            Dim n = mRows.Count - 1
            vs.Visible = n > fit
            vs.LargeChange = fit
            vs.Maximum = Math.Max(1, n)
            topRow = Math.Max(1, Math.Min(topRow, n - fit + 1))
            vs.Value = topRow
            hs.Visible = Total(0, mCols.Count - 1, AddressOf ColW) > ClientSize.Width - vs.Width
            hs.Maximum = Math.Max(0, mCols.Count - 1)
            leftCol = If(hs.Visible, Math.Max(FrozenCols + 1, Math.Min(leftCol, mCols.Count - 1)), FrozenCols + 1)
            hs.Value = Math.Min(leftCol, hs.Maximum)
        End Sub

        Private Sub Scrolled(sender As Object, e As ScrollEventArgs)
            EndEdit()
            If sender Is vs Then topRow = e.NewValue Else leftCol = Math.Max(e.NewValue, FrozenCols + 1)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            EndEdit()
            topRow = Math.Max(1, topRow - Math.Sign(e.Delta) * 3)
            Invalidate()
            MyBase.OnMouseWheel(e)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            Invalidate()
            MyBase.OnResize(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            UpdateScroll()
            DoLayout()
            e.Graphics.Clear(BackColorBkg)
            For r As Integer = 0 To mRows.Count - 1
                If ys(r) < 0 Then Continue For
                If ys(r) > ClientSize.Height Then Exit For
                For c As Integer = 0 To mCols.Count - 1
                    If xs(c) > ClientSize.Width Then Exit For
                    Dim b = CellArea(r, c, xs, ys)
                    If Not b.IsEmpty Then PaintCell(e.Graphics, r, c, b, True)
                Next
            Next
            If BorderStyle <> BorderStyleEnum.None Then ControlPaint.DrawBorder(e.Graphics, ClientRectangle, Color.Gray, ButtonBorderStyle.Solid)
        End Sub

        ' One cell on screen or on a printed page (no selection there, grid lines as PageSetup says).
        Private Sub PaintCell(g As Graphics, r As Integer, c As Integer, b As Rectangle, screen As Boolean)
            Dim m = Merges.Find(Function(x) x.Contains(c, r))
            Dim cl = If(m.IsEmpty, mRows(r).Cells(c), mRows(m.Top).Cells(m.Left)), col = mCols(c)
            Dim selected = screen AndAlso r = aRow AndAlso SelectionMode = SelectionModeEnum.ByRow AndAlso c > 0
            Dim back = BackColor
            If r = 0 OrElse c = 0 Then
                back = If(screen AndAlso r = aRow, BackColorFixedSel, BackColorFixed)
            ElseIf selected Then
                back = SystemColors.Highlight
            ElseIf r Mod 2 = 0 AndAlso BackColor2.A > 0 Then
                back = BackColor2
            End If
            Using br As New SolidBrush(back)
                g.FillRectangle(br, b)
            End Using
            Dim text = cl.mText
            If c = 0 AndAlso r > 0 Then
                If DisplayRowNumber Then text = r.ToString()
                If screen AndAlso DisplayRowArrow AndAlso r = aRow Then text = ChrW(&H25BA)
            End If
            If r > 0 AndAlso col.CellType = CellTypeEnum.CheckBox Then
                ControlPaint.DrawCheckBox(g, New Rectangle(b.X + (b.Width - 13) \ 2, b.Y + (b.Height - 13) \ 2, 13, 13), If(text = "1", ButtonState.Checked, ButtonState.Normal))
                text = ""
            End If
            Dim f = If(cl.Font, DefaultFont)
            Dim style = f.Style Or If(cl.FontBold, FontStyle.Bold, 0) Or If(cl.FontItalic, FontStyle.Italic, 0)
            Dim font = If(style = f.Style, f, New Font(f, style))
            Dim al = If(r = 0 OrElse c = 0, AlignmentEnum.CenterCenter, Align(cl, col))
            Dim fore = If(Not cl.ForeColor.IsEmpty, cl.ForeColor, If(selected, SystemColors.HighlightText, ForeColor))
            Using sf As New StringFormat(StringFormatFlags.NoWrap) With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter, .Alignment = Horizontal(al, text)},
                  br As New SolidBrush(fore)
                g.DrawString(text, font, br, New RectangleF(b.X + 2, b.Y, b.Width - 4, b.Height), sf)
            End Using
            If font IsNot f Then font.Dispose()
            If If(screen, Not HideGridLines, PageSetup.PrintGridLines) Then
                Using p As New Pen(GridColor)
                    g.DrawRectangle(p, b)
                End Using
            End If
            If screen AndAlso r = aRow AndAlso c = aCol AndAlso Not selected Then
                Using p As New Pen(CellBorderColor, 2)
                    g.DrawRectangle(p, b.X + 1, b.Y + 1, b.Width - 2, b.Height - 2)
                End Using
            End If
        End Sub

        Private Shared Function Align(cl As GridCell, col As GridColumn) As AlignmentEnum
            Return If(cl.Alignment >= 0, cl.Alignment, col.Alignment)
        End Function

        ' 10 and up right, 5 and up centred, below that "general": numbers right, text left.
        Private Shared Function Horizontal(a As AlignmentEnum, text As String) As StringAlignment
            If a >= 10 Then Return StringAlignment.Far
            If a >= 5 Then Return StringAlignment.Center
            Return If(IsNumeric(text), StringAlignment.Far, StringAlignment.Near)
        End Function

        Private Function HitTest(p As Point, ByRef r As Integer, ByRef c As Integer) As Boolean
            DoLayout()
            r = Array.FindLastIndex(ys, Function(y) y >= 0 AndAlso y <= p.Y)
            c = Array.FindLastIndex(xs, Function(x) x >= 0 AndAlso x <= p.X)
            Return r >= 0 AndAlso c >= 0 AndAlso p.Y < ys(r) + RowH(r) AndAlso p.X < xs(c) + ColW(c)
        End Function

        ' A click makes the cell active; a second click on it, or one on a combo, check box or date
        ' cell, starts editing. A click on the row-number column keeps the active column.
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Focus()
            Dim r, c As Integer
            If HitTest(e.Location, r, c) AndAlso r > 0 Then
                If c = 0 Then c = aCol
                Dim again = r = aRow AndAlso c = aCol
                SetActive(r, c)
                If e.Button = MouseButtons.Left AndAlso c > 0 AndAlso (again OrElse mCols(c).CellType <> CellTypeEnum.TextBox) Then BeginEdit()
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Enter, Keys.Tab, Keys.Up, Keys.Down, Keys.Left, Keys.Right
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Private Sub HookEditor(ed As Control)
            AddHandler ed.PreviewKeyDown, Sub(s, e) e.IsInputKey = True
            AddHandler ed.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler ed.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler ed.KeyUp, Sub(s, e) OnKeyUp(e)
            ' Focus leaving for elsewhere on the form ends the edit; leaving for the editor's own drop-down
            ' (a window of its own) does not.
            AddHandler ed.Leave, Sub(s, e) BeginInvoke(New Action(Sub() If editor Is s AndAlso Not ed.ContainsFocus AndAlso FindForm().ContainsFocus Then EndEdit()))
        End Sub

        ' The form's handler sees the key first. Then Enter and Tab end the edit and move to the next
        ' shown column (unless the handler moved the active cell), arrows move, Escape drops the edit.
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse mRows.Count < 2 Then Return
            Dim r = aRow, c = aCol
            Select Case e.KeyCode
                Case Keys.Enter, Keys.Tab
                    EndEdit()
                    If aRow = r AndAlso aCol = c Then MoveNext()
                Case Keys.Escape
                    If editor Is Nothing Then Return
                    EndEdit(False)
                Case Keys.Up, Keys.Down
                    If editor IsNot Nothing AndAlso editor IsNot txt Then Return
                    SetActive(Math.Max(1, Math.Min(mRows.Count - 1, r + If(e.KeyCode = Keys.Up, -1, 1))), c)
                Case Keys.Left, Keys.Right
                    Dim n = NextCol(c, If(e.KeyCode = Keys.Left, -1, 1))
                    If editor IsNot Nothing OrElse n < 0 Then Return
                    SetActive(r, n)
                Case Keys.F2
                    BeginEdit()
                Case Else
                    Return
            End Select
            e.SuppressKeyPress = True
        End Sub

        ' A character typed on the grid starts editing with it; in the editor, Mask and MaxLength hold.
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) OrElse mRows.Count < 2 Then Return
            If editor Is Nothing Then
                If Accepts(e.KeyChar) Then BeginEdit(e.KeyChar)
                e.Handled = True
            ElseIf editor Is txt Then
                e.Handled = Not Accepts(txt.Text.Remove(txt.SelectionStart, txt.SelectionLength).Insert(txt.SelectionStart, e.KeyChar))
            End If
        End Sub

        Private Function Accepts(text As String) As Boolean
            Dim col = mCols(aCol)
            If col.MaxLength > 0 AndAlso text.Length > col.MaxLength Then Return False
            If col.Mask = MaskEnum.None OrElse col.CellType <> CellTypeEnum.TextBox Then Return True
            If col.Mask = MaskEnum.Numeric Then Return text.All(AddressOf Char.IsDigit)
            Return Regex.IsMatch(text, If(col.Mask = MaskEnum.PositiveFloat, "^", "^-?") & "\d*" & If(col.DecimalLength > 0, "(\.\d{0," & col.DecimalLength & "})?", "") & "$")
        End Function

        Private Sub MoveNext()
            Dim n = NextCol(aCol, 1)
            If n > 0 Then
                SetActive(aRow, n)
            ElseIf aRow < mRows.Count - 1 Then
                SetActive(aRow + 1, Math.Max(1, NextCol(0, 1)))
            End If
        End Sub

        ' The next shown column in that direction, or -1.
        Private Function NextCol(c As Integer, stepBy As Integer) As Integer
            Do
                c += stepBy
                If c < 1 OrElse c >= mCols.Count Then Return -1
            Loop Until ColW(c) > 0
            Return c
        End Function

        Private Sub BeginEdit(Optional first As String = Nothing)
            If aRow < 1 OrElse aCol < 1 OrElse Not Enabled Then Return
            Dim cl = ActiveCell, col = mCols(aCol)
            If col.Locked OrElse cl.Locked Then Return
            Select Case col.CellType
                Case CellTypeEnum.CheckBox
                    If first Is Nothing OrElse first = " " Then cl.Text = If(cl.Text = "1", "0", "1")
                    Return
                Case CellTypeEnum.ComboBox
                    editor = ComboBox(aCol)
                Case CellTypeEnum.Calendar, CellTypeEnum.DateTimePicker
                    editor = dtp
                    dtp.Value = If(IsDate(cl.mText), CDate(cl.mText), Today)
                Case Else
                    editor = txt
            End Select
            If editor IsNot dtp Then editor.Text = If(first, cl.mText)
            DoLayout()
            editor.Bounds = CellArea(aRow, aCol, xs, ys)
            editor.Font = If(cl.Font, DefaultFont)
            Controls.Add(editor)
            editor.BringToFront()
            If ContainsFocus Then editor.Focus()
            If editor Is txt Then txt.Select(txt.TextLength, 0)
            If TypeOf editor Is GridComboBox Then DirectCast(editor, GridComboBox).Select(editor.Text.Length, 0)
        End Sub

        ' Puts the edited value in the cell. A combo takes the item whose text was typed (or the first
        ' that starts with it) and then raises ComboClick.
        Private Sub EndEdit(Optional commit As Boolean = True)
            If editor Is Nothing Then Return
            Dim ed = editor, cl = ActiveCell, value = ed.Text
            Dim cb = TryCast(ed, GridComboBox)
            If ed Is dtp Then value = dtp.Value.ToShortDateString()
            If cb IsNot Nothing AndAlso commit Then
                Dim i = cb.FindStringExact(value)
                If i < 0 AndAlso value <> "" Then i = cb.FindString(value)
                cb.SelectedIndex = i
                If i >= 0 Then value = cb.GetItemText(i)
            End If
            editor = Nothing
            Dim hadFocus = ed.ContainsFocus
            Controls.Remove(ed)
            If hadFocus Then Focus()
            If Not commit OrElse value = cl.mText Then Return
            cl.Text = value
            If cb IsNot Nothing AndAlso cb.SelectedIndex >= 0 Then RaiseEvent ComboClick(Me, New ComboClickEventArgs(aCol))
        End Sub

        ' A pick from the open list ends the edit at once.
        Private Sub ComboClosed(sender As Object, e As EventArgs)
            If editor Is sender AndAlso DirectCast(sender, GridComboBox).SelectedIndex >= 0 Then
                BeginInvoke(New Action(Sub() If editor Is sender Then EndEdit()))
            End If
        End Sub

    End Class

End Namespace
