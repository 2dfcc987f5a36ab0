Imports System.Drawing.Printing

''' <summary>
''' What the print layouts (frmSTDPrint, frmNewSTDPrint, frmPOSPrint, frmRollPrint, frmAccPrint and
''' its kin) share when they print a voucher.
''' </summary>
Module mdlPrint
    ''' <summary>
    ''' A layout label's name, then the calling voucher's public members that can hold its value.
    ''' The vouchers name their fields differently, so the first one the caller has is used.
    ''' </summary>
    ReadOnly Fields As New Dictionary(Of String, String()) From {
        {"Title", {"VchType"}}, {"InvoiceNo", {"txtInvNo", "txtVchNo", "txtJCNo"}},
        {"InvoiceDate", {"dtpDate", "dtpJCDate"}}, {"DeliveryDate", {"dtpDeliveryDate"}},
        {"MOP", {"cboMOP"}}, {"Ledger", {"cboLedger"}}, {"PartyName", {"cboParty"}}, {"PartyDetails", {"cboParty"}},
        {"PartyAddress", {"txtAddress"}}, {"PartyMobileNo", {"txtMobileNo"}}, {"PartyTaxRegNo", {"txtPartyGSTIN", "txtTRN"}},
        {"LPONo", {"txtLPONo"}}, {"DONo", {"txtDONo"}}, {"SalesOrderNo", {"lblSalesOrderNo"}}, {"DeliveryNoteNo", {"lblDeliveryNoteNo"}},
        {"DeliveryAddress", {"txtDeliveryAddress"}}, {"PlaceOfSupply", {"txtPlaceOfSupply"}}, {"VehicleNo", {"txtVehicleNo"}},
        {"DeliveryDateTime", {"txtDeliveryDateTime"}}, {"TransportationMode", {"cboTransportationMode"}}, {"SalesMan", {"cboSalesMan", "cboServiceAdvisor"}},
        {"Technician", {"cboTechnician"}}, {"JobTitle", {"cboJobTitle"}}, {"ServiceItem", {"txtServiceItem"}},
        {"RegistrationNo", {"txtRegistrationNo"}}, {"MeterReading", {"txtMeterReading"}}, {"Fuel", {"txtFuel"}},
        {"Complaints", {"txtComplaints"}}, {"Remarks", {"txtRemarks"}}, {"ChequeNo", {"txtChequeNo"}}, {"Bank", {"cboBank"}},
        {"Narration", {"txtNarration"}}, {"OtherExpense", {"txtOtherExpense"}}, {"Discount", {"txtDiscount"}},
        {"RoundOff", {"txtRoundOff"}}, {"Roundoff", {"txtRoundOff"}}, {"FGrossAmt", {"lblGrossAmt"}},
        {"FItemDiscount", {"lblItemDiscount"}}, {"ItemDiscount", {"lblItemDiscount"}}, {"FAmount", {"lblAmount"}},
        {"FTaxable", {"lblTaxableAmt"}}, {"FNonTaxable", {"lblNonTaxAmt"}}, {"FTaxAmt", {"lblTaxAmt"}},
        {"FNetAmt", {"lblNetAmt"}}, {"Cash", {"lblCash"}}, {"CashAmt", {"lblCash"}}, {"CardAmt", {"lblCardAmount"}},
        {"UPIAmt", {"lblUPIAmount"}}, {"Balance", {"lblBalance"}}, {"BillAmount", {"lblTotal", "lblAmount"}},
        {"BillAmountInWords", {"lblTotal", "lblAmount"}}}

    ''' <summary>
    ''' The document a layout's Print and PrintPreview use: on the printer given to LoadWindow, else
    ''' the one chosen on the voucher, on a Width x Height page (hundredths of an inch). First each
    ''' label of the layout named in Fields takes the voucher's value: after the colon of a caption
    ''' such as "Invoice No :" (the designers save only the text up to the colon), or in place of a
    ''' label without one, such as "&lt;Party Details&gt;". The user's name goes in the User label.
    ''' </summary>
    Public Function VoucherDocument(frm As Object, Printer As String, pl As Control, Width As Integer, Height As Integer, Margins As Margins) As PrintDocument
        Dim pd As New PrintDocument
        If Printer = "" Then Printer = frm.cboPrinter.Text
        If Printer <> "" Then pd.PrinterSettings.PrinterName = Printer
        pd.DefaultPageSettings.PaperSize = New PaperSize("Custom", Width, Height)
        pd.DefaultPageSettings.Margins = Margins
        PrinterUnits(pd)
        For Each ctl As Control In pl.Controls
            Dim Value As String = Nothing
            If ctl.Name = "User" Then Value = DisplayName
            If TypeOf ctl Is Label AndAlso Fields.ContainsKey(ctl.Name) Then
                For Each Member As String In Fields(ctl.Name)
                    Try
                        Dim v As Object = CallByName(frm, Member, CallType.Get)
                        Value = If(TypeOf v Is DateTimePicker, Format(v.Value, If(v.CustomFormat, "d")), If(TypeOf v Is Control, v.Text, v))
                        Exit For
                    Catch ex As MissingMemberException
                    End Try
                Next
            End If
            If Value Is Nothing Then Continue For
            If ctl.Name = "BillAmountInWords" Then Value = InWords(Value)
            ctl.Text = If(ctl.Text.Contains(":"), ctl.Text.Split(":")(0) & ": " & Value, Value)
        Next
        Return pd
    End Function

    ''' <summary>
    ''' Called before a document adds its own PrintPage handler, which then draws in these units.
    ''' </summary>
    Public Sub PrinterUnits(pd As PrintDocument)
        ' On a printer page Mono's libgdiplus places text in points but lines and images in the page
        ' unit (hundredths of an inch); drawing in points scaled to hundredths puts both where they
        ' belong. Its preview pages are right as they are.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            AddHandler pd.PrintPage, Sub(sender, e)
                                         If pd.PrintController.IsPreview Then Exit Sub
                                         e.Graphics.PageUnit = GraphicsUnit.Point
                                         e.Graphics.ScaleTransform(0.72F, 0.72F)
                                     End Sub
        End If
    End Sub
End Module
