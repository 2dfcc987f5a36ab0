''' <summary>
''' Lists cheque vouchers whose ledger belongs to account group 16 in a grid, filtered by cheque
''' date range, status, voucher type and cheque-number prefix. Load limits both date pickers to the
''' financial year. Search builds the SQL from the current filters and binds the result; it runs
''' from the Show button or F5. Double-clicking a row opens that voucher in frmAccounts as a child
''' of frmMain, and Resize sizes the form to the screen and centres it over frmMain.
''' </summary>
Public Class frmChequeRegister
    Private Sub frmChequeRegister_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.cboVchType.SelectedIndex = 0
        Me.cboStatus.SelectedIndex = 0
        ' MinDate is set before Value because a DateTimePicker throws when Value falls outside its
        ' range.
        dtpFrom.MinDate = FyStartDate
        dtpFrom.Value = FyStartDate
        dtpFrom.MaxDate = FyEndDate

        dtpTo.MinDate = FyStartDate
        dtpTo.Value = LoginDate
        dtpTo.MaxDate = FyEndDate
    End Sub

    Private Sub frmChequeRegister_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If
        ' Screens wider than 1024 leave a 130-pixel margin (a 1366 screen gives width 1236);
        ' narrower ones leave 10.
        If My.Computer.Screen.Bounds.Width > 1024 Then
            Me.Size = New Size(My.Computer.Screen.Bounds.Width - 30 - 100, Me.Height)
        Else
            Me.Size = New Size(My.Computer.Screen.Bounds.Width - 10, Me.Height)
        End If
        Me.grd.Size = New Size(Me.Width - Me.grd.Location.X - 10, Me.grd.Size.Height)
        If My.Computer.Screen.Bounds.Width > 1024 Then
            ' Centres horizontally on frmMain, then shifts 60 (or 10) pixels further left.
            Me.Left = CInt((frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 60)
        Else
            Me.Left = CInt((frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 10)
        End If
        Me.Top = CInt((frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 45)
    End Sub

    Private Sub frmChequeRegister_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F5 Then
            Call Search()
        End If
    End Sub

    Private Sub btnShow_Click(sender As Object, e As EventArgs) Handles btnShow.Click
        Call Search()
    End Sub
    Private Sub Search()
        Try
            Dim chqStatus As String = ""
            ' "All" adds no filter; otherwise single quotes are doubled so the text stays inside
            ' the SQL literal.
            If Me.cboStatus.Text <> "All" Then
                chqStatus = " AND [ChequeStatus]=" & "'" & Me.cboStatus.Text.Replace("'", "''") & "'"
            End If
            Dim VchType As String = ""
            If Me.cboVchType.Text <> "All" Then
                VchType = " AND [VchType]=" & "'" & Me.cboVchType.Text.Replace("'", "''") & "'"
            End If
            Dim objDBL As New clsdbConnect("")
            Dim sql As String = "SELECT [VchId],[VchNo],[Vchdate] AS [VchDate],[ChequeDate] AS [Cheque Date],[VchType],[ParentVoucher],[Ledger],[Amount],[ChequeNo],[BankName] AS [Bank Name],[ChequeStatus] AS [Status] " & _
            "FROM [tblAccountsVoucher],[tblLedger]  WHERE [tblAccountsVoucher].[LID]=[tblLedger].[LedgerID] AND [tblLedger].[AccountGroupID]=16 AND [ChequeDate] BETWEEN '" & Me.dtpFrom.Value.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND '" & Me.dtpTo.Value.ToString("dd-MMM-yyyy HH:mm:ss") & "'" & chqStatus & VchType & " AND [ChequeNo] Like '" & Me.txtSearch.Text.Replace("'", "''") & "%'"
            Dim ds As DataSet = objDBL.ExcuteSelectQuery(sql, False)
            Me.grd.DataSource = ds.Tables(0)
            ' Columns count from 1 in SELECT order, as the double-click handler also reads them,
            ' so this hides VchId and ParentVoucher while keeping their values.
            grd.Column(1).Visible = False
            grd.Column(6).Visible = False
            grd.Column(7).Width = 150
            grd.Column(9).Width = 150
            grd.Column(10).Width = 150
            grd.Column(11).Width = 150

            For i As Integer = 2 To grd.Cols - 1
                grd.Column(i).Locked = True
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub grd_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles grd.MouseDoubleClick
        Dim VchID As Integer
        Dim vchType As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 5).Text
        Dim LedgerType As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 6).Text
        ' Val yields 0 for blank or non-numeric text, so such rows open nothing.
        VchID = CInt(Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text))
        If VchID = 0 Then
            Exit Sub
        End If
        Dim frmAcc As New frmAccounts
        Call frmAcc.LoadWindow(vchType, LedgerType, True, VchID)
        frmAcc.MdiParent = frmMain
        frmAcc.Show()
        frmAcc.Activate()
    End Sub
End Class
