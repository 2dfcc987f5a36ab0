Option Explicit On
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports FlexCell

''' <summary>
''' Report window built around one FlexCell grid named grd, a progress bar pb and a status label
''' lblStatus. A caller creates the form and then calls one of the public loaders. Each loader sets
''' the title, writes column headers into row 0 and data into rows 1 onward, and adds a bold totals
''' row below the data. The toolbar handlers print or export whatever is in the grid. The
''' double-click handler uses Report and VchType, which SetWindow fills, to open the matching
''' voucher form.
''' </summary>
Public Class frmReports
    ''' <summary>
    ''' Shared database helper for every loader. ExcuteSelectQuery returns a DataSet, and only its
    ''' Tables(0) is read. GetDataTable returns a single table. GetParentVoucher maps the stored
    ''' voucher type to the parent voucher name that the drill-down forms expect.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' Picks which entry form a double-click opens ("Sales", "Purchase", "Return" or "Order"). It
    ''' stays empty until SetWindow runs, and with an empty value no branch of the double-click
    ''' handler matches, so nothing opens.
    ''' </summary>
    Dim Report As String = ""
    ''' <summary>
    ''' Voucher type passed to GetParentVoucher and to each drill-down form's LoadWindow; set only
    ''' through SetWindow.
    ''' </summary>
    Dim VchType As String
    ''' <summary>
    ''' Result of the latest GetParentVoucher lookup. It is overwritten on every double-click before
    ''' anything reads it, so it carries no state between clicks.
    ''' </summary>
    Dim ParentVoucher As String
    ''' <summary>
    ''' Escape closes the report. A form-level KeyDown sees keys pressed inside the focused grid
    ''' only when the form's KeyPreview property is on.
    ''' </summary>
    Private Sub frmReports_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then : Me.Close() : End If
    End Sub
    ''' <summary>
    ''' Nothing is prepared on load; the grid stays as the designer left it until a caller invokes
    ''' one of the public loaders.
    ''' </summary>
    Private Sub frmReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    ''' <summary>
    ''' Shows any query's result in the grid. Column captions become headers, Decimal and Double
    ''' values are formatted, and every Decimal or Double column gets a bold total. clmnWidth is a
    ''' comma-separated list of grid column numbers to widen, for example "1,3". Any failure,
    ''' including a bad query, is shown in a message box instead of being raised to the caller.
    ''' </summary>
    Public Sub LoadWindow(ByVal Query As String, ByVal rptTitle As String, Optional ByVal clmnWidth As String = "", Optional ByVal clmnSum As String = "")
        Try
            Me.Text = rptTitle
            Dim ds As New DataSet
            ' The query text is passed straight through; a database error here jumps to the Catch
            ' at the bottom.
            ds = obj.ExcuteSelectQuery(Query, False)
            Dim i, j, Counter, Rows As Integer
            ' Starting at 2 guarantees grid column i + 1 exists before it is written, because Cols
            ' grows by one per dataset column. With 4 result columns Cols ends at 6: data sits in
            ' columns 1 to 4, column 0 is left alone and column 5 stays empty.
            grd.Cols = 2
            For i = 0 To ds.Tables(0).Columns.Count - 1
                ' Dataset column i goes to grid column i + 1, since grid column 0 is not used for
                ' data.
                grd.Cell(0, i + 1).Text = ds.Tables(0).Columns(i).Caption

                ' The caption is measured in a bold version of the grid font, and the column is
                ' widened to the text width plus 10. A column 60 wide whose caption measures 70
                ' becomes 80. Columns are only ever widened here, so a wider width already on the
                ' grid is kept.
                Dim objGraphics As Graphics = Me.CreateGraphics()
                Dim objFont As Font = New Font(grd.Font.Name, grd.Font.Size, FontStyle.Bold)
                Dim strText As SizeF = objGraphics.MeasureString(ds.Tables(0).Columns(i).Caption, objFont)
                If grd.Column(i + 1).Width < strText.Width + 10 Then
                    grd.Column(i + 1).Width = strText.Width + 10
                End If

                ' The type is compared by its full name as a string. DateTime columns get a
                ' day-month-year display format on the grid column itself.
                If ds.Tables(0).Columns(i).DataType.ToString = "System.DateTime" Then
                    grd.Column(i + 1).FormatString = "dd-MMM-yyyy"
                    ' Columns named exactly "Time" or "Time1" replace that format with hour,
                    ' minute and AM/PM.
                    If ds.Tables(0).Columns(i).ColumnName = "Time" Or ds.Tables(0).Columns(i).ColumnName = "Time1" Then
                        grd.Column(i + 1).FormatString = "hh:mm tt"
                    End If
                End If
                ' Growing Cols inside the loop keeps the next iteration's column i + 2 in range.
                grd.Cols = grd.Cols + 1

            Next
            ' Locking every used column makes the grid read-only, so double-clicks reach the
            ' drill-down handler instead of starting an edit.
            For c = 1 To grd.Cols - 1
                grd.Column(c).Locked = True
            Next

            ' An empty clmnWidth skips the override and keeps the caption-based widths.
            If clmnWidth <> "" Then
                Dim intClmnWidth() As String
                Dim clmn, intClmn, i2 As Integer
                intClmnWidth = clmnWidth.Split(",")
                For i2 = 0 To intClmnWidth.Length - 1
                    ' Each piece is converted to Integer implicitly. A non-numeric piece such as
                    ' "a" fails the conversion and ends the whole load in the Catch, after headers
                    ' are already drawn.
                    clmn = intClmnWidth(i2)
                    grd.Column(clmn).Width = 200
                Next
            End If
            ' The row count drives the progress bar range, the grid size and the status text.
            Rows = ds.Tables(0).Rows.Count
            pb.Visible = True : lblStatus.Visible = True : pb.Maximum = Rows
            ' Resetting to 2 first discards rows left from an earlier load. Then one row is added
            ' per record, so row 0 holds headers, rows 1 to Rows hold data and one blank row
            ' follows.
            grd.Rows = 2
            grd.Rows = grd.Rows + Rows
            Counter = 0
            ' Record i is written to grid row i + 1, matching the header offset.
            For i = 0 To ds.Tables(0).Rows.Count - 1
                For j = 0 To ds.Tables(0).Columns.Count - 1
                    ' A database null leaves the cell blank and adds nothing to the column total
                    ' computed later.
                    If IsDBNull(ds.Tables(0).Rows(i).Item(j)) Then : Else
                        If ds.Tables(0).Columns(j).DataType.ToString = "System.DateTime" Then
                            ' Cell text is written as day-month-year even when the column format
                            ' was switched to the time pattern above; the column format and the
                            ' cell text are set independently.
                            grd.Cell(i + 1, j + 1).Text = Convert.ToDateTime(ds.Tables(0).Rows(i).Item(j)).ToString("dd-MMM-yyyy")
                        ElseIf ds.Tables(0).Columns(j).DataType.ToString = "System.Decimal" Then
                            ' Decimal values go through Double and the shared format string
                            ' FixCFormat, then get alignment value 14, which the totals row
                            ' reuses.
                            grd.Cell(i + 1, j + 1).Text = Convert.ToDouble(ds.Tables(0).Rows(i).Item(j)).ToString(FixCFormat)
                            grd.Cell(i + 1, j + 1).Alignment = 14
                        ElseIf ds.Tables(0).Columns(j).DataType.ToString = "System.Double" Then
                            ' Double values are shown with exactly two decimals, for example 3.456
                            ' as "3.46".
                            grd.Cell(i + 1, j + 1).Text = Convert.ToDouble(ds.Tables(0).Rows(i).Item(j)).ToString("0.00")
                            grd.Cell(i + 1, j + 1).Alignment = 14
                        Else
                            ' Any other type is shown with its default ToString text.
                            grd.Cell(i + 1, j + 1).Text = ds.Tables(0).Rows(i).Item(j).ToString
                        End If
                    End If
                Next
                ' Status text counts from 1, so after the last of 250 records it reads "Records :
                ' 250/250".
                lblStatus.Text = "Records : " & (i + 1).ToString & "/" & Rows.ToString
                ' pb.Value reaches pb.Maximum exactly on the last record, because both come from
                ' the same row count.
                pb.Value = pb.Value + 1 : Counter = Counter + 1
                ' Message processing runs once per 100 records, for example after records 100 and
                ' 200 of 250. The progress bar and label repaint during long loads without paying
                ' for DoEvents on every row.
                If Counter = 100 Then : Application.DoEvents() : Counter = 0 : End If
            Next
            ' After the For loop i equals the record count, and even an empty result leaves i at
            ' 0. Two increments give Rows + 2. With 5 records: data in rows 1 to 5, row 6 blank,
            ' totals in row 7.
            pb.Visible = False : i = i + 1 : i = i + 1
            ' Adding two rows makes totals row Rows + 2 exist and leaves one more blank row after
            ' it. With 5 records the grid grows from 7 to 9 rows.
            grd.Rows = grd.Rows + 2
            For j = 0 To ds.Tables(0).Columns.Count - 1
                ' Only Decimal and Double columns get a total; text and date columns leave the
                ' totals row blank.
                If ds.Tables(0).Columns(j).DataType.ToString = "System.Decimal" Or ds.Tables(0).Columns(j).DataType.ToString = "System.Double" Then
                    ' The running sum is kept in the total cell's own text. Each pass reads it
                    ' with Val, adds the record's value and writes the result back.
                    For K = 0 To ds.Tables(0).Rows.Count - 1
                        If IsDBNull(ds.Tables(0).Rows(K).Item(j)) Then
                            ' A null adds zero, but writing it still turns a blank cell into "0",
                            ' so the sum starts from a number.
                            grd.Cell(i, j + 1).Text = Val(grd.Cell(i, j + 1).Text) + 0
                        Else
                            ' Val reads the stored value, so the sum uses the raw number rather
                            ' than the formatted cell text. Values 1.5 and 2.25 give 3.75.
                            grd.Cell(i, j + 1).Text = Val(grd.Cell(i, j + 1).Text) + Val(ds.Tables(0).Rows(K).Item(j))
                        End If
                    Next
                    grd.Cell(i, j + 1).FontBold = True
                    ' The finished sum is rounded to two decimals, for example 10.005 to "10.01"
                    ' or "10.00" depending on binary rounding.
                    grd.Cell(i, j + 1).Text = Math.Round(Val(grd.Cell(i, j + 1).Text), 2).ToString("0.00")
                    If ds.Tables(0).Columns(j).DataType.ToString = "System.Decimal" Then
                        ' Decimal totals are then reformatted with FixCFormat to match the data
                        ' cells above them.
                        grd.Cell(i, j + 1).Text = Val(grd.Cell(i, j + 1).Text).ToString(FixCFormat)
                    End If
                    grd.Cell(i, j + 1).Alignment = 14
                    ' Border indexes 4 and 8 are set to 1 on each total cell, framing the totals
                    ' row.
                    grd.Cell(i, j + 1).Border(4) = 1
                    grd.Cell(i, j + 1).Border(8) = 1
                End If
            Next
        Catch ex As Exception
            ' Hides the progress widgets so a failed load does not leave them on screen, then
            ' shows only the exception message. The grid keeps whatever was written before the
            ' failure.
            pb.Visible = False : lblStatus.Visible = False : MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as LoadWindow, with two differences. DateTime columns always keep the
    ''' day-month-year format, with no special case for time columns. Each total cell is also made
    ''' active with SetFocus.
    ''' </summary>
    Public Sub LoadStock(ByVal Query As String, ByVal rptTitle As String, Optional ByVal clmnWidth As String = "", Optional ByVal clmnSum As String = "")
        Try
            Me.Text = rptTitle
            Dim ds As New DataSet
            ' Errors from the query are reported by the Catch below rather than raised.
            ds = obj.ExcuteSelectQuery(Query, False)
            Dim i, j, Counter, Rows As Integer
            ' Starts at 2 so column i + 1 is always in range inside the header loop.
            grd.Cols = 2
            For i = 0 To ds.Tables(0).Columns.Count - 1
                grd.Cell(0, i + 1).Text = ds.Tables(0).Columns(i).Caption

                Dim objGraphics As Graphics = Me.CreateGraphics()
                Dim objFont As Font = New Font(grd.Font.Name, grd.Font.Size, FontStyle.Bold)
                ' Caption width in bold plus 10 is the minimum width; narrower columns are
                ' widened, wider ones kept.
                Dim strText As SizeF = objGraphics.MeasureString(ds.Tables(0).Columns(i).Caption, objFont)
                If grd.Column(i + 1).Width < strText.Width + 10 Then
                    grd.Column(i + 1).Width = strText.Width + 10
                End If

                ' Unlike LoadWindow there is no time-only pattern here, so every DateTime column
                ' shows day-month-year.
                If ds.Tables(0).Columns(i).DataType.ToString = "System.DateTime" Then
                    grd.Column(i + 1).FormatString = "dd-MMM-yyyy"
                End If
                grd.Cols = grd.Cols + 1

            Next
            ' Locks the used columns so the grid cannot be edited in place.
            For c = 1 To grd.Cols - 1
                grd.Column(c).Locked = True
            Next

            If clmnWidth <> "" Then
                Dim intClmnWidth() As String
                Dim clmn, intClmn, i2 As Integer
                ' Comma-separated grid column numbers such as "2,4", each forced to width 200. A
                ' non-numeric piece stops the load in the Catch.
                intClmnWidth = clmnWidth.Split(",")
                For i2 = 0 To intClmnWidth.Length - 1
                    clmn = intClmnWidth(i2)
                    grd.Column(clmn).Width = 200
                Next
            End If
            Rows = ds.Tables(0).Rows.Count
            pb.Visible = True : lblStatus.Visible = True : pb.Maximum = Rows
            ' Rows are reset to 2 before sizing, so data from a previous load does not remain
            ' below the new records.
            grd.Rows = 2
            grd.Rows = grd.Rows + Rows
            Counter = 0
            For i = 0 To ds.Tables(0).Rows.Count - 1
                For j = 0 To ds.Tables(0).Columns.Count - 1
                    ' Nulls leave the cell empty and are counted as zero in the totals pass.
                    If IsDBNull(ds.Tables(0).Rows(i).Item(j)) Then : Else
                        If ds.Tables(0).Columns(j).DataType.ToString = "System.DateTime" Then
                            grd.Cell(i + 1, j + 1).Text = Convert.ToDateTime(ds.Tables(0).Rows(i).Item(j)).ToString("dd-MMM-yyyy")
                        ElseIf ds.Tables(0).Columns(j).DataType.ToString = "System.Decimal" Then
                            grd.Cell(i + 1, j + 1).Text = Convert.ToDouble(ds.Tables(0).Rows(i).Item(j)).ToString(FixCFormat)
                            grd.Cell(i + 1, j + 1).Alignment = 14
                        ElseIf ds.Tables(0).Columns(j).DataType.ToString = "System.Double" Then
                            grd.Cell(i + 1, j + 1).Text = Convert.ToDouble(ds.Tables(0).Rows(i).Item(j)).ToString("0.00")
                            grd.Cell(i + 1, j + 1).Alignment = 14
                        Else
                            grd.Cell(i + 1, j + 1).Text = ds.Tables(0).Rows(i).Item(j).ToString
                        End If
                    End If
                Next
                lblStatus.Text = "Records : " & (i + 1).ToString & "/" & Rows.ToString
                pb.Value = pb.Value + 1 : Counter = Counter + 1
                ' Yields to the message loop every 100 records so the progress display stays live.
                If Counter = 100 Then : Application.DoEvents() : Counter = 0 : End If
            Next
            ' i becomes the record count plus 2, which is the totals row index. With 3 records the
            ' totals land in row 5, after blank row 4.
            pb.Visible = False : i = i + 1 : i = i + 1
            grd.Rows = grd.Rows + 2
            For j = 0 To ds.Tables(0).Columns.Count - 1
                If ds.Tables(0).Columns(j).DataType.ToString = "System.Decimal" Or ds.Tables(0).Columns(j).DataType.ToString = "System.Double" Then
                    ' Sums the column by re-reading the total cell's text each pass; nulls add
                    ' zero.
                    For K = 0 To ds.Tables(0).Rows.Count - 1
                        If IsDBNull(ds.Tables(0).Rows(K).Item(j)) Then
                            grd.Cell(i, j + 1).Text = Val(grd.Cell(i, j + 1).Text) + 0
                        Else
                            grd.Cell(i, j + 1).Text = Val(grd.Cell(i, j + 1).Text) + Val(ds.Tables(0).Rows(K).Item(j))
                        End If
                    Next
                    grd.Cell(i, j + 1).FontBold = True
                    ' Rounds to two places before Decimal columns are reformatted with FixCFormat.
                    grd.Cell(i, j + 1).Text = Math.Round(Val(grd.Cell(i, j + 1).Text), 2).ToString("0.00")
                    If ds.Tables(0).Columns(j).DataType.ToString = "System.Decimal" Then
                        grd.Cell(i, j + 1).Text = Val(grd.Cell(i, j + 1).Text).ToString(FixCFormat)
                    End If
                    grd.Cell(i, j + 1).Alignment = 14
                    grd.Cell(i, j + 1).Border(4) = 1
                    grd.Cell(i, j + 1).Border(8) = 1
                    ' Each numeric column's total is made the active cell in turn, so after the
                    ' loop the rightmost totalled column is the one left active.
                    grd.Cell(i, j + 1).SetFocus()
                End If
            Next
        Catch ex As Exception
            ' Any failure hides the progress bar and status label and shows the message only.
            pb.Visible = False : lblStatus.Visible = False : MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Stock movement report per item, limited to one category or one manufacturer when Type is
    ''' "Category" or "Mnf". Any other Type lists every item with movement in the period. It first
    ''' lists matching items, then runs one aggregate query per item, fills one grid row per
    ''' returned record and ends with a bold totals row. strCostCenterIds must be a non-empty
    ''' comma-separated id list because it is placed inside IN ( ).
    ''' </summary>
    Public Sub FillGroupData(ByVal Id As Integer, ByVal Type As String, ByVal Title As String, ByVal strCostCenterIds As String, ByVal FromDate As Date, ByVal ToDate As Date)
        Dim strSql, strCostCenter As String
        Dim ds As DataSet
        Dim dr As DataRow
        ' Grand totals for the ten numeric columns, summed from every returned record and written
        ' to the final row.
        Dim Bal, Opn, Sls, Pur, SRet, PurRet, FQIn, FQOut, OthIn, OthOut As Double
        Try
            ds = New DataSet
            Me.Text = Title
            pb.Visible = True
            lblStatus.Visible = True
            ' Eleven labelled columns fit in 13 (0 is unused and 12 stays empty); the width of 230
            ' leaves room for item names.
            grd.Cols = 13
            grd.Column(1).Width = 230
            grd.Cell(0, 1).Text = "Item Name"
            grd.Cell(0, 2).Text = "Balance"
            grd.Cell(0, 3).Text = "Opening"
            grd.Cell(0, 4).Text = "Sales"
            grd.Cell(0, 5).Text = "Purchase"
            grd.Cell(0, 6).Text = "Sales Return"
            grd.Cell(0, 7).Text = "Purch.Return"
            grd.Cell(0, 8).Text = "Free In"
            grd.Cell(0, 9).Text = "Free Out"
            grd.Cell(0, 10).Text = "Other In"
            grd.Cell(0, 11).Text = "Other Out"
            Dim i, j, RowNo, Rows As Integer
            ' Locks every column so cells cannot be edited.
            For clm = 1 To grd.Cols - 1
                grd.Column(clm).Locked = True
            Next
            ' Cost-centre filter appended to every stock query below, restricting history rows to
            ' the chosen centres.
            strCostCenter = " AND [tblStockHistory].[CostCenterId] IN (" & strCostCenterIds & ") "
            ' Default item list: each item with at least one history row from FromDate through
            ' ToDate. FromDate is written without a time, so it starts at midnight. ToDate keeps
            ' its time, so entries later that day than ToDate's time fall outside. Items are
            ' ordered by name.
            strSql = "SELECT DISTINCT [tblItemMaster].[ItemID],[tblItemMaster].[ItemName] FROM tblStockHistory,tblItemMaster WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND [tblStockHistory].[VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "'" & strCostCenter & " ORDER BY tblItemMaster.ItemName"
            ' Category mode widens the filter to the category and its direct children.
            ' Grandchildren are not included, since only rows whose ParentID equals Id are read.
            If Type = "Category" Then
                Dim Condition As String = ""
                ' With no children the filter stays a plain equality on Id.
                Condition = " AND [tblCategories].[CategoryID]=" & Id
                strSql = "SELECT [CategoryID],[Category] FROM [tblCategories] WHERE [ParentID]=" & Id
                Dim dt As DataTable = obj.GetDataTable(strSql, False)
                Dim ids As String = ""
                Dim NoOfRows As Boolean = False
                For Each dRow As DataRow In dt.Rows
                    ' Builds a leading-comma list of child ids. Children 8 and 9 give ",8,9".
                    ids &= "," & dRow("CategoryID").ToString
                    NoOfRows = True
                Next
                If NoOfRows = True Then
                    ' Prefixing Id gives the full set. Id 5 with children 8 and 9 becomes IN
                    ' (5,8,9).
                    Condition = " AND [tblCategories].[CategoryID] IN (" & Id & ids & ")"
                End If
                ' Replaces the default item list. Items are joined to their category and must
                ' still have history in the period and cost centres.
                strSql = "SELECT DISTINCT [tblItemMaster].[ItemId],[tblItemMaster].[ItemName] FROM [tblCategories],[tblItemMaster],[tblStockHistory] " _
                        & " WHERE [tblCategories].[CategoryID]=[tblItemMaster].[CategoryID] AND [tblItemMaster].[ItemId]=[tblStockHistory].[ItemId] " _
                        & Condition & " AND [tblStockHistory].[VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "'" & strCostCenter _
                        & " ORDER BY [tblItemMaster].[ItemName]"
            End If
            ' Manufacturer mode lists the items of manufacturer Id that have history in the
            ' period.
            If Type = "Mnf" Then
                strSql = "SELECT DISTINCT [tblItemMaster].[ItemId],[tblItemMaster].[ItemName] FROM [tblMnf],[tblItemMaster],[tblStockHistory] " _
                        & " WHERE [tblMnf].[MnfID]=[tblItemMaster].[MnfID] AND [tblItemMaster].[ItemId]=[tblStockHistory].[ItemId] AND [tblMnf].[MnfID]=" & Id & " AND [tblStockHistory].[VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "'" & strCostCenter _
                        & " ORDER BY [tblItemMaster].[ItemName]"
            End If
            ' Rows is the number of items found; it sets the progress range and the number of grid
            ' rows to reserve.
            Dim dt2 As DataTable = obj.GetDataTable(strSql, False)
            Rows = dt2.Rows.Count
            pb.Maximum = Rows
            ' Reset to 2, then one row per item: rows 1 to Rows hold items and one blank row
            ' follows.
            grd.Rows = 2
            grd.Rows = grd.Rows + Rows
            ' RowNo is the next grid row to fill and also the counter shown in the status label.
            RowNo = 1
            For Each dr In dt2.Rows
                ' One query per item. Each column is a correlated subquery over the same date
                ' range, item and cost centres. Balance is net quantity plus net free quantity
                ' within the period. Opening is the same net over opening vouchers or anything
                ' dated before FromDate. Sales is QtyOut of Sales, PettySales and POS vouchers.
                ' Purchase is QtyIn of Purchase and LocalPurchase. The returns, free and other
                ' columns follow the voucher names in their filters.
                strSql = "SELECT DISTINCT [tblItemMaster].[ItemName] AS [Item Name],(select SUM((tblStockHistory.QtyIN-tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut)) AS Balance From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS Balance,(select SUM((tblStockHistory.QtyIN-tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut)) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='OpeningStock' OR [ParentVoucher]='Opening' OR VchDate < '" & FromDate.ToString("dd-MMM-yyyy") & "') AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS Opening,(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Sales' OR [ParentVoucher]='PettySales' or ParentVoucher='POS') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS Sales,(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND ([ParentVoucher]='Purchase' OR [ParentVoucher]='LocalPurchase') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS Purchase,(select SUM(tblStockHistory.QtyIN)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND [ParentVoucher]='SalesReturn' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Sales Return],(select SUM(tblStockHistory.QtyOut)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND [ParentVoucher]='PurchaseReturn' AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Purch.Return],(select SUM(tblStockHistory.FreeQtyIn)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "'  AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Free In],(select SUM(tblStockHistory.FreeQtyOut)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Free Out],(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND ([ParentVoucher]='Production' OR [ParentVoucher]='ReceiptNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Other In],(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Production' OR [ParentVoucher]='DeliveryNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Other Out] From tblStockHistory,tblItemMaster WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND [tblStockHistory].[VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter
                ' A subquery with no matching rows yields a database null, which the checks below
                ' turn into a blank cell.
                ds = obj.ExcuteSelectQuery(strSql, False)
                ' The outer DISTINCT collapses the item's history rows into one record, so
                ' normally one grid row is written per item.
                For Each dr2 As DataRow In ds.Tables(0).Rows
                    ' Column 1 holds the item name; columns 2 to 11 follow the header order set
                    ' above.
                    grd.Cell(RowNo, 1).Text = dr2("Item Name").ToString
                    ' Each column writes a two-decimal value and adds to its grand total only when
                    ' not null, so a null adds nothing and leaves the cell blank.
                    If Not IsDBNull(dr2("Balance")) Then
                        grd.Cell(RowNo, 2).Text = Val(dr2("Balance")).ToString("0.00")
                        grd.Cell(RowNo, 2).Alignment = 14
                        ' Val converts the boxed database value to Double for the running total.
                        Bal = Bal + Val(dr2("Balance"))
                    End If
                    If Not IsDBNull(dr2("Opening")) Then
                        grd.Cell(RowNo, 3).Text = Val(dr2("Opening")).ToString("0.00")
                        grd.Cell(RowNo, 3).Alignment = 14
                        Opn = Opn + Val(dr2("Opening"))
                    End If
                    If Not IsDBNull(dr2("Sales")) Then
                        grd.Cell(RowNo, 4).Text = Val(dr2("Sales")).ToString("0.00")
                        grd.Cell(RowNo, 4).Alignment = 14
                        Sls = Sls + Val(dr2("Sales"))
                    End If
                    If Not IsDBNull(dr2("Purchase")) Then
                        grd.Cell(RowNo, 5).Text = Val(dr2("Purchase")).ToString("0.00")
                        grd.Cell(RowNo, 5).Alignment = 14
                        Pur = Pur + Val(dr2("Purchase"))
                    End If
                    If Not IsDBNull(dr2("Sales Return")) Then
                        grd.Cell(RowNo, 6).Text = Val(dr2("Sales Return")).ToString("0.00")
                        grd.Cell(RowNo, 6).Alignment = 14
                        SRet = SRet + Val(dr2("Sales Return"))
                    End If
                    If Not IsDBNull(dr2("Purch.Return")) Then
                        grd.Cell(RowNo, 7).Text = Val(dr2("Purch.Return")).ToString("0.00")
                        grd.Cell(RowNo, 7).Alignment = 14
                        PurRet = PurRet + Val(dr2("Purch.Return"))
                    End If
                    If Not IsDBNull(dr2("Free In")) Then
                        grd.Cell(RowNo, 8).Text = Val(dr2("Free In")).ToString("0.00")
                        grd.Cell(RowNo, 8).Alignment = 14
                        FQIn = FQIn + Val(dr2("Free In"))
                    End If
                    If Not IsDBNull(dr2("Free Out")) Then
                        grd.Cell(RowNo, 9).Text = Val(dr2("Free Out")).ToString("0.00")
                        grd.Cell(RowNo, 9).Alignment = 14
                        FQOut = FQOut + Val(dr2("Free Out"))
                    End If
                    If Not IsDBNull(dr2("Other In")) Then
                        grd.Cell(RowNo, 10).Text = Val(dr2("Other In")).ToString("0.00")
                        grd.Cell(RowNo, 10).Alignment = 14
                        OthIn = OthIn + Val(dr2("Other In"))
                    End If
                    If Not IsDBNull(dr2("Other Out")) Then
                        grd.Cell(RowNo, 11).Text = Val(dr2("Other Out")).ToString("0.00")
                        grd.Cell(RowNo, 11).Alignment = 14
                        OthOut = OthOut + Val(dr2("Other Out"))
                    End If

                    ' Status shows rows filled against items found, for example "Records : 12/40".
                    lblStatus.Text = "Records : " & RowNo.ToString & "/" & Rows.ToString
                    ' RowNo advances once per returned record. If an item's query returned no
                    ' record, the next item reuses the same grid row.
                    RowNo = RowNo + 1
                Next
                ' DoEvents runs after every item, not every 100, because each item already costs a
                ' database round trip.
                Application.DoEvents()
                pb.Value = pb.Value + 1
            Next

            ' Adds one row beyond the reserved blank one. With 40 items the totals go in row 42
            ' and row 41 stays blank.
            grd.Rows = grd.Rows + 1
            i = grd.Rows - 1
            ' The totals row repeats the same pattern for columns 2 to 11: two-decimal text,
            ' alignment 14, bold, border indexes 4 and 8 set to 1.
            grd.Cell(i, 2).Text = Bal.ToString("0.00")
            grd.Cell(i, 2).Alignment = 14
            grd.Cell(i, 2).FontBold = True
            grd.Cell(i, 2).Border(4) = 1
            grd.Cell(i, 2).Border(8) = 1

            grd.Cell(i, 3).Text = Opn.ToString("0.00")
            grd.Cell(i, 3).Alignment = 14
            grd.Cell(i, 3).FontBold = True
            grd.Cell(i, 3).Border(4) = 1
            grd.Cell(i, 3).Border(8) = 1

            grd.Cell(i, 4).Text = Sls.ToString("0.00")
            grd.Cell(i, 4).Alignment = 14
            grd.Cell(i, 4).FontBold = True
            grd.Cell(i, 4).Border(4) = 1
            grd.Cell(i, 4).Border(8) = 1

            grd.Cell(i, 5).Text = Pur.ToString("0.00")
            grd.Cell(i, 5).Alignment = 14
            grd.Cell(i, 5).FontBold = True
            grd.Cell(i, 5).Border(4) = 1
            grd.Cell(i, 5).Border(8) = 1

            grd.Cell(i, 6).Text = SRet.ToString("0.00")
            grd.Cell(i, 6).Alignment = 14
            grd.Cell(i, 6).FontBold = True
            grd.Cell(i, 6).Border(4) = 1
            grd.Cell(i, 6).Border(8) = 1

            grd.Cell(i, 7).Text = PurRet.ToString("0.00")
            grd.Cell(i, 7).Alignment = 14
            grd.Cell(i, 7).FontBold = True
            grd.Cell(i, 7).Border(4) = 1
            grd.Cell(i, 7).Border(8) = 1

            grd.Cell(i, 8).Text = FQIn.ToString("0.00")
            grd.Cell(i, 8).Alignment = 14
            grd.Cell(i, 8).FontBold = True
            grd.Cell(i, 8).Border(4) = 1
            grd.Cell(i, 8).Border(8) = 1

            grd.Cell(i, 9).Text = FQOut.ToString("0.00")
            grd.Cell(i, 9).Alignment = 14
            grd.Cell(i, 9).FontBold = True
            grd.Cell(i, 9).Border(4) = 1
            grd.Cell(i, 9).Border(8) = 1

            grd.Cell(i, 10).Text = OthIn.ToString("0.00")
            grd.Cell(i, 10).Alignment = 14
            grd.Cell(i, 10).FontBold = True
            grd.Cell(i, 10).Border(4) = 1
            grd.Cell(i, 10).Border(8) = 1

            grd.Cell(i, 11).Text = OthOut.ToString("0.00")
            grd.Cell(i, 11).Alignment = 14
            grd.Cell(i, 11).FontBold = True
            grd.Cell(i, 11).Border(4) = 1
            grd.Cell(i, 11).Border(8) = 1

            ' One trailing blank row after the totals.
            grd.Rows = grd.Rows + 1
            pb.Visible = False
        Catch ex As Exception
            ' Errors from any item's query stop the report at that point; rows already written
            ' stay in the grid.
            pb.Visible = False : lblStatus.Visible = False : MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Lists records from strQuery whose "Exp.Date" text falls from DateFrom through DateTo, with
    ''' bold totals for numeric columns. Unlike the other loaders it has no Try around the query or
    ''' the grid fill, so those errors reach the caller.
    ''' </summary>
    Public Sub FillExpData(ByVal strQuery As String, ByVal Title As String, ByVal DateFrom As DateTime, ByVal DateTo As DateTime, Optional ByVal clmnWidth As String = "")
        Dim strSql As String
        Dim ds As New DataSet
        Me.Text = Title
        Dim i, j, Counter, Rows As Integer
        grd.Cols = 2
        ' Runs before any grid change, so a failing query leaves the grid untouched and raises to
        ' the caller.
        ds = obj.ExcuteSelectQuery(strQuery, False)
        For i = 0 To ds.Tables(0).Columns.Count - 1
            grd.Cell(0, i + 1).Text = ds.Tables(0).Columns(i).Caption
            Dim objGraphics As Graphics = Me.CreateGraphics()
            Dim objFont As Font = New Font(grd.Font.Name, grd.Font.Size, FontStyle.Bold)
            Dim strText As SizeF = objGraphics.MeasureString(ds.Tables(0).Columns(i).Caption, objFont)
            If grd.Column(i + 1).Width < strText.Width + 10 Then
                grd.Column(i + 1).Width = strText.Width + 10
            End If
            ' Numeric column headers get alignment value 14 to match their data cells.
            If ds.Tables(0).Columns(i).DataType.ToString = "System.Decimal" Or ds.Tables(0).Columns(i).DataType.ToString = "System.Double" Then
                grd.Cell(0, i + 1).Alignment = 14
            End If
            grd.Cols = grd.Cols + 1
        Next

        ' Fixed widths for the first three columns replace the caption-based widths computed
        ' above.
        grd.Column(1).Width = 200
        grd.Column(2).Width = 200
        grd.Column(3).Width = 100

        ' Filters rows in place. DataRow.Delete on a row in the Unchanged state only marks it, so
        ' indexes stay valid while the loop runs and the rows are removed later by AcceptChanges.
        For i = 0 To ds.Tables(0).Rows.Count - 1
            ' Starts at the current time so the range check still has a value when parsing fails.
            Dim ExpDate As Date = Now
            Try
                ' Expects the text as two-digit day, two-digit month and four-digit year separated
                ' by hyphens, parsed with invariant culture after trimming. Any failure, such as
                ' other separators or a missing "Exp.Date" column, goes to the Catch.
                ExpDate = DateTime.ParseExact(Trim(ds.Tables(0).Rows(i).Item("Exp.Date").ToString), "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
            Catch ex As Exception
                ' Rows whose date cannot be read are dropped from the result.
                ds.Tables(0).Rows(i).Delete()
            End Try
            ' The range is inclusive at both ends. The parsed date has no time, so a record
            ' expiring on DateTo's day is kept even when DateTo carries a later time.
            If DateFrom <= ExpDate And ExpDate <= DateTo Then
            Else
                ds.Tables(0).Rows(i).Delete()
            End If
        Next
        ' Removes the marked rows; from here Rows.Count is the filtered count.
        ds.AcceptChanges()

        Rows = ds.Tables(0).Rows.Count
        pb.Visible = True : lblStatus.Visible = True : pb.Maximum = Rows
        grd.Rows = grd.Rows + Rows
        Counter = 0
        ' The grid is reset to two rows, then grows by one per written record in the loop below.
        grd.Rows = 2
        For i = 0 To ds.Tables(0).Rows.Count - 1
            For j = 0 To ds.Tables(0).Columns.Count - 1
                ' DateTime columns are detected by type identity and shown in the short date
                ' pattern of the current culture.
                If ds.Tables(0).Columns(j).DataType Is Date.Now.GetType Then
                    grd.Cell(i + 1, j + 1).Text = FormatDateTime(CDate(ds.Tables(0).Rows(i).Item(j)), DateFormat.ShortDate)
                ElseIf ds.Tables(0).Columns(j).DataType.ToString = "System.Decimal" Or ds.Tables(0).Columns(j).DataType.ToString = "System.Double" Then
                    ' Null numeric values leave the cell blank but it still gets the numeric
                    ' alignment.
                    If Not IsDBNull(ds.Tables(0).Rows(i).Item(j)) Then
                        grd.Cell(i + 1, j + 1).Text = Val(ds.Tables(0).Rows(i).Item(j)).ToString("0.00")
                    End If
                    grd.Cell(i + 1, j + 1).Alignment = 14
                Else
                    grd.Cell(i + 1, j + 1).Text = ds.Tables(0).Rows(i).Item(j).ToString
                End If
            Next
            ' After record i is written to row i + 1, the grid grows so the next record's row
            ' exists. With n records the grid ends with n + 2 rows.
            grd.Rows = grd.Rows + 1
            lblStatus.Text = "Records : " & (i + 1).ToString & "/" & Rows.ToString
            pb.Value = pb.Value + 1 : Counter = Counter + 1
            ' Processes window messages every 100 records to keep the progress display moving.
            If Counter = 100 Then : Application.DoEvents() : Counter = 0 : End If
        Next
        ' i ends at the filtered count, so the totals row is count + 2, after one blank row.
        pb.Visible = False : i = i + 1 : i = i + 1
        grd.Rows = grd.Rows + 2
        For j = 0 To ds.Tables(0).Columns.Count - 1
            If ds.Tables(0).Columns(j).DataType.ToString = "System.Decimal" Or ds.Tables(0).Columns(j).DataType.ToString = "System.Double" Then
                ' Totals are summed from the filtered rows only, since deleted rows were removed
                ' by AcceptChanges.
                For K = 0 To ds.Tables(0).Rows.Count - 1
                    If IsDBNull(ds.Tables(0).Rows(K).Item(j)) Then
                        grd.Cell(i, j + 1).Text = Val(grd.Cell(i, j + 1).Text) + 0
                    Else
                        grd.Cell(i, j + 1).Text = Val(grd.Cell(i, j + 1).Text) + Val(ds.Tables(0).Rows(K).Item(j))
                    End If
                Next
                grd.Cell(i, j + 1).FontBold = True
                ' No FixCFormat step here; every total is shown with two decimals.
                grd.Cell(i, j + 1).Text = Math.Round(Val(grd.Cell(i, j + 1).Text), 2).ToString("0.00")
                grd.Cell(i, j + 1).Alignment = 14
                grd.Cell(i, j + 1).Border(4) = 1
                grd.Cell(i, j + 1).Border(8) = 1
            End If
        Next
        ' Columns are locked last, after the grid has its final column count.
        For c = 1 To grd.Cols - 1
            grd.Column(c).Locked = True
        Next
    End Sub
    ''' <summary>
    ''' Sizes the report from the screen size and centres it inside the main window. The grid is
    ''' then stretched to the form's new width and height.
    ''' </summary>
    Private Sub frmReports_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Skips minimized windows, whose reduced size would otherwise drive a resize back to full
        ' size.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        Dim TWidth = 0
        ' Screens wider than 1024 pixels give up 120 extra pixels of width.
        If My.Computer.Screen.Bounds.Width > 1024 Then
            TWidth = 120
        End If
        If My.Computer.Screen.Bounds.Height > 768 Then
            ' Either branch sets the same size. On a 1366 by 768 screen: width 1366 - 10 - 120 =
            ' 1236 and height 768 - 125 = 643. The size depends only on the screen, so the nested
            ' Resize raised by this assignment computes the same value and does not change it
            ' again.
            Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width - 10 - TWidth, My.Computer.Screen.Bounds.Height - 125)
        Else
            Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width - 10 - TWidth, My.Computer.Screen.Bounds.Height - 125)
        End If
        ' Grid is 15 narrower than the form, and its height fills down to 40 above the form's
        ' bottom edge.
        grd.Size = New System.Drawing.Size(Me.Width - 15, grd.Size.Height)
        grd.Height = Me.Height - grd.Top - 40
        If My.Computer.Screen.Bounds.Width > 1024 Then
            ' Centres horizontally in frmMain, shifted 60 left on wide screens. With frmMain 1366
            ' wide and this form 1236 wide: 683 - 618 - 60 = 5.
            Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 60
        Else
            Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 10
        End If
        ' Centres vertically in frmMain and moves 45 up; with frmMain 768 high and the form 643
        ' high: 384 - 321.5 - 45 = 17.5.
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 45
    End Sub
    ''' <summary>
    ''' Like LoadWindow, but the caller supplies the DataSet, so no query runs here. Dates use the
    ''' short date pattern and every numeric total uses two decimals. Columns are locked even when
    ''' the fill fails.
    ''' </summary>
    Public Sub FillData(ByVal ds As DataSet, ByVal Title As String, Optional ByVal clmnWidth As String = "", Optional ByVal clmnSum As String = "")
        Try
            Me.Text = Title
            Dim i, j, Counter, Rows As Integer
            grd.Cols = 2
            ' One header per dataset column, starting at grid column 1.
            For i = 0 To ds.Tables(0).Columns.Count - 1
                grd.Cell(0, i + 1).Text = ds.Tables(0).Columns(i).Caption
                Dim objGraphics As Graphics = Me.CreateGraphics()
                Dim objFont As Font = New Font(grd.Font.Name, grd.Font.Size, FontStyle.Bold)
                Dim strText As SizeF = objGraphics.MeasureString(ds.Tables(0).Columns(i).Caption, objFont)
                If grd.Column(i + 1).Width < strText.Width + 10 Then
                    grd.Column(i + 1).Width = strText.Width + 10
                End If
                ' Numeric headers get alignment 14 so they line up with the numbers below.
                If ds.Tables(0).Columns(i).DataType.ToString = "System.Decimal" Or ds.Tables(0).Columns(i).DataType.ToString = "System.Double" Then
                    grd.Cell(0, i + 1).Alignment = 14
                End If
                grd.Cols = grd.Cols + 1
            Next

            If clmnWidth <> "" Then
                Dim intClmnWidth() As String
                Dim clmn, intClmn, i2 As Integer
                intClmnWidth = clmnWidth.Split(",")
                ' Each comma-separated column number gets width 200; a non-numeric entry ends the
                ' fill in the Catch.
                For i2 = 0 To intClmnWidth.Length - 1
                    clmn = intClmnWidth(i2)
                    grd.Column(clmn).Width = 200
                Next
            End If
            Rows = ds.Tables(0).Rows.Count
            pb.Visible = True : lblStatus.Visible = True : pb.Maximum = Rows
            grd.Rows = grd.Rows + Rows
            Counter = 0
            ' The resize above is replaced by this reset to two rows. Rows are then added one by
            ' one as records are written.
            grd.Rows = 2
            For i = 0 To ds.Tables(0).Rows.Count - 1
                For j = 0 To ds.Tables(0).Columns.Count - 1
                    ' A DateTime column holding a null fails in CDate, and that exception ends the
                    ' fill in the Catch.
                    If ds.Tables(0).Columns(j).DataType Is Date.Now.GetType Then
                        grd.Cell(i + 1, j + 1).Text = FormatDateTime(CDate(ds.Tables(0).Rows(i).Item(j)), DateFormat.ShortDate)
                    ElseIf ds.Tables(0).Columns(j).DataType.ToString = "System.Decimal" Or ds.Tables(0).Columns(j).DataType.ToString = "System.Double" Then
                        If Not IsDBNull(ds.Tables(0).Rows(i).Item(j)) Then
                            grd.Cell(i + 1, j + 1).Text = Val(ds.Tables(0).Rows(i).Item(j)).ToString("0.00")
                        End If
                        grd.Cell(i + 1, j + 1).Alignment = 14
                    Else
                        grd.Cell(i + 1, j + 1).Text = ds.Tables(0).Rows(i).Item(j).ToString
                    End If
                Next
                ' Adds the row for the next record, leaving one blank row after the last.
                grd.Rows = grd.Rows + 1
                lblStatus.Text = "Records : " & (i + 1).ToString & "/" & Rows.ToString
                pb.Value = pb.Value + 1 : Counter = Counter + 1
                If Counter = 100 Then : Application.DoEvents() : Counter = 0 : End If
            Next
            ' Totals go in row record count + 2. Seven records give data rows 1 to 7, blank row 8
            ' and totals in row 9.
            pb.Visible = False : i = i + 1 : i = i + 1
            grd.Rows = grd.Rows + 2
            For j = 0 To ds.Tables(0).Columns.Count - 1
                If ds.Tables(0).Columns(j).DataType.ToString = "System.Decimal" Or ds.Tables(0).Columns(j).DataType.ToString = "System.Double" Then
                    For K = 0 To ds.Tables(0).Rows.Count - 1
                        If IsDBNull(ds.Tables(0).Rows(K).Item(j)) Then
                            grd.Cell(i, j + 1).Text = Val(grd.Cell(i, j + 1).Text) + 0
                        Else
                            ' The column sum is built in the total cell's text and re-read with
                            ' Val on each record.
                            grd.Cell(i, j + 1).Text = Val(grd.Cell(i, j + 1).Text) + Val(ds.Tables(0).Rows(K).Item(j))
                        End If
                    Next
                    grd.Cell(i, j + 1).FontBold = True
                    ' Rounded to two decimals and shown as two decimals for Decimal and Double
                    ' alike.
                    grd.Cell(i, j + 1).Text = Math.Round(Val(grd.Cell(i, j + 1).Text), 2).ToString("0.00")
                    grd.Cell(i, j + 1).Alignment = 14
                    grd.Cell(i, j + 1).Border(4) = 1
                    grd.Cell(i, j + 1).Border(8) = 1
                End If
            Next
        Catch ex As Exception
            ' Errors are shown, not raised; the lock loop below still runs.
            pb.Visible = False : lblStatus.Visible = False : MsgBox(ex.Message)
        End Try
        ' Placed after the Try so the grid ends read-only whether or not the fill succeeded.
        For c = 1 To grd.Cols - 1
            grd.Column(c).Locked = True
        Next
    End Sub
    ''' <summary>
    ''' Summary of stock movement by item, by category or by manufacturer, chosen by Type. First it
    ''' lists the groups with movement in the period and cost centres. Then it runs one aggregate
    ''' query per group and appends a row per result, followed by a totals row. It writes into the
    ''' grid's current last row and then appends a new one, so filling starts from the row count the
    ''' grid already has.
    ''' </summary>
    Public Sub FillRowData(ByVal Type As String, ByVal Title As String, ByVal strCostCenterIds As String, ByVal FromDate As Date, ByVal ToDate As Date)
        Dim strSql, strCostCenter As String
        Dim ds As DataSet
        Dim dr As DataRow
        Dim Bal, Opn, Sls, Pur, SRet, PurRet, FQIn, FQOut, OthIn, OthOut As Double
        Try
            ds = New DataSet
            Me.Text = Title
            pb.Visible = True
            lblStatus.Visible = True
            grd.Cols = 13
            grd.Column(1).Width = 230
            grd.Cell(0, 1).Text = "Item Name"
            ' Column 1's header follows the grouping; the other ten headers are the same in every
            ' mode.
            If Type = "Category" Then grd.Cell(0, 1).Text = "Category"
            If Type = "Mnf" Then grd.Cell(0, 1).Text = "Manufacturer"
            grd.Cell(0, 2).Text = "Balance"
            grd.Cell(0, 3).Text = "Opening"
            grd.Cell(0, 4).Text = "Sales"
            grd.Cell(0, 5).Text = "Purchase"
            grd.Cell(0, 6).Text = "Sales Return"
            grd.Cell(0, 7).Text = "Purch.Return"
            grd.Cell(0, 8).Text = "Free In"
            grd.Cell(0, 9).Text = "Free Out"
            grd.Cell(0, 10).Text = "Other In"
            grd.Cell(0, 11).Text = "Other Out"

            Dim i, j, RowNo, Rows As Integer
            ' Every column is locked so the grid cannot be edited.
            For clm = 1 To grd.Cols - 1
                grd.Column(clm).Locked = True
            Next
            ' Cost-centre restriction reused in every query below; the id list must not be empty.
            strCostCenter = " AND [tblStockHistory].[CostCenterId] IN (" & strCostCenterIds & ") "
            ' Default grouping is by item. The range starts at FromDate midnight and ends at
            ' ToDate including its time of day.
            strSql = "SELECT DISTINCT [tblItemMaster].[ItemID],[tblItemMaster].[ItemName] FROM tblStockHistory,tblItemMaster WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND [tblStockHistory].[VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "'" & strCostCenter & " ORDER BY tblItemMaster.ItemName"
            ' Category mode groups by tblCategories and lists only categories with history in the
            ' period, ordered by category name.
            If Type = "Category" Then strSql = "SELECT DISTINCT [tblCategories].[CategoryID],[tblCategories].[Category] FROM [tblStockHistory],[tblItemMaster],[tblCategories]  WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] AND [tblItemMaster].[CategoryID]=[tblCategories].[CategoryID] AND [tblStockHistory].[VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "'" & strCostCenter & " ORDER BY [tblCategories].[Category]"
            ' Manufacturer mode takes the manufacturer id and name stored on the item master rows.
            If Type = "Mnf" Then strSql = "SELECT DISTINCT [tblItemMaster].[MnfID],[tblItemMaster].[Mnf]  FROM tblStockHistory,tblItemMaster WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND [tblStockHistory].[VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "'" & strCostCenter & " ORDER BY tblItemMaster.Mnf"
            Dim dt As DataTable = obj.GetDataTable(strSql, False)

            ' Rows here counts groups. It sets the progress range and appears in the status text,
            ' but no grid rows are reserved in advance.
            Rows = dt.Rows.Count
            pb.Maximum = Rows
            RowNo = 1
            For Each dr In dt.Rows
                If Type = "Category" Then
                    ' Per-category aggregates over all items in the category. The voucher filters
                    ' differ from FillGroupData: Sales counts Sales and POS but not PettySales,
                    ' and Purchase counts only 'Purchase'.
                    strSql = "SELECT DISTINCT [tblItemMaster].[Category],(Select SUM((tblStockHistory.QtyIN - tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut)) FROM [tblStockHistory],[tblItemMaster] WHERE [tblStockHistory].ItemID=tblItemMaster.ItemID AND tblStockHistory.VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") as Balance,(select SUM((tblStockHistory.QtyIN-tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut)) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='OpeningStock'  OR [ParentVoucher]='Opening' OR  VchDate < '" & FromDate.ToString("dd-MMM-yyyy") & "') AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS Opening,(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Sales' or [ParentVoucher]='POS') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS Sales,(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND [ParentVoucher]='Purchase' AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS Purchase,(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND [ParentVoucher]='SalesReturn' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS [Sales Return],(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND [ParentVoucher]='PurchaseReturn' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS [Purch.Return],(select SUM(tblStockHistory.FreeQtyIn) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS [Free In],(select SUM(tblStockHistory.FreeQtyOut) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS [Free Out],(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Production' OR [ParentVoucher]='ReceiptNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS [Other In],(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster WHERE tblStockHistory.ItemID=tblItemMaster.ItemID AND ([ParentVoucher]='Production' OR [ParentVoucher]='DeliveryNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS [Other Out] FROM [tblStockHistory],[tblItemMaster] WHERE tblStockHistory.ItemID=tblItemMaster.ItemID AND [tblStockHistory].[VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter
                ElseIf Type = "Mnf" Then
                    ' Per-manufacturer aggregates, with the same voucher filters as the category
                    ' branch. The name is aliased as Manufacturer, and the code below reads that
                    ' alias.
                    strSql = "SELECT DISTINCT [tblItemMaster].[Mnf] AS Manufacturer,(select SUM((tblStockHistory.QtyIN-tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut)) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ") AS Balance,(select SUM((tblStockHistory.QtyIN-tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut))  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='OpeningStock' OR [ParentVoucher]='Opening' OR VchDate < '" & FromDate.ToString("dd-MMM-yyyy") & "') AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ") AS Opening,(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Sales' or [ParentVoucher]='POS') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ") AS Sales,(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND [ParentVoucher]='Purchase' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ")AS Purchase,(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND [ParentVoucher]='SalesReturn' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ")AS [Sales Return],(select SUM(tblStockHistory.QtyOut)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  [ParentVoucher]='PurchaseReturn' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ")AS [Purch.Return],(select SUM(tblStockHistory.FreeQtyIn)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ")AS [Free In],(select SUM(tblStockHistory.FreeQtyOut)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ")AS [Free Out],(select SUM(tblStockHistory.QtyIN) From [tblStockHistory],[tblItemMaster] where tblStockHistory.ItemID=tblItemMaster.ItemID AND ([ParentVoucher]='Production' OR [ParentVoucher]='ReceiptNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ") AS [Other In],(select SUM(tblStockHistory.QtyOut) From [tblStockHistory],[tblItemMaster] where tblStockHistory.ItemID=tblItemMaster.ItemID AND ([ParentVoucher]='Production' OR [ParentVoucher]='DeliveryNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ") AS [Other Out] From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter
                Else
                    ' Per-item aggregates with the same voucher filters as the other two branches
                    ' of this method.
                    strSql = "SELECT DISTINCT tblItemMaster.ItemName AS [Item Name],(select SUM((tblStockHistory.QtyIN-tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut)) AS Balance From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS Balance,(select SUM((tblStockHistory.QtyIN-tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut)) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='OpeningStock' OR [ParentVoucher]='Opening' OR VchDate < '" & FromDate.ToString("dd-MMM-yyyy") & "') AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS Opening,(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Sales' or [ParentVoucher]='POS') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS Sales,(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND [ParentVoucher]='Purchase' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS Purchase,(select SUM(tblStockHistory.QtyIN)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND [ParentVoucher]='SalesReturn' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Sales Return],(select SUM(tblStockHistory.QtyOut)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND [ParentVoucher]='PurchaseReturn' AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Purch.Return],(select SUM(tblStockHistory.FreeQtyIn)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "'  AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Free In],(select SUM(tblStockHistory.FreeQtyOut)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Free Out],(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND ([ParentVoucher]='Production' OR [ParentVoucher]='ReceiptNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Other In],(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Production' OR [ParentVoucher]='DeliveryNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Other Out] From [tblStockHistory],[tblItemMaster] WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND [tblStockHistory].[VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter
                End If
                ' Each group's query runs separately. Null subqueries, meaning no matching
                ' history, leave cells blank.
                ds = obj.ExcuteSelectQuery(strSql, False)
                For Each dr2 As DataRow In ds.Tables(0).Rows
                    ' The label column is read by the alias that matches the branch that built the
                    ' query.
                    If Type = "Category" Then
                        ' grd.Rows - 1 is always the row appended after the previous group, so
                        ' each result lands in the next free row.
                        grd.Cell(grd.Rows - 1, 1).Text = dr2("Category").ToString
                    ElseIf Type = "Mnf" Then
                        grd.Cell(grd.Rows - 1, 1).Text = dr2("Manufacturer").ToString
                    Else
                        grd.Cell(grd.Rows - 1, 1).Text = dr2("Item Name").ToString
                    End If

                    ' Numeric cells are filled and added to the grand totals only when not null.
                    If Not IsDBNull(dr2("Balance")) Then
                        grd.Cell(grd.Rows - 1, 2).Text = Val(dr2("Balance")).ToString("0.00")
                        grd.Cell(grd.Rows - 1, 2).Alignment = 14
                        Bal = Bal + Val(dr2("Balance"))
                    End If
                    If Not IsDBNull(dr2("Opening")) Then
                        grd.Cell(grd.Rows - 1, 3).Text = Val(dr2("Opening")).ToString("0.00")
                        grd.Cell(grd.Rows - 1, 3).Alignment = 14
                        Opn = Opn + Val(dr2("Opening"))
                    End If
                    If Not IsDBNull(dr2("Sales")) Then
                        grd.Cell(grd.Rows - 1, 4).Text = Val(dr2("Sales")).ToString("0.00")
                        grd.Cell(grd.Rows - 1, 4).Alignment = 14
                        Sls = Sls + Val(dr2("Sales"))
                    End If
                    If Not IsDBNull(dr2("Purchase")) Then
                        grd.Cell(grd.Rows - 1, 5).Text = Val(dr2("Purchase")).ToString("0.00")
                        grd.Cell(grd.Rows - 1, 5).Alignment = 14
                        Pur = Pur + Val(dr2("Purchase"))
                    End If
                    If Not IsDBNull(dr2("Sales Return")) Then
                        grd.Cell(grd.Rows - 1, 6).Text = Val(dr2("Sales Return")).ToString("0.00")
                        grd.Cell(grd.Rows - 1, 6).Alignment = 14
                        SRet = SRet + Val(dr2("Sales Return"))
                    End If
                    If Not IsDBNull(dr2("Purch.Return")) Then
                        grd.Cell(grd.Rows - 1, 7).Text = Val(dr2("Purch.Return")).ToString("0.00")
                        grd.Cell(grd.Rows - 1, 7).Alignment = 14
                        PurRet = PurRet + Val(dr2("Purch.Return"))
                    End If
                    If Not IsDBNull(dr2("Free In")) Then
                        grd.Cell(grd.Rows - 1, 8).Text = Val(dr2("Free In")).ToString("0.00")
                        grd.Cell(grd.Rows - 1, 8).Alignment = 14
                        FQIn = FQIn + Val(dr2("Free In"))
                    End If
                    If Not IsDBNull(dr2("Free Out")) Then
                        grd.Cell(grd.Rows - 1, 9).Text = Val(dr2("Free Out")).ToString("0.00")
                        grd.Cell(grd.Rows - 1, 9).Alignment = 14
                        FQOut = FQOut + Val(dr2("Free Out"))
                    End If
                    If Not IsDBNull(dr2("Other In")) Then
                        grd.Cell(grd.Rows - 1, 10).Text = Val(dr2("Other In")).ToString("0.00")
                        grd.Cell(grd.Rows - 1, 10).Alignment = 14
                        OthIn = OthIn + Val(dr2("Other In"))
                    End If
                    If Not IsDBNull(dr2("Other Out")) Then
                        grd.Cell(grd.Rows - 1, 11).Text = Val(dr2("Other Out")).ToString("0.00")
                        grd.Cell(grd.Rows - 1, 11).Alignment = 14
                        OthOut = OthOut + Val(dr2("Other Out"))
                    End If

                    ' Status pairs the running record count with the number of groups.
                    lblStatus.Text = "Records : " & RowNo.ToString & "/" & Rows.ToString
                    RowNo = RowNo + 1
                Next
                ' Lets the window repaint after each group's round trip.
                Application.DoEvents()
                pb.Value = pb.Value + 1
                ' Appends the row the next group will fill. After the last group this leaves one
                ' blank row before the totals.
                grd.Rows = grd.Rows + 1
            Next

            ' Totals row is the newly added last row; one blank row separates it from the data.
            grd.Rows = grd.Rows + 1
            i = grd.Rows - 1
            ' Totals use the grid's fixed column positions 2 to 11 with the same styling as the
            ' data: two decimals, alignment 14, bold, borders 4 and 8.
            grd.Cell(i, 2).Text = Bal.ToString("0.00")
            grd.Cell(i, 2).Alignment = 14
            grd.Cell(i, 2).FontBold = True
            grd.Cell(i, 2).Border(4) = 1
            grd.Cell(i, 2).Border(8) = 1

            grd.Cell(i, 3).Text = Opn.ToString("0.00")
            grd.Cell(i, 3).Alignment = 14
            grd.Cell(i, 3).FontBold = True
            grd.Cell(i, 3).Border(4) = 1
            grd.Cell(i, 3).Border(8) = 1

            grd.Cell(i, 4).Text = Sls.ToString("0.00")
            grd.Cell(i, 4).Alignment = 14
            grd.Cell(i, 4).FontBold = True
            grd.Cell(i, 4).Border(4) = 1
            grd.Cell(i, 4).Border(8) = 1

            grd.Cell(i, 5).Text = Pur.ToString("0.00")
            grd.Cell(i, 5).Alignment = 14
            grd.Cell(i, 5).FontBold = True
            grd.Cell(i, 5).Border(4) = 1
            grd.Cell(i, 5).Border(8) = 1

            grd.Cell(i, 6).Text = SRet.ToString("0.00")
            grd.Cell(i, 6).Alignment = 14
            grd.Cell(i, 6).FontBold = True
            grd.Cell(i, 6).Border(4) = 1
            grd.Cell(i, 6).Border(8) = 1

            grd.Cell(i, 7).Text = PurRet.ToString("0.00")
            grd.Cell(i, 7).Alignment = 14
            grd.Cell(i, 7).FontBold = True
            grd.Cell(i, 7).Border(4) = 1
            grd.Cell(i, 7).Border(8) = 1

            grd.Cell(i, 8).Text = FQIn.ToString("0.00")
            grd.Cell(i, 8).Alignment = 14
            grd.Cell(i, 8).FontBold = True
            grd.Cell(i, 8).Border(4) = 1
            grd.Cell(i, 8).Border(8) = 1

            grd.Cell(i, 9).Text = FQOut.ToString("0.00")
            grd.Cell(i, 9).Alignment = 14
            grd.Cell(i, 9).FontBold = True
            grd.Cell(i, 9).Border(4) = 1
            grd.Cell(i, 9).Border(8) = 1

            grd.Cell(i, 10).Text = OthIn.ToString("0.00")
            grd.Cell(i, 10).Alignment = 14
            grd.Cell(i, 10).FontBold = True
            grd.Cell(i, 10).Border(4) = 1
            grd.Cell(i, 10).Border(8) = 1

            grd.Cell(i, 11).Text = OthOut.ToString("0.00")
            grd.Cell(i, 11).Alignment = 14
            grd.Cell(i, 11).FontBold = True
            grd.Cell(i, 11).Border(4) = 1
            grd.Cell(i, 11).Border(8) = 1

            ' A trailing blank row after the totals.
            grd.Rows = grd.Rows + 1
            pb.Visible = False
        Catch ex As Exception
            ' A failing group query stops the report there; earlier rows and partial sums are not
            ' written as totals.
            pb.Visible = False : lblStatus.Visible = False : MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Like FillRowData, but item rows carry the item code in column 1 and the name in column 2.
    ''' For category and manufacturer rows the label goes in column 1 and column 2 stays empty. The
    ''' numeric columns therefore start at 3, and grid rows are reserved in advance and addressed
    ''' through RowNo.
    ''' </summary>
    Public Sub FillRowDataItem(ByVal Type As String, ByVal Title As String, ByVal strCostCenterIds As String, ByVal FromDate As Date, ByVal ToDate As Date)
        Dim strSql, strCostCenter As String
        Dim ds As DataSet
        Dim dr As DataRow
        Dim Bal, Opn, Sls, Pur, SRet, PurRet, FQIn, FQOut, OthIn, OthOut As Double
        Try
            ds = New DataSet
            Me.Text = Title
            pb.Visible = True
            lblStatus.Visible = True
            ' Twelve labelled columns in 14 (0 unused, 13 spare); code and name get widths 200 and
            ' 230.
            grd.Cols = 14
            grd.Column(1).Width = 200
            grd.Column(2).Width = 230
            grd.Cell(0, 1).Text = "Item Code"
            grd.Cell(0, 2).Text = "Item Name"
            ' In grouped modes only column 1's header changes; column 2 keeps the "Item Name"
            ' header even though it stays empty.
            If Type = "Category" Then grd.Cell(0, 1).Text = "Category"
            If Type = "Mnf" Then grd.Cell(0, 1).Text = "Manufacturer"
            grd.Cell(0, 3).Text = "Balance"
            grd.Cell(0, 4).Text = "Opening"
            grd.Cell(0, 5).Text = "Sales"
            grd.Cell(0, 6).Text = "Purchase"
            grd.Cell(0, 7).Text = "Sales Return"
            grd.Cell(0, 8).Text = "Purch.Return"
            grd.Cell(0, 9).Text = "Free In"
            grd.Cell(0, 10).Text = "Free Out"
            grd.Cell(0, 11).Text = "Other In"
            grd.Cell(0, 12).Text = "Other Out"

            Dim i, j, RowNo, Rows As Integer
            For clm = 1 To grd.Cols - 1
                grd.Column(clm).Locked = True
            Next
            strCostCenter = " AND [tblStockHistory].[CostCenterId] IN (" & strCostCenterIds & ") "
            strSql = "SELECT DISTINCT [tblItemMaster].[ItemID],[tblItemMaster].[ItemName] FROM tblStockHistory,tblItemMaster WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND [tblStockHistory].[VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "'" & strCostCenter & " ORDER BY tblItemMaster.ItemName"
            ' Categories here come from the category id and name stored on item master rows, not
            ' from tblCategories as in FillRowData.
            If Type = "Category" Then strSql = "SELECT DISTINCT [tblItemMaster].[CategoryID],[tblItemMaster].[Category] FROM tblStockHistory,tblItemMaster WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND [tblStockHistory].[VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "'" & strCostCenter & " ORDER BY tblItemMaster.Category"
            If Type = "Mnf" Then strSql = "SELECT DISTINCT [tblItemMaster].[MnfID],[tblItemMaster].[Mnf]  FROM tblStockHistory,tblItemMaster WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND [tblStockHistory].[VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "'" & strCostCenter & " ORDER BY tblItemMaster.Mnf"
            Dim dt As DataTable = obj.GetDataTable(strSql, False)

            Rows = dt.Rows.Count
            pb.Maximum = Rows
            ' Reserves one row per group on top of the current count. RowNo starts at 1, so if the
            ' grid had two rows, groups fill rows 1 to Rows and one blank row remains.
            grd.Rows = grd.Rows + Rows
            RowNo = 1
            For Each dr In dt.Rows
                If Type = "Category" Then
                    strSql = "SELECT DISTINCT [tblItemMaster].[Category],(Select SUM((tblStockHistory.QtyIN - tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut)) FROM [tblStockHistory],[tblItemMaster] WHERE [tblStockHistory].ItemID=tblItemMaster.ItemID AND tblStockHistory.VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") as Balance,(select SUM((tblStockHistory.QtyIN-tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut)) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='OpeningStock'  OR [ParentVoucher]='Opening' OR  VchDate < '" & FromDate.ToString("dd-MMM-yyyy") & "') AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS Opening,(select SUM([tblStockHistory].[QtyOut]) From tblStockHistory,tblItemMaster WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Sales' or [ParentVoucher]='POS') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS Sales,(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND [ParentVoucher]='Purchase' AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS Purchase,(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND [ParentVoucher]='SalesReturn' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS [Sales Return],(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND [ParentVoucher]='PurchaseReturn' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS [Purch.Return],(select SUM(tblStockHistory.FreeQtyIn) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS [Free In],(select SUM(tblStockHistory.FreeQtyOut) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS [Free Out],(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Production' OR [ParentVoucher]='ReceiptNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS [Other In],(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster WHERE tblStockHistory.ItemID=tblItemMaster.ItemID AND ([ParentVoucher]='Production' OR [ParentVoucher]='DeliveryNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter & ") AS [Other Out] FROM [tblStockHistory],[tblItemMaster] WHERE tblStockHistory.ItemID=tblItemMaster.ItemID AND [tblStockHistory].[VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[CategoryID]=" & dr("CategoryID").ToString & strCostCenter
                ElseIf Type = "Mnf" Then
                    strSql = "SELECT DISTINCT [tblItemMaster].[Mnf] AS Manufacturer,(select SUM((tblStockHistory.QtyIN-tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut)) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ") AS Balance,(select SUM((tblStockHistory.QtyIN-tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut))  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND ([ParentVoucher]='OpeningStock' OR [ParentVoucher]='Opening' OR VchDate < '" & FromDate.ToString("dd-MMM-yyyy") & "') AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ") AS Opening,(select SUM([tblStockHistory].[QtyOut]) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND ([ParentVoucher]='Sales' or [ParentVoucher]='POS') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ") AS Sales,(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND [ParentVoucher]='Purchase' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ")AS Purchase,(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND [ParentVoucher]='SalesReturn' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ")AS [Sales Return],(select SUM(tblStockHistory.QtyOut)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  [ParentVoucher]='PurchaseReturn' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ")AS [Purch.Return],(select SUM(tblStockHistory.FreeQtyIn)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ")AS [Free In],(select SUM(tblStockHistory.FreeQtyOut)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ")AS [Free Out],(select SUM(tblStockHistory.QtyIN) From [tblStockHistory],[tblItemMaster] where tblStockHistory.ItemID=tblItemMaster.ItemID AND ([ParentVoucher]='Production' OR [ParentVoucher]='ReceiptNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ") AS [Other In],(select SUM(tblStockHistory.QtyOut) From [tblStockHistory],[tblItemMaster] where tblStockHistory.ItemID=tblItemMaster.ItemID AND ([ParentVoucher]='Production' OR [ParentVoucher]='DeliveryNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter & ") AS [Other Out] From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [tblItemMaster].[MnfID]=" & dr("MnfID").ToString & strCostCenter
                Else
                    ' Per-item query adding the item code. The voucher filters match the other
                    ' branches: Sales and POS for sales, only 'Purchase' for purchases.
                    strSql = "SELECT DISTINCT tblItemMaster.ItemCode AS [Item Code],tblItemMaster.ItemName AS [Item Name],(select SUM((tblStockHistory.QtyIN-tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut)) AS Balance From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS Balance,(select SUM((tblStockHistory.QtyIN-tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut)) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='OpeningStock' OR [ParentVoucher]='Opening' OR VchDate < '" & FromDate.ToString("dd-MMM-yyyy") & "') AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS Opening,(select SUM([tblStockHistory].[QtyOut]) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Sales' or [ParentVoucher]='POS') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS Sales,(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND [ParentVoucher]='Purchase' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS Purchase,(select SUM(tblStockHistory.QtyIN)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND [ParentVoucher]='SalesReturn' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Sales Return],(select SUM(tblStockHistory.QtyOut)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND [ParentVoucher]='PurchaseReturn' AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Purch.Return],(select SUM(tblStockHistory.FreeQtyIn)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "'  AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Free In],(select SUM(tblStockHistory.FreeQtyOut)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Free Out],(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND ([ParentVoucher]='Production' OR [ParentVoucher]='ReceiptNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Other In],(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Production' OR [ParentVoucher]='DeliveryNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter & ") AS [Other Out] From [tblStockHistory],[tblItemMaster] WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND [tblStockHistory].[VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND tblItemMaster.[ItemID]=" & dr("ItemID").ToString & strCostCenter
                End If
                ds = obj.ExcuteSelectQuery(strSql, False)
                For Each dr2 As DataRow In ds.Tables(0).Rows
                    If Type = "Category" Then
                        ' Each branch also makes column 1 of the new row the active cell, so the
                        ' grid follows the fill row by row.
                        grd.Cell(RowNo, 1).Text = dr2("Category").ToString
                        grd.Cell(RowNo, 1).SetFocus()
                    ElseIf Type = "Mnf" Then
                        grd.Cell(RowNo, 1).Text = dr2("Manufacturer").ToString
                        grd.Cell(RowNo, 1).SetFocus()
                    Else
                        ' Item code and name fill the two label columns.
                        grd.Cell(RowNo, 1).Text = dr2("Item Code").ToString
                        grd.Cell(RowNo, 2).Text = dr2("Item Name").ToString
                        grd.Cell(RowNo, 1).SetFocus()
                    End If

                    ' Numeric values shift one column right compared with FillRowData: Balance
                    ' goes to 3 and Other Out to 12.
                    If Not IsDBNull(dr2("Balance")) Then
                        grd.Cell(RowNo, 3).Text = Val(dr2("Balance")).ToString("0.00")
                        grd.Cell(RowNo, 3).Alignment = 14
                        Bal = Bal + Val(dr2("Balance"))
                    End If
                    If Not IsDBNull(dr2("Opening")) Then
                        grd.Cell(RowNo, 4).Text = Val(dr2("Opening")).ToString("0.00")
                        grd.Cell(RowNo, 4).Alignment = 14
                        Opn = Opn + Val(dr2("Opening"))
                    End If
                    If Not IsDBNull(dr2("Sales")) Then
                        grd.Cell(RowNo, 5).Text = Val(dr2("Sales")).ToString("0.00")
                        grd.Cell(RowNo, 5).Alignment = 14
                        Sls = Sls + Val(dr2("Sales"))
                    End If
                    If Not IsDBNull(dr2("Purchase")) Then
                        grd.Cell(RowNo, 6).Text = Val(dr2("Purchase")).ToString("0.00")
                        grd.Cell(RowNo, 6).Alignment = 14
                        Pur = Pur + Val(dr2("Purchase"))
                    End If
                    If Not IsDBNull(dr2("Sales Return")) Then
                        grd.Cell(RowNo, 7).Text = Val(dr2("Sales Return")).ToString("0.00")
                        grd.Cell(RowNo, 7).Alignment = 14
                        SRet = SRet + Val(dr2("Sales Return"))
                    End If
                    If Not IsDBNull(dr2("Purch.Return")) Then
                        grd.Cell(RowNo, 8).Text = Val(dr2("Purch.Return")).ToString("0.00")
                        grd.Cell(RowNo, 8).Alignment = 14
                        PurRet = PurRet + Val(dr2("Purch.Return"))
                    End If
                    If Not IsDBNull(dr2("Free In")) Then
                        grd.Cell(RowNo, 9).Text = Val(dr2("Free In")).ToString("0.00")
                        grd.Cell(RowNo, 9).Alignment = 14
                        FQIn = FQIn + Val(dr2("Free In"))
                    End If
                    If Not IsDBNull(dr2("Free Out")) Then
                        grd.Cell(RowNo, 10).Text = Val(dr2("Free Out")).ToString("0.00")
                        grd.Cell(RowNo, 10).Alignment = 14
                        FQOut = FQOut + Val(dr2("Free Out"))
                    End If
                    If Not IsDBNull(dr2("Other In")) Then
                        grd.Cell(RowNo, 11).Text = Val(dr2("Other In")).ToString("0.00")
                        grd.Cell(RowNo, 11).Alignment = 14
                        OthIn = OthIn + Val(dr2("Other In"))
                    End If
                    If Not IsDBNull(dr2("Other Out")) Then
                        grd.Cell(RowNo, 12).Text = Val(dr2("Other Out")).ToString("0.00")
                        grd.Cell(RowNo, 12).Alignment = 14
                        OthOut = OthOut + Val(dr2("Other Out"))
                    End If

                    lblStatus.Text = "Records : " & RowNo.ToString & "/" & Rows.ToString
                    ' RowNo advances per returned record, so a group whose query returns nothing
                    ' does not use up a grid row.
                    RowNo = RowNo + 1
                Next
                Application.DoEvents()
                ' Progress advances once per group, matching pb.Maximum.
                pb.Value = pb.Value + 1
            Next

            ' Totals go in a newly added last row. After the reserved blank row this leaves one
            ' empty row between data and totals.
            grd.Rows = grd.Rows + 1
            i = grd.Rows - 1
            grd.Cell(i, 3).Text = Bal.ToString("0.00")
            grd.Cell(i, 3).Alignment = 14
            grd.Cell(i, 3).FontBold = True
            grd.Cell(i, 3).Border(4) = 1
            grd.Cell(i, 3).Border(8) = 1
            ' Makes the Balance total the active cell.
            grd.Cell(i, 3).SetFocus()

            grd.Cell(i, 4).Text = Opn.ToString("0.00")
            grd.Cell(i, 4).Alignment = 14
            grd.Cell(i, 4).FontBold = True
            grd.Cell(i, 4).Border(4) = 1
            grd.Cell(i, 4).Border(8) = 1

            grd.Cell(i, 5).Text = Sls.ToString("0.00")
            grd.Cell(i, 5).Alignment = 14
            grd.Cell(i, 5).FontBold = True
            grd.Cell(i, 5).Border(4) = 1
            grd.Cell(i, 5).Border(8) = 1

            grd.Cell(i, 6).Text = Pur.ToString("0.00")
            grd.Cell(i, 6).Alignment = 14
            grd.Cell(i, 6).FontBold = True
            grd.Cell(i, 6).Border(4) = 1
            grd.Cell(i, 6).Border(8) = 1

            grd.Cell(i, 7).Text = SRet.ToString("0.00")
            grd.Cell(i, 7).Alignment = 14
            grd.Cell(i, 7).FontBold = True
            grd.Cell(i, 7).Border(4) = 1
            grd.Cell(i, 7).Border(8) = 1

            grd.Cell(i, 8).Text = PurRet.ToString("0.00")
            grd.Cell(i, 8).Alignment = 14
            grd.Cell(i, 8).FontBold = True
            grd.Cell(i, 8).Border(4) = 1
            grd.Cell(i, 8).Border(8) = 1

            grd.Cell(i, 9).Text = FQIn.ToString("0.00")
            grd.Cell(i, 9).Alignment = 14
            grd.Cell(i, 9).FontBold = True
            grd.Cell(i, 9).Border(4) = 1
            grd.Cell(i, 9).Border(8) = 1

            grd.Cell(i, 10).Text = FQOut.ToString("0.00")
            grd.Cell(i, 10).Alignment = 14
            grd.Cell(i, 10).FontBold = True
            grd.Cell(i, 10).Border(4) = 1
            grd.Cell(i, 10).Border(8) = 1

            grd.Cell(i, 11).Text = OthIn.ToString("0.00")
            grd.Cell(i, 11).Alignment = 14
            grd.Cell(i, 11).FontBold = True
            grd.Cell(i, 11).Border(4) = 1
            grd.Cell(i, 11).Border(8) = 1

            grd.Cell(i, 12).Text = OthOut.ToString("0.00")
            grd.Cell(i, 12).Alignment = 14
            grd.Cell(i, 12).FontBold = True
            grd.Cell(i, 12).Border(4) = 1
            grd.Cell(i, 12).Border(8) = 1

            ' A trailing blank row after the totals.
            grd.Rows = grd.Rows + 1
            pb.Visible = False
        Catch ex As Exception
            ' Failures are shown in a message box and end the report at the failing group.
            pb.Visible = False : lblStatus.Visible = False : MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Page titles and page setup are rebuilt before every print, so they carry the current window
    ''' title.
    ''' </summary>
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        PrintSetup() : grd.Print()
    End Sub
    ''' <summary>
    ''' Same preparation as printing, so the preview matches the printed page.
    ''' </summary>
    Private Sub PrintPreviewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintSetup() : grd.PrintPreview()
    End Sub
    ''' <summary>
    ''' Replaces the grid's report titles with the company name (20-point bold) and the window title
    ''' (12-point bold). Sets centred, grid-lined A4 pages that repeat the fixed header row on each
    ''' page.
    ''' </summary>
    Public Sub PrintSetup()
        ' Clearing first stops titles from piling up when printing is repeated.
        grd.ReportTitles.Clear()
        grd.ReportTitles.Add(New FlexCell.ReportTitle(GCompanyName, New Font("Georgia", 20, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 0))
        grd.ReportTitles.Add(New FlexCell.ReportTitle(Me.Text, New Font("Times New Roman", 12, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 20))
        grd.PageSetup.CenterHorizontally = True
        grd.PageSetup.PrintFixedRow = True
        grd.PageSetup.PrintGridLines = True
        ' PaperSize width and height are in hundredths of an inch, so 827 by 1169 is 8.27 by 11.69
        ' inches.
        Dim ps As PaperSize = New PaperSize("A4", 827, 1169)
        grd.PageSetup.PaperSize = ps
        ' Zero side margins give the grid the full printable width.
        grd.PageSetup.LeftMargin = 0.0F
        grd.PageSetup.RightMargin = 0.0F
    End Sub
    ''' <summary>
    ''' Exports the grid to an Excel file chosen by the user. The default name is "Reports" with the
    ''' .xls filter.
    ''' </summary>
    Private Sub ExcelToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelToolStripButton.Click
        Try
            Dim objSFD As New SaveFileDialog()
            objSFD.Filter = "Excel files (*.XLS)|*.xls"
            objSFD.FileName = "Reports"
            ' Cancelling the dialog exports nothing.
            If objSFD.ShowDialog() = DialogResult.OK Then
                Dim strFilename = objSFD.FileName
                ' The same two titles as printing are rebuilt so the export carries the current
                ' window title.
                grd.ReportTitles.Clear()
                grd.ReportTitles.Add(New FlexCell.ReportTitle(GCompanyName, New Font("Georgia", 20, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 0))
                grd.ReportTitles.Add(New FlexCell.ReportTitle(Me.Text, New Font("Times New Roman", 12, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 20))
                ' Export failures, such as a file locked by another program, are shown as an
                ' information message.
                grd.ExportToExcel(strFilename, True, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Exports to a PDF file chosen by the user, using the same titles and page options as printing
    ''' but without setting the paper size.
    ''' </summary>
    Private Sub PDFToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDFToolStripButton.Click
        Try
            Dim objSFD As New SaveFileDialog()
            objSFD.Filter = "PDF files (*.PDF)|*.pdf"
            objSFD.FileName = "Reports"
            ' A cancelled dialog leaves everything unchanged.
            If objSFD.ShowDialog() = DialogResult.OK Then
                Dim strFilename = objSFD.FileName
                grd.ReportTitles.Clear()
                grd.ReportTitles.Add(New FlexCell.ReportTitle(GCompanyName, New Font("Georgia", 20, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 0))
                grd.ReportTitles.Add(New FlexCell.ReportTitle(Me.Text, New Font("Times New Roman", 12, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 20))
                ' Page options are set here as well because PDF export can run without a prior
                ' print.
                grd.PageSetup.CenterHorizontally = True
                grd.PageSetup.PrintFixedRow = True
                grd.PageSetup.PrintGridLines = True
                grd.PageSetup.LeftMargin = 0.0F
                grd.PageSetup.RightMargin = 0.0F
                grd.ExportToPDF(strFilename)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Drill-down: reads a number from column 1 of the clicked row and opens the voucher form
    ''' picked by Report and the parent voucher. The form loads that number. LoadVATSum puts the
    ''' invoice or voucher number in column 1.
    ''' </summary>
    Private Sub grd_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDoubleClick
        Try
            Dim RowNo, Rows As Integer
            ' Val returns 0 for blank or non-numeric text, so header, blank, section-label and
            ' totals rows yield 0.
            RowNo = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
            ' A zero means there is no voucher to open, so nothing happens.
            If RowNo = 0 Then Exit Sub
            ' The lookup runs on every double-click, using the type given to SetWindow.
            ParentVoucher = obj.GetParentVoucher(VchType)
            ' An unknown voucher type gives an empty parent, and the click is ignored.
            If ParentVoucher = "" Then Exit Sub
            If Report = "Sales" Then
                If ParentVoucher = "POS" Then
                    ' POS sales open frmBatchPOS when the global BarCode flag is set. That form is
                    ' shown on its own rather than as an MDI child.
                    If BarCode = True Then
                        Dim f As New frmBatchPOS
                        ' Every drill-down form gets the voucher type, its parent, True and the
                        ' row's number, in that order.
                        f.LoadWindow(VchType, ParentVoucher, True, RowNo)
                        f.Show() : f.Activate()
                    Else
                        Dim f As New frmPOS
                        f.LoadWindow(VchType, ParentVoucher, True, RowNo)
                        ' The other forms become MDI children of frmMain before they are shown.
                        f.MdiParent = frmMain
                        f.Show() : f.Activate()
                    End If
                Else
                    Dim f As New frmSales
                    f.LoadWindow(VchType, ParentVoucher, True, RowNo)
                    f.MdiParent = frmMain
                    f.Show() : f.Activate()
                End If
            End If
            ' Purchase reports always open the purchase form.
            If Report = "Purchase" Then
                Dim f As New frmPurchase
                f.LoadWindow(VchType, ParentVoucher, True, RowNo)
                f.MdiParent = frmMain
                f.Show() : f.Activate()
            End If
            ' Return reports open the stock journal form.
            If Report = "Return" Then
                Dim f As New frmStockJournal
                f.LoadWindow(VchType, ParentVoucher, True, RowNo)
                f.MdiParent = frmMain
                f.Show() : f.Activate()
            End If
            ' Order reports send purchase orders to the purchase form and any other order type to
            ' the sales form.
            If Report = "Order" Then
                If ParentVoucher = "PurchaseOrder" Then
                    Dim f As New frmPurchase
                    f.LoadWindow(VchType, ParentVoucher, True, RowNo)
                    f.MdiParent = frmMain
                    f.Show() : f.Activate()
                Else
                    Dim f As New frmSales
                    f.LoadWindow(VchType, ParentVoucher, True, RowNo)
                    f.MdiParent = frmMain
                    f.Show() : f.Activate()
                End If
            End If
        Catch ex As Exception
            ' Errors from the lookup or from loading the form are shown, and the report stays
            ' open.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the drill-down context. Call it before the user double-clicks, otherwise Report is
    ''' empty and clicks open nothing.
    ''' </summary>
    Public Sub SetWindow(ByVal _Report As String, ByVal _VchType As String)
        Report = _Report
        VchType = _VchType
    End Sub
    ''' <summary>
    ''' VAT summary with up to three sections: sales invoices, purchase vouchers and journal
    ''' expenses marked VAT. Each section has a label row, its records and a bold totals row. A
    ''' final Net VAT row shows sales VAT minus purchase and expense VAT. strTaxMode, strVchType and
    ''' strMOP are pasted into the SQL as they are, so each must be empty or begin with " AND".
    ''' </summary>
    Public Sub LoadVATSum(ByVal DFrom As Date, ByVal DTo As Date, ByVal Title As String, ByVal strTaxMode As String, ByVal strVchType As String, ByVal strMOP As String, Optional ByVal clmnWidth As String = "")
        Me.Text = Title
        Dim booFlag As Boolean
        ' Running sums across all sections. VatAmt adds sales VAT and subtracts purchase and
        ' expense VAT; it is the only one shown.
        Dim TaxableAmt, VatAmt, BillAmt As Double
        Try
            Dim ds As New DataSet
            Dim i, j, Counter, Rows As Integer
            ' Sales rows in the date range joined to their ledger for state and tax number. The
            ' column order here also fixes the grid headers for the purchase and expense sections:
            ' number, date, emirate, party, tax number, taxable, VAT, bill amount.
            Dim strSql As String = "SELECT [tblSales].[InvNo],[tblSales].[InvDate] AS [Date],[tblLedger].[State] As [Emirate],[tblSales].[Party],[tblLedger].[TaxRegNo] as [Tax Reg.No],[tblSales].[TaxableAmt] as [Taxable Amt],[tblSales].[TaxAmt] AS [VAT],[tblSales].[BillAmt] as [Bill Amount]  " _
                                    & " FROM [tblSales],[tblLedger]" _
                                    & " WHERE [tblSales].[LedgerId]=[tblLedger].[LedgerId] AND [tblSales].[InvDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "'" & strTaxMode & strVchType & strMOP _
                                    & " ORDER BY [tblSales].[InvDate],[tblSales].[InvNo]"
            ' Runs inside the Try, so a bad filter fragment ends the report in the Catch.
            ds = obj.ExcuteSelectQuery(strSql, False)
            ' Starts at 2 so each column i + 1 exists when its header is written; headers come
            ' only from the sales query.
            grd.Cols = 2
            For i = 0 To ds.Tables(0).Columns.Count - 1
                ' The purchase and expense sections reuse these headers, so their first column
                ' shows under the sales number caption.
                grd.Cell(0, i + 1).Text = ds.Tables(0).Columns(i).Caption
                Dim objGraphics As Graphics = Me.CreateGraphics()
                Dim objFont As Font = New Font(grd.Font.Name, grd.Font.Size, FontStyle.Bold)
                Dim strText As SizeF = objGraphics.MeasureString(ds.Tables(0).Columns(i).Caption, objFont)
                If grd.Column(i + 1).Width < strText.Width + 10 Then
                    grd.Column(i + 1).Width = strText.Width + 10
                End If
                If ds.Tables(0).Columns(i).DataType.ToString = "System.Decimal" Or ds.Tables(0).Columns(i).DataType.ToString = "System.Double" Then
                    grd.Cell(0, i + 1).Alignment = 14
                End If
                grd.Cols = grd.Cols + 1
            Next
            ' Optional comma-separated column numbers forced to width 200.
            If clmnWidth <> "" Then
                Dim intClmnWidth() As String
                Dim clmn, intClmn, i2 As Integer
                intClmnWidth = clmnWidth.Split(",")
                For i2 = 0 To intClmnWidth.Length - 1
                    clmn = intClmnWidth(i2)
                    grd.Column(clmn).Width = 200
                Next
            End If

            ' Sections with no records are skipped entirely, including their label row.
            If ds.Tables(0).Rows.Count > 0 Then
                booFlag = True
                ' The section label goes in column 4 of the grid's current last row, with border
                ' index 8 set on columns 1 to 5. The first label lands on whatever last row the
                ' grid already had.
                grd.Cell(grd.Rows - 1, 4).FontBold = True
                grd.Cell(grd.Rows - 1, 4).Text = "Sales"
                grd.Cell(grd.Rows - 1, 1).Border(8) = 1
                grd.Cell(grd.Rows - 1, 2).Border(8) = 1
                grd.Cell(grd.Rows - 1, 3).Border(8) = 1
                grd.Cell(grd.Rows - 1, 4).Border(8) = 1
                grd.Cell(grd.Rows - 1, 5).Border(8) = 1
                ' Each record first appends a row, then writes into the new last row.
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    grd.Rows = grd.Rows + 1
                    For j = 0 To ds.Tables(0).Columns.Count - 1
                        ' Dates use the culture's short date pattern; a null date here fails in
                        ' CDate and ends in the Catch.
                        If ds.Tables(0).Columns(j).DataType Is Date.Now.GetType Then
                            grd.Cell(grd.Rows - 1, j + 1).Text = FormatDateTime(CDate(ds.Tables(0).Rows(i).Item(j)), DateFormat.ShortDate)
                        ElseIf ds.Tables(0).Columns(j).DataType.ToString = "System.Decimal" Or ds.Tables(0).Columns(j).DataType.ToString = "System.Double" Then
                            If Not IsDBNull(ds.Tables(0).Rows(i).Item(j)) Then
                                grd.Cell(grd.Rows - 1, j + 1).Text = Val(ds.Tables(0).Rows(i).Item(j)).ToString("0.00")
                            End If
                            grd.Cell(grd.Rows - 1, j + 1).Alignment = 14
                        Else
                            grd.Cell(grd.Rows - 1, j + 1).Text = ds.Tables(0).Rows(i).Item(j).ToString
                        End If
                    Next
                Next
                ' Two more rows: one blank and one for the section totals, which is the new last
                ' row.
                grd.Rows = grd.Rows + 2
                For j = 0 To ds.Tables(0).Columns.Count - 1
                    If ds.Tables(0).Columns(j).DataType.ToString = "System.Decimal" Or ds.Tables(0).Columns(j).DataType.ToString = "System.Double" Then
                        ' Column sums are built in the total cell text, and the named columns also
                        ' feed the running sums.
                        For K = 0 To ds.Tables(0).Rows.Count - 1
                            If IsDBNull(ds.Tables(0).Rows(K).Item(j)) Then
                                grd.Cell(grd.Rows - 1, j + 1).Text = Val(grd.Cell(grd.Rows - 1, j + 1).Text) + 0
                            Else
                                grd.Cell(grd.Rows - 1, j + 1).Text = Val(grd.Cell(grd.Rows - 1, j + 1).Text) + Val(ds.Tables(0).Rows(K).Item(j))
                                ' Sales VAT is added to VatAmt. TaxableAmt and BillAmt are
                                ' accumulated by column name as well.
                                If ds.Tables(0).Columns(j).ColumnName = "Taxable Amt" Then TaxableAmt += Val(ds.Tables(0).Rows(K).Item("Taxable Amt"))
                                If ds.Tables(0).Columns(j).ColumnName = "VAT" Then VatAmt += Val(ds.Tables(0).Rows(K).Item("VAT"))
                                If ds.Tables(0).Columns(j).ColumnName = "Bill Amount" Then BillAmt += Val(ds.Tables(0).Rows(K).Item("Bill Amount"))
                            End If
                        Next
                        grd.Cell(grd.Rows - 1, j + 1).FontBold = True
                        ' Each section total is rounded and shown with two decimals.
                        grd.Cell(grd.Rows - 1, j + 1).Text = Math.Round(Val(grd.Cell(grd.Rows - 1, j + 1).Text), 2).ToString("0.00")
                        grd.Cell(grd.Rows - 1, j + 1).Alignment = 14
                        grd.Cell(grd.Rows - 1, j + 1).Border(4) = 1
                        grd.Cell(grd.Rows - 1, j + 1).Border(8) = 1
                    End If
                Next
                ' A spare row that the next section's label is written into.
                grd.Rows = grd.Rows + 1
            End If
            ' Purchase vouchers in the range. strVchType is inserted before the date clause and
            ' the other two fragments after it, so each fragment must stand on its own with its
            ' leading AND.
            strSql = "SELECT [tblPurchase].[VchNo],[tblPurchase].[VchDate] AS [Date],[tblLedger].[State] As [Emirate],[tblPurchase].[Party],[tblLedger].[TaxRegNo] as [Tax Reg.No],[tblPurchase].[TaxableAmt] as [Taxable Amt],[tblPurchase].[TaxAmt] AS [VAT],[tblPurchase].[BillAmount] as [Bill Amount] " _
                        & " FROM [tblPurchase],[tblLedger]" _
                        & " WHERE [tblPurchase].[LedgerID]=[tblLedger].[LedgerID] " & strVchType & " AND [tblPurchase].[VchDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & strTaxMode & strMOP _
                        & " ORDER BY [tblPurchase].[VchDate],[tblPurchase].[VchNo]"
            ' The DataSet is replaced; the grid columns stay as set by the sales query.
            ds = obj.ExcuteSelectQuery(strSql, False)
            ' Same layout as the sales section, labelled Purchase.
            If ds.Tables(0).Rows.Count > 0 Then
                booFlag = True
                grd.Cell(grd.Rows - 1, 4).FontBold = True
                grd.Cell(grd.Rows - 1, 4).Text = "Purchase"
                grd.Cell(grd.Rows - 1, 1).Border(8) = 1
                grd.Cell(grd.Rows - 1, 2).Border(8) = 1
                grd.Cell(grd.Rows - 1, 3).Border(8) = 1
                grd.Cell(grd.Rows - 1, 4).Border(8) = 1
                grd.Cell(grd.Rows - 1, 5).Border(8) = 1
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    grd.Rows = grd.Rows + 1
                    For j = 0 To ds.Tables(0).Columns.Count - 1
                        If ds.Tables(0).Columns(j).DataType Is Date.Now.GetType Then
                            grd.Cell(grd.Rows - 1, j + 1).Text = FormatDateTime(CDate(ds.Tables(0).Rows(i).Item(j)), DateFormat.ShortDate)
                        ElseIf ds.Tables(0).Columns(j).DataType.ToString = "System.Decimal" Or ds.Tables(0).Columns(j).DataType.ToString = "System.Double" Then
                            If Not IsDBNull(ds.Tables(0).Rows(i).Item(j)) Then
                                grd.Cell(grd.Rows - 1, j + 1).Text = Val(ds.Tables(0).Rows(i).Item(j)).ToString("0.00")
                            End If
                            grd.Cell(grd.Rows - 1, j + 1).Alignment = 14
                        Else
                            grd.Cell(grd.Rows - 1, j + 1).Text = ds.Tables(0).Rows(i).Item(j).ToString
                        End If
                    Next
                Next
                grd.Rows = grd.Rows + 2
                For j = 0 To ds.Tables(0).Columns.Count - 1
                    If ds.Tables(0).Columns(j).DataType.ToString = "System.Decimal" Or ds.Tables(0).Columns(j).DataType.ToString = "System.Double" Then
                        For K = 0 To ds.Tables(0).Rows.Count - 1
                            If IsDBNull(ds.Tables(0).Rows(K).Item(j)) Then
                                grd.Cell(grd.Rows - 1, j + 1).Text = Val(grd.Cell(grd.Rows - 1, j + 1).Text) + 0
                            Else
                                grd.Cell(grd.Rows - 1, j + 1).Text = Val(grd.Cell(grd.Rows - 1, j + 1).Text) + Val(ds.Tables(0).Rows(K).Item(j))
                                If ds.Tables(0).Columns(j).ColumnName = "Taxable Amt" Then TaxableAmt = TaxableAmt + Val(ds.Tables(0).Rows(K).Item("Taxable Amt"))
                                ' Purchase VAT is subtracted, so Net VAT equals sales VAT minus
                                ' purchase VAT.
                                If ds.Tables(0).Columns(j).ColumnName = "VAT" Then VatAmt = VatAmt - Val(ds.Tables(0).Rows(K).Item("VAT"))
                                If ds.Tables(0).Columns(j).ColumnName = "Bill Amount" Then BillAmt += Val(ds.Tables(0).Rows(K).Item("Bill Amount"))
                            End If
                        Next
                        grd.Cell(grd.Rows - 1, j + 1).FontBold = True
                        grd.Cell(grd.Rows - 1, j + 1).Text = Math.Round(Val(grd.Cell(grd.Rows - 1, j + 1).Text), 2).ToString("0.00")
                        grd.Cell(grd.Rows - 1, j + 1).Alignment = 14
                        grd.Cell(grd.Rows - 1, j + 1).Border(4) = 1
                        grd.Cell(grd.Rows - 1, j + 1).Border(8) = 1
                    End If
                Next
                ' Spare row for the next section's label.
                grd.Rows = grd.Rows + 1
            End If
            ' Journal lines with Tax = 'VAT' on 'Journal' vouchers in the range. Taxable is the
            ' line amount minus its tax, and the party is the debited ledger. None of the three
            ' filter fragments apply here.
            strSql = "SELECT [tblJournal].[VchNo],[tblJournal].[VchDate] AS [Date],[tblLedger].[State] As [Emirate],[tblLedger].[LedgerName] AS [Party],[tblLedger].[TaxRegNo] AS [Tax Reg.No],([tblJournalDetails].[Amount]-[tblJournalDetails].[TaxAmt]) AS [Taxable Amt],[tblJournalDetails].[TaxAmt] AS [VAT],[tblJournalDetails].[Amount] AS [Bill Amount]" _
                        & " FROM [tblJournal],[tblJournalDetails],[tblLedger] WHERE [tblJournal].[VchId]=[tblJournalDetails].[VchId] AND [tblJournalDetails].[DrLId]=[tblLedger].[LedgerID] AND [tblJournal].[VchType]='Journal' AND [tblJournalDetails].[Tax]='VAT' AND [tblJournal].[VchDate] BETWEEN '" & DFrom.ToString("dd-MMM-yyyy") & "' AND '" & DTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' ORDER BY [tblJournal].[VchDate],[tblJournal].[VchNo]"
            ds = obj.ExcuteSelectQuery(strSql, False)
            ' The Expense section is added only when journal lines exist.
            If ds.Tables(0).Rows.Count > 0 Then
                booFlag = True
                grd.Cell(grd.Rows - 1, 4).FontBold = True
                grd.Cell(grd.Rows - 1, 4).Text = "Expense"
                grd.Cell(grd.Rows - 1, 1).Border(8) = 1
                grd.Cell(grd.Rows - 1, 2).Border(8) = 1
                grd.Cell(grd.Rows - 1, 3).Border(8) = 1
                grd.Cell(grd.Rows - 1, 4).Border(8) = 1
                grd.Cell(grd.Rows - 1, 5).Border(8) = 1
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    grd.Rows = grd.Rows + 1
                    For j = 0 To ds.Tables(0).Columns.Count - 1
                        If ds.Tables(0).Columns(j).DataType Is Date.Now.GetType Then
                            grd.Cell(grd.Rows - 1, j + 1).Text = FormatDateTime(CDate(ds.Tables(0).Rows(i).Item(j)), DateFormat.ShortDate)
                        ElseIf ds.Tables(0).Columns(j).DataType.ToString = "System.Decimal" Or ds.Tables(0).Columns(j).DataType.ToString = "System.Double" Then
                            If Not IsDBNull(ds.Tables(0).Rows(i).Item(j)) Then
                                grd.Cell(grd.Rows - 1, j + 1).Text = Val(ds.Tables(0).Rows(i).Item(j)).ToString("0.00")
                            End If
                            grd.Cell(grd.Rows - 1, j + 1).Alignment = 14
                        Else
                            grd.Cell(grd.Rows - 1, j + 1).Text = ds.Tables(0).Rows(i).Item(j).ToString
                        End If
                    Next
                Next
                grd.Rows = grd.Rows + 2
                For j = 0 To ds.Tables(0).Columns.Count - 1
                    If ds.Tables(0).Columns(j).DataType.ToString = "System.Decimal" Or ds.Tables(0).Columns(j).DataType.ToString = "System.Double" Then
                        For K = 0 To ds.Tables(0).Rows.Count - 1
                            If IsDBNull(ds.Tables(0).Rows(K).Item(j)) Then
                                grd.Cell(grd.Rows - 1, j + 1).Text = Val(grd.Cell(grd.Rows - 1, j + 1).Text) + 0
                            Else
                                grd.Cell(grd.Rows - 1, j + 1).Text = Val(grd.Cell(grd.Rows - 1, j + 1).Text) + Val(ds.Tables(0).Rows(K).Item(j))
                                If ds.Tables(0).Columns(j).ColumnName = "Taxable Amt" Then TaxableAmt = TaxableAmt + Val(ds.Tables(0).Rows(K).Item("Taxable Amt"))
                                ' Expense VAT is also subtracted. Sales VAT 500, purchase VAT 300
                                ' and expense VAT 50 give a Net VAT of 150.
                                If ds.Tables(0).Columns(j).ColumnName = "VAT" Then VatAmt = VatAmt - Val(ds.Tables(0).Rows(K).Item("VAT"))
                                If ds.Tables(0).Columns(j).ColumnName = "Bill Amount" Then BillAmt += Val(ds.Tables(0).Rows(K).Item("Bill Amount"))
                            End If
                        Next
                        grd.Cell(grd.Rows - 1, j + 1).FontBold = True
                        grd.Cell(grd.Rows - 1, j + 1).Text = Math.Round(Val(grd.Cell(grd.Rows - 1, j + 1).Text), 2).ToString("0.00")
                        grd.Cell(grd.Rows - 1, j + 1).Alignment = 14
                        grd.Cell(grd.Rows - 1, j + 1).Border(4) = 1
                        grd.Cell(grd.Rows - 1, j + 1).Border(8) = 1
                    End If
                Next
                ' Spare row after the expense totals.
                grd.Rows = grd.Rows + 1
            End If
            ' The Net VAT row appears only if at least one section had records.
            If booFlag = True Then
                grd.Rows = grd.Rows + 1
                grd.Cell(grd.Rows - 1, 4).FontBold = True
                ' The label sits in column 4 like the section labels; border index 8 uses value 2
                ' on this row.
                grd.Cell(grd.Rows - 1, 4).Text = "Net VAT"
                grd.Cell(grd.Rows - 1, 4).Border(8) = 2
                grd.Cell(grd.Rows - 1, 5).Border(8) = 2
                grd.Cell(grd.Rows - 1, 6).Border(4) = 1
                grd.Cell(grd.Rows - 1, 6).Border(8) = 2
                grd.Cell(grd.Rows - 1, 7).FontBold = True
                ' Net VAT goes in column 7, under the VAT column, rounded to two decimals; it can
                ' be negative when input VAT exceeds output VAT.
                grd.Cell(grd.Rows - 1, 7).Text = Math.Round(VatAmt, 2).ToString("0.00")
                grd.Cell(grd.Rows - 1, 7).Alignment = 14
                grd.Cell(grd.Rows - 1, 7).Border(4) = 1
                grd.Cell(grd.Rows - 1, 7).Border(8) = 2
                grd.Cell(grd.Rows - 1, 8).Border(4) = 1
                grd.Cell(grd.Rows - 1, 8).Border(8) = 2
                grd.Rows = grd.Rows + 1
            End If
        Catch ex As Exception
            ' Errors are shown only; the lock loop below still runs.
            MsgBox(ex.Message)
        End Try
        ' Outside the Try, so the grid becomes read-only even after a failed load.
        For c = 1 To grd.Cols - 1
            grd.Column(c).Locked = True
        Next
    End Sub
End Class
