''' <summary>
''' The job card's "STANDARD" layout (frmJobCard): frmAccPrint on A4 with the job card's fields and
''' item columns.
''' </summary>
Public Class frmJCSTDPrint
    Inherits frmAccPrint

    Public Sub New()
        ' Each field row gives a key, a caption, an x and a y, Header or Footer, and "B" or empty.
        ' Each column row gives a key, a caption, a width and "R" or empty. The widths
        ' 40+90+267+70+60+80+60+100 add up to 767, the rectangle's width. The grid starts at y
        ' 330, below Complaints at 290, and ends at 830. The footer begins at 840, and the
        ' signatures sit at 1060 within the page height of 1169.
        MyBase.New({{"CompanyName", GCompanyName, 300, 40, "Header", "B"}, {"CompanyAddress", GCompanyAddress, 300, 70, "Header", ""},
                    {"Heading", "JOB CARD", 360, 95, "Header", "B"}, {"InvoiceNo", "Job Card No :", 550, 130, "Header", ""},
                    {"InvoiceDate", "Date :", 550, 150, "Header", ""}, {"DeliveryDate", "Delivery Date :", 550, 170, "Header", ""},
                    {"PartyName", "Customer :", 40, 130, "Header", ""}, {"PartyAddress", "Address :", 40, 150, "Header", ""},
                    {"PartyMobileNo", "Mobile No :", 40, 170, "Header", ""}, {"PartyTaxRegNo", "TRN :", 40, 190, "Header", ""},
                    {"RegistrationNo", "Registration No :", 40, 220, "Header", ""}, {"ServiceItem", "Service Item :", 40, 240, "Header", ""},
                    {"JobTitle", "Job :", 40, 260, "Header", ""}, {"MeterReading", "Meter Reading :", 550, 220, "Header", ""},
                    {"Fuel", "Fuel :", 550, 240, "Header", ""}, {"Technician", "Technician :", 550, 260, "Header", ""},
                    {"SalesMan", "Service Advisor :", 550, 280, "Header", ""}, {"Complaints", "Complaints :", 40, 290, "Header", ""},
                    {"FGrossAmt", "Gross Amt :", 550, 840, "Footer", ""}, {"FItemDiscount", "Item Discount :", 550, 860, "Footer", ""},
                    {"Discount", "Discount :", 550, 880, "Footer", ""}, {"OtherExpense", "Other Expense :", 550, 900, "Footer", ""},
                    {"RoundOff", "Round Off :", 550, 920, "Footer", ""}, {"BillAmount", "Net Amount :", 550, 945, "Footer", "B"},
                    {"BillAmountInWords", "Amount in words", 40, 975, "Footer", ""}, {"Remarks", "Remarks :", 40, 840, "Footer", ""},
                    {"Narration", "Narration :", 40, 880, "Footer", ""}, {"CustomerSignature", "Customer Signature", 40, 1060, "Footer", ""},
                    {"AuthorisedSignatory", "Authorised Signatory", 600, 1060, "Footer", ""}},
                   {{"SlNo", "SNo", 40, ""}, {"ICo", "Code", 90, ""}, {"INa", "Item", 267, ""}, {"Qty", "Qty", 70, "R"},
                    {"Unt", "Unit", 60, ""}, {"Rat", "Rate", 80, "R"}, {"DisAmt", "Discount", 60, "R"}, {"Amt", "Amount", 100, "R"}},
                   New Rectangle(30, 330, 767, 500), New Size(827, 1169))
    End Sub

    ''' <summary>The job card also passes a flag and a text that this layout does not use.</summary>
    Public Overloads Sub LoadWindow(_frm As Object, _PrintScheme As String, _Printer As String, _Flag As Boolean, _Extra As String)
        ' Overloads lets this five-argument form sit beside the inherited three-argument
        ' LoadWindow. Only the form, scheme and printer are passed on, so the job card's False and
        ' "" have no effect.
        LoadWindow(_frm, _PrintScheme, _Printer)
    End Sub
End Class
