' Edits and prints a plain-text receipt template for the host form held in frm. LoadWindow sets
' frm, fills txt with a built-in sample layout, then replaces it with the file named after
' frm.VchType under Path and restores per-voucher printer settings. Save writes txt back to that
' file and stores the settings under keys prefixed with frm.VchType; btnSave also uploads the
' written file compressed to the database. Print sends set-up codes to the printer chosen in
' frm.cboPrinter, expands the template's tags from frm's controls and item grid into a temporary
' file, has clsLinePrinter print that file and then sends a cut sequence.
Imports System.Text
Imports System.IO
Public Class frmLinePrint
    ''' <summary>
    ''' Host form, set by LoadWindow. It is declared without a type, so every member used on it is
    ''' resolved at run time: VchType, cboPrinter, grd, the column indexes, and the labels and text
    ''' boxes read by Print. A missing member fails only when the line that uses it runs.
    ''' </summary>
    Dim frm
    ''' <summary>
    ''' Connection kept for the form's lifetime. Only Print uses it, for the ledger lookup behind
    ''' the &lt;Outstanding&gt; tag; SavePrintScheme makes its own instance.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' Folder for the template files. It is built once, when the form instance is created, so it
    ''' reflects GCompanyCode at that moment. Save creates the folder when it is missing.
    ''' </summary>
    Dim Path As String = Application.StartupPath + "\Resources\" + GCompanyCode
    Private Sub frmLinePrint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The font box starts at its first entry. Template_Load below replaces that with the saved
        ' font when one exists for this voucher type.
        cboFont.SelectedIndex = 0
        Try
            ' This repeats the loading that LoadWindow does, so frm must already be set. If it is
            ' not, the first use of frm.VchType throws. The empty Catch then leaves the default
            ' template shown, and the tree is neither expanded nor given a selection.
            Default_Template_Load()
            Dim _FilePath As String = Path & "\" & frm.VchType & "_LinePrint.txt"
            Template_Load(_FilePath)
            tv.ExpandAll()
            ' Nodes(0) is a top-level node, so selecting it here does not trigger the tag
            ' insertion in tv_AfterSelect, which acts only on level-1 nodes.
            tv.SelectedNode = tv.Nodes(0)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' This reads back the file Save has just written, so the database copy is that text
        ' compressed as UTF-8. Save catches its own errors, so the upload below is skipped when
        ' the file could not be written.
        If Not Save() Then Exit Sub
        Dim _FilePath As String = Path + "\" & frm.VchType & "_LinePrint.txt"
        Dim sampleReader As New StreamReader(_FilePath)
        Dim allText As String = sampleReader.ReadToEnd()
        sampleReader.Close()
        Dim _comp() As Byte = CompressString(allText, Encoding.UTF8)
        Dim _VchType As String = frm.VchType
        Dim _Scheme = "Line Print"
        ' The stored record holds the compressed bytes, not the text. It is keyed by the current
        ' voucher type and the fixed scheme name "Line Print".
        SavePrintScheme(_VchType, _Scheme, _comp)
    End Sub
    ''' <summary>
    ''' Stores one template through clsdbConnect.SP_PrintScheme. Any error is shown in a message box
    ''' and not rethrown, so btnSave_Click carries on the same way whether the upload worked or not.
    ''' </summary>
    Sub SavePrintScheme(VchType As String, Scheme As String, Template As Byte())
        Try
            Dim obj As New clsdbConnect("")
            obj.SP_PrintScheme(VchType, Scheme, Template)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>True once the template file is written.</summary>
    Function Save() As Boolean
        Try
            ' Creates the company folder on the first save, so the StreamWriter below can open its
            ' file.
            If Not IO.Directory.Exists(Path) Then
                IO.Directory.CreateDirectory(Path)
            End If
            Dim _FilePath As String = Path & "\" & frm.VchType & "_LinePrint.txt"
            ' The StreamWriter replaces any existing file for this voucher type. Each txt line is
            ' written with its own line end, which is the form Template_Load reads back with
            ' ReadAllLines.
            Dim sw1 As StreamWriter = New StreamWriter(_FilePath)
            For H = 0 To txt.Lines.Count - 1
                Dim line As String = txt.Lines(H)
                sw1.WriteLine(line)
            Next
            sw1.Close()
            sw1.Dispose()
            Save = True
            ' Each key is the voucher type plus a suffix, the same keys Template_Load reads. The
            ' three margin boxes pass through Val: "3" saves 3, "3 lines" saves 3, and "abc" or an
            ' empty box saves 0.
            SetSettings(frm.VchType & "_Reverse", Val(txtReverse.Text))
            SetSettings(frm.VchType & "_Forward", Val(txtForward.Text))
            SetSettings(frm.VchType & "_Left", Val(txtLeft.Text))
            ' UD holds the item count that Print uses to pad the fixed-length layout. The two
            ' radio buttons and the check box store their Checked state.
            SetSettings(frm.VchType & "_NOI", UD.Value)
            SetSettings(frm.VchType & "_Fix", rdoFix.Checked)
            SetSettings(frm.VchType & "_Var", rdoVar.Checked)
            SetSettings(frm.VchType & "_Font", cboFont.Text)
            SetSettings(frm.VchType & "_Condense", chkCondense.Checked)
            ' The two length boxes are stored as typed, unlike the margins. Print applies Val to
            ' them when it cuts item codes and names.
            SetSettings(frm.VchType & "_ICodeLength", txtICodeLength.Text)
            SetSettings(frm.VchType & "_INameLength", txtINameLength.Text)
            MessageBox.Show("The template has been saved")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Fills txt with the sample layout, replacing whatever it held. The lines show the syntax
    ''' Print understands: &lt;Name&gt; tags that are replaced by values, a line containing
    ''' &lt;TABLE&gt; that makes the next line the per-item row, and a row line made of
    ''' bar-separated tags.
    ''' </summary>
    Sub Default_Template_Load()
        Try
            txt.Text = ""
            txt.Text &= "              <Bold><CompanyName></Bold>" & Environment.NewLine
            txt.Text &= "                 Sample Town,State" & Environment.NewLine
            txt.Text &= "" & Environment.NewLine
            txt.Text &= "Invoice No :<InvNo>   <MOP>   Date:<InvDate>" & Environment.NewLine
            txt.Text &= "____________________________________________________" & Environment.NewLine
            txt.Text &= "SlNo ItemName          Qty    Rate   TaxAmt   NetAmt" & Environment.NewLine
            ' Because this line contains <TABLE>, Print treats the next line as the item row and
            ' repeats it once per grid item. The tag itself prints as nothing, and the underscores
            ' print as they are.
            txt.Text &= "____________________________________________________<TABLE>" & Environment.NewLine
            ' Each bar-separated segment is one column. Its length plus one for the bar sets where
            ' the next column starts in the printed row.
            txt.Text &= "<S>|<IName>          |<Qty>|<Rat>|<TAmt>|<Net>" & Environment.NewLine
            txt.Text &= "____________________________________________________</TABLE>" & Environment.NewLine
            txt.Text &= "                      <TotQty>           <TotNet>" & Environment.NewLine
            txt.Text &= "====================================================" & Environment.NewLine
            txt.Text &= "SM:<SM>" & Environment.NewLine
            txt.Text &= "                  Grand Total : <Bold><BillAmt></Bold>" & Environment.NewLine
            txt.Text &= "<InWords>" & Environment.NewLine
            txt.Text &= "                                                " & Environment.NewLine
            txt.Text &= "        *** THANK YOU VISIT AGAIN ***           " & Environment.NewLine
        Catch ex As Exception
            ' Passes the exception on unchanged. The Load handler swallows it, while LoadWindow
            ' lets it reach its caller.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' When the saved file exists, replaces txt with it; otherwise the current text stays. It then
    ''' restores each setting. A setting read back as an empty string counts as never saved and
    ''' leaves its control unchanged.
    ''' </summary>
    Sub Template_Load(ByVal _FilePath As String)
        Try
            If File.Exists(_FilePath) Then
                Dim readText() As String = File.ReadAllLines(_FilePath)
                txt.Text = ""
                For Each line In readText
                    ' Each file line gets a line end again, so txt ends with a line break, just as
                    ' the default template does.
                    txt.Text &= line & Environment.NewLine
                Next
            End If
            Dim _Result As String
            _Result = GetSettings(frm.VchType & "_Reverse")
            If _Result <> "" Then
                txtReverse.Text = _Result
            End If
            _Result = GetSettings(frm.VchType & "_Forward")
            If _Result <> "" Then
                txtForward.Text = _Result
            End If
            _Result = GetSettings(frm.VchType & "_Left")
            If _Result <> "" Then
                txtLeft.Text = _Result
            End If
            ' The saved strings are converted implicitly when assigned to UD.Value and to the
            ' Checked properties. A value that does not convert, or that lies outside UD's range,
            ' throws. The Catch below passes the exception on, so the settings after it are not
            ' restored.
            _Result = GetSettings(frm.VchType & "_NOI")
            If _Result <> "" Then
                UD.Value = _Result
            End If
            _Result = GetSettings(frm.VchType & "_Fix")
            If _Result <> "" Then
                rdoFix.Checked = _Result
            End If
            _Result = GetSettings(frm.VchType & "_Var")
            If _Result <> "" Then
                rdoVar.Checked = _Result
            End If
            _Result = GetSettings(frm.VchType & "_Font")
            If _Result <> "" Then
                cboFont.Text = _Result
            End If
            _Result = GetSettings(frm.VchType & "_Condense")
            If _Result <> "" Then
                chkCondense.Checked = _Result
            End If
            _Result = GetSettings(frm.VchType & "_ICodeLength")
            If _Result <> "" Then
                txtICodeLength.Text = _Result
            End If
            _Result = GetSettings(frm.VchType & "_INameLength")
            If _Result <> "" Then
                txtINameLength.Text = _Result
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Selecting a level-1 node appends that node's Name, wrapped in angle brackets, to the end of
    ''' the template text, not at the caret. Nodes at other levels add nothing.
    ''' </summary>
    Private Sub tv_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tv.AfterSelect
        If e.Node.Level = 1 Then
            txt.Text &= "<" & e.Node.Name & ">"
        End If
    End Sub
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Print()
    End Sub
    ''' <summary>
    ''' Sends the set-up sequences straight to the printer, then builds the finished receipt line by
    ''' line in a temporary file. It hands that file to clsLinePrinter.BillPrint and finally sends
    ''' the cut sequence. Every call goes to the printer named in frm.cboPrinter.
    ''' </summary>
    Sub Print()
        Dim _sw As StreamWriter = Nothing
        Try
            If Not IO.Directory.Exists("C:/TSDATA/Temp") Then
                IO.Directory.CreateDirectory("C:/TSDATA/Temp")
            End If
            Dim LP As New clsLinePrinter()
            ' Val turns an empty or non-numeric box into 0, so nothing is sent; "2" sends the
            ' sequence twice. These sequences, and the font codes below, reach the printer before
            ' the file exists, so they have already gone out if a later step fails.
            For V = 1 To CInt(Val(txtReverse.Text))
                Dim REST As String = Chr(27) & "jn"
                LP.PrintLine(frm.cboPrinter.Text, REST)
            Next
            Dim Font As String = ""
            ' Only the exact texts "12 cpi" and "10 cpi" send a font code. Any other entry sends
            ' none here.
            If cboFont.Text = "12 cpi" Then
                Font = Chr(27) & "M"
                LP.PrintLine(frm.cboPrinter.Text, Font)
            End If
            If cboFont.Text = "10 cpi" Then
                Font = Chr(27) & "p"
                LP.PrintLine(frm.cboPrinter.Text, Font)
            End If
            ' The condense code is sent after any font code, as a separate print call.
            If chkCondense.Checked Then
                Font = Chr(15)
                LP.PrintLine(frm.cboPrinter.Text, Font)
            End If
            _sw = New StreamWriter("C:\TSDATA\Temp\LinePrint.txt")
            ' PrintItem is set at the end of each template line to whether that line contains
            ' <TABLE>. It is therefore True only while the line right after the marker is handled.
            ' That single line is consumed as the item-row pattern, and PrintItem is then cleared.
            Dim PrintItem As Boolean = False
            For Each line As String In txt.Lines
                ' These are reset for every template line, so tag state never carries into the
                ' next line. A '<' with no '>' after it on the same line sends the rest of that
                ' line into Tag, so none of it is printed.
                Dim FinalLine As String = ""
                Dim StartTag As Boolean = False
                Dim EndTag As Boolean = False
                Dim StartTagPos As Integer = Nothing
                Dim EndTagPos As Integer = Nothing
                Dim Tag As String = ""
                If PrintItem = True Then
                    ' Grid rows 1 through Rows - 2 are printed, so row 0 and the last row never
                    ' appear. With Rows 6 that gives four item rows.
                    For i As Integer = 1 To frm.grd.Rows - 2
                        ' Tag builds the whole output row. Each segment appends its value, and the
                        ' row is then padded and cut at that segment's end column.
                        Tag = ""
                        ' Pos is the running column where the next segment starts: the sum of each
                        ' segment's length plus one for its bar. For "<S>|<IName>          |<Qty>"
                        ' the Pos values are 4, 22 and 28.
                        Dim Line1() As String = line.Split({"|"c})
                        Dim Pos As Integer = 0
                        For Each s As String In Line1
                            Pos = Pos + s.Length + 1
                            Dim t = s.Trim
                            ' Trimming and then dropping the first and last characters turns
                            ' "<IName>          " into "IName". Row tags are matched here by bare
                            ' name, unlike the body-line scan below, which compares against a
                            ' leading "<".
                            t = t.Substring(1, t.Length - 2)
                            If t = "S" Then
                                ' When "<S>" is the first segment, Tag is still empty, so this
                                ' adds s.Length - 2 spaces (one for "<S>") and the two-digit
                                ' serial follows. Row 1 gives " 01", row 12 gives " 12", and row
                                ' 100 gives " 100".
                                Tag &= Tag.PadRight(s.Length - 2)
                                Tag &= i.ToString("00")
                            End If
                            If t = "ICode" Then
                                Dim _ICode As String = frm.grd.Cell(i, frm.ICo).Text
                                ' Codes longer than the length box are cut to that length: with 6,
                                ' "ABC12345" becomes "ABC123". An empty box gives Val 0, which
                                ' cuts any code down to nothing. Names below follow the same rule
                                ' with their own box.
                                If _ICode.Length > Val(txtICodeLength.Text) Then _ICode = _ICode.Substring(0, Val(txtICodeLength.Text))
                                Tag &= _ICode
                            End If
                            If t = "IName" Then
                                Dim _INa As String = frm.grd.Cell(i, frm.INa).Text
                                If _INa.Length > Val(txtINameLength.Text) Then _INa = _INa.Substring(0, Val(txtINameLength.Text))
                                Tag &= _INa
                            End If
                            ' Each remaining tag copies one grid cell's text unchanged, using the
                            ' column index that frm exposes for it. A segment whose name matches
                            ' none of the tags adds only padding.
                            If t = "Batch" Then Tag &= frm.grd.Cell(i, frm.BCo).Text
                            If t = "Exp" Then Tag &= frm.grd.Cell(i, frm.EXD).Text
                            If t = "HC" Then Tag &= frm.grd.Cell(i, frm.HSN).Text
                            If t = "Qty" Then Tag &= frm.grd.Cell(i, frm.Qty).Text
                            If t = "Fre" Then Tag &= frm.grd.Cell(i, frm.Free).Text
                            If t = "Unt" Then Tag &= frm.grd.Cell(i, frm.Unt).Text
                            If t = "Rat" Then Tag &= frm.grd.Cell(i, frm.Rat).Text
                            If t = "MRP" Then Tag &= frm.grd.Cell(i, frm.MRP).Text
                            If t = "ARat" Then
                                Dim rate As Double = Val(frm.grd.Cell(i, frm.txbl).Text)
                                ' The average rate is taxable divided by quantity, rounded to
                                ' GPriceRound, then always shown with two decimals. For example,
                                ' taxable 250 and quantity 4 give 62.50. A quantity of 0 prints 0.00.
                                Dim qty As Double = Val(frm.grd.Cell(i, frm.Qty).Text)
                                Dim arate As String = "0.00"
                                If qty <> 0 Then arate = Math.Round(rate / qty, GPriceRound).ToString("0.00")
                                Tag &= arate
                            End If
                            If t = "Gros" Then Tag &= frm.grd.Cell(i, frm.groAmt).Text
                            If t = "DPer" Then Tag &= frm.grd.Cell(i, frm.DisPer).Text
                            If t = "DAmt" Then Tag &= frm.grd.Cell(i, frm.DisAmt).Text
                            If t = "Des" Then Tag &= frm.grd.Cell(i, frm.Des).Text
                            If t = "Amt" Then Tag &= frm.grd.Cell(i, frm.Amt).Text
                            If t = "Txb" Then Tag &= frm.grd.Cell(i, frm.txbl).Text
                            If t = "NTxb" Then Tag &= frm.grd.Cell(i, frm.Ntxbl).Text
                            If t = "TPer" Then Tag &= frm.grd.Cell(i, frm.TPer).Text
                            If t = "TAmt" Then Tag &= frm.grd.Cell(i, frm.TaxAmt).Text
                            If t = "Net" Then Tag &= frm.grd.Cell(i, frm.NetAmt).Text
                            If t = "Mnf" Then Tag &= frm.grd.Cell(i, frm.Mnf).Text
                            ' Fits the value to its column. A shorter value is followed by spaces
                            ' up to Pos; anything past Pos is cut. With Pos 22 and a 30-character
                            ' name starting at column 4, only the first 18 characters remain.
                            Tag = Tag.PadRight(Pos, " "c)
                            Tag = Tag.Substring(0, Pos)
                        Next
                        _sw.WriteLine(Tag)
                    Next
                    If rdoFix.Checked Then
                        ' This runs UD.Value - Rows + 2 times. With NOI 10 and Rows 6, four items
                        ' print, followed by 6 blank lines. When the item count reaches NOI, no
                        ' blank lines are added.
                        For j As Integer = 0 To UD.Value - frm.grd.Rows + 1
                            _sw.WriteLine("")
                        Next
                    End If
                    PrintItem = False
                Else
                    ' Scans the template line one character at a time. Text outside tags is copied
                    ' to FinalLine. Characters from '<' up to, but not including, '>' collect in
                    ' Tag, so Tag holds names like "<SM" with no closing bracket, which is how the
                    ' comparisons below are written. Col counts template columns, so StartTagPos
                    ' is the tag's column in the template, not in FinalLine.
                    Dim Col As Integer = 0
                    For Each ch As Char In line.ToCharArray
                        If ch = "<" Then
                            StartTag = True
                            EndTag = False
                            StartTagPos = Col
                        End If
                        If ch = ">" Then
                            StartTag = False
                            EndTag = True
                            EndTagPos = Col
                        End If
                        If StartTag = True AndAlso EndTag = False Then
                            Tag &= ch
                        ElseIf StartTag = False AndAlso EndTag = True Then
                            ' Every value is placed the same way: FinalLine is padded or cut to
                            ' StartTagPos + 1 characters, and the value is inserted at
                            ' StartTagPos. For "SM:<SM>", FinalLine "SM:" becomes "SM: " and then
                            ' "SM:" + salesman + " ". If earlier values made FinalLine longer than
                            ' that column, everything past it is cut except the character at the
                            ' column itself, which ends up after the value.
                            If Tag = "<CompanyName" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, GCompanyName)
                            End If
                            If Tag = "<MOP" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.cboMOP.Text)
                            End If
                            If Tag = "<InvNo" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.txtInvNo.Text)
                            End If
                            If Tag = "<InvDate" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.dtpDate.Text)
                            End If
                            If Tag = "<PartyName" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.cboParty.Text)
                            End If
                            If Tag = "<PartyAddress" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.txtAddress.Text)
                            End If
                            If Tag = "<PartyMobileNo" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.txtMobileNo.Text)
                            End If
                            If Tag = "<PartyVATNo" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.txtPartyGSTIN.Text)
                            End If
                            If Tag = "<LPONo" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.txtLPONo.Text)
                            End If
                            If Tag = "<DONo" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.txtDONo.Text)
                            End If
                            If Tag = "<TotQty" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.lblQty.Text)
                            End If
                            If Tag = "<TotFree" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.lblFree.Text)
                            End If
                            If Tag = "<TotAmt" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.lblAmount.Text)
                            End If
                            If Tag = "<TotTaxable" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.lblTaxableAmt.Text)
                            End If
                            If Tag = "<TotNonTaxable" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.lblNonTaxAmt.Text)
                            End If
                            If Tag = "<TotTaxAmt" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.lblTaxAmt.Text)
                            End If
                            If Tag = "<TotNetAmt" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.lblNetAmt.Text)
                            End If
                            If Tag = "<SM" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.cboSalesMan.Text)
                            End If
                            If Tag = "<TaxAmt" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.lblTaxAmt.Text)
                            End If
                            If Tag = "<OtherExpense" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.txtOtherExpense.Text)
                            End If
                            If Tag = "<Discount" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.txtDiscount.Text)
                            End If
                            If Tag = "<Roundoff" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.txtRoundOff.Text)
                            End If
                            If Tag = "<Amount" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.lblAmount.Text)
                            End If
                            If Tag = "<Balance" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.lblBalance.Text)
                            End If
                            If Tag = "<CashPaid" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.lblCash.Text)
                            End If
                            If Tag = "<CardPaid" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.lblCardAmount.Text)
                            End If
                            If Tag = "<UPIPaid" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.lblUPIAmount.Text)
                            End If
                            If Tag = "<BillAmt" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.lblTotal.Text)
                            End If
                            If Tag = "<InWords" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                ' Spells out the same label text that <BillAmt> prints.
                                FinalLine = FinalLine.Insert(StartTagPos, InWords(frm.lblTotal.Text))
                            End If
                            If Tag = "<User" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, DisplayName)
                            End If
                            If Tag = "<AuthorisedSignatory" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, "AuthorisedSignatory")
                            End If
                            If Tag = "<PBalance" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, frm.lblPrevBalance.Text)
                            End If
                            ' Sums (MRP - rate) x quantity over the same grid rows the item table
                            ' prints. MRP 50, rate 45, quantity 2, plus MRP 20, rate 20, quantity
                            ' 1, gives 10.00.
                            If Tag = "<Savings" Then
                                Dim CalMRP As Double = 0
                                For p As Integer = 1 To frm.grd.Rows - 2
                                    CalMRP += (Val(frm.grd.Cell(p, frm.MRP).Text) - Val(frm.grd.Cell(p, frm.Rat).Text)) * Val(frm.grd.Cell(p, frm.Qty).Text)
                                Next
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, CalMRP.ToString("0.00"))
                            End If
                            ' The formatting tags insert printer control sequences instead of
                            ' text, placed at the tag's column like any value. Each opening tag
                            ' has a closing tag with a different sequence. Nothing here checks
                            ' that they are paired, so the template has to close what it opens.
                            If Tag = "<BIGFONT" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                Dim BigFont As String = Chr(27) & "w" & Chr(1)
                                FinalLine = FinalLine.Insert(StartTagPos, BigFont)
                            End If
                            If Tag = "</BIGFONT" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                Dim BigFont As String = Chr(27) & "w" & Chr(0)
                                FinalLine = FinalLine.Insert(StartTagPos, BigFont)
                            End If
                            If Tag = "<Bold" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                Dim BigFont As String = Chr(27) & "!"
                                Dim BigFont1 As String = BigFont & Chr(16) & BigFont & " "
                                FinalLine = FinalLine.Insert(StartTagPos, BigFont1)
                            End If
                            If Tag = "</Bold" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                Dim BigFont As String = Chr(27) & "!"
                                Dim BigFont1 As String = BigFont & Chr(0) & BigFont & Chr(0)
                                FinalLine = FinalLine.Insert(StartTagPos, BigFont1)
                            End If
                            If Tag = "<Condens" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                Dim BigFont As String = Chr(27) & Chr(15)
                                FinalLine = FinalLine.Insert(StartTagPos, BigFont)
                            End If
                            If Tag = "</Condens" Then
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                Dim BigFont As String = Chr(18)
                                FinalLine = FinalLine.Insert(StartTagPos, BigFont)
                            End If
                            ' Builds the balance block only for the sales form, and only when its
                            ' party name is non-empty and found in tblLedger. Otherwise _Text
                            ' stays empty and only the placement padding is written. Under Credit,
                            ' the bill total is added to the previous balance: previous 100, total
                            ' 250 and receipt 50 give outstanding 350.00 and current balance
                            ' 300.00. Under any other mode they are 100.00 and 50.00.
                            If Tag = "<Outstanding" Then
                                Dim _Text As String = ""
                                If frm.Name = frmSales.Name Then
                                    If frm.txtParty.Text <> "" Then
                                        ' The party name is quoted for SQL by doubling each
                                        ' apostrophe, so A'B is looked up as 'A''B'.
                                        If obj.isExist("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & Replace(frm.txtParty.Text, "'", "''") & "'") Then
                                            ' The lines are joined with vbNewLine, so the block is
                                            ' written in one WriteLine call yet prints as several
                                            ' lines. Any template text after the tag follows the
                                            ' block's last line.
                                            _Text &= "Previous Balance  : " & (Val(frm.lblPrevBalance.Text)).ToString("0.00") & vbNewLine
                                            If frm.cboMOP.Text = "Credit" Then
                                                _Text &= "Total Outstanding : " & (Val(frm.lblPrevBalance.Text) + Val(frm.lblTotal.Text)).ToString("0.00") & vbNewLine
                                            Else
                                                _Text &= "Total Outstanding : " & (Val(frm.lblPrevBalance.Text)).ToString("0.00") & vbNewLine
                                            End If
                                            _Text &= "-------------------------" & vbNewLine
                                            _Text &= "Current Receipt   : " & (Val(frm.txtQuickReceipt.Text)).ToString("0.00") & vbNewLine
                                            If frm.cboMOP.Text = "Credit" Then
                                                _Text &= "Current Balance   : " & ((Val(frm.lblPrevBalance.Text) + Val(frm.lblTotal.Text)) - Val(frm.txtQuickReceipt.Text)).ToString("0.00")
                                            Else
                                                _Text &= "Current Balance   : " & (Val(frm.lblPrevBalance.Text) - Val(frm.txtQuickReceipt.Text)).ToString("0.00")
                                            End If
                                        End If
                                    End If
                                End If
                                FinalLine = FinalLine.PadRight(StartTagPos + 1, " ")
                                FinalLine = FinalLine.Substring(0, StartTagPos + 1)
                                FinalLine = FinalLine.Insert(StartTagPos, _Text)
                            End If
                            ' Tag is cleared after every closing bracket, whether or not a name
                            ' matched. An unknown tag such as <TABLE> therefore prints as nothing.
                            Tag = ""
                            EndTag = False
                        Else
                            FinalLine &= ch
                        End If
                        Col += 1
                    Next
                    _sw.WriteLine(FinalLine)
                End If
                ' This is checked after the line has been written, so the marker line prints
                ' normally, and only the line after it becomes the item row.
                PrintItem = line.Contains("<TABLE>")
            Next
            ' Three lines holding a single space follow the last template line in the file.
            _sw.WriteLine(" ")
            _sw.WriteLine(" ")
            _sw.WriteLine(" ")
            ' The writer is closed before BillPrint, so the whole file has been flushed to disk
            ' when clsLinePrinter reads it by path.
            _sw.Close()
            _sw.Dispose()
            Application.DoEvents()
            LP.BillPrint(frm.cboPrinter.Text, "C:\TSDATA\Temp\LinePrint.txt")
            Dim _ESC As String = Convert.ToChar(27).ToString & "i"
            ' The cut sequence goes to the same printer in its own call, after the bill.
            LP.AutoCut(frm.cboPrinter.Text, _ESC)
        Catch ex As Exception
            ' On any error the writer is closed and the message is shown. BillPrint and the cut
            ' are skipped whenever the error happens before them.
            If _sw IsNot Nothing Then _sw.Close()
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' F2 runs Save only, which writes the file and settings without the database upload that
    ''' btnSave adds. Escape closes the form. Keys pressed in child controls reach this handler only
    ''' when the form's KeyPreview is on.
    ''' </summary>
    Private Sub frmLinePrint_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F2 Then
            Save()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub frmLinePrint_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Every resize recenters the form on frmMain's width and height, shifted by fixed offsets.
        ' The Double results are rounded to Integer on assignment.
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 45
    End Sub
    ''' <summary>
    ''' Entry point for the host. It stores the host form in frm, fills txt with the default layout,
    ''' then replaces that with the saved template and settings for frm.VchType. Errors from either
    ''' load step are not caught here and reach the caller.
    ''' </summary>
    Sub LoadWindow(_frm)
        frm = _frm
        Default_Template_Load()
        Dim _FilePath As String = Path & "\" & frm.VchType & "_LinePrint.txt"
        Template_Load(_FilePath)
    End Sub
End Class
