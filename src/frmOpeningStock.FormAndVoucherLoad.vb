' Shows an opening-stock purchase voucher form: on load it fills the grid's lookup lists, builds
' the voucher list for the current voucher type and starts a blank entry. When EditMode is set, it
' then loads the voucher RefID into the header controls and grid. Bind fills the shared dtVoucher,
' txt and RowIndex, and LoadData fills the controls. Both read voucher rows from tblPurchase, and
' LoadData reads the item lines from tblPurchaseDetails.
Partial Public Class frmOpeningStock
    Inherits System.Windows.Forms.Form

    Public WithEvents cboPrinter As System.Windows.Forms.ComboBox
    Public WithEvents lblPrinter As System.Windows.Forms.Label
    Public WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Protected Friend WithEvents cboCostCenter As System.Windows.Forms.ComboBox

#Region " Fields "

#End Region

#Region " Events "

    ''' <summary>
    ''' Escape closes the form, and F2 calls Save, passing on the key event's sender and arguments.
    ''' </summary>
    Private Sub frmOpeningStock_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            Me.Save(sender, e)
        End If
    End Sub
    Private Sub frmOpeningStock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both combos must already hold at least one item, because setting index 0 on an empty
        ' list throws.
        cboMOP.SelectedIndex = 0
        cboTaxType.SelectedIndex = 0


        bw.RunWorkerAsync()
        timer.Start()

        ' Single quotes in VchType are doubled so the value stays inside the SQL string literal.
        Dim dt As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[ParentVoucher],[Prefix],[CostCenter] FROM [tblVchType] WHERE [VchType]='" & Replace(VchType, "'", "''") & "'", False)
        ' If several voucher types match, CostCenter ends with the last row's value; if none
        ' match, it keeps whatever it held before.
        For Each r As DataRow In dt.Rows
            CostCenter = r("CostCenter").ToString
        Next

        SetWindow()

        ' The item-code list in grid column 2 is filled only when AdvancedSearch is off.
        If AdvancedSearch = False Then
            FillItemData(grd.ComboBox(2), "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", True)
        End If

        ' The size list in grid column 6 is filled only when GSize is on.
        If GSize = True Then
            FillItemData(grd.ComboBox(6), "SELECT [SizeId],[Size] FROM [tblSize] WHERE [Active]='True'", True)
        End If

        Bind()

        ' LoadData calls NewEntry again itself, so in edit mode the entry is reset twice before
        ' the voucher is read.
        NewEntry()

        If EditMode = True Then
            LoadData(RefID)
        End If

    End Sub
    ''' <summary>
    ''' Loads every saved voucher of this type, ordered by VchID, then appends one unsaved row for
    ''' the next voucher, using GetMaxID for its ID and GetVchID for its number. For example, three
    ''' saved vouchers give four rows, txt shows the new number, and RowIndex is 3.
    ''' </summary>
    Public Sub Bind()

        Dim Str As String

        Str = "SELECT [VchID],[VchNo] FROM [tblPurchase] WHERE [VchType]='" & Replace(VchType, "'", "''") & "' ORDER BY [VchID]"
        dtVoucher = obj.GetDataTable(Str, False)

        ' The extra row exists only in dtVoucher and is never written back to tblPurchase here.
        Dim r As DataRow = dtVoucher.NewRow
        r("VchID") = obj.GetMaxID("VchID", "tblPurchase")
        r("VchNo") = obj.GetVchID("AN", "tblPurchase", VchType)
        dtVoucher.Rows.Add(r)
        ' Item(1) is VchNo and Item(0) is VchID, following the column order of the SELECT above.
        txt.Text = dtVoucher.Rows(dtVoucher.Rows.Count - 1).Item(1).ToString
        txt.Tag = dtVoucher.Rows(dtVoucher.Rows.Count - 1).Item(0).ToString

        RowIndex = dtVoucher.Rows.Count - 1

    End Sub
#End Region

