' Lets the user edit purchase, cost and selling rates of 'WS' batches in a FlexCell grid and write
' them back to the database, and exports the rows as a comma-separated file for a weighing scale.
' Load fills grd from a join of tblItemMaster and tblBatch, then restores the export path, the
' export toggle and the dgv column layout from registry keys under "WS". Save checks the rates,
' updates each batch and its item, and exports only when the toggle is ticked. The export fields
' and their order come from the dgv column settings, which btnSaveSettings stores along with scale
' prefixes and lengths.
Imports System.Data.SqlClient
Imports FlexCell
Imports System.IO
Public Class frmBoardRateUpdate

    ''' <summary>
    ''' Column indices into grd, used with both Cell(row, col) and Column(col); row 0 is the header,
    ''' so data starts at row 1. BId and IId are hidden but hold the keys the UPDATE statements use,
    ''' and ICo is hidden in the grid but can still be exported.
    ''' </summary>
    Public Const SNo As Integer = 0
    Public Const IId As Integer = 1
    Public Const ICo As Integer = 2
    Public Const INa As Integer = 3
    Public Const unt As Integer = 4
    Public Const PRat As Integer = 5
    Public Const CRat As Integer = 6
    Public Const SRat As Integer = 7
    Public Const BId As Integer = 8
    Public Const PNo As Integer = 9
    Public Const BCo As Integer = 10

    Private Sub frmWeighingMachine_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Keeps the export path for the next load, which reads it back at the txtPath assignment.
        SetRegValue("WS", "Path", txtPath.Text)
    End Sub

    Private Sub frmWeighingMachine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Header text, widths, hidden key columns and locking come first so only the three rate
        ' columns are editable; their DecimalLength follows the global GPriceRound.
        With grd
            'Initialise grid
            .Cell(0, SNo).Text = "SlNo"
            .Cell(0, ICo).Text = "ItemCode"
            .Cell(0, INa).Text = "Item Name"
            .Cell(0, unt).Text = "Unit"
            .Cell(0, SRat).Text = "S.Rate"
            .Cell(0, PNo).Text = "PLU No"
            .Cell(0, BCo).Text = "Batch Code"
            .Cell(0, PRat).Text = "P.Rate"
            .Cell(0, CRat).Text = "C.Rate"

            .Column(ICo).Width = 200
            .Column(INa).Width = 200
            .Column(BCo).Width = 120
            .Column(BId).Visible = False
            .Column(IId).Visible = False
            .Column(ICo).Visible = False

            .Column(ICo).Locked = True
            .Column(INa).Locked = True
            .Column(BCo).Locked = True
            .Column(PNo).Locked = True
            .Column(unt).Locked = True

            .Column(PRat).MaxLength = 10
            .Column(PRat).Mask = 6
            .Column(PRat).DecimalLength = GPriceRound
            .Column(CRat).MaxLength = 10
            .Column(CRat).Mask = 6
            .Column(CRat).DecimalLength = GPriceRound
            .Column(SRat).MaxLength = 10
            .Column(SRat).Mask = 6
            .Column(SRat).DecimalLength = GPriceRound

            .Column(PRat).Alignment = BCo
            .Column(CRat).Alignment = BCo
            .Column(SRat).Alignment = BCo
        End With

        'Load Data
        Dim Str As String
        ' The inner join on ItemID with BatchType 'WS' gives one row per batch, so an item with
        ' several WS batches appears once per batch.
        Str = "SELECT [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblItemMaster].[Unit]," _
            & "[tblBatch].[BatchId],[tblBatch].[BatchCode],[tblBatch].[ItemID],[tblBatch].[PRate],[tblBatch].[CRate]," _
            & "[tblBatch].[SRate],[tblBatch].[MRP],[tblItemMaster].[PLUNo],[tblBatch].[Active] " _
            & " FROM [tblItemMaster],[tblBatch] WHERE [tblItemMaster].[ItemID]=[tblBatch].[ItemID] AND [tblBatch].[BatchType]='WS'"

        Dim DBCon As New clsdbConnect("")
        Dim ds As DataSet
        ds = DBCon.ExcuteSelectQuery(Str, False)
        ' Row starts at 1 because row 0 holds the headers; the grid grows by one row before each
        ' record is written, so grd.Rows ends as records + 1.
        Dim Row As Integer = 1
        Dim Row2 As DataRow
        For Each Row2 In ds.Tables(0).Rows
            With grd
                .Rows = .Rows + 1
                .Cell(Row, BId).Text = Row2("BatchId").ToString
                .Cell(Row, BCo).Text = Row2("BatchCode").ToString
                .Cell(Row, IId).Text = Row2("ItemId").ToString
                .Cell(Row, ICo).Text = Row2("ItemCode").ToString
                .Cell(Row, INa).Text = Row2("ItemName").ToString
                .Cell(Row, unt).Text = Row2("Unit").ToString
                .Cell(Row, SRat).Text = Row2("SRate").ToString
                .Cell(Row, PNo).Text = Row2("PLUNo").ToString
                .Cell(Row, PRat).Text = Row2("PRate").ToString
                .Cell(Row, CRat).Text = Row2("CRate").ToString
                Row += 1
            End With
        Next

        txtPath.Text = GetRegValue("WS", "Path")

        Dim st As String

        st = GetRegValue("WS", "ExportFile")
        ' The stored text is turned into a Boolean by VB's implicit conversion, as written by
        ' chkFileExport_CheckedChanged.
        If st <> "" Then chkFileExport.Checked = st

        'For Grid Column Settings
        Try
            ' Restores each dgv column's DisplayIndex from the registry key named after the column
            ' and its visibility from "chk" plus that name, the keys btnSaveSettings writes. Any
            ' failure in this Try ends it early, leaving the later checkboxes, prefixes and
            ' lengths at their designer values.
            For i As Integer = 0 To dgv.Columns.Count - 1
                st = GetRegValue("WS", dgv.Columns(i).Name)
                If st <> "" Then
                    dgv.Columns(i).DisplayIndex = GetRegValue("WS", dgv.Columns(i).Name)
                End If

                st = GetRegValue("WS", "chk" & dgv.Columns(i).Name)
                If st <> "" Then
                    dgv.Columns(i).Visible = st
                End If
            Next

            ' The same "chk…" keys also drive the checkboxes, so after load each checkbox matches
            ' its column's visibility.
            st = GetRegValue("WS", "chkItemCode")
            If st <> "" Then chkItemCode.Checked = GetRegValue("WS", "chkItemCode")
            st = GetRegValue("WS", "chkItemName")
            If st <> "" Then chkItemName.Checked = GetRegValue("WS", "chkItemName")
            st = GetRegValue("WS", "chkUnit")
            If st <> "" Then chkUnit.Checked = GetRegValue("WS", "chkUnit")
            st = GetRegValue("WS", "chkSRate")
            If st <> "" Then chkSRate.Checked = GetRegValue("WS", "chkSRate")
            st = GetRegValue("WS", "chkPLUNo")
            If st <> "" Then chkPLUNo.Checked = GetRegValue("WS", "chkPLUNo")
            st = GetRegValue("WS", "chkBatchCode")
            If st <> "" Then chkBatchCode.Checked = GetRegValue("WS", "chkBatchCode")

            ' Prefixes and lengths come from globals that btnSaveSettings also updates, so they
            ' show the values currently in memory.
            txtWeightPrefix.Text = GWeightPrefix
            txtPcsPrefix.Text = GPcsPrefix
            txtQRPrefix.Text = GQRPrefix

            nudWSBarcodeLength.Value = GWSBarcodeLength
            nudWSBatchLength.Value = GWSBatchLength
            nudWSPrefixLength.Value = GWSPrefixLength

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only chooses the file name; nothing is written until Export runs.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim Path As New SaveFileDialog
        Path.Filter = "TXT Files (*.txt*)|*.txt|CSV files (*.csv)|*.csv"
        If Path.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtPath.Text = Path.FileName()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            With grd
                ' A grid holding just its header row has Rows = 1, so this means at least one
                ' batch is loaded.
                If .Rows > 1 Then '.....Checking wheather rows are added in grid

                    ' When GPriceRangeLimit is on, the whole grid is checked before any UPDATE
                    ' runs. For example, C.Rate 12.5 with S.Rate 12 stops at that row with a
                    ' message and saves nothing.
                    If GPriceRangeLimit Then
                        For k As Integer = 1 To .Rows - 1
                            If Val(.Cell(k, CRat).Text) > Val(.Cell(k, SRat).Text) Then
                                MsgBox("Item Name : " & .Cell(k, INa).Text & "; S.Rate should be greater than or equal to C.Rate")
                                Exit Sub
                            End If
                        Next
                    End If

                    Dim con As New clsdbConnect("") '.....Prepare new connection 
                    For i As Integer = 1 To .Rows - 1 '.....Loop for updation
                        Dim Upd As String = ""
                        ' Val turns each cell's text into a number, so an empty cell is written as
                        ' 0. The batch row is matched on its BatchId.
                        Upd = "UPDATE [tblBatch] SET [PRate]=" & Val(.Cell(i, PRat).Text) & ",[CRate]=" & Val(.Cell(i, CRat).Text) & ",[SRate]=" & Val(.Cell(i, SRat).Text) & " WHERE [BatchId]=" & Val(.Cell(i, BId).Text)
                        con.ExecuteQuery(Upd)
                        ' The item master gets the same three rates. When an item has several WS
                        ' batches, each of its rows overwrites the last, so the item ends with the
                        ' rates of its final row in the grid.
                        Upd = "UPDATE [tblItemMaster] SET [PRate] =" & Val(.Cell(i, PRat).Text) & "," _
                        & "[CRate] =" & Val(.Cell(i, CRat).Text) & ",[SRate] =" & Val(.Cell(i, SRat).Text) _
                        & " WHERE [ItemID]=" & Val(.Cell(i, IId).Text)
                        con.ExecuteQuery(Upd)
                    Next
                    MsgBox("Updated")
                    ' The scale file is refreshed after saving only when the export toggle is
                    ' ticked; otherwise only btnExport writes it.
                    If chkFileExport.Checked Then Export()

                Else
                    MsgBox("No Item found")
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Export()
    End Sub
    ''' <summary>
    ''' Writes one line per grid row to txtPath, using the dgv columns only as a template for which
    ''' fields to include and in what order. The StreamWriter(path) constructor replaces any
    ''' existing file.
    ''' </summary>
    Public Sub Export()
        If txtPath.Text = "" Then
            MsgBox("Choose Path") : Exit Sub
        End If

        Try
            Dim ext As String = "txt"
            If Path.HasExtension(txtPath.Text) Then
                ext = Path.GetExtension(txtPath.Text)
            End If
            With grd
                If .Rows > 1 Then '.....Checking wheather rows are added in grid
                    Using s As StreamWriter = New StreamWriter(txtPath.Text)
                    For row As Integer = 1 To .Rows - 1
                        Dim Ln As String = ""
                        ' The Unit field is written as a code, not the unit text: "PCS" in any
                        ' case gives "1" and every other unit gives "2", so "Kg" becomes 2.
                        Dim wigt As String = "2"

                        If .Cell(row, unt).Text.ToUpper = "PCS" Then wigt = "1"
                        ' Fields come out in the order of dgv's Columns collection, each only if
                        ' its column is visible and followed by a comma. With ItemCode, Unit and
                        ' SRate visible in that order, a row with code A1, unit KG and rate 50
                        ' becomes "A1,2,50,".
                        For col As Integer = 0 To dgv.Columns.Count - 1
                            If dgv.Columns(col).Name = "ItemCode" Then
                                If dgv.Columns("ItemCode").Visible Then Ln = Ln & .Cell(row, ICo).Text & ","
                            End If
                            If dgv.Columns(col).Name = "ItemName" Then
                                If dgv.Columns("ItemName").Visible Then Ln = Ln & .Cell(row, INa).Text & ","
                            End If
                            If dgv.Columns(col).Name = "Unit" Then
                                If dgv.Columns("Unit").Visible Then Ln = Ln & wigt & ","
                            End If
                            If dgv.Columns(col).Name = "SRate" Then
                                If dgv.Columns("SRate").Visible Then Ln = Ln & .Cell(row, SRat).Text & ","
                            End If
                            If dgv.Columns(col).Name = "PLUNo" Then
                                If dgv.Columns("PLUNo").Visible Then Ln = Ln & .Cell(row, PNo).Text & ","
                            End If
                            If dgv.Columns(col).Name = "BatchCode" Then
                                If dgv.Columns("BatchCode").Visible Then Ln = Ln & .Cell(row, BCo).Text & ","
                            End If
                        Next
                        ' Drops the trailing comma, giving "A1,2,50"; with no visible columns the
                        ' line stays empty and a blank line is written.
                        If Ln.Length > 0 Then Ln = Ln.Remove(Ln.Length - 1, 1)

                        s.WriteLine(Ln)

                    Next
                    s.Close()
                    End Using

                Else
                    MsgBox("No Item found")
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmWeighingMachine_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 runs the same path as the Save button, including validation and the optional
            ' export.
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmWeighingMachine_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Centres this form on frmMain's size, with fixed offsets of 7 and 42. A main form 800
        ' wide and this form 400 wide give Left = 400 - 200 - 7 = 193.
        Me.Left = My.Forms.frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7 ' Form Alignment
        Me.Top = My.Forms.frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42 '' Form Alignment
    End Sub

    Private Sub chkFileExport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFileExport.CheckedChanged
        ' Saved on every toggle, so the choice persists without pressing Save Settings.
        SetRegValue("WS", "ExportFile", chkFileExport.Checked)
    End Sub

    Private Sub chkItemCode_CheckedChanged(sender As Object, e As EventArgs) Handles chkItemCode.CheckedChanged

    End Sub

    Private Sub chkItemName_CheckedChanged(sender As Object, e As EventArgs) Handles chkItemName.CheckedChanged

    End Sub

    Private Sub chkUnit_CheckedChanged(sender As Object, e As EventArgs) Handles chkUnit.CheckedChanged

    End Sub

    Private Sub chkSRate_CheckedChanged(sender As Object, e As EventArgs) Handles chkSRate.CheckedChanged

    End Sub

    Private Sub chkPLUNo_CheckedChanged(sender As Object, e As EventArgs) Handles chkPLUNo.CheckedChanged

    End Sub

    Private Sub chkBatchCode_CheckedChanged(sender As Object, e As EventArgs) Handles chkBatchCode.CheckedChanged

    End Sub

    ''' <summary>
    ''' Stores each dgv column's DisplayIndex under its own name, then stores each checkbox and
    ''' applies it to the matching column's visibility. These are the keys the load step reads back.
    ''' </summary>
    Private Sub btnSaveSettings_Click(sender As Object, e As EventArgs) Handles btnSaveSettings.Click
        'For Grid Columns Settings
        For i As Integer = 0 To dgv.Columns.Count - 1
            SetRegValue("WS", dgv.Columns(i).Name, dgv.Columns(i).DisplayIndex)
        Next

        SetRegValue("WS", "chkItemCode", chkItemCode.Checked)
        dgv.Columns("ItemCode").Visible = chkItemCode.Checked
        SetRegValue("WS", "chkItemName", chkItemName.Checked)
        dgv.Columns("ItemName").Visible = chkItemName.Checked
        SetRegValue("WS", "chkUnit", chkUnit.Checked)
        dgv.Columns("Unit").Visible = chkUnit.Checked
        SetRegValue("WS", "chkSRate", chkSRate.Checked)
        dgv.Columns("SRate").Visible = chkSRate.Checked
        SetRegValue("WS", "chkPLUNo", chkPLUNo.Checked)
        dgv.Columns("PLUNo").Visible = chkPLUNo.Checked
        SetRegValue("WS", "chkBatchCode", chkBatchCode.Checked)
        dgv.Columns("BatchCode").Visible = chkBatchCode.Checked

        Dim Str As String = ""
        ' This local Val hides VB's Val function for the rest of this method. Each value is
        ' assigned to its global and then written to tblSettings, so the new prefixes and lengths
        ' are used at once and also stored.
        Dim Val As String = ""

        Str = "WeightPrefix"
        Val = txtWeightPrefix.Text
        GWeightPrefix = txtWeightPrefix.Text
        SetSettings(Str, Val)

        Str = "PcsPrefix"
        Val = txtPcsPrefix.Text
        GPcsPrefix = txtPcsPrefix.Text
        SetSettings(Str, Val)

        Str = "WSPrefix"
        Val = txtQRPrefix.Text
        GQRPrefix = txtQRPrefix.Text
        SetSettings(Str, Val)

        Str = "WSBarcodeLength"
        ' The NumericUpDown's Decimal value is turned into text for storage, while the global gets
        ' the Int32 form.
        Val = nudWSBarcodeLength.Value
        GWSBarcodeLength = Convert.ToInt32(nudWSBarcodeLength.Value)
        SetSettings(Str, Val)

        Str = "WSBatchLength"
        Val = nudWSBatchLength.Value
        GWSBatchLength = Convert.ToInt32(nudWSBatchLength.Value)
        SetSettings(Str, Val)

        Str = "WSPrefixLength"
        Val = nudWSPrefixLength.Value
        GWSPrefixLength = Convert.ToInt32(nudWSPrefixLength.Value)
        SetSettings(Str, Val)


        MsgBox("Saved")
    End Sub

    Private Sub tabSettings_Click(sender As Object, e As EventArgs) Handles tabSettings.Click

    End Sub

    ''' <summary>
    ''' Replaces one setting: any row with this KeyName is deleted, whatever its SystemName, then a
    ''' new row is inserted with an ID from GetMaxID and the current system name. Errors are shown,
    ''' not thrown, so the caller's "Saved" message still appears.
    ''' </summary>
    Sub SetSettings(ByVal KeyName As String, ByVal KeyValue As String)
        Try
            Dim con As New clsdbConnect("")
            ' Single quotes are doubled because the values are placed inside quoted SQL literals,
            ' so O'Brien is sent as O''Brien.
            Dim SafeKeyName As String = Replace(KeyName, "'", "''")
            Dim SafeKeyValue As String = Replace(KeyValue, "'", "''")
            con.ExecuteQuery("DELETE FROM [tblSettings] WHERE [KeyName]='" & SafeKeyName & "'")
            Dim ID As Integer = con.GetMaxID("[ID]", "[tblSettings]")
            con.ExecuteQuery("INSERT INTO [tblSettings]([ID],[KeyName],[KeyValue],[SystemName]) VALUES('" & ID & "','" & SafeKeyName & "','" & SafeKeyValue & "','" & GetSystemName() & "')")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnExporttoExcel_Click(sender As Object, e As EventArgs) Handles btnExporttoExcel.Click
        Try

            Dim sfd As New SaveFileDialog
            sfd.Filter = "Excel files (*.XLS)|*.xls"
            sfd.FileName = "WSItems"
            If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim filename As String
                filename = sfd.FileName
                'Format Report Titles
                grd.ReportTitles.Clear()
                grd.ReportTitles.Add(New ReportTitle(GCompanyName, New Font("Georgia", 20, FontStyle.Bold), System.Windows.Forms.HorizontalAlignment.Center, Color.Black, True, 0))
                grd.ReportTitles.Add(New ReportTitle(Me.Text, New Font("Times New Roman", 12, FontStyle.Bold), System.Windows.Forms.HorizontalAlignment.Center, Color.Black, True, 20))

                grd.ExportToExcel(filename, True, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

End Class
