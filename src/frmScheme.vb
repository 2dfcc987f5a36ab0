''' <summary>
''' Maintains discount schemes in tblScheme through one form that both adds and edits records. Bind
''' loads each scheme's VchId and VchNo into dt and appends a placeholder row for the next new
''' record. The Prev and Next buttons walk that list and fill the fields through LoadData. EditMode,
''' RefId and RowIndex are the shared state: EditMode is true on any saved row and false on the
''' placeholder, and it decides whether Save issues an UPDATE for RefId or an INSERT. After a commit
''' the form is cleared and the list is rebuilt.
''' </summary>
Public Class frmScheme
    ''' <summary>
    ''' EditMode and RefId are set only by the navigation buttons, and Save reads both of them.
    ''' </summary>
    Private obj As New clsdbConnect("") : Private EditMode As Boolean
    Private RefId As Integer

    Private Sub frmScheme_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Bind() 
        NewEntry()

        Try

            ' Both pickers are limited to the financial year, and each starts at one end of it;
            ' any exception from these assignments is shown in a message box.
            dtpStartDate.MinDate = FyStartDate
            dtpStartDate.Value = FyStartDate
            dtpStartDate.MaxDate = FyEndDate

            dtpEndDate.MinDate = FyStartDate
            dtpEndDate.Value = FyEndDate
            dtpEndDate.MaxDate = FyEndDate

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the fields from the tblScheme row whose VchId is Id, after clearing them with
    ''' NewEntry; an Id that matches no row leaves the form cleared.
    ''' </summary>
    Public Sub LoadData(ByVal Id As Integer)

        NewEntry()
        Dim ds As DataSet
        Dim SQL As String = "SELECT [VchNo],[Scheme],[FromDate],[ToDate],[BillAmt],[DiscountPer]" & _
                             ",[Active] FROM [tblScheme] WHERE [VchId]=" & Id
        ds = obj.ExcuteSelectQuery(SQL, False)
        For Each r As DataRow In ds.Tables(0).Rows
            txtVchNo.Text = r("VchNo").ToString
            txtScheme.Text = r("Scheme").ToString
            ' The pickers are limited to the financial year, so a stored date outside FyStartDate
            ' to FyEndDate raises ArgumentOutOfRangeException here, which the Catch below reports.
            Try
                dtpStartDate.Value = CDate(r("FromDate").ToString)
                dtpEndDate.Value = CDate(r("ToDate").ToString)
            Catch ex As ArgumentOutOfRangeException
                MsgBox(ex.Message, MsgBoxStyle.Information)
            End Try
            txtBillAmt.Text = r("BillAmt").ToString
            txtDiscountPer.Text = r("DiscountPer").ToString
            ' Active holds the Boolean text that Save writes, such as "True", which CBool converts
            ' back.
            chkActive.Checked = CBool(r("Active").ToString)
        Next
    End Sub

    ''' <summary>
    ''' F2 also reaches this handler through KeyDown.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The permission that is checked depends on the mode, so a user with only Add rights
        ' cannot change a saved row.
        If EditMode = True Then
            If CheckPermission("Scheme", Action.Modifiy) = False Then Exit Sub
        Else
            If CheckPermission("Scheme", Action.Add) = False Then Exit Sub
        End If
        Dim Retval As Boolean
        If txtScheme.Text = "" Then
            MsgBox("Please Enter Scheme Name", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Val yields 0 for blank or non-numeric text, so both are rejected along with a real zero.
        If Val(txtDiscountPer.Text) = 0 Then
            MsgBox("Please Enter Discount(%)", MsgBoxStyle.Information)
            Exit Sub
        End If
        Try
            Dim SQL As String
            Dim ID, VchId As Integer
            Cursor = Cursors.WaitCursor
            Trans = cn.BeginTransaction()

            If EditMode = True Then
                ID = RefId
                ' Quotes in the scheme name are doubled, and dates are written as dd-MMM-yyyy
                ' text.
                SQL = "UPDATE [tblScheme]SET " & _
                        "[Scheme]='" & Replace(Me.txtScheme.Text, "'", "''") & "'," & _
                        "[FromDate]= '" & Me.dtpStartDate.Value.Date.ToString("dd-MMM-yyyy") & "'," & _
                        "[ToDate]= '" & Me.dtpEndDate.Value.Date.ToString("dd-MMM-yyyy") & "'," & _
                        "[BillAmt]=" & Val(txtBillAmt.Text) & "," & _
                        "[DiscountPer]=" & Val(Me.txtDiscountPer.Text) & "," & _
                    "[Active]='" & Me.chkActive.Checked & "' WHERE " & _
                    "[VchId] = " & Me.RefId
            Else
                ' A new record takes its VchId from GetMaxID and its AN from GetVchID, while VchNo
                ' comes from the text box that NewEntry filled.
                ID = obj.GetMaxID("VchId", "tblScheme")
                VchId = obj.GetVchID("AN", "tblScheme", "")
                SQL = "INSERT INTO [tblScheme] ([VchId],[VchNo],[AN]," & _
                    "[Scheme],[FromDate],[ToDate],[BillAmt],[DiscountPer],[Active],[UserId],[Date]) VALUES " & _
                        " (" & ID & ",'" & txtVchNo.Text & "'," & VchId & ",'" & Replace(Me.txtScheme.Text, "'", "''") & "'" & _
                        ",'" & dtpStartDate.Value.ToString("dd-MMM-yyyy") & "'" & _
                        ",'" & dtpEndDate.Value.ToString("dd-MMM-yyyy") & "'" & _
                        "," & Val(Me.txtBillAmt.Text) & "" & _
                        "," & Val(Me.txtDiscountPer.Text) & "" & _
                        ",'" & chkActive.Checked & "'" & _
                        "," & UserID & ",'" & Date.Now.ToString("dd-MMM-yyyy HH:mm:ss") & "')"
            End If
            ' A return of 0 from ExecuteQuery sets Retval and leads to a rollback, and any other
            ' value leads to a commit.
            If obj.ExecuteQuery(SQL) = 0 Then Retval = True

            If Retval = False Then
                Trans.Commit()
                EditMode = False
                ' Bind runs again so the placeholder row picks up the next ids after the insert.
                NewEntry() : Bind()
            Else
                Trans.Rollback()

            End If
            Cursor = Cursors.Default
        Catch Ex As Exception
            ' A committed or rolled-back transaction no longer has a Connection, so the rollback
            ' is attempted only while the transaction is still open.
            If Trans IsNot Nothing AndAlso Trans.Connection IsNot Nothing Then Trans.Rollback()
            Cursor = Cursors.Default
            MsgBox(Ex.Message, MsgBoxStyle.Information)
        End Try

    End Sub

    Dim dt As New DataTable : Dim RowIndex As Integer
    Dim blnBind As Boolean
    ''' <summary>
    ''' With three saved schemes, dt ends with four rows and RowIndex 3, which points at the
    ''' placeholder.
    ''' </summary>
    Sub Bind()
        Dim SQL As String = "SELECT [VchId],[VchNo] FROM [tblScheme] ORDER BY [VchId]"
        dt = obj.GetDataTable(SQL, False)
        Dim dr As DataRow = dt.NewRow
        dr("VchId") = obj.GetMaxID("VchId", "tblScheme")
        dr("VchNo") = obj.GetVchID("AN", "tblScheme", "")
        dt.Rows.Add(dr)
        txt.Text = dt.Rows(dt.Rows.Count - 1).Item(1).ToString
        txt.Tag = dt.Rows(dt.Rows.Count - 1).Item(0).ToString
        RowIndex = dt.Rows.Count - 1
    End Sub

    ''' <summary>
    ''' The date pickers and chkActive keep their previous values, and only the text boxes are
    ''' reset.
    ''' </summary>
    Public Sub NewEntry()
        txtScheme.Text = ""
        txtBillAmt.Text = "" : txtDiscountPer.Text = ""  
        txtVchNo.Text = obj.GetMaxID("AN", "tblScheme")
        txtScheme.Focus()
    End Sub

    Private Sub frmScheme_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState <> FormWindowState.Minimized Then
            ' Positions the form against frmMain's size, less fixed offsets, each time it is
            ' resized while not minimized.
            Me.Left = (frmMain.Size.Width / 2 - Me.Size.Width / 2) - 60
            Me.Top = (frmMain.Size.Height / 2 - Me.Size.Height / 2) - 45
        End If
    End Sub

    Private Sub frmScheme_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F2 Then
            Call btnSave_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Stepping back from the placeholder at RowIndex 3 loads row 2 and switches to edit mode.
    ''' </summary>
    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        If RowIndex = dt.Rows.Count - 1 Then EditMode = False Else EditMode = True
        If RowIndex > 0 Then
            RowIndex = RowIndex - 1
            txt.Text = dt.Rows(RowIndex).Item(1).ToString
            txt.Tag = dt.Rows(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)
            LoadData(txt.Tag)
            blnBind = True
        End If
        ' Only this final assignment decides the mode, based on where RowIndex has ended up.
        If RowIndex = dt.Rows.Count - 1 Then EditMode = False Else EditMode = True
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If RowIndex < (dt.Rows.Count - 1) Then
            RowIndex = RowIndex + 1
            txt.Text = dt.Rows(RowIndex).Item(1).ToString
            txt.Tag = dt.Rows(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)
            LoadData(txt.Tag)
            blnBind = True
        End If
        ' Moving forward onto the placeholder turns edit mode off, so the next save inserts.
        If RowIndex = dt.Rows.Count - 1 Then EditMode = False Else EditMode = True
    End Sub

End Class
