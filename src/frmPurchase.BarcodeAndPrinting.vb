' Restores and saves per-voucher-type window settings, prints barcode labels from a text template,
' sends bill printing, preview, PDF and Excel export to the chosen print scheme, steps through
' saved vouchers, and recomputes each row's cost rate when expense fields change. Barcode printing
' fills the template once for each qualifying grid row, writes the result to a fixed text file and
' then passes that file to the line printer class. The cost-rate handlers share one formula that
' spreads each expense over the rows in proportion to their purchase rate against the gross amount
' in lblGrossAmt. Navigation moves RowIndex through dtVoucher, and reaching its last row starts a
' new entry.
Imports FlexCell
Imports System.IO
Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads each saved setting from the registry section named for this voucher type and applies
    ''' it only when a value exists, so missing keys leave the designer defaults in place. The
    ''' salesman is stored under the company code and RatePerCal under a shared section, so those
    ''' two are not kept per voucher type. Any exception ends the restore at the failing step and is
    ''' ignored, which leaves the later settings unapplied.
    ''' </summary>
    Public Sub GetWindow()
        Dim tmp As String = ""
        Try

            tmp = GetRegValue("PurchaseWindow_" & VchType, "TaxType")
            If tmp <> "" Then
                cboTaxType.Text = tmp
            End If

            tmp = GetRegValue("PurchaseWindow_" & VchType, "AutoPrint")
            If tmp <> "" Then
                chkAutoPrint.Checked = CBool(tmp)
            End If

            tmp = GetRegValue("PurchaseWindow_" & VchType, "PrintPreview")
            If tmp <> "" Then
                chkPrintPreview.Checked = tmp
            End If

            tmp = GetRegValue("PurchaseWindow_" & VchType, "Printer")
            If tmp <> "" Then
                cboPrinter.Text = tmp
            End If

            tmp = GetRegValue("PurchaseWindow_" & VchType, "BarcodePrinter")
            If tmp <> "" Then
                cboBarcodePrinter.Text = tmp
            End If

            tmp = GetRegValue("PurchaseWindow_" & VchType, "BarcodePrint")
            If tmp <> "" Then
                chkBarcodePrint.Checked = tmp
            End If
            tmp = GetRegValue("PurchaseWindow_" & GCompanyCode, "SalesMan")
            If tmp <> "" Then
                cboSalesMan.Text = tmp
            End If
            tmp = GetRegValue("PurchaseWindow", "RatePerCal")
            If tmp <> "" Then
                chkRatePerCal.Checked = tmp
            End If
            ' Columns 2 and 3 are the item code and name columns that the barcode template also
            ' reads; their widths are applied with no empty check, so a missing value raises and
            ' lands in the Catch.
            grd.Column(2).Width = GetRegValue("PurchaseWindow_" & VchType, "ICo")
            grd.Column(3).Width = GetRegValue("PurchaseWindow_" & VchType, "INa")
            Exit Sub
        Catch ex As Exception

        End Try
    End Sub
    Private Sub frmPurchase_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Item rows run from 1 to Rows - 2 elsewhere in this form, so more than two rows means
        ' items were entered; only an unsaved new bill asks before closing. SaveWindow runs on
        ' every close that is not cancelled.
        If grd.Rows > 2 And Not EditMode Then
            If MessageBox.Show("do you want to close this window", "Sales", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        SaveWindow()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub
    ''' <summary>
    ''' Expands the template for each qualifying row: rows whose BCT cell reads "System", or every
    ''' row when GPrintMNFBarcode is set. Each template line is scanned character by character; text
    ''' outside angle brackets is copied, and a complete &lt;Tag&gt; is replaced by the row's value
    ''' inserted at the column where its '&lt;' stood, so fields keep their template positions. The
    ''' output file is closed in Finally even if expansion throws.
    ''' </summary>
    Public Sub BarcodePrint()

        Dim strTxt As String
        strTxt = Application.StartupPath & "\Resources\BarcodeTemplate.ini"
        ' StreamWriter needs the folder to exist; this constructor overwrites the file on each run
        ' rather than appending.
        If Not Directory.Exists("C:/TSDATA/Data") Then
            Directory.CreateDirectory("C:/TSDATA/Data")
        End If
        Dim FileWrite As New StreamWriter("C:\TSDATA\Data\BarcodePrint.txt")
        Dim BarLine As clsLinePrinter
        Try
        ' With no template file nothing is written, but the empty file is still created and sent
        ' to the barcode printer.
        If File.Exists(strTxt) Then
            Dim Strarray() = File.ReadAllLines(strTxt)
            For i As Integer = 1 To grd.Rows - 2
                If grd.Cell(i, BCT).Text = "System" Or GPrintMNFBarcode Then
                    ' strSplitCount counts the <Split tags met so far in this row's pass over the
                    ' template, and blnSplitN makes later <N tags print a divided quantity; both
                    ' start again for each grid row.
                    Dim strSplitCount As Integer = 0
                    Dim blnSplitN As Boolean = False
                    For Each strLine In Strarray
                        Dim strER As String = ""
                        Dim blnStart As Boolean = False
                        Dim blnEnd As Boolean = False
                        ' valCur counts positions in the template line, not in strL, so valStart
                        ' is the tag's template column even when earlier values made strL longer
                        ' or shorter.
                        Dim arrChar() = strLine.ToCharArray
                        Dim strL As String = ""
                        Dim valStart As Integer = 0
                        Dim valEnd As Integer = 0
                        Dim valCur As Integer = 0
                        For Each AChar In arrChar
                            ' On '>' blnEnd turns true before the append check, so strER holds '<'
                            ' plus the tag name without the closing bracket, and neither bracket
                            ' reaches the output. A '>' with no open '<' is copied as plain text.
                            If AChar = "<" Then
                                blnStart = True
                                valStart = valCur
                            End If
                            If AChar = ">" Then
                                If blnStart Then
                                    blnEnd = True
                                End If
                                valEnd = valCur
                            End If
                            If blnStart = True And blnEnd = False Then
                                strER = strER & AChar
                            ElseIf blnStart = True And blnEnd = True Then
                                If strER = "<Split" Then
                                    strSplitCount = strSplitCount + 1
                                    blnSplitN = True
                                End If
                                If strER = "<ItemCode" Then
                                    ' Padding to valStart + 1 and cutting to that length places
                                    ' the value exactly at valStart with one trailing space.
                                    ' Example: strL "AB", valStart 5 gives "AB" plus four spaces,
                                    ' then "AB   " + code + " ". If an earlier value ran past
                                    ' valStart, the cut truncates it.
                                    strL = strL.PadRight(valStart + 1, " ")
                                    strL = strL.Substring(0, valStart + 1)
                                    strL = strL.Insert(valStart, grd.Cell(i, 2).Text)
                                End If
                                If strER = "<ItemName" Then
                                    strL = strL.PadRight(valStart + 1, " ")
                                    strL = strL.Substring(0, valStart + 1)
                                    strL = strL.Insert(valStart, grd.Cell(i, 3).Text)
                                End If
                                If strER = "<BCODE" Then
                                    ' Unlike the other tags, no trailing space is kept here: strL
                                    ' is padded and cut to valStart characters.
                                    strL = strL.PadRight(valStart, " ")
                                    strL = strL.Substring(0, valStart)
                                    ' Column 6 supplies the barcode text.
                                    strL = strL.Insert(valStart, grd.Cell(i, 6).Text)
                                End If
                                If strER = "<PRICE" Then
                                    strL = strL.PadRight(valStart + 1, " ")
                                    strL = strL.Substring(0, valStart + 1)
                                    ' The rate column is rounded to GPriceRound places and
                                    ' formatted with FixPFormat.
                                    strL = strL.Insert(valStart, Math.Round(Val(grd.Cell(i, Rat).Text), GPriceRound).ToString(FixPFormat))
                                End If
                                If strER = "<RateInArab" Then

                                End If
                                If strER = "<MRP" Then
                                    strL = strL.PadRight(valStart + 1, " ")
                                    strL = strL.Substring(0, valStart + 1)
                                    ' Column 16 supplies the MRP text as entered.
                                    strL = strL.Insert(valStart, grd.Cell(i, 16).Text)
                                End If
                                If strER = "<N" Then
                                    strL = strL.PadRight(valStart + 1, " ")
                                    strL = strL.Substring(0, valStart + 1)
                                    ' Column 8 holds the quantity printed for this tag.
                                    Dim temp As String = grd.Cell(i, 8).Text
                                    ' After a <Split tag the quantity is divided by the number of
                                    ' splits seen so far, and an odd quantity is first raised by
                                    ' one. Example: quantity 7 with two splits gives (7 + 1) / 2 =
                                    ' 4; quantity 10 with three splits gives 3.33, which the
                                    ' Integer assignment rounds to 3.
                                    If blnSplitN Then
                                        Dim tset As Integer = 0
                                        If Val(grd.Cell(i, 8).Text) Mod 2 = 0 Then
                                            tset = Val(grd.Cell(i, 8).Text) / strSplitCount
                                        Else
                                            tset = (Val(grd.Cell(i, 8).Text) + 1) / strSplitCount
                                        End If
                                        temp = tset
                                    End If
                                    strL = strL.Insert(valStart, temp)
                                End If
                                If strER = "<Exp" Then
                                    strL = strL.PadRight(valStart + 1, " ")
                                    strL = strL.Substring(0, valStart + 1)
                                    strL = strL.Insert(valStart, grd.Cell(i, EXD).Text)
                                End If
                                ' The purchase rate is encoded digit by digit: each digit d
                                ' becomes the character at index d of GBarCodeENC, and decimal
                                ' points are kept. Example: "12.5" becomes the characters at
                                ' indexes 1 and 2, then '.', then the character at index 5. Any
                                ' other non-digit fails the Integer conversion and throws.
                                If strER = "<PRateENC" Then
                                    strL = strL.PadRight(valStart + 1, " ")
                                    strL = strL.Substring(0, valStart + 1)
                                    Dim FixB As String = GBarCodeENC
                                    Dim FixC As String = grd.Cell(i, PRat).Text
                                    Dim FixD As String = ""
                                    For Je = 0 To FixC.Length - 1
                                        If FixC.Substring(Je, 1) = "." Then

                                            FixD = FixD & "."

                                        Else
                                            Dim t As Integer = FixC.Substring(Je, 1)
                                            FixD = FixD & FixB.Substring(t, 1)
                                        End If
                                    Next
                                    strL = strL.Insert(valStart, FixD)
                                End If
                                ' Encodes the cost-rate column by the same digit substitution as
                                ' the purchase rate.
                                If strER = "<CRateENC" Then
                                    strL = strL.PadRight(valStart + 1, " ")
                                    strL = strL.Substring(0, valStart + 1)
                                    Dim FixB As String = GBarCodeENC
                                    Dim FixC As String = grd.Cell(i, CRat).Text
                                    Dim FixD As String = ""
                                    For Je = 0 To FixC.Length - 1
                                        If FixC.Substring(Je, 1) = "." Then

                                            FixD = FixD & "."

                                        Else
                                            Dim t As Integer = FixC.Substring(Je, 1)
                                            FixD = FixD & FixB.Substring(t, 1)
                                        End If
                                    Next
                                    strL = strL.Insert(valStart, FixD)
                                End If

                                ' The tag state is cleared once a tag is handled, so the next '<'
                                ' starts a fresh name; tags matching no branch produce no output.
                                strER = ""
                                blnStart = False
                                blnEnd = False
                            Else
                                ' Characters outside a tag are copied as they are.
                                strL = strL & AChar
                            End If
                            valCur = valCur + 1
                        Next
                        ' One output line is written per template line for each row, so the whole
                        ' template repeats once per label row.
                        FileWrite.WriteLine(strL)
                    Next
                End If
            Next
        End If
        Finally
        FileWrite.Close()
        FileWrite.Dispose()
        End Try
        ' The finished file is passed with the selected barcode printer name to
        ' clsLinePrinter.BillPrint.
        BarLine = New clsLinePrinter()
        BarLine.BillPrint(cboBarcodePrinter.Text, "C:\TSDATA\Data\BarcodePrint.txt")

    End Sub
    Private Sub txtFrieghtCharge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreightCharge.KeyPress
        ' A key is accepted only if the current text with the key appended still parses as a
        ' number, or if it is Backspace (code 8). The check appends at the end whatever the caret
        ' position.
        If Not (IsNumeric(txtFreightCharge.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub
    Private Sub txtCustomsDuty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCustomsDuty.KeyPress
        ' Uses the same numeric key filter as the freight field.
        If Not (IsNumeric(txtCustomsDuty.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub


    ''' <summary>
    ''' Spreads each charge over the rows by purchase-rate share: charge / gross × row purchase
    ''' rate. Example: gross 1000, freight 50, purchase rate 200 and no other charges give 50 / 1000
    ''' × 200 = 10, so the cost rate is 210.00. The discount share is subtracted. Then lblTotal
    ''' becomes net amount − discount + round off, plus other expense and freight when
    ''' GIncludeExpense is set, rounded to GBillAmountRound places.
    ''' </summary>
    Private Sub txtFrieghtCharge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreightCharge.TextChanged
        Try
            Dim tmr As Double = Val(lblGrossAmt.Text)
            For i As Integer = 1 To grd.Rows - 2
                If tmr > 0 Then
                    Dim tmpO As Double = Val(txtOtherExpense.Text) / tmr * Val(grd.Cell(i, PRat).Text)
                    Dim tmpD As Double = Val(txtDiscount.Text) / tmr * Val(grd.Cell(i, PRat).Text)
                    Dim tmpR As Double = Val(txtFreightCharge.Text) / tmr * Val(grd.Cell(i, PRat).Text)
                    Dim tmpC As Double = Val(txtCustomsDuty.Text) / tmr * Val(grd.Cell(i, PRat).Text)
                    Dim tmpF As Double = Val(txtCostFactor.Text) / tmr * Val(grd.Cell(i, PRat).Text)

                    ' Cost rate = PRat + expense, freight, customs and cost factor shares −
                    ' discount share.
                    grd.Cell(i, CRat).Text = (Math.Round(Val(grd.Cell(i, PRat).Text) + tmpO + tmpR + tmpC - tmpD + tmpF, GPriceRound)).ToString("0.00")
                Else
                    ' A gross amount of zero or less leaves nothing to divide by, so every cost
                    ' rate is set to 0.
                    grd.Cell(i, CRat).Text = 0
                End If
            Next i

        Catch ex As Exception

        End Try
        ' The total sits outside the Try, so it is updated even when the row loop throws.
        lblTotal.Text = Val(lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
        ' Customs duty and the cost factor feed only the cost rates and never this total.
        If GIncludeExpense Then lblTotal.Text = Val(lblTotal.Text) + Val(txtOtherExpense.Text) + Val(txtFreightCharge.Text)
        lblTotal.Text = Math.Round(Val(lblTotal.Text), GBillAmountRound).ToString(FixBFormat)
    End Sub
    ''' <summary>
    ''' Runs the freight handler's cost-rate and total recalculation whenever customs duty is
    ''' edited.
    ''' </summary>
    Private Sub txtCustomsDuty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomsDuty.TextChanged
        Try
            Dim tmr As Double = Val(lblGrossAmt.Text)
            For i As Integer = 1 To grd.Rows - 2
                If tmr > 0 Then
                    Dim tmpO As Double = Val(txtOtherExpense.Text) / tmr * Val(grd.Cell(i, PRat).Text)
                    Dim tmpD As Double = Val(txtDiscount.Text) / tmr * Val(grd.Cell(i, PRat).Text)
                    Dim tmpR As Double = Val(txtFreightCharge.Text) / tmr * Val(grd.Cell(i, PRat).Text)
                    Dim tmpC As Double = Val(txtCustomsDuty.Text) / tmr * Val(grd.Cell(i, PRat).Text)
                    Dim tmpF As Double = Val(txtCostFactor.Text) / tmr * Val(grd.Cell(i, PRat).Text)

                    ' The cost rate is worked out the same way as in the other handlers.
                    grd.Cell(i, CRat).Text = (Math.Round(Val(grd.Cell(i, PRat).Text) + tmpO + tmpR + tmpC - tmpD + tmpF, GPriceRound)).ToString("0.00")
                Else
                    grd.Cell(i, CRat).Text = 0
                End If
            Next
        Catch ex As Exception

        End Try
        ' This total is computed the same way as in the freight handler.
        lblTotal.Text = Val(lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
        If GIncludeExpense Then lblTotal.Text = Val(lblTotal.Text) + Val(txtOtherExpense.Text) + Val(txtFreightCharge.Text)
        lblTotal.Text = Math.Round(Val(lblTotal.Text), GBillAmountRound).ToString(FixBFormat)
    End Sub
    Private Sub txtFrieghtCharge_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFreightCharge.KeyDown
        ' Key handling for this field is shared with the form's other inputs through SetFocus.
        SetFocus(e)
    End Sub
    Private Sub txtCustomsDuty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCustomsDuty.KeyDown
        SetFocus(e)
    End Sub
    ''' <summary>
    ''' dtVoucher column 1 is shown as the voucher number and column 0 is the id given to LoadData
    ''' and RefID. Nothing happens at the last index. Stepping onto the last index loads that row
    ''' and then calls NewEntry with EditMode off; any other step leaves the loaded voucher in edit
    ''' mode. Example: with 5 rows, RowIndex 3 moves to 4 and a new entry starts.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If RowIndex = dtVoucher.Rows.Count - 1 Then Exit Sub
        If RowIndex < dtVoucher.Rows.Count - 1 Then
            RowIndex = RowIndex + 1
            txt.Text = dtVoucher.Rows(RowIndex).Item(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex).Item(0).ToString
            RefID = Val(txt.Tag)
            LoadData(txt.Tag)
            blnBind = True
        End If
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
            NewEntry()
        Else
            EditMode = True
        End If
    End Sub

    ''' <summary>
    ''' Moves one voucher back and loads it; at index 0 nothing is loaded. EditMode is set again
    ''' after the move, so stepping back from the last index leaves the loaded voucher in edit mode.
    ''' </summary>
    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
        If RowIndex > 0 Then
            RowIndex = RowIndex - 1
            txt.Text = dtVoucher.Rows(RowIndex).Item(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex).Item(0).ToString
            RefID = Val(txt.Tag)
            LoadData(txt.Tag)
            blnBind = True
        End If
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
    End Sub

    Private Sub btnBCodePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBCodePrint.Click
        BarcodePrint()
    End Sub

    ''' <summary>
    ''' Stores the chosen scheme under a key built from VchType, then opens the matching designer
    ''' inside the main MDI window. It uses the forms' default instances, while Print builds new
    ''' ones. A scheme text matching no branch opens nothing.
    ''' </summary>
    Private Sub btnPrintDesign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintDesign.Click
        SetSettings(VchType & "_CURRENT PRINTSCHEME", cboPrintScheme.Text)
        If cboPrintScheme.Text = "Thermal Print" Then
            frmRollPrint.MdiParent = frmMain
            frmRollPrint.LoadWindow(Me, "ThermalWSPrint", "")
            frmRollPrint.Show()
            frmRollPrint.Activate()
        End If
        If cboPrintScheme.Text = "POS Print" Then
            frmPOSPrint.MdiParent = frmMain
            frmPOSPrint.LoadWindow(Me, "POSPrint", "")
            frmPOSPrint.Show()
            frmPOSPrint.Activate()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            frmLinePrint.MdiParent = frmMain
            frmLinePrint.LoadWindow(Me)
            frmLinePrint.Show()
            frmLinePrint.Activate()
        End If
        If cboPrintScheme.Text = "STANDARD" Then
            frmSTDPrint.MdiParent = frmMain
            frmSTDPrint.LoadWindow(Me, "STANDARD", "")
            frmSTDPrint.Show()
            frmSTDPrint.Activate()
        End If
    End Sub

    Public Sub Print()
        ' Printing requires permission 5 for this voucher type. Each scheme builds a new print
        ' form, loads this bill into it, prints, lets pending messages run with DoEvents, and then
        ' disposes it. The third LoadWindow argument is empty here; the PDF export passes a
        ' printer name there.
        If Not CheckPermission(VchType, 5) Then Exit Sub
        If cboPrintScheme.Text = "STANDARD" Then
            Dim Frm As New frmSTDPrint
            Frm.LoadWindow(Me, "STANDARD", "")
            Frm.Print()
            Application.DoEvents()
            Frm.Dispose()
        End If
        If cboPrintScheme.Text = "Thermal Print" Then
            Dim Frm As New frmRollPrint
            Frm.LoadWindow(Me, "ThermalWSPrint", "")
            Frm.Print()
            Application.DoEvents()
            Frm.Dispose()
        End If
        If cboPrintScheme.Text = "POS Print" Then
            Dim Frm As New frmPOSPrint
            Frm.LoadWindow(Me, "POSPrint", "")
            Frm.Print()
            Application.DoEvents()
            Frm.Dispose()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            Dim Frm As New frmLinePrint
            Frm.LoadWindow(Me)
            Frm.Print()
            Application.DoEvents()
            Frm.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Uses the same dispatch as Print but has no permission check; Line Print only shows a
    ''' message.
    ''' </summary>
    Public Sub PrintPreview()
        If cboPrintScheme.Text = "STANDARD" Then
            Dim Frm As New frmSTDPrint
            Frm.LoadWindow(Me, "STANDARD", "")
            Frm.PrintPreview()
            Application.DoEvents()
            Frm.Dispose()
        End If
        If cboPrintScheme.Text = "Thermal Print" Then
            Dim Frm As New frmRollPrint
            Frm.LoadWindow(Me, "ThermalWSPrint", "")
            Frm.PrintPreview()
            Application.DoEvents()
            Frm.Dispose()
        End If
        If cboPrintScheme.Text = "POS Print" Then
            Dim Frm As New frmPOSPrint
            Frm.LoadWindow(Me, "POSPrint", "")
            Frm.PrintPreview()
            Application.DoEvents()
            Frm.Dispose()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            MsgBox("Line Print has no Preview available")
        End If
    End Sub

    ''' <summary>
    ''' Exports only a saved bill (EditMode), and only when the OS name contains Windows 10 or 11,
    ''' by printing through the same forms as Print to the built-in PDF printer. Line Print has no
    ''' branch, so nothing happens for it; errors are shown in a message box.
    ''' </summary>
    Private Sub PDFToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PDFToolStripButton.Click
        If EditMode Then
            If My.Computer.Info.OSFullName.Contains("Microsoft Windows 10") Or My.Computer.Info.OSFullName.Contains("Microsoft Windows 11") Then
                Try
                    If cboPrintScheme.Text = "STANDARD" Then
                        Dim Frm As New frmSTDPrint
                        Frm.LoadWindow(Me, "STANDARD", "Microsoft Print to PDF")
                        Frm.Print()
                        Application.DoEvents()
                        Frm.Dispose()
                    End If
                    If cboPrintScheme.Text = "Thermal Print" Then
                        Dim Frm As New frmRollPrint
                        Frm.LoadWindow(Me, "ThermalWSPrint", "Microsoft Print to PDF")
                        Frm.Print()
                        Application.DoEvents()
                        Frm.Dispose()
                    End If
                    If cboPrintScheme.Text = "POS Print" Then
                        Dim Frm As New frmPOSPrint
                        Frm.LoadWindow(Me, "POSPrint", "Microsoft Print to PDF")
                        Frm.Print()
                        Application.DoEvents()
                        Frm.Dispose()
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information)
                End Try
            Else
                MsgBox("This feature only available in windows 10 or Higher")
            End If
        Else
            MsgBox("Please Save the Bill")
        End If
    End Sub

    ''' <summary>
    ''' Only a saved bill can be exported. The grid is written to a user-chosen .xls file whose
    ''' default name is the voucher type, with the company name and window title added as report
    ''' titles; the titles are cleared first so repeated exports do not stack them.
    ''' </summary>
    Private Sub ExcelToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelToolStripButton.Click
        Try
            If EditMode Then
                Dim fExcelStr As New SaveFileDialog()
                fExcelStr.Filter = "Excel files (*.XLS)|*.xls"
                fExcelStr.FileName = VchType
                If (fExcelStr.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    Dim ExcelStr As String = fExcelStr.FileName
                    grd.ReportTitles.Clear()
                    grd.ReportTitles.Add(New FlexCell.ReportTitle(GCompanyName, New Font("Georgia", 20, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 0))
                    grd.ReportTitles.Add(New FlexCell.ReportTitle(Me.Text, New Font("Times New Roman", 12, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, DisAmt))
                    grd.ExportToExcel(ExcelStr, True, True)
                End If
            Else
                MsgBox("Please Save the Bill")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same cost-rate formula as the freight and customs handlers, but lblTotal is left
    ''' unchanged; the cost factor is not part of the total in those handlers either.
    ''' </summary>
    Private Sub txtCostFactor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCostFactor.TextChanged
        Try
            Dim tmr As Double = Val(lblGrossAmt.Text)
            For i As Integer = 1 To grd.Rows - 2
                If tmr > 0 Then
                    Dim tmpO As Double = Val(txtOtherExpense.Text) / tmr * Val(grd.Cell(i, PRat).Text)
                    Dim tmpD As Double = Val(txtDiscount.Text) / tmr * Val(grd.Cell(i, PRat).Text)
                    Dim tmpR As Double = Val(txtFreightCharge.Text) / tmr * Val(grd.Cell(i, PRat).Text)
                    Dim tmpC As Double = Val(txtCustomsDuty.Text) / tmr * Val(grd.Cell(i, PRat).Text)
                    Dim tmpF As Double = Val(txtCostFactor.Text) / tmr * Val(grd.Cell(i, PRat).Text)

                    grd.Cell(i, CRat).Text = Math.Round(Val(grd.Cell(i, PRat).Text) + tmpO + tmpR + tmpC - tmpD + tmpF, GPriceRound).ToString("0.00")
                Else
                    grd.Cell(i, CRat).Text = 0
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtCostFactor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCostFactor.KeyDown
        SetFocus(e)
    End Sub
    Private Sub txtCostFactor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCostFactor.KeyPress
        ' Uses the same numeric key filter as the freight field: the appended text must stay
        ' numeric, or the key must be Backspace.
        If Not (IsNumeric(txtCostFactor.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub
End Class
