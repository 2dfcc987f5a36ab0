
Public Class LinePrinterTests

    ' A bill file, then the cut and the cash-drawer kick, sent as frmLinePrint and frmPOSPrint send
    ' them, must reach the stand-in receipt printer (CUPS queue POS of .ci/run, whose output is
    ' /tmp/printer/POS.out) in that order.
    <Fact>
    Public Sub BillReachesThePrinterWithCutAndDrawerCodes()
        Dim bill As String = IO.Path.GetTempFileName()
        Dim body As String = "BILL " & Guid.NewGuid().ToString("N") & vbCrLf & "TOTAL 99.50" & vbCrLf
        IO.File.WriteAllText(bill, body)
        Dim cut As String = ChrW(27) & "i"
        Dim kick As String = ChrW(27) & "@" & ChrW(27) & "p" & ChrW(0) & ".}"
        Dim lp As New Trader.clsLinePrinter
        lp.BillPrint("POS", bill)
        lp.AutoCut("POS", cut)
        lp.CashDrawer("POS", kick)
        ' Other jobs may come in between; only the order counts.
        Dim at As Integer = -1
        For i As Integer = 1 To 150
            Dim got As String = IO.File.ReadAllText(PrinterFile, Text.Encoding.GetEncoding(28591))
            at = got.IndexOf(body, StringComparison.Ordinal)
            For Each code As String In {cut, kick}
                If at >= 0 Then at = got.IndexOf(code, at, StringComparison.Ordinal)
            Next
            If at >= 0 Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.True(at >= 0, "bill, cut and drawer codes not found in order in " & PrinterFile)
    End Sub

End Class
