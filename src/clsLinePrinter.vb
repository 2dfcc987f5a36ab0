' Raw output to a printer (receipt text, label-printer commands, cash-drawer kick, cut): the
' bytes go unchanged to the CUPS queue named PrinterName through "lp -o raw".
Public Class clsLinePrinter

    Public Sub BillPrint(ByVal PrinterName As String, ByVal FileName As String)
        Send(PrinterName, IO.File.ReadAllBytes(FileName))
    End Sub

    Public Sub PrintLine(ByVal PrinterName As String, ByVal Text As String)
        Send(PrinterName, Text.Select(Function(c) CByte(AscW(c) And 255)).ToArray)
    End Sub

    Public Sub CashDrawer(ByVal PrinterName As String, ByVal KickCode As String)
        PrintLine(PrinterName, KickCode)
    End Sub

    Public Sub AutoCut(ByVal PrinterName As String, ByVal EscCode As String)
        PrintLine(PrinterName, EscCode)
    End Sub

    Private Sub Send(ByVal PrinterName As String, ByVal Data() As Byte)
        Dim psi As New ProcessStartInfo("lp", "-d """ & PrinterName & """ -o raw")
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        Using p As Process = Process.Start(psi)
            p.StandardInput.BaseStream.Write(Data, 0, Data.Length)
            p.StandardInput.Close()
            p.WaitForExit()
        End Using
    End Sub

End Class
