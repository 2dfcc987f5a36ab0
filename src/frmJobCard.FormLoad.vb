' Sets up and drives the job card entry form. On load it checks the network and server in client
' mode, reads the voucher type's settings and fills the lookup lists. It then builds the voucher
' list through Bind, starts a new entry and reloads a saved card in edit mode. It also picks the
' print scheme and writes that scheme's template file to a per-company folder when no copy exists
' yet. Key presses map to save, close and print, and closing may ask for confirmation before the
' window state is saved.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports FlexCell

Partial Public Class frmJobCard
    Inherits System.Windows.Forms.Form

    Public WithEvents cboCostCenter As ComboBox
    Public WithEvents txtPartyGSTIN As TextBox
    Public WithEvents txtAddress As TextBox
    Public WithEvents txtMobileNo As TextBox
    Public WithEvents lblGrossAmt As Label
    Public WithEvents txtComplaints As TextBox
    Public WithEvents txtRemarks As TextBox
    Public WithEvents txtRegistrationNo As TextBox
    Public WithEvents txtServiceItem As TextBox
    Public WithEvents cboJobTitle As ComboBox
    Public WithEvents dtpDeliveryDate As DateTimePicker
    Public WithEvents txtMeterReading As TextBox
    Public WithEvents txtFuel As TextBox
    Public WithEvents Label12 As Label
    Public WithEvents cboTechnician As ComboBox
    Public WithEvents cboParty As ComboBox

    ''' <summary>
    ''' In barcode mode, every activation moves focus to column 2 of the grid's last row, ready for
    ''' the next scan.
    ''' </summary>
    Private Sub frmSales_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If BarCode = True Then
            grd.Cell(grd.Rows - 1, 2).SetFocus()
        End If
    End Sub
    Private Sub frmSales_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only for a new card whose grid has more than two rows. Answering No
        ' cancels the close and also skips SaveWindow.
        If grd.Rows > 2 And EditMode = False Then
            If MessageBox.Show("do you want to close this window", "Sales", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        SaveWindow()
    End Sub

    ''' <summary>
    ''' F2 saves, Escape closes through the FormClosing check above, and F6 prints. The same sender
    ''' and event args are passed on to the handlers.
    ''' </summary>
    Private Sub frmSales_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            Save(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F6 Then
            Print(sender, e)
        End If
    End Sub
    Private Sub frmSales_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' ServerModel is upper-cased before comparing, so "client" in any letter case triggers
            ' the network and server checks.
            If ServerModel.ToUpper = "CLIENT" Then
                If My.Computer.Network.IsAvailable = False Then
                    MsgBox("Network failure !!!; Check your network cable or Wi-Fi", MsgBoxStyle.Exclamation)
                    Me.Close()
                    Me.Dispose()
                    Exit Sub
                End If
                Dim objCT As New CT
                Dim flag As Boolean = objCT.ServerTest
                If flag = False Then
                    MsgBox("Server is not Responding !!!" + vbNewLine +
                           "1.Check your Network (Cable or Wi-Fi)" + vbNewLine +
                           "2.Check your Server Computer is Active" + vbNewLine +
                           "3.Make sure SQL Server is running", MsgBoxStyle.Information)
                    Me.Close()
                    Me.Dispose()
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try

        obj = New clsdbConnect("")
        bw.RunWorkerAsync()
        timer.Start()
        ' Apostrophes in VchType are doubled so the SQL literal stays intact. If several rows
        ' match, the last row's values win. If none match, the fields keep their earlier values.
        Dim dtAttributes As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[ParentVoucher],[Prefix],[CostCenterId],[CostCenter] FROM [tblVchType] WHERE [VchType]='" + Replace(VchType, "'", "''") + "'", False)
        For Each row As DataRow In dtAttributes.Rows
            VchName = row.Item("VoucherName").ToString
            Prefix = row.Item("Prefix").ToString
            CostCenterId = CInt(row.Item("CostCenterId").ToString)
            CostCenter = row.Item("CostCenter").ToString
            VchTypeID = CInt(row.Item("VchTypeId").ToString)
        Next
        ' The cost center list is filled before its Text is set, so the stored CostCenter name can
        ' select a matching entry.
        FillItemData(cboCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True' ORDER BY [CostCenterID]", True)
        Application.DoEvents()
        cboCostCenter.Text = CostCenter
        SetWindow()
        ' The item-code list in grid column 4 is loaded only when both barcode mode and advanced
        ' search are off.
        If BarCode = False Then
            If AdvancedSearch = False Then
                FillItemData(grd.ComboBox(4), "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", True)
            End If
        End If
        ' Bind runs before NewEntry, and LoadData runs last, so in edit mode the record for RefId
        ' is shown on top of the fresh entry.
        Bind()
        NewEntry()
        If EditMode = True Then
            LoadData(RefId, False)
        End If
        ' The first print scheme is the default. A non-empty setting stored under VchType +
        ' "_CURRENT PRINTSCHEME" replaces it.
        cboPrintScheme.SelectedIndex = 0
        PrintScheme = cboPrintScheme.Text
        Dim dbPrintScheme As String = GetSettings(VchType + "_CURRENT PRINTSCHEME")
        If dbPrintScheme <> "" Then
            PrintScheme = dbPrintScheme
            cboPrintScheme.Text = dbPrintScheme
        End If
        Dim ResourcesPath As String = Application.StartupPath + "\Resources\" + GCompanyCode
        If Directory.Exists(ResourcesPath) = False Then
            Directory.CreateDirectory(ResourcesPath)
        End If
        ' The file name depends on the scheme. For example, with VchType "X" and "Line Print", the
        ' path is Resources\<company>\X_LinePrint.txt. Any other scheme than the two named ones
        ' uses X_STANDARD.xml.
        Dim fsFilename As String = ResourcesPath + "\" + VchType + "_STANDARD.xml"
        If cboPrintScheme.Text = "POS Print" Then
            fsFilename = ResourcesPath + "\" + VchType + "_POSPrint.xml"
        End If
        If cboPrintScheme.Text = "Line Print" Then
            fsFilename = ResourcesPath + "\" + VchType + "_LinePrint.txt"
        End If
        ' The template is fetched, decompressed as UTF-8 and written only when the file is
        ' missing, so an existing file is never refreshed here. If the fetch returns Nothing, no
        ' file is written.
        If System.IO.File.Exists(fsFilename) = False Then
            Dim data As Object = GetPrintScheme(VchType, cboPrintScheme.Text)
            If data Is Nothing = False Then
                Dim str As String = DecompressString(New MemoryStream(CType(data, Byte())), System.Text.Encoding.UTF8)
                Dim writer As System.IO.StreamWriter
                writer = New System.IO.StreamWriter(fsFilename)
                writer.Write(str)
                writer.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads this voucher type's saved cards in id order and appends a placeholder row with the
    ''' next id and a prefixed number. The last row is therefore the unsaved new card. For example,
    ''' with 3 saved rows, RowIndex becomes 3, txt shows the new number and txt.Tag holds its id.
    ''' </summary>
    Public Sub Bind()
        Dim sql As String = "SELECT [JCId],[JCNo] FROM [tblJobCard] WHERE [VchType]='" + Replace(VchType, "'", "''") + "' ORDER BY [JCId]"
        dtVoucher = obj.GetDataTable(sql, False)
        Dim newrow As DataRow = dtVoucher.NewRow
        newrow("JCId") = obj.GetMaxID("JCId", "tblJobCard")
        newrow("JCNo") = Prefix & obj.GetVchID("AN", "tblJobCard", VchType)
        dtVoucher.Rows.Add(newrow)
        txt.Text = dtVoucher.Rows(dtVoucher.Rows.Count - 1).Item(1).ToString
        txt.Tag = dtVoucher.Rows(dtVoucher.Rows.Count - 1).Item(0).ToString
        RowIndex = dtVoucher.Rows.Count - 1
    End Sub

End Class
