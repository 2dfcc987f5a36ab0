' Records the opening cash for a chosen active counter in tblEOD for today's date. On load it
' reselects the counter last saved in the registry and shows any opening cash already stored for
' it today. Saving updates today's row for that counter if one exists, otherwise inserts a new
' row. It then sets the global counter id and name and remembers the counter in the registry.
Imports System.Data.SqlTypes
Public Class frmOpenCounter
    ''' <summary>
    ''' Set when tblEOD already has a row for this counter and today, which picks UPDATE over
    ''' INSERT.
    ''' </summary>
    Private flgOpen As Boolean
    Private EID As Integer = 0
    Private Sub frmOpenCounter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim dbCon As New clsdbConnect("")
            Dim cOpen As String = ""
            FillItemData(cboCounter, "SELECT [CounterId],[Counter] FROM [tblCounter] WHERE [Active]='True'", True)
            cOpen = GetRegValue("OpenCounter", "Counter")
            ' Setting Text selects the matching item; if none matches, SelectedItem is Nothing,
            ' the next line throws and the empty Catch skips the amount lookup.
            If cOpen <> "" Then cboCounter.Text = cOpen
            Dim ds As DataSet = dbCon.ExcuteSelectQuery("SELECT [EId],[Day],[CounterID],[Counter],[EOD],[OpCashAmt] FROM [tblEOD] WHERE [CounterID]=" & CType(cboCounter.SelectedItem, ValueDescriptionPair).Value & " AND [Day]='" & Now.Date & "'", False)
            For Each r In ds.Tables(0).Rows
                ' With several rows the last non-null amount wins, shown with two decimals, e.g.
                ' 1500 becomes "1500.00".
                If Not IsDBNull(r("OpCashAmt")) Then txtOpCashAmt.Text = Val(r("OpCashAmt")).ToString("0.00")
            Next
        Catch ex As Exception
        End Try
    End Sub
    
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim dbCon As New clsdbConnect("")
            Dim newId As Integer = dbCon.GetMaxID("[EID]", "[tblEOD]")
            Dim dtc As DateTime = Now.Date
            ' Midnight today plus 23h 59m 59s gives 23:59:59 today, stored as ClosingDate.
            dtc = dtc.AddHours(23)
            dtc = dtc.AddMinutes(59)
            dtc = dtc.AddSeconds(59)
            ' The globals are set before the save runs, so they keep the new counter even if the
            ' save fails.
            GCounterID = CType(cboCounter.SelectedItem, ValueDescriptionPair).Value
            GCounterName = cboCounter.Text
            Dim dt As DataTable = dbCon.GetDataTable("SELECT [EID],[Day],[CounterID],[Counter],[EOD],[OpCashAmt] FROM [tblEOD] WHERE [CounterID]=" & GCounterID & " AND [Day]='" & Now.Date & "'", False)
            flgOpen = False
            For Each r As DataRow In dt.Rows
                flgOpen = True
            Next
            Dim strSql As String = ""
            If flgOpen Then
                ' Val reads only the leading number: "250.5abc" gives 250.5 and an empty box gives
                ' 0.
                strSql = "UPDATE [tblEOD] SET [OpCashAmt]=" & Val(txtOpCashAmt.Text) & " WHERE [CounterID]=" & GCounterID & " AND [Day]='" & Now.Date & "'"
            Else
                ' A new row starts with EOD 'False' and zero cash, card and UPI amounts; single
                ' quotes in names are doubled for the SQL literal.
                strSql = "INSERT INTO  [tblEOD] ([EID],[Day],[EOD],[OpCashAmt],[CashAmt],[CardAmt],[UPIAmt],[OpeningDate],[ClosingDate],[UserId],[UserName],[CounterId],[Counter]) " & _
                    " VALUES (" & newId & ",'" & Now.Date & "','False'," & Val(txtOpCashAmt.Text) & ",0,0,0,'" & Now & "','" & dtc & "'," & UserID & ",'" & Replace(UserName, "'", "''") & "'," & GCounterID & ",'" & Replace(GCounterName, "'", "''") & "')"
            End If
            dbCon.ExecuteQuery(strSql)
            SetRegValue("OpenCounter", "Counter", cboCounter.Text)
            MsgBox("Counter is Open")
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    Private Sub frmOpenCounter_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' A 1000-wide main form and a 400-wide dialog give Left = 500 - 200 - 7 = 293.
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 50
    End Sub
End Class
