''' <summary>
''' The receipt and payment vouchers' "Thermal Print" layout: frmAccPrint on roll paper.
''' </summary>
Public Class frmAccRollPrint
    Inherits frmAccPrint

    ''' <summary>
    ''' The roll paper is 280 wide by 340 high, with fewer labels and three columns whose widths (30
    ''' + 150 + 90) fill the 270-wide item area at X 5.
    ''' </summary>
    Public Sub New()
        ' Footer labels start at Y 255, just below the item area's bottom at 245 (145 + 100), and
        ' pd_PrintPage moves them with the rows.
        MyBase.New({{"CompanyName", GCompanyName, 10, 5, "Header", "B"}, {"CompanyAddress", GCompanyAddress, 10, 30, "Header", ""},
                    {"Title", "Voucher", 100, 55, "Header", "B"}, {"InvoiceNo", "Vch No :", 10, 80, "Header", ""},
                    {"InvoiceDate", "Date :", 10, 100, "Header", ""}, {"PartyName", "Party :", 10, 120, "Header", ""},
                    {"BillAmount", "Amount :", 10, 255, "Footer", "B"}, {"BillAmountInWords", "Amount in words", 10, 280, "Footer", ""},
                    {"Narration", "Narration :", 10, 305, "Footer", ""}},
                   {{"SlNo", "SNo", 30, ""}, {"Lr", "Ledger", 150, ""}, {"Amt", "Amount", 90, "R"}},
                   New Rectangle(5, 145, 270, 100), New Size(280, 340))
    End Sub
End Class
