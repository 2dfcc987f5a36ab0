' Sets up a cash-counter sales window from the voucher type passed to LoadWindow. LoadWindow must
' run before the form loads, because the Load handler reads VchType, EditMode and RefID. Loading
' then fills the combo boxes and calls, in order, SetWindow for grid headers and layout, LoadList
' for unprocessed counter bills, Bind for the voucher list plus a new-voucher row, and NewEntry.
' In edit mode, LoadData follows with the requested voucher. Three grids are used: grdList lists
' pending bills with a checkbox column, grdSUM has the same visible columns plus hidden total
' columns, and grd is the item grid.
Partial Public Class frmCashCounter
    Inherits System.Windows.Forms.Form

    Public WithEvents btnPrintDesign As Button
    Public WithEvents lblPayMethod As Label
    Public WithEvents lblBankLedger As Label
    Public WithEvents lblUPIAmount As Label
    Public WithEvents lblCardAmount As Label
    Public WithEvents lblBalance As Label
    Public WithEvents lblCash As Label

    ''' <summary>
    ''' TNet is a grdSUM column, the hidden Net total. The others are column indices of grd that
    ''' match the headers written in SetWindow: txbl 15 is Taxable, TaxAmt 25 is Tax Amt and NetAmt
    ''' 26 is Net Amt.
    ''' </summary>
    Public Const TNet As Integer = 20
    Public Const MRP As Integer = 3
    Public Const Qty As Integer = 4
    Public Const Free As Integer = 5
    Public Const DisPer As Integer = 12
    Public Const DisAmt As Integer = 13
    Public Const Amt As Integer = 14
    Public Const txbl As Integer = 15
    Public Const TaxAmt As Integer = 25
    Public Const NetAmt As Integer = 26

    Private Sub frmCashCounter_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim dt1 As DataTable
        ' Single quotes in VchType are doubled, so a name like O'Neil stays inside the SQL
        ' literal. If several rows match, the last one wins. If none match, VchName, Prefix,
        ' CostCenter and VchTypeID keep their earlier values.
        dt1 = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[ParentVoucher],[Prefix],[CostCenter] FROM [tblVchType] WHERE [VchType]='" & Replace(VchType, "'", "''") & "'", False)

        For Each dr As DataRow In dt1.Rows
            VchName = dr.Item("VoucherName").ToString
            Prefix = dr.Item("Prefix").ToString
            CostCenter = dr.Item("CostCenter").ToString
            ' CInt throws if VchTypeId comes back empty or non-numeric.
            VchTypeID = CInt(dr.Item("VchTypeId").ToString)
        Next

        ' This needs cboMOP to already hold at least one item; otherwise setting index 0 throws.
        cboMOP.SelectedIndex = 0

        FillItemData(cboCostCenter, "SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter]", True)
        FillItemData(cboSalesMan, "SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'", True)
        FillItemData(cboCounter, "SELECT [CounterID],[Counter] FROM [tblCounter]", True)

        ' SetWindow must run first so the grid headers and the cost-center box exist before data
        ' is filled. LoadData runs after NewEntry, so an edited voucher overwrites the blank
        ' entry.
        SetWindow()
        LoadList()
        Bind()
        NewEntry()

        If EditMode Then
            LoadData(RefID)
        End If


        cboPrintScheme.SelectedIndex = 0

        ' The setting key is the voucher type plus a fixed suffix. Only the four known scheme
        ' names are applied; any other saved value leaves the scheme at index 0.
        Dim vchTypePrint As String = GetSettings(VchType & "_CURRENT PRINTSCHEME")
        If vchTypePrint <> "" Then
            If vchTypePrint = "STANDARD" Or vchTypePrint = "Thermal Print" Or vchTypePrint = "Line Print" Or vchTypePrint = "Half A4 Print" Then
                cboPrintScheme.Text = vchTypePrint
            End If

        End If


        ' Printers are appended on each Load without clearing cboPrinter first.
        For Each printer As String In Drawing.Printing.PrinterSettings.InstalledPrinters
            cboPrinter.Items.Add(printer)
        Next
    End Sub

    Sub LoadList()
        ' Setting Rows to 1 drops every data row under the header, and setting it to 2 adds one
        ' empty row. Each record then adds a row, so the grid always ends with a blank row. For
        ' example, 3 bills fill rows 1 to 3, Rows becomes 5, and row 4 stays blank.
        grdList.Rows = 1
        grdList.Rows = 2

        Dim stQry As String = "SELECT [InvId],[InvNo],[AN],[InvDate],[VchType],[ParentVoucher],[MOP],[TaxType],[TaxMode],[LedgerId],[Party] "
        stQry = stQry & ",[RefId],[RefVch],[Qty],[Free],[GrossAmt],[ItemDiscount],[Amount],[TaxableAmt],[NonTaxableAmt],[TaxAmt],[NetAmt],[DiscountPer],[Discount],[OtherExpense],[RoundOff],[BillAmt],[SalesManId],[SalesMan],[Narration],[Cancelled],[UserId],[Date],[Processed],[ReceiptAmt],[ReceiptId],[PriceListId],[PriceList],[Cash],[Balance],[CardAmount],[BankLedgerId],[BankLedger],[CostCenterId],[CostCenter],[CounterId],[Counter],[Address],[MobileNo],[VchTypeId],[CardScheme],[PayMethod],[UPIAmount]"
        ' Only bills saved with MOP 'Counter' and not yet processed are listed. Processed is
        ' compared as the text 'False'.
        stQry = stQry & " FROM [tblSales] WHERE [MOP]='Counter' AND [Processed]='False'"
        stQry = stQry & " ORDER BY [InvId]"

        Dim dt As DataTable
        dt = obj.GetDataTable(stQry, False)

        Dim r As Integer = 1

        For Each dr As DataRow In dt.Rows
            With grdList
                ' Column 0 keeps InvId, which SetWindow hides. Column 1 is left empty for the
                ' checkbox.
                .Cell(r, 0).Text = dr.Item("InvId").ToString
                .Cell(r, 2).Text = dr.Item("InvNo").ToString
                .Cell(r, 3).Text = dr.Item("InvDate").ToString
                .Cell(r, 4).Text = dr.Item("Party").ToString
                .Cell(r, 7).Text = dr.Item("Narration").ToString
                .Cell(r, 6).Text = dr.Item("Counter").ToString
                .Cell(r, 5).Text = dr.Item("BillAmt").ToString
            End With
            r = r + 1
            grdList.Rows = grdList.Rows + 1
        Next

    End Sub
    Sub Bind()
        Dim stQry As String = "SELECT [InvId],[InvNo] FROM [tblSales]"
        stQry = stQry & " WHERE [VchType]='" & Replace(VchType, "'", "''") & "'"
        stQry = stQry & " ORDER BY [InvId]"
        ' dtVoucher holds every saved voucher of this type in InvId order. This lets RowIndex step
        ' through them by position.
        dtVoucher = obj.GetDataTable(stQry, False)

        Dim dr As DataRow = dtVoucher.NewRow
        ' The appended row is not saved. It only carries the values returned by GetMaxID and
        ' GetVchID for the voucher being entered.
        dr.Item("InvId") = obj.GetMaxID("InvId", "tblSales")
        dr.Item("InvNo") = obj.GetVchID("AN", "tblSales", VchType)
        dtVoucher.Rows.Add(dr)


        ' The last row is always the appended one. txt shows its InvNo, txt.Tag keeps its InvId as
        ' text, and RowIndex points at it.
        txt.Text = dtVoucher.Rows(dtVoucher.Rows.Count - 1).Item(1).ToString
        txt.Tag = dtVoucher.Rows(dtVoucher.Rows.Count - 1).Item(0).ToString

        RowIndex = dtVoucher.Rows.Count - 1
    End Sub
    ''' <summary>
    ''' Only stores the arguments. Nothing is loaded until the form's Load event reads them.
    ''' </summary>
    Sub LoadWindow(_VchType As String, _ParentVoucher As String, Optional _EditMode As Boolean = False, Optional _RefId As Integer = 0)
        VchType = _VchType
        ParentVoucher = _ParentVoucher
        EditMode = _EditMode
        RefID = _RefId
    End Sub
    Sub SetWindow()
        Try
            ' Theme 1 recolours the empty background area of both list grids.
            If Theme = 1 Then grdList.BackColorBkg = Color.FromArgb(38, 122, 105)
            If Theme = 1 Then grdSUM.BackColorBkg = Color.FromArgb(38, 122, 105)

            Me.Text = VchType

            With grdList
                .Cell(0, 0).Text = "InvID"
                .Cell(0, 2).Text = "InvNo"
                .Cell(0, 3).Text = "Date"
                .Cell(0, 4).Text = "Customer"
                .Cell(0, 7).Text = "Narration"
                .Cell(0, 6).Text = "Counter"
                .Cell(0, 5).Text = "Bill Amount"
            End With
            With grdList
                ' Column 1 is kept narrow because it only holds the checkbox.
                .Column(1).Width = 30
                .Column(4).Width = 200
                .Column(7).Width = 200

                ' InvId stays in the grid for lookups but is hidden from the user. Every displayed
                ' column is locked, so only the checkbox can be edited.
                .Column(0).Visible = False

                .Column(2).Locked = True
                .Column(3).Locked = True
                .Column(4).Locked = True
                .Column(7).Locked = True
                .Column(6).Locked = True
                .Column(5).Locked = True

                .Column(1).CellType = FlexCell.CellTypeEnum.CheckBox
                .Column(5).Alignment = FlexCell.AlignmentEnum.RightCenter


            End With

            With grdSUM
                .Cell(0, 0).Text = "InvID"
                .Cell(0, 2).Text = "InvNo"
                .Cell(0, 3).Text = "Date"
                .Cell(0, 4).Text = "Customer"
                .Cell(0, 7).Text = "Narration"
                .Cell(0, 6).Text = "Counter"
                .Cell(0, 5).Text = "Bill Amount"
                .Cell(0, 8).Text = "Qty"
                .Cell(0, 9).Text = "Free"
                .Cell(0, 10).Text = "Gross"
                .Cell(0, 11).Text = "Dis"
                .Cell(0, 12).Text = "Amt"
                .Cell(0, 13).Text = "Taxable"
                .Cell(0, 14).Text = "NonTaxable"
                ' Columns 8 to 14, TTax and TNet of grdSUM get headers but are hidden below, so
                ' they hold totals without showing them.
                .Cell(0, TTax).Text = "Tax"
                .Cell(0, TNet).Text = "Net"
            End With
            With grdSUM

                .Column(4).Width = 200
                .Column(7).Width = 200

                .Column(0).Visible = False
                .Column(1).Visible = False
                .Column(8).Visible = False
                .Column(9).Visible = False
                .Column(10).Visible = False
                .Column(11).Visible = False
                .Column(12).Visible = False
                .Column(13).Visible = False
                .Column(14).Visible = False
                .Column(TTax).Visible = False
                .Column(TNet).Visible = False


                .Column(2).Locked = True
                .Column(3).Locked = True
                .Column(4).Locked = True
                .Column(7).Locked = True
                .Column(6).Locked = True
                .Column(5).Locked = True

                .Column(1).CellType = FlexCell.CellTypeEnum.CheckBox
                .Column(5).Alignment = FlexCell.AlignmentEnum.RightCenter
            End With

            With grd
                .Cell(0, 0).Text = "SlNo"
                .Cell(0, 1).Text = "ItemCode"
                .Cell(0, 2).Text = "ItemName"
                .Cell(0, 3).Text = "MRP"
                .Cell(0, 4).Text = "Qty"
                .Cell(0, 5).Text = "Free"
                .Cell(0, 6).Text = "Unit"
                .Cell(0, 7).Text = "P.Rate"
                .Cell(0, 8).Text = "C.Rate"
                .Cell(0, 9).Text = "S.Rate"
                .Cell(0, 10).Text = "Size"
                .Cell(0, 11).Text = "GrossAmt"
                .Cell(0, 12).Text = "DisPer"
                .Cell(0, 13).Text = "DisAmt"
                .Cell(0, 14).Text = "Amt"
                .Cell(0, txbl).Text = "Taxable"
                .Cell(0, 16).Text = "NonTaxable"
                .Cell(0, TaxAmt).Text = "Tax Amt"
                .Cell(0, NetAmt).Text = "Net Amt"
            End With

            cboCostCenter.Text = CostCenter
            ' The cost center stays editable only for the ADMIN group, and only when
            ' GLockCostCenter is off.
            If UserGroup <> "ADMIN" Then cboCostCenter.Enabled = False
            If GLockCostCenter Then cboCostCenter.Enabled = False

            Try
                ' DateTimePicker throws when MinDate goes above the current MaxDate, or when Value
                ' falls outside the range, such as a login date outside the financial year. The
                ' inner Try swallows that error so GetWindow still runs.
                dtpDate.MinDate = FyStartDate
                dtpDate.MaxDate = FyEndDate
                dtpDate.Value = LoginDate
            Catch ex As Exception

            End Try

            GetWindow()
        Catch ex As Exception
            ' A failure here shows a message instead of ending Load. LoadList, Bind and NewEntry
            ' are still called afterwards.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try

    End Sub

End Class
