' Prepares the purchase form on load: it sets combo defaults, starts the background worker and
' timer, reads the voucher type's settings, fills the grid's lookup lists and prepares a new
' voucher number. In edit mode it then loads the record for RefID. Finally it picks the print
' scheme and makes sure a matching template file exists under the company's Resources folder,
' writing it from stored compressed bytes when it is missing.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Threading
Imports FlexCell
Imports Trader.frmSale

Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    Public WithEvents cboParty As System.Windows.Forms.ComboBox
    Public WithEvents lblTotal As System.Windows.Forms.Label
    Public WithEvents txtOtherExpense As System.Windows.Forms.TextBox
    Public WithEvents txtDiscount As System.Windows.Forms.TextBox
    Public WithEvents txtNarration As System.Windows.Forms.TextBox
    Public WithEvents cboSalesMan As System.Windows.Forms.ComboBox
    Public WithEvents lblTaxAmt As System.Windows.Forms.Label
    Public WithEvents lblTaxableAmt As System.Windows.Forms.Label
    Public WithEvents lblQty As System.Windows.Forms.Label
    Public WithEvents cboMOP As System.Windows.Forms.ComboBox
    Public WithEvents txtInvNo As System.Windows.Forms.TextBox
    Public WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Public WithEvents grd As FlexCell.Grid
    Public WithEvents txtDiscountPer As System.Windows.Forms.TextBox
    Public WithEvents lblGrossAmt As System.Windows.Forms.Label
    Public WithEvents lblNetAmt As System.Windows.Forms.Label
    Public WithEvents lblFree As System.Windows.Forms.Label
    Public WithEvents cboTaxType As System.Windows.Forms.ComboBox
    Public WithEvents lblAmount As System.Windows.Forms.Label
    Public WithEvents lblDiscount As System.Windows.Forms.Label
    Public WithEvents lblItemDiscount As System.Windows.Forms.Label
    Public WithEvents lblNonTaxAmt As System.Windows.Forms.Label
    Public WithEvents lblLedgerBalance As System.Windows.Forms.Label
    Public WithEvents txtLPONo As TextBox
    Public WithEvents cboCostCenter As ComboBox
    Public WithEvents txtRefNo As TextBox
    Public WithEvents txtInvDisPer As TextBox
    Public WithEvents txtInvDiscount As TextBox

    ''' <summary>
    ''' The two key checks are independent: Escape closes the form, and F2 passes this key event's
    ''' sender and args to Save.
    ''' </summary>
    Private Sub frmPurchase_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F2 Then Save(sender, e)
    End Sub

    Private Sub frmPurchase_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboMOP.SelectedIndex = 0
        cboTaxType.SelectedIndex = 1
        cboPurchaseOrder.SelectedIndex = 0
        cboReceiptNote.SelectedIndex = 0
        bw.RunWorkerAsync()
        timer.Start()

        ' Single quotes in VchType are doubled to keep the SQL literal valid. If several rows
        ' match, the values from the last row win; if none match, CostCenter and VchTypeID keep
        ' their earlier values.
        Dim dtChild As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[ParentVoucher],[Prefix],[CostCenter] FROM [tblVchType] WHERE [VchType]='" & Replace(VchType, "'", "''") & "'", False)
        For Each dr As DataRow In dtChild.Rows
            CostCenter = dr("CostCenter").ToString()
            VchTypeID = CInt(dr("VchTypeId").ToString())
        Next

        SetWindow()
        ' The item code list for grid column 2 is filled only when AdvancedSearch is off, and the
        ' size list for column 7 only when GSize is on.
        If AdvancedSearch = False Then FillItemData(grd.ComboBox(2), "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", True)
        If GSize = True Then FillItemData(grd.ComboBox(7), "SELECT [SizeId],[Size] FROM [tblSize] WHERE [Active]='True'", True)
        ' Bind sets dtVoucher, txt and RowIndex before NewEntry runs. LoadData runs afterwards,
        ' and only in edit mode.
        Bind()
        NewEntry()
        If EditMode = True Then
            LoadData(RefID)
        End If
        ' Index 0 is the default, and a non-empty saved setting for this voucher type replaces it.
        cboPrintScheme.SelectedIndex = 0
        Dim scheme As String = GetSettings(VchType & "_CURRENT PRINTSCHEME")
        If scheme <> "" Then
            cboPrintScheme.Text = scheme
        End If
        Dim path As String = System.Windows.Forms.Application.StartupPath & "\Resources\" & GCompanyCode
        If Not System.IO.Directory.Exists(path) Then
            System.IO.Directory.CreateDirectory(path)
        End If
        ' For example, with VchType "P" and the scheme "Line Print", the file is
        ' path\P_LinePrint.txt. Any scheme text not listed here keeps the _STANDARD.xml name.
        Dim fileName As String = path & "\" & VchType & "_STANDARD.xml"
        If cboPrintScheme.Text = "POS Print" Then
            fileName = path & "\" & VchType & "_POSPrint.xml"
        End If
        If cboPrintScheme.Text = "Thermal Print" Then
            fileName = path & "\" & VchType & "_ThermalWSPrint.xml"
        End If
        If cboPrintScheme.Text = "Line Print" Then
            fileName = path & "\" & VchType & "_LinePrint.txt"
        End If
        ' A file already on disk is never overwritten. If GetPrintScheme returns Nothing, no file
        ' is written. The stored bytes are decompressed as UTF-8 text.
        If Not File.Exists(fileName) Then
            Dim result As Object = GetPrintScheme(VchType, cboPrintScheme.Text)
            If result IsNot Nothing Then
                Dim content As Byte() = DirectCast(result, Byte())
                Dim str As String = DecompressString(New MemoryStream(content), System.Text.Encoding.UTF8)
                Dim SW As New StreamWriter(fileName)
                SW.Write(str)
                SW.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads this voucher type's saved vouchers in VchID order, then appends one extra row built
    ''' from GetMaxID and GetVchID for the entry being prepared.
    ''' </summary>
    Public Sub Bind()
        Dim strQuery As String = "SELECT [VchID],[VchNo] FROM [tblPurchase] WHERE [VchType]='" & Replace(VchType, "'", "''") & "' ORDER BY [VchID]"
        dtVoucher = obj.GetDataTable(strQuery, False)
        Dim dr As DataRow = dtVoucher.NewRow
        dr("VchID") = obj.GetMaxID("VchID", "tblPurchase")
        dr("VchNo") = obj.GetVchID("AN", "tblPurchase", VchType)
        dtVoucher.Rows.Add(dr)
        ' The last row is always the appended one. So txt shows its number, its Tag holds its ID,
        ' and RowIndex points at it.
        txt.Text = dtVoucher.Rows(dtVoucher.Rows.Count - 1).Item(1).ToString
        txt.Tag = dtVoucher.Rows(dtVoucher.Rows.Count - 1).Item(0).ToString
        RowIndex = dtVoucher.Rows.Count - 1
        Dim tp As New ToolTip
        tp.ToolTipTitle = "Count"
        ' The "- 1" runs before "&" and leaves out the appended row. For example, 5 saved vouchers
        ' give 6 rows, and the tooltip shows 5.
        tp.SetToolTip(txt, VchType & " Count : " & dtVoucher.Rows.Count - 1)
    End Sub
End Class