#Region " Load Data "

    ''' <summary>
    ''' Fills the header controls from the voucher's tblPurchase row, then writes one grid row per
    ''' detail line, in SlNo order.
    ''' </summary>
    Public Sub LoadData(ByVal VchID As Integer)
        NewEntry()

        Dim str As String = "SELECT [VchID],[VchNo],[VchType],[VchDate],[LedgerID],[Party],[Qty],[Free],[OtherExpense],[GrossAmt],[Amount],[MOP],[TaxAmt],[Free],[TaxType],[ItemDiscount],[NetAmt],[Narration],[SalesManID],[SalesMan],[CostCenterId],[CostCenter],[DiscountPer],[Discount],[TaxableAmt],[NonTaxableAmt],[CustomsDuty],[FreightCharge],[RoundOff],[BillAmount],[Cancelled] FROM [tblPurchase] WHERE [VchID]=" & VchID
        Dim ds As DataSet = obj.ExcuteSelectQuery(str, False)

        For Each r1 As DataRow In ds.Tables(0).Rows
            ' When SOP or DNP is true, the invoice number and date keep the values NewEntry set
            ' instead of the stored ones.
            If SOP = False And DNP = False Then
                txtInvNo.Text = r1("VchNo").ToString
                ' The stored date goes through its string form, so CDate parses it with the
                ' current culture.
                dtpDate.Value = CDate(r1("VchDate").ToString)
            End If
            cboMOP.Text = r1("MOP").ToString
            cboTaxType.Text = r1("TaxType").ToString
            ' Each value is rounded to the configured number of places and then formatted; for
            ' example, Qty 2.456 with GQtyRound 2 shows as 2.46 before FixQFormat is applied.
            lblQty.Text = Math.Round(Val(r1("Qty")), GQtyRound).ToString(FixQFormat)
            lblFree.Text = Math.Round(Val(r1("Free")), GQtyRound).ToString(FixQFormat)
            lblGrossAmt.Text = Math.Round(Val(r1("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
            ' The discount and charge fields use a fixed two-decimal format, not the configured
            ' rounding.
            lblItemDiscount.Text = Val(r1("ItemDiscount")).ToString("0.00")
            lblAmount.Text = Math.Round(Val(r1("Amount")), GCurrencyRound).ToString(FixCFormat)
            lblTaxableAmt.Text = Math.Round(Val(r1("TaxableAmt")), GCurrencyRound).ToString(FixCFormat)
            lblNonTaxAmt.Text = Math.Round(Val(r1("NonTaxableAmt")), GCurrencyRound).ToString(FixCFormat)
            lblTaxAmt.Text = Math.Round(Val(r1("TaxAmt")), GCurrencyRound).ToString(FixCFormat)
            lblNetAmt.Text = Math.Round(Val(r1("NetAmt")), GCurrencyRound).ToString(FixCFormat)
            cboSalesMan.Text = r1("SalesMan").ToString
            cboCostCenter.Text = r1("CostCenter").ToString
            txtOtherExpense.Text = Val(r1("OtherExpense")).ToString("0.00")
            txtCustomsDuty.Text = Val(r1("CustomsDuty")).ToString("0.00")
            txtFreightCharge.Text = Val(r1("FreightCharge")).ToString("0.00")
            txtDiscountPer.Text = r1("DiscountPer").ToString
            txtDiscount.Text = Val(r1("Discount")).ToString("0.00")
            txtRoundOff.Text = r1("RoundOff").ToString
            txtNarration.Text = r1("Narration").ToString
            lblTotal.Text = Math.Round(Val(r1("BillAmount")), mdlMain.GBillAmountRound).ToString(FixBFormat)
            ' A non-credit voucher whose party is "<GENERAL SUPPLIER>" leaves cboParty as NewEntry
            ' left it, while a credit voucher always shows the stored party.
            If Not r1("MOP").ToString = "Credit" Then
                If Not r1("Party").ToString = "<GENERAL SUPPLIER>" Then
                    cboParty.Text = r1("Party").ToString
                End If
            Else
                cboParty.Text = r1("Party").ToString
            End If
        Next

        str = "SELECT [VchID],[ItemID],[ItemCode],[ItemName],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[Qty],[PRate],[CRate],[SRate],[MRP],[TaxPer],[TaxAmount],[Amount],[Free],[TaxInclusive],[blnExp],[DiscountPer],[DiscountAmt],[TaxableAmt],[NonTaxableAmt],[NetAmt],[GrossAmt],[Unit],[CRatio],[SUnit],[blnSU] FROM [tblPurchaseDetails] WHERE [VchID]=" & VchID & " ORDER BY [SlNo]"
        ds = obj.ExcuteSelectQuery(str, False)
        ' Filling starts at grid row 1 and moves down one row per detail line.
        Dim i As Integer = 1
        For Each r As DataRow In ds.Tables(0).Rows
            grd.Cell(i, 1).Text = r("ItemID").ToString
            grd.Cell(i, 2).Text = r("ItemCode").ToString
            grd.Cell(i, 3).Text = r("ItemName").ToString
            grd.Cell(i, 4).Text = r("BatchId").ToString
            grd.Cell(i, BCT).Text = r("BatchType").ToString
            grd.Cell(i, 5).Text = r("BatchCode").ToString
            grd.Cell(i, PRate).Text = Math.Round(Val(r("Prate")), GPriceRound).ToString(FixPFormat)
            grd.Cell(i, CRat).Text = Math.Round(Val(r("CRate")), GPriceRound).ToString(FixPFormat)
            grd.Cell(i, SRate).Text = Math.Round(Val(r("SRate")), GPriceRound).ToString(FixPFormat)
            grd.Cell(i, MRP).Text = Math.Round(Val(r("MRP")), GPriceRound).ToString(FixPFormat)
            grd.Cell(i, 7).Text = Math.Round(Val(r("Qty")), GQtyRound).ToString(FixQFormat)
            grd.Cell(i, 8).Text = Math.Round(Val(r("Free")), GQtyRound).ToString(FixQFormat)
            grd.Cell(i, GroAmt).Text = Math.Round(Val(r("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, DisPer).Text = r("DiscountPer").ToString
            grd.Cell(i, 16).Text = Val(r("DiscountAmt")).ToString("0.00")
            grd.Cell(i, EXD).Text = r("ExpDate").ToString
            grd.Cell(i, 6).Text = r("Size").ToString
            grd.Cell(i, Amt).Text = Math.Round(Val(r("Amount")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, txbl).Text = Math.Round(Val(r("TaxableAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, Ntxbl).Text = Math.Round(Val(r("NonTaxableAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, TPer).Text = r("TaxPer").ToString
            grd.Cell(i, TaxAmt).Text = Math.Round(Val(r("TaxAmount")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, NetAmt).Text = Math.Round(Val(r("NetAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, PInc).Text = r("TaxInclusive").ToString
            grd.Cell(i, Exp).Text = r("blnExp").ToString
            ' Unit, CRatio, SUnit and blnSU are written only when not null, so a null value leaves
            ' the cell's existing text unchanged.
            If Not IsDBNull(r("Unit")) Then
                grd.Cell(i, 9).Text = r("Unit").ToString
            End If
            If Not IsDBNull(r("CRatio")) Then
                grd.Cell(i, Rto).Text = r("CRatio").ToString
            End If
            If Not IsDBNull(r("SUnit")) Then
                grd.Cell(i, SUnt).Text = r("SUnit").ToString
            End If
            If Not IsDBNull(r("blnSU")) Then
                grd.Cell(i, bSU).Text = r("blnSU").ToString
            End If
            i += 1
            ' The grid grows by one row per loaded line, so that the row at the next value of i
            ' exists.
            grd.Rows += 1
        Next
    End Sub

#End Region

#Region "Constant"



#End Region

End Class
