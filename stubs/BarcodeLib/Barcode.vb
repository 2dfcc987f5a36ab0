' Stand-in for the BarcodeLib library: only what the program calls (a Code 39 image),
' drawn by ZXing.Net.
Imports System.Drawing
Imports ZXing

Namespace BarcodeLib

    Public Enum TYPE
        CODE39
    End Enum

    Public Class Barcode

        Public Shared Function DoEncode(iType As TYPE, StringToEncode As String) As Image
            Dim w As New BarcodeWriter With {.Format = BarcodeFormat.CODE_39}
            w.Options.Height = 60
            w.Options.PureBarcode = True
            Return w.Write(StringToEncode)
        End Function

    End Class

End Namespace
