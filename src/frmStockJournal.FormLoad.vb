' Drives the stock journal form's lifecycle. On load it sets default combo selections, starts the
' background worker and timer, and reads the voucher type's name, cost center and ID. It fills the
' item code combo only when barcode and advanced search are both off, appends the next voucher
' number, starts a new entry and loads a record in edit mode. If no per-company layout file
' exists, it unpacks one from the stored print scheme. Closing may ask for confirmation, then
' saves the window settings.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmStockJournal
    Inherits System.Windows.Forms.Form

    Public WithEvents txtOtherExpense As TextBox
    Public WithEvents txtDiscount As TextBox
    Public WithEvents lblTaxAmt As Label
    Public WithEvents lblQtyIn As Label
    Public WithEvents txtDiscountPer As TextBox
    Public WithEvents lblGrossAmt As Label
    Public WithEvents lblNonTaxAmt As Label
    Public WithEvents lblNetAmt As Label
    Public WithEvents lblFreeIn As Label
    Public WithEvents lblFreeOut As Label
    Public WithEvents lblQtyOut As Label
    Public WithEvents txtNarration As TextBox
    Public WithEvents lblItemDiscount As Label
    Public WithEvents grd As FlexCell.Grid
    Public WithEvents lblFree As Label
    Public WithEvents lblQty As Label
    Public WithEvents lblTaxableAmt As Label
    Public WithEvents txtInvDisPer As TextBox
    Public WithEvents txtInvDiscount As TextBox

    Private Sub frmStockJournal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a new entry with more than two grid rows prompts. Answering No cancels the close
        ' and skips SaveWindow.
        If grd.Rows > 2 And EditMode = False Then
            If MessageBox.Show("do you want to close this window", "Sales", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        SaveWindow()
    End Sub


    Private Sub frmStockJournal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F2 passes the key event arguments straight to Save as its event arguments.
        If e.KeyCode = Keys.F2 Then Save(sender, e)
    End Sub

    Private Sub frmStockJournal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboMOP.SelectedIndex = 0
        cboTaxType.SelectedIndex = 1

        bw.RunWorkerAsync()
        timer.Start()

        ' Apostrophes are doubled so VchType stays inside the SQL literal. If several rows match,
        ' the last row's values win. If none match, the three fields keep their earlier values.
        Dim dt As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[ParentVoucher],[Prefix],[CostCenter] FROM [tblVchType] WHERE [VchType]='" & Replace(VchType, "'", "''") & "'", False)
        For Each dr As DataRow In dt.Rows
            VchName = dr("VoucherName").ToString
            CostCenter = dr("CostCenter").ToString
            ' CInt throws when VchTypeId is empty or not numeric.
            VchTypeID = CInt(dr("VchTypeId").ToString)
        Next

        Call SetWindow()
        If mdlMain.BarCode = False Then
            If mdlMain.AdvancedSearch = False Then mdlMain.FillItemData(grd.ComboBox(4), "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", True)
        End If
        Call Bind()
        NewEntry()
        If EditMode = True Then LoadData(RefID)
        cboPrintScheme.SelectedIndex = 0
        ErrorCheck()

        ' A saved scheme replaces the index 0 default. It decides which layout file is checked
        ' below.
        Dim strSS As String = mdlMain.GetSettings(VchType & "_CURRENT PRINTSCHEME")
        If strSS <> "" Then cboPrintScheme.Text = strSS

        'load report layout for generic
        Dim strFolder As String = Application.StartupPath & "\Resources\" & mdlMain.GCompanyCode
        If Directory.Exists(strFolder) = False Then Directory.CreateDirectory(strFolder)
        ' For VchType "X" with "POS Print", the path ends in X_POSPrint.xml. Any scheme name not
        ' listed keeps X_STANDARD.xml.
        Dim strTempPath As String = strFolder & "\" & VchType & "_STANDARD.xml"
        If cboPrintScheme.Text = "POS Print" Then strTempPath = strFolder & "\" & VchType & "_POSPrint.xml"
        If cboPrintScheme.Text = "Thermal Print" Then strTempPath = strFolder & "\" & VchType & "_ThermalWSPrint.xml"
        If cboPrintScheme.Text = "Line Print" Then strTempPath = strFolder & "\" & VchType & "_LinePrint.txt"
        ' An existing file is never rewritten, so edits to the stored scheme reach disk only after
        ' the file is removed.
        If System.IO.File.Exists(strTempPath) = False Then
            Dim bytes As Object = mdlMain.GetPrintScheme(VchType, cboPrintScheme.Text)
            If bytes IsNot Nothing Then
                Dim byt() As Byte = CType(bytes, Byte())
                Dim strR As String = mdlMain.DecompressString(New IO.MemoryStream(byt), System.Text.Encoding.UTF8)
                Dim sw As New IO.StreamWriter(strTempPath)
                sw.Write(strR)
                sw.Close()
            End If
        End If

    End Sub

    Public Sub Bind()
        Dim str As String = "SELECT [VchID],[VchNo] FROM [tblStockJournal] WHERE [VchType]='" & Replace(VchType, "'", "''") & "' ORDER BY [VchID]"
        dtVoucher = obj.GetDataTable(str, False)
        Dim NewRow As DataRow = dtVoucher.NewRow()
        ' The appended row holds the next ID and voucher number. The text box shows the number,
        ' its Tag keeps the ID, and RowIndex marks this last row as current.
        NewRow("VchID") = obj.GetMaxID("VchID", "tblStockJournal")
        NewRow("VchNo") = obj.GetVchID("AN", "tblStockJournal", VchType)
        dtVoucher.Rows.Add(NewRow)
        txt.Text = dtVoucher.Rows(dtVoucher.Rows.Count - 1).Item(1).ToString
        txt.Tag = dtVoucher.Rows(dtVoucher.Rows.Count - 1).Item(0).ToString
        RowIndex = dtVoucher.Rows.Count - 1
    End Sub

    Public Sub ErrorCheck()
        ' Runs only for new entries whose parent voucher is a return. For example, with last saved
        ' ID 40, detail, stock history and account rows with ID 41 or above are deleted.
        If EditMode = False And (ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn") Then
            ' Any failure in the deletes is swallowed, so form loading continues.
            Try
                Dim lID As Integer = obj.GetLastID("VchId", "tblStockJournal")
                obj.Execute("DELETE FROM [tblStockJournalDetails] WHERE [VchId]>" & lID, True)
                obj.Execute("DELETE FROM [tblStockHistory] WHERE [RefId]>" & lID & " AND ([ParentVoucher]='SalesReturn' OR [ParentVoucher]='PurchaseReturn')", True)
                obj.Execute("DELETE FROM [tblAccounts] WHERE [VchId]>" & lID & " AND ([ParentVoucher]='SalesReturn' OR [ParentVoucher]='PurchaseReturn')", True)
            Catch ex As Exception
            End Try
        End If
    End Sub


End Class
