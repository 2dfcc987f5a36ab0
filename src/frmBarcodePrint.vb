' Prepares and prints stock labels in one of two ways: as plain text built from a template and
' sent to a line printer, or as graphics laid out on a drag-and-drop designer. Items reach the
' grid either by choosing a voucher type and invoice or by choosing an item and batch. Each grid
' row carries codes, rates, a quantity and a label count. BarcodePrint fills the saved template
' once per qualifying row and hands the text file to clsLinePrinter. LabelPrint and the preview
' build a PrintDocument whose page handler draws every label on one tall page, and the designer
' layout round-trips through an XML file.
Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Management
Imports FlexCell
Imports System.ComponentModel
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports BarcodeLib.Barcode
Imports System.Text
Imports System.Xml

Public Class frmBarcodePrint
    ''' <summary>
    ''' Column indices of grd. Several methods use the literal numbers instead, such as 2 for item
    ''' code, 5 for label count, 8 for selling rate and 13 for description, so moving a column means
    ''' changing both the constant and those literals. Dec (13) gets no header text and stays
    ''' hidden; it only carries the item description for printing.
    ''' </summary>
    Public Const SNo = 0
    Public Const BCo = 1
    Public Const ICo = 2
    Public Const INa = 3
    Public Const Qty = 4
    ''' <summary>
    ''' Label-count column, holding how many labels to print for the row. Both loaders default it to
    ''' the quantity, or to 1 when the quantity is zero or negative, and SetWindow's numeric mask
    ''' keeps it to whole numbers.
    ''' </summary>
    Public Const lbl = 5
    Public Const PRat = 6
    Public Const CRat = 7
    Public Const SRat = 8
    Public Const MRP = 9
    Public Const BCT = 10
    ''' <summary>
    ''' Neither loader fills the PKD column; it holds only what the user picks in its calendar cell,
    ''' and the &lt;PKD template tag prints that text.
    ''' </summary>
    Public Const PKD = 11
    Public Const EXD = 12
    Public Const Dec = 13

    ''' <summary>
    ''' Database helper behind every query and the stock balance lookup on this form.
    ''' </summary>
    Dim obj As New clsdbConnect("")

    ''' <summary>
    ''' Starting bw queues AccessControl, which re-enters itself on this thread through Invoke, so
    ''' the item and printer combos fill only once this thread is free to process that call.
    ''' Everything else is loaded here: the voucher types, placeholders, grid layout, saved key,
    ''' printer and template.
    ''' </summary>
    Private Sub frmBarcodeSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bw.RunWorkerAsync()

        Dim dt As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VchType],[ParentVoucher] FROM [tblVchType] " & _
                                               "WHERE [Active]='True' AND ([ParentVoucher]='Purchase' OR [ParentVoucher]='OpeningStock' OR [ParentVoucher]='Production') " & _
                                               "ORDER BY [VchTypeId]", False)
        ' Index 0 is a placeholder whose text the change handler tests so it can stop early; its
        ' ParentVoucher "0" matches none of the three parent names.
        cboVchType.Items.Add(New mdlMain.VTListItem(0, "-- VchType --", "0"))
        For Each dr As DataRow In dt.Rows
            cboVchType.Items.Add(New mdlMain.VTListItem(dr("VchTypeId"), dr("VchType").ToString, dr("ParentVoucher").ToString))
        Next
        cboVchType.SelectedIndex = 0

        cboInvNo.Items.Add(New mdlMain.ValueDescriptionPair("0", "-- InvNo --"))
        cboInvNo.SelectedIndex = 0

        Call SetWindow()

        ' Key used by the PRateENC and CRateENC template tags and by the printed PRateENC field.
        ' Each digit of a rate picks the character at that digit's index in this text.
        txtEncryptKey.Text = mdlMain.GBarCodeENC
        cboPrinter.Text = CStr(mdlMain.GetRegValue("BarcodePrint", "Printer"))

        ' btnSaveTemplate_Click writes this same file and BarcodePrint reads it. Printing reads
        ' the file, not this text box, so edits take effect only after they are saved.
        Dim confiPath As String = Application.StartupPath & "\Resources\BarcodeTemplate.ini"
        If IO.File.Exists(confiPath) Then
            txtTemplate.Text = IO.File.ReadAllText(confiPath)
        End If

        ' Only controls in pl with TabIndex 0 or 4, plus every picture box, qualify; of those,
        ' only labels and picture boxes get the drag and click handlers. The drag handlers share
        ' one dragging flag, so only one control moves at a time.
        For Each ctl As Control In pl.Controls
            If Not (ctl.TabIndex <> 0 AndAlso ctl.TabIndex <> 4) OrElse TypeOf ctl Is PictureBox Then
                If TypeOf ctl Is Label Or TypeOf ctl Is PictureBox Then
                    AddHandler ctl.MouseDown, New MouseEventHandler(AddressOf startDrag)
                    AddHandler ctl.MouseMove, New MouseEventHandler(AddressOf whileDragging)
                    AddHandler ctl.MouseUp, New MouseEventHandler(AddressOf endDrag)
                    AddHandler ctl.Click, New EventHandler(AddressOf Ctrl_Click)
                End If
            End If
        Next

        ' In label mode the saved layout is applied first, so Ctrl_Settings sizes pl from the
        ' loaded width and height. This mode removes the tab at index 1 and the other mode removes
        ' the tab at index 2, so only one of the two printing tabs remains.
        If mdlMain.GLabelPrinting = True Then
            LoadLabel()
            Call Ctrl_Settings()

            ' Fills the font list for the field editor; the index 0 chosen here is replaced as
            ' soon as a label is clicked.
            For Each family As FontFamily In FontFamily.Families
                cboFont.Items.Add(family.Name)
            Next
            cboFont.SelectedIndex = 0
            tabMain.TabPages.Remove(tabMain.TabPages(1))
        Else
            tabMain.TabPages.Remove(tabMain.TabPages(2))
        End If

    End Sub

    ''' <summary>
    ''' Reloads the grid with the chosen invoice's lines. Setting Rows to 1 and then 2 drops every
    ''' data row and leaves the header plus one blank row. Each loaded line fills the blank row and
    ''' adds a new one, so a blank row always trails the data.
    ''' </summary>
    Private Sub cboInvNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInvNo.SelectedIndexChanged
        grd.Rows = 1
        grd.Rows = 2
        If cboInvNo.Text = "-- InvNo --" Then Exit Sub
        Dim sql As String
        sql = "SELECT " & _
                                    "[SlNo],[BatchId],[BatchCode],[ItemID],[ItemCode],[ItemName],[Qty],[PRate],[CRate],[SRate],[MRP],[Amount],[BatchType],[ExpDate] " & _
                                    "FROM [tblPurchaseDetails] WHERE [VchId]=" & DirectCast(cboInvNo.SelectedItem, ValueDescriptionPair).Value & " ORDER BY [SlNo]"
        ' Production vouchers keep their lines in tblSalesItem under the same VchId; the other
        ' parent types read tblPurchaseDetails.
        If DirectCast(cboVchType.SelectedItem, VTListItem).ParentVoucher = "Production" Then
            sql = "SELECT " & _
                                    "[VchId],[SlNo],[BatchId],[BatchCode],[ItemID],[ItemCode],[ItemName],[Qty],[PRate],[CRate],[SRate],[MRP],[Amount],[BatchType],[ExpDate],[blnExp] " & _
                                    "FROM [tblSalesItem] WHERE [VchId]=" & DirectCast(cboInvNo.SelectedItem, ValueDescriptionPair).Value & " ORDER BY [SlNo]"
        End If

        Dim dt As DataTable = obj.GetDataTable(sql, False)
        ' r starts at 1 because row 0 holds the headers.
        Dim r As Integer = 1
        For Each dr As DataRow In dt.Rows
            grd.Cell(r, 0).Text = r.ToString("00")
            grd.Cell(r, 2).Text = dr("ItemCode").ToString
            grd.Cell(r, 3).Text = dr("ItemName").ToString
            grd.Cell(r, 10).Text = dr("BatchType").ToString
            grd.Cell(r, 1).Text = dr("BatchCode").ToString
            ' Rates are rounded to GPriceRound places and shown with FixPFormat; Val turns
            ' non-numeric text into 0.
            grd.Cell(r, 6).Text = Math.Round(Val(dr("PRate")), mdlMain.GPriceRound).ToString(mdlMain.FixPFormat)
            grd.Cell(r, 7).Text = Math.Round(Val(dr("CRate")), mdlMain.GPriceRound).ToString(mdlMain.FixPFormat)
            grd.Cell(r, 8).Text = Math.Round(Val(dr("SRate")), mdlMain.GPriceRound).ToString(mdlMain.FixPFormat)
            grd.Cell(r, 9).Text = Math.Round(Val(dr("MRP")), mdlMain.GPriceRound).ToString(mdlMain.FixPFormat)
            grd.Cell(r, 4).Text = Math.Round(Val(dr("Qty")), mdlMain.GQtyRound).ToString(mdlMain.FixQFormat)
            ' The label count defaults to the quantity, but a zero or negative quantity still
            ' gives one label. For example, a quantity of 12 gives 12 labels and a quantity of 0
            ' gives 1.
            If Val((dr("Qty"))) > 0 Then
                grd.Cell(r, 5).Text = Math.Round(Val(dr("Qty")), mdlMain.GQtyRound).ToString(mdlMain.FixQFormat)
            Else
                grd.Cell(r, 5).Text = "1"
            End If
            grd.Cell(r, EXD).Text = dr("ExpDate").ToString
            ' One extra query per line copies the item description into the hidden Dec column; a
            ' null description leaves the cell empty.
            sql = "SELECT [Description] FROM [tblItemMaster] WHERE [ItemID]=" & dr("ItemID").ToString
            Dim dtmaster As DataTable = obj.GetDataTable(sql, False)
            For Each item As DataRow In dtmaster.Rows
                If Not IsDBNull(item("Description")) Then
                    grd.Cell(r, Dec).Text = item("Description").ToString
                End If
            Next
            r += 1
            grd.Rows += 1
        Next
    End Sub

    ''' <summary>
    ''' Refills the invoice list for the chosen voucher type, newest VchId first. The placeholder is
    ''' added before the early exit, so the list always has an item 0 for SelectedIndex to select.
    ''' </summary>
    Private Sub cboVchType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVchType.SelectedIndexChanged
        cboInvNo.Items.Clear()
        cboInvNo.Items.Add(New mdlMain.ValueDescriptionPair("0", "-- InvNo --"))
        If cboVchType.Text = "-- VchType --" Then Exit Sub
        Dim sql As String
        ' Doubling the quotes in the type name keeps the SQL string literal closed.
        sql = "SELECT [VchId],[VchNo] FROM [tblPurchase] WHERE [VchType]='" & cboVchType.Text.Replace("'", "''") & "' ORDER BY [VchId] DESC"
        ' Production vouchers are listed from tblProduction without any filter on the type name.
        If DirectCast(cboVchType.SelectedItem, VTListItem).ParentVoucher = "Production" Then
            sql = "SELECT [VchId],[VchNo] FROM [tblProduction] ORDER BY [VchId] DESC"
        End If

        Dim dt As DataTable = obj.GetDataTable(sql, False)
        For Each dr As DataRow In dt.Rows
            cboInvNo.Items.Add(New mdlMain.ValueDescriptionPair(dr("VchId").ToString, dr("VchNo").ToString))
        Next
        ' Selecting the placeholder runs cboInvNo_SelectedIndexChanged, which clears the grid and
        ' stops.
        cboInvNo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Sets header captions, widths, visibility, locks and cell types. Among the visible columns
    ''' only SlNo, Label, PKD and Exp stay unlocked, so the user edits label counts and dates while
    ''' codes and rates come from the database.
    ''' </summary>
    Sub SetWindow()
        Try
            With grd
                .Cell(0, SNo).Text = "SlNo"
                .Cell(0, BCo).Text = "Batch Code"
                .Cell(0, ICo).Text = "Item Code"
                .Cell(0, INa).Text = "Item Name"
                .Cell(0, Qty).Text = "Qty"
                .Cell(0, lbl).Text = "Label"
                .Cell(0, PRat).Text = "P.Rate"
                .Cell(0, CRat).Text = "C.Rate"
                .Cell(0, SRat).Text = "S.Rate"
                .Cell(0, MRP).Text = "MRP"
                .Cell(0, BCT).Text = "BatchType"
                .Cell(0, PKD).Text = "PKD.Date"
                .Cell(0, EXD).Text = "Exp.Date"
            End With
            With grd
                .Column(ICo).Width = 200
                .Column(INa).Width = 200
                .Column(BCo).Width = 125
                ' Hidden columns still hold data: BatchType feeds the print filter in
                ' BarcodePrint, Item Code feeds the <ItemCode tag, MRP feeds the <MRP tag and Dec
                ' feeds the description.
                .Column(BCT).Visible = False
                .Column(ICo).Visible = False
                .Column(Dec).Visible = False
                .Column(MRP).Visible = False
                .Column(INa).Locked = True
                .Column(BCo).Locked = True
                .Column(Qty).Locked = True
                .Column(PRat).Locked = True
                .Column(CRat).Locked = True
                .Column(SRat).Locked = True
                .Column(MRP).Locked = True
                ' The label count allows up to 10 digits through a numeric mask with no decimals.
                .Column(lbl).MaxLength = 10
                .Column(lbl).Mask = MaskEnum.Numeric
                .Column(lbl).DecimalLength = 0
                .Column(EXD).CellType = CellTypeEnum.Calendar
                .Column(PKD).CellType = CellTypeEnum.Calendar
                .Column(Qty).Alignment = AlignmentEnum.RightCenter
                .Column(lbl).Alignment = AlignmentEnum.RightCenter
                .Column(PRat).Alignment = AlignmentEnum.RightCenter
                .Column(CRat).Alignment = AlignmentEnum.RightCenter
                .Column(SRat).Alignment = AlignmentEnum.RightCenter
                .Column(MRP).Alignment = AlignmentEnum.RightCenter
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub


    ''' <summary>
    ''' Calls AccessControl, which does not touch the controls from here but re-enters itself on the
    ''' form's thread.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        AccessControl()
    End Sub

    ''' <summary>
    ''' Can be called from any thread. Off the form's thread it Invokes itself and returns; on it,
    ''' it does the work, which is why btnRefresh_Click can call it directly.
    ''' </summary>
    Private Sub AccessControl()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
        Else
            ' Each key is an ItemID and each value an ItemCode. The key "0" maps to the
            ' placeholder text that cboItemCode_SelectedIndexChanged checks for.
            Dim AL As New Dictionary(Of String, String)
            AL.Add("0", "<Item Code>")
            For Each dr As DataRow In dtIM.Rows
                Try
                    ' Only rows whose Active is "True" are added. A row that fails, such as one
                    ' with a duplicate ItemID key, is skipped by the empty Catch, so one bad row
                    ' does not stop the list.
                    If dr("Active") = "True" Then AL.Add(dr("ItemID"), dr("ItemCode"))
                Catch ex As Exception

                End Try
            Next

            ' Binding the dictionary through a BindingSource makes each item a KeyValuePair, which
            ' cboItemCode_SelectedIndexChanged casts back to read the key. Setting index 0 fires
            ' that handler with the placeholder text.
            cboItemCode.DataSource = New BindingSource(AL, Nothing)
            cboItemCode.DisplayMember = "Value"
            cboItemCode.ValueMember = "Key"
            cboItemCode.SelectedIndex = 0

            ' The Contains check keeps a refresh from listing a printer twice.
            For Each printername As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                If Not cboPrinter.Items.Contains(printername) Then cboPrinter.Items.Add(printername)
            Next
        End If
    End Sub


    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            ' e.Error is Nothing after a successful run, so a message is shown only when the
            ' fill failed.
            If e.Error IsNot Nothing Then MsgBox(e.Error.Message)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the chosen item's description and its active batches. The placeholder branch does
    ''' nothing else, so the batch list and grid keep their previous content.
    ''' </summary>
    Private Sub cboItemCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboItemCode.SelectedIndexChanged
        Dim ItemCode As Integer
        If cboItemCode.Text = "<Item Code>" Then
            ItemCode = 0
        Else
            ' The string key converts implicitly to Integer here and is then concatenated into the
            ' item and batch queries.
            ItemCode = DirectCast(cboItemCode.SelectedItem, System.Collections.Generic.KeyValuePair(Of String, String)).Key
            Dim dt As DataTable = obj.GetDataTable("SELECT [ItemID],[ItemCode],[ItemName],[Description] FROM [tblItemMaster] " & _
                                                   "WHERE [Active]='True' AND [ItemID]=" & ItemCode, False)
            For Each dr As DataRow In dt.Rows
                lblDesc.Text = dr("Description").ToString
            Next
            mdlMain.FillItemData(cboBatchCode, "SELECT [BatchId],[BatchCode] FROM [tblBatch] WHERE [Active]='True' AND [ItemID]=" & ItemCode, False)
            ' Selecting the placeholder inserted at index 0 runs
            ' cboBatchCode_SelectedIndexChanged, which clears the grid and exits until a real
            ' batch is chosen.
            cboBatchCode.Items.Insert(0, "<Batch Code>")
            cboBatchCode.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Shows the chosen batch as a single grid row, taking the quantity from stock history rather
    ''' than from a voucher line.
    ''' </summary>
    Private Sub cboBatchCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBatchCode.SelectedIndexChanged
        grd.Rows = 1
        grd.Rows = 2
        If cboBatchCode.Text = "<Batch Code>" Then Exit Sub
        Try
            Dim sql As String
            sql = "SELECT " & _
                                        "[BatchID],[BatchType],[BatchCode],[ItemID],[ItemCode],[ItemName],[PRate],[CRate],[SRate],[MRP],[ExpDate] " & _
                                        "FROM [tblBatch] WHERE [BatchId]=" & DirectCast(cboBatchCode.SelectedItem, mdlMain.ValueDescriptionPair).Value
            Dim dt As DataTable = obj.GetDataTable(sql, False)
            Dim r As Integer = 1

            For Each dr As DataRow In dt.Rows
                grd.Cell(r, 0).Text = r.ToString("00")
                grd.Cell(r, 2).Text = dr("ItemCode").ToString
                grd.Cell(r, 3).Text = dr("ItemName").ToString
                grd.Cell(r, 10).Text = dr("BatchType").ToString
                grd.Cell(r, 1).Text = dr("BatchCode").ToString
                grd.Cell(r, 6).Text = Math.Round(Val(dr("PRate")), mdlMain.GPriceRound).ToString(mdlMain.FixPFormat)
                grd.Cell(r, 7).Text = Math.Round(Val(dr("CRate")), mdlMain.GPriceRound).ToString(mdlMain.FixPFormat)
                grd.Cell(r, 8).Text = Math.Round(Val(dr("SRate")), mdlMain.GPriceRound).ToString(mdlMain.FixPFormat)
                grd.Cell(r, 9).Text = Math.Round(Val(dr("MRP")), mdlMain.GPriceRound).ToString(mdlMain.FixPFormat)
                Dim Qty As Double
                ' On-hand quantity is the sum of QtyIN minus QtyOut over all stock history rows
                ' with this batch code. For example, receipts of 50 and 20 and an issue of 30 give
                ' 40, which also becomes the default label count.
                Qty = obj.QOH("SELECT SUM([QtyIN]- [QtyOut]) AS Balance FROM [tblStockHistory] WHERE [BatchCode]='" & cboBatchCode.Text.Replace("'", "''") & "'")
                grd.Cell(r, 4).Text = Math.Round(Qty, mdlMain.GQtyRound).ToString(mdlMain.FixQFormat)
                If Qty > 0 Then
                    grd.Cell(r, 5).Text = Math.Round(Qty, mdlMain.GQtyRound).ToString(mdlMain.FixQFormat)
                Else
                    grd.Cell(r, 5).Text = "1"
                End If
                grd.Cell(r, 12).Text = dr("ExpDate").ToString
                sql = "SELECT [Description] FROM [tblItemMaster] WHERE [ItemID]=" & dr("ItemID").ToString
                Dim dtmaster As DataTable = obj.GetDataTable(sql, False)
                For Each item As DataRow In dtmaster.Rows
                    If Not IsDBNull(item("Description")) Then
                        grd.Cell(r, 13).Text = item("Description").ToString
                    End If
                Next
                r += 1
                grd.Rows += 1
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a plain-text print job from the template. Each grid row with a positive label count
    ''' gets one full copy of the template with its tags replaced, provided its batch type is
    ''' "System" or GPrintMNFBarcode is set. The label count reaches the printer only through the
    ''' &lt;N tag. The text goes to a fixed file that clsLinePrinter.BillPrint sends to the chosen
    ''' printer.
    ''' </summary>
    Sub BarcodePrint()

        Dim ListCurrency As New List(Of CurrencyInfo)
        ListCurrency.Add(New CurrencyInfo(CurrencyInfo.Currencies.UAE))
        ListCurrency.Add(New CurrencyInfo(CurrencyInfo.Currencies.SaudiArabia))
        ListCurrency.Add(New CurrencyInfo(CurrencyInfo.Currencies.Qatar))
        ListCurrency.Add(New CurrencyInfo(CurrencyInfo.Currencies.Gold))

        Dim confiPath As String = Application.StartupPath & "\Resources\BarcodeTemplate.ini"

        ' The output folder is created on first use so the StreamWriter below can open its file;
        ' each print overwrites that file.
        If Not IO.Directory.Exists("C:/TELRIZO/Data") Then IO.Directory.CreateDirectory("C:/TELRIZO/Data")

        Dim sw1 As New IO.StreamWriter("C:\TELRIZO\Data\BarcodePrint.txt")
        ' Finally closes the writer even when a tag replacement throws, but the exception still
        ' leaves this method, so the printer call below is then skipped.
        Try
        ' Without a template the file stays empty and is still handed to the printer.
        If IO.File.Exists(confiPath) Then
            Dim lines() As String = System.IO.File.ReadAllLines(confiPath)
            ' Stopping at Rows - 2 leaves out the trailing blank row.
            For r As Integer = 1 To grd.Rows - 2
                If (Val(grd.Cell(r, 5).Text) > 0) And (grd.Cell(r, 10).Text = "System" Or mdlMain.GPrintMNFBarcode) Then
                    ' LCount counts the <Split tags seen so far in this row's copy of the
                    ' template, and spflg records that at least one was seen. Both restart for
                    ' each row but carry over from one template line to the next.
                    Dim LCount As Integer = 0
                    Dim spflg As Boolean = False

                    For Each line As String In lines
                        Dim a1 As String = ""
                        Dim StartFlag As Boolean = False
                        Dim EndFlag As Boolean = False
                        Dim Lcharacters() As Char = line.ToCharArray
                        Dim Fulline As String = ""
                        Dim StartPos As Integer = 0
                        Dim EndPos As Integer = 0
                        Dim Pos As Integer = 0
                        ' Scans the line once. Characters from '<' up to '>' are gathered into a1,
                        ' including the '<', and are not copied; when '>' closes the tag, a1 is
                        ' matched and the tag's value is inserted. Every other character is
                        ' appended to Fulline, including a '>' with no open tag. StartPos is the
                        ' tag's column in the template line, not in Fulline.
                        For Each ch As Char In Lcharacters
                            If ch = "<" Then
                                StartFlag = True
                                StartPos = Pos
                            End If
                            If ch = ">" Then
                                If StartFlag = True Then
                                    EndFlag = True
                                End If
                                EndPos = Pos
                            End If

                            If StartFlag = True And EndFlag = False Then
                                a1 += ch
                            ElseIf StartFlag = True And EndFlag = True Then

                                ' Each <Split adds one to LCount and prints nothing itself.
                                If a1 = "<Split" Then LCount += 1 : spflg = True
                                If a1 = "<ItemCode" Then
                                    ' Value tags place their text at the tag's template column.
                                    ' Fulline is padded or cut to StartPos + 1 characters, and the
                                    ' value is inserted at StartPos, leaving one character after
                                    ' it. For example, "AB<ItemCode>X" with item code "IC1" gives
                                    ' "AB ", then "ABIC1 ", then "ABIC1 X". Any text already built
                                    ' past that column, such as a longer value from an earlier
                                    ' tag, is cut off.
                                    Fulline = Fulline.PadRight(StartPos + 1, " ")
                                    Fulline = Fulline.Substring(0, StartPos + 1)
                                    Fulline = Fulline.Insert(StartPos, grd.Cell(r, 2).Text)
                                End If
                                If a1 = "<ItemName" Then
                                    Fulline = Fulline.PadRight(StartPos + 1, " ")
                                    Fulline = Fulline.Substring(0, StartPos + 1)
                                    Fulline = Fulline.Insert(StartPos, grd.Cell(r, 3).Text)
                                End If
                                If a1 = "<BCODE" Then
                                    ' Unlike the other tags, BCODE and N cut Fulline to StartPos
                                    ' rather than StartPos + 1, padding it first when the text
                                    ' built before them does not reach the tag's column.
                                    Fulline = Fulline.PadRight(StartPos, " ")
                                    Fulline = Fulline.Substring(0, StartPos)
                                    ' For example, "AB<BCODE>X" with batch code "B7" gives
                                    ' "ABB7X", with no gap after the code.
                                    Fulline = Fulline.Insert(StartPos, grd.Cell(r, 1).Text)
                                End If
                                If a1 = "<PRICE" Then
                                    Fulline = Fulline.PadRight(StartPos + 1, " ")
                                    Fulline = Fulline.Substring(0, StartPos + 1)
                                    ' The price is the selling-rate column, rounded again to
                                    ' GPriceRound places.
                                    Fulline = Fulline.Insert(StartPos, Math.Round(Val(grd.Cell(r, 8).Text), mdlMain.GPriceRound).ToString(mdlMain.FixPFormat))
                                End If
                                If a1 = "<RateInArab" Then
                                End If
                                If a1 = "<MRP" Then
                                    Fulline = Fulline.PadRight(StartPos + 1, " ")
                                    Fulline = Fulline.Substring(0, StartPos + 1)
                                    Fulline = Fulline.Insert(StartPos, grd.Cell(r, 9).Text)
                                End If
                                ' <N writes the label count at the tag's column. Once a <Split has
                                ' been seen in this row, the count is divided by the number of
                                ' Splits so far: an even count is divided directly, an odd count
                                ' is raised by one first, and CInt rounds halves to even. For
                                ' example, 7 labels with two Splits give (7 + 1) / 2 = 4, and 10
                                ' labels give 5.
                                If a1 = "<N" Then
                                    Fulline = Fulline.PadRight(StartPos, " ")
                                    Fulline = Fulline.Substring(0, StartPos)
                                    ' Val followed by ToString drops the formatting, so "12.000"
                                    ' becomes "12".
                                    Dim FulN As String = Val(grd.Cell(r, 5).Text).ToString
                                    If spflg Then
                                        Dim SN As Integer = 0
                                        If ((Val(FulN)) Mod 2) = 0 Then
                                            SN = CInt(Val(FulN) / LCount)
                                        Else
                                            SN = CInt((Val(FulN) + 1) / LCount)
                                        End If
                                        FulN = SN
                                    End If
                                    Fulline = Fulline.Insert(StartPos, FulN)
                                End If
                                If a1 = "<PKD" Then
                                    Fulline = Fulline.PadRight(StartPos + 1, " ")
                                    Fulline = Fulline.Substring(0, StartPos + 1)
                                    Fulline = Fulline.Insert(StartPos, grd.Cell(r, 11).Text)
                                End If
                                If a1 = "<Exp" Then
                                    Fulline = Fulline.PadRight(StartPos + 1, " ")
                                    Fulline = Fulline.Substring(0, StartPos + 1)
                                    Fulline = Fulline.Insert(StartPos, grd.Cell(r, EXD).Text)
                                End If
                                If a1 = "<Desc" Then
                                    Fulline = Fulline.PadRight(StartPos + 1, " ")
                                    Fulline = Fulline.Substring(0, StartPos + 1)
                                    Fulline = Fulline.Insert(StartPos, grd.Cell(r, 13).Text.ToString)
                                End If
                                ' Letter-codes the purchase rate: each digit d becomes the
                                ' character at index d of the encrypt key, and '.' is kept. For
                                ' example, the key "KLMNOPQRST" turns the rate "12.50" into
                                ' "LM.PK". The key needs at least one more character than the
                                ' highest digit used, or Substring throws. Any non-digit other
                                ' than '.' fails the Integer conversion.
                                If a1 = "<PRateENC" Then
                                    Fulline = Fulline.PadRight(StartPos + 1, " ")
                                    Fulline = Fulline.Substring(0, StartPos + 1)
                                    Dim Pstr As String = txtEncryptKey.Text
                                    Dim ENCPRate As String = ""
                                    For i As Integer = 0 To grd.Cell(r, 6).Text.Length - 1
                                        If grd.Cell(r, PRat).Text.Substring(i, 1) = "." Then
                                            ENCPRate = ENCPRate & "."
                                        Else
                                            Dim PInt As Integer = grd.Cell(r, PRat).Text.Substring(i, 1)
                                            ENCPRate = ENCPRate & Pstr.Substring(PInt, 1)
                                        End If
                                    Next
                                    Fulline = Fulline.Insert(StartPos, ENCPRate)
                                End If
                                ' Applies the same letter coding to the C.Rate column.
                                If a1 = "<CRateENC" Then
                                    Fulline = Fulline.PadRight(StartPos + 1, " ")
                                    Fulline = Fulline.Substring(0, StartPos + 1)
                                    Dim [Cstr] As String = txtEncryptKey.Text
                                    Dim ENCCRate As String = ""
                                    For i As Integer = 0 To grd.Cell(r, CRat).Text.Length - 1
                                        If grd.Cell(r, CRat).Text.Substring(i, 1) = "." Then
                                            ENCCRate = ENCCRate & "."
                                        Else
                                            Dim CTInt As Integer = grd.Cell(r, CRat).Text.Substring(i, 1)
                                            ENCCRate = ENCCRate & [Cstr].Substring(CTInt, 1)
                                        End If
                                    Next
                                    Fulline = Fulline.Insert(StartPos, ENCCRate)
                                End If
                                a1 = ""
                                StartFlag = False
                                EndFlag = False
                            Else
                                Fulline += ch
                            End If
                            Pos += 1
                        Next
                        ' Each template line gives exactly one output line per printed row,
                        ' including lines with no tags.
                        sw1.WriteLine(Fulline)
                    Next
                End If
            Next
        End If
        Finally
            sw1.Close()
            sw1.Dispose()
        End Try
        ' The file is handed on only after the writer has been closed, so the printer class reads
        ' the complete content.
        Dim lp As New clsLinePrinter
        lp.BillPrint(cboPrinter.Text, "C:\TELRIZO\Data\BarcodePrint.txt")
    End Sub
    ''' <summary>
    ''' Stores the printer under the "BarcodePrint" key on every selection change; Load reads it
    ''' back.
    ''' </summary>
    Private Sub cboPrinter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPrinter.SelectedIndexChanged
        SetRegValue("BarcodePrint", "Printer", cboPrinter.Text)
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        BarcodePrint()
    End Sub

    ''' <summary>
    ''' Re-centres the form over frmMain on every resize that is not a minimize, shifting further
    ''' left on screens wider than 1024 pixels. For example, a 1366-wide main form and an 800-wide
    ''' form give 683 - 400 - 60 = 223.
    ''' </summary>
    Private Sub frmBarcodePrint_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState <> FormWindowState.Minimized Then
            If My.Computer.Screen.Bounds.Width > 1024 Then
                Me.Left = CInt(frmMain.Size.Width / 2 - Size.Width / 2 - 60)
            Else
                Me.Left = CInt(frmMain.Size.Width / 2 - Size.Width / 2 - 10)
            End If
            Me.Top = CInt(frmMain.Size.Height / 2 - Size.Height / 2 - 45)
        End If
    End Sub

    Private Sub frmBarcodePrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the key to the global, the stored settings and the registry, along with the printer
    ''' choice again. A blank key is refused because both letter-coding paths index into it.
    ''' </summary>
    Private Sub btnENCSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnENCSave.Click
        If txtEncryptKey.Text = "" Then
            MsgBox("Encrypt Key should not be blank")
            Exit Sub
        End If
        Dim col1, col2 As String
        col1 = "BARCODEENC" : col2 = txtEncryptKey.Text
        mdlMain.GBarCodeENC = txtEncryptKey.Text
        mdlMain.SetSettings(col1, col2)
        mdlMain.SetRegValue("BarcodePrint", "Printer", cboPrinter.Text)
        MsgBox("Saved")
    End Sub

    Private Sub btnLabelPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelPrint.Click
        Call LabelPrint()
    End Sub

    ''' <summary>
    ''' Prints to the printer named in cboPrinter through PreparePrintDocument; any failure is shown
    ''' as a message instead of being raised.
    ''' </summary>
    Sub LabelPrint()
        Try
            Dim p As New PrintDocument
            p = PreparePrintDocument()
            p.Print()
            p.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnLabelPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelPreview.Click
        Try
            Dim pr As New PrintPreviewDialog
            pr.PrintPreviewControl.Zoom = 1.0
            pr.Width = 1000
            pr.Height = 700
            ' Mono's preview dialog has no ToolStrip (its print button prints the document as is).
            If TypeOf pr.Controls.Item(1) Is ToolStrip Then
                Dim PrintButn As New ToolStripButton
                PrintButn.Image = CType(pr.Controls.Item(1), ToolStrip).ImageList.Images(0)
                PrintButn.ToolTipText = "Print"
                PrintButn.DisplayStyle = ToolStripItemDisplayStyle.Image
                ' The preview's own print button is replaced by one that calls btnLabelPrint_Click.
                ' That handler builds a fresh document through PreparePrintDocument and prints it.
                ' Item(1) is the dialog's toolstrip, with the print button as its first item.
                AddHandler PrintButn.Click, AddressOf btnLabelPrint_Click

                CType(pr.Controls.Item(1), ToolStrip).Items.RemoveAt(0)
                CType(pr.Controls.Item(1), ToolStrip).Items.Insert(0, PrintButn)
            End If

            ' The document is built after the toolstrip swap and disposed once ShowDialog returns,
            ' so each preview renders from the current grid and layout.
            Dim p As New PrintDocument
            p = PreparePrintDocument()
            pr.Document = p
            pr.ShowDialog()
            p.Dispose()
            pr.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Resets the grid to the header plus one blank row and puts every combo back on its
    ''' placeholder; the change handlers fired by these assignments clear the dependent lists and
    ''' the grid again. The batch combo is checked first because it stays empty until an item is
    ''' chosen.
    ''' </summary>
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        grd.Rows = 1
        grd.Rows = 2
        If cboBatchCode.Items.Count > 0 Then cboBatchCode.SelectedIndex = 0
        cboInvNo.SelectedIndex = 0
        cboItemCode.SelectedIndex = 0
        cboVchType.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Routes the shared Print button by the global GLabelPrinting, the same flag that decides
    ''' which tab Load keeps.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If mdlMain.GLabelPrinting = True Then
            LabelPrint()
        Else
            BarcodePrint()
        End If
    End Sub

    ''' <summary>
    ''' Applies the editor fields to the last clicked control held in Ctrl; without a prior click
    ''' Ctrl is Nothing and the error is shown. X, Y and size are converted before anything is set,
    ''' but a bad width fails only after caption, position and font have been applied.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Try

            Dim pt As New Point(Convert.ToInt32(txtX.Text), Convert.ToInt32(txtY.Text))
            Dim ftb As New Font(cboFont.Text, Convert.ToSingle(txtSize.Text), FontStyle.Regular)
            If chkBold.Checked = True Then
                ftb = New Font(cboFont.Text, Convert.ToSingle(txtSize.Text), FontStyle.Bold)
            End If

            Ctrl.Text = txtCaption.Text
            Ctrl.Location = pt
            Ctrl.Font = ftb
            Ctrl.Width = Convert.ToInt32(txtWidth.Text)
            pl.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnLabelUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelUpdate.Click
        Call Ctrl_Settings()
    End Sub

    ''' <summary>
    ''' Sets pl's width and height from the two boxes, with Val turning non-numeric text into 0. The
    ''' same values serve as paper-size numbers in PreparePrintDocument and as Y offsets in
    ''' pd_PrintPage.
    ''' </summary>
    Sub Ctrl_Settings()
        pl.Width = Val(txtLabelWidth.Text)
        pl.Height = Val(txtLabelHeight.Text)
        pl.Refresh()

    End Sub

    ''' <summary>
    ''' Overwrites the template file, which BarcodePrint reads again on every print.
    ''' </summary>
    Private Sub btnSaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveTemplate.Click
        Try
            Dim confiPath As String = Application.StartupPath & "\Resources\BarcodeTemplate.ini"
            System.IO.File.WriteAllText(confiPath, txtTemplate.Text)
            MsgBox("Template Saved")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads item data through frmMain, then refills the item and printer combos on this thread,
    ''' where AccessControl needs no Invoke.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Call frmMain.LoadItem()
        Call AccessControl()
    End Sub

    ''' <summary>
    ''' Changes designer visibility only; pd_PrintPage decides what to draw from the check boxes,
    ''' not from Visible.
    ''' </summary>
    Private Sub btnItemsUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnItemsUpdate.Click
        BatchCode.Visible = chkBatchCode.Checked
        Rate.Visible = chkRate.Checked
        CompanyName.Visible = chkCompany.Checked
        ItemName.Visible = chkItemName.Checked
        Description.Visible = chkDescription.Checked
        RateInArab.Visible = chkRateInArab.Checked
        PRateENC.Visible = chkPRateENC.Checked
    End Sub

    ''' <summary>
    ''' Writes LabelPrint.xml as a Settings element holding sizes and check box states, then a
    ''' Controls element with one child per label or picture box in pl, named after the control.
    ''' LoadLabel finds entries by those names, so a renamed control's saved entry is no longer
    ''' applied.
    ''' </summary>
    Private Sub btnSaveLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveLabel.Click
        Try
            If Not Directory.Exists(Path) Then
                Directory.CreateDirectory(Path)
            End If

            Dim fileFullName As String = Path & "\LabelPrint.xml"
            Dim writer As New XmlTextWriter(fileFullName, Encoding.UTF8)
            writer.WriteStartDocument(True)
            writer.Formatting = Xml.Formatting.Indented
            writer.Indentation = 2

            writer.WriteStartElement("LabelPrint")
            writer.WriteStartElement("Settings")
            '<Settings> - Pixel values
            writer.WriteStartElement("Width")
            writer.WriteString(txtLabelWidth.Text)
            writer.WriteEndElement()
            writer.WriteStartElement("Height")
            writer.WriteString(txtLabelHeight.Text)
            writer.WriteEndElement()
            writer.WriteStartElement("Cols")
            writer.WriteString(txtCols.Text)
            writer.WriteEndElement()
            writer.WriteStartElement("Space")
            writer.WriteString(txtSpace.Text)
            writer.WriteEndElement()
            writer.WriteStartElement("CompanyName")
            ' CStr writes the check states as "True" or "False", which CBool reads back in
            ' LoadLabel.
            writer.WriteString(CStr(chkCompany.Checked))
            writer.WriteEndElement()
            writer.WriteStartElement("ItemName")
            writer.WriteString(CStr(chkItemName.Checked))
            writer.WriteEndElement()
            writer.WriteStartElement("Rate")
            writer.WriteString(CStr(chkRate.Checked))
            writer.WriteEndElement()
            writer.WriteStartElement("BatchCode")
            writer.WriteString(CStr(chkBatchCode.Checked))
            writer.WriteEndElement()
            writer.WriteStartElement("RateInArab")
            writer.WriteString(CStr(chkRateInArab.Checked))
            writer.WriteEndElement()
            writer.WriteStartElement("Description")
            writer.WriteString(CStr(chkDescription.Checked))
            writer.WriteEndElement()
            writer.WriteStartElement("PRateENC")
            writer.WriteString(CStr(chkPRateENC.Checked))
            writer.WriteEndElement()

            writer.WriteEndElement()

            writer.WriteStartElement("Controls")
            ' Labels store text, font, size, position, width, visibility and bold; picture boxes
            ' store only position, size and visibility.
            For Each ctl As Control In pl.Controls
                'Control - Pixel values
                If TypeOf ctl Is Label Then
                    Dim lbl As Label = CType(ctl, Label)
                    writer.WriteStartElement(lbl.Name)

                    Dim a1 As String = lbl.Text
                    Call Set_Ctrl_Properties(a1, lbl.Font.Name, lbl.Font.Size.ToString, lbl.Location.X.ToString, lbl.Location.Y.ToString, lbl.Width.ToString, lbl.Visible.ToString, lbl.Font.Bold.ToString, writer)

                    writer.WriteEndElement()
                End If
                If TypeOf ctl Is PictureBox Then
                    Dim pbx As PictureBox = CType(ctl, PictureBox)
                    writer.WriteStartElement(pbx.Name)

                    writer.WriteStartElement("X")
                    writer.WriteString(pbx.Location.X.ToString)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Y")
                    writer.WriteString(pbx.Location.Y.ToString)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Width")
                    writer.WriteString(pbx.Width.ToString)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Height")
                    writer.WriteString(pbx.Height.ToString)
                    writer.WriteEndElement()
                    writer.WriteStartElement("Visible")
                    writer.WriteString(pbx.Visible.ToString)
                    writer.WriteEndElement()

                    writer.WriteEndElement()
                End If
            Next
            writer.WriteEndElement()

            writer.WriteEndElement()

            writer.WriteEndDocument()
            writer.Close()

            MessageBox.Show("The Label has been Saved")

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the eight child elements of one label element. LoadLabel matches children by name, so
    ''' their order here does not matter. The Catch only rethrows to btnSaveLabel_Click, which
    ''' reports the error.
    ''' </summary>
    Private Sub Set_Ctrl_Properties(Text As String, Font As String, Size As String, X As String, Y As String, Width As String, Visible As String, Bold As String, writer As XmlTextWriter)
        Try
            writer.WriteStartElement("Text")
            writer.WriteString(Text)
            writer.WriteEndElement()
            writer.WriteStartElement("Font")
            writer.WriteString(Font)
            writer.WriteEndElement()
            writer.WriteStartElement("Size")
            writer.WriteString(Size)
            writer.WriteEndElement()
            writer.WriteStartElement("X")
            writer.WriteString(X)
            writer.WriteEndElement()
            writer.WriteStartElement("Y")
            writer.WriteString(Y)
            writer.WriteEndElement()
            writer.WriteStartElement("Width")
            writer.WriteString(Width)
            writer.WriteEndElement()
            writer.WriteStartElement("Visible")
            writer.WriteString(Visible)
            writer.WriteEndElement()
            writer.WriteStartElement("Bold")
            writer.WriteString(Bold)
            writer.WriteEndElement()
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Applies LabelPrint.xml when it exists and leaves the designer defaults otherwise. Settings
    ''' fill the size boxes and check boxes; then each label with TabIndex 0 and each picture box
    ''' looks up its own Name under Controls.
    ''' </summary>
    Private Sub LoadLabel()
        Dim ExportFile As String = Path & "\LabelPrint.xml"
        If IO.File.Exists(ExportFile) Then
            Dim Doc As New XmlDocument
            Doc.Load(ExportFile)

            'LOADING THE SETTINGS
            Dim LstSettings As XmlNodeList = Doc.DocumentElement.SelectNodes("/LabelPrint/Settings")
            For Each node As XmlNode In LstSettings
                Dim nodes As XmlNodeList = node.ChildNodes
                For Each n As XmlNode In nodes
                    If n.Name = "Width" Then
                        txtLabelWidth.Text = n.InnerText
                    End If
                    If n.Name = "Height" Then
                        txtLabelHeight.Text = n.InnerText
                    End If
                    If n.Name = "Cols" Then
                        txtCols.Text = n.InnerText
                    End If
                    If n.Name = "Space" Then
                        txtSpace.Text = n.InnerText
                    End If
                    If n.Name = "CompanyName" Then
                        chkCompany.Checked = CBool(n.InnerText)
                    End If
                    If n.Name = "ItemName" Then
                        chkItemName.Checked = CBool(n.InnerText)
                    End If
                    If n.Name = "Rate" Then
                        chkRate.Checked = CBool(n.InnerText)
                    End If
                    If n.Name = "BatchCode" Then
                        chkBatchCode.Checked = CBool(n.InnerText)
                    End If
                    If n.Name = "RateInArab" Then
                        chkRateInArab.Checked = CBool(n.InnerText)
                    End If
                    If n.Name = "Description" Then
                        chkDescription.Checked = CBool(n.InnerText)
                    End If
                    If n.Name = "PRateENC" Then
                        chkPRateENC.Checked = CBool(n.InnerText)
                    End If
                Next
            Next

            'LOADING THE LABELS
            Dim LstControls As XmlNodeList = Doc.DocumentElement.SelectNodes("/LabelPrint/Controls")
            For Each ctl As Control In pl.Controls
                If TypeOf ctl Is Label Then
                    Dim lbl As Label = CType(ctl, Label)
                    If lbl.TabIndex = 0 Then
                        For Each node As XmlNode In LstControls
                            Try
                                ' SelectSingleNode gives Nothing for a control with no saved
                                ' element, and the resulting NullReferenceException is caught, so
                                ' that control keeps its designer state. Position starts from the
                                ' current location, so a missing X or Y keeps that coordinate.
                                Dim nodes As XmlNodeList = node.SelectSingleNode(lbl.Name).ChildNodes
                                Dim X As Integer = lbl.Location.X
                                Dim Y As Integer = lbl.Location.Y
                                Dim LblFontName As String = ""
                                Dim LblFontSize As Single = 0.0
                                Dim LblIsBold As Boolean = False
                                For Each n As XmlNode In nodes
                                    If n.Name = "Text" Then
                                        lbl.Text = n.InnerText
                                    End If
                                    If n.Name = "X" Then
                                        X = Convert.ToInt32(n.InnerText)
                                    End If
                                    If n.Name = "Y" Then
                                        Y = Convert.ToInt32(n.InnerText)
                                    End If
                                    If n.Name = "Width" Then
                                        lbl.Width = Convert.ToInt32(n.InnerText)
                                    End If
                                    If n.Name = "Font" Then
                                        LblFontName = n.InnerText
                                    End If
                                    If n.Name = "Size" Then
                                        LblFontSize = Convert.ToSingle(n.InnerText)
                                    End If
                                    If n.Name = "Visible" Then
                                        lbl.Visible = Convert.ToBoolean(n.InnerText)
                                    End If
                                    If n.Name = "Bold" Then
                                        LblIsBold = Convert.ToBoolean(n.InnerText)
                                    End If
                                Next
                                Dim pLbl As New Point(X, Y)
                                lbl.Location = pLbl

                                ' The font is rebuilt from the saved name and size, either bold or
                                ' regular.
                                Dim ftLbl = New Font(LblFontName, LblFontSize, FontStyle.Regular)
                                If LblIsBold = True Then
                                    ftLbl = New Font(LblFontName, LblFontSize, FontStyle.Bold)
                                End If
                                lbl.Font = ftLbl

                            Catch ex As NullReferenceException
                            End Try
                        Next
                    End If
                End If
                If TypeOf ctl Is PictureBox Then
                    For Each node As XmlNode In LstControls
                        Try
                            Dim nodes As XmlNodeList = node.SelectSingleNode(ctl.Name).ChildNodes
                            Dim X As Integer = ctl.Location.X
                            Dim Y As Integer = ctl.Location.Y

                            For Each n As XmlNode In nodes
                                If n.Name = "X" Then
                                    X = Convert.ToInt32(n.InnerText)
                                End If
                                If n.Name = "Y" Then
                                    Y = Convert.ToInt32(n.InnerText)
                                End If
                                If n.Name = "Width" Then
                                    ctl.Width = Convert.ToInt32(n.InnerText)
                                End If
                                If n.Name = "Height" Then
                                    ctl.Height = Convert.ToInt32(n.InnerText)
                                End If
                                If n.Name = "Visible" Then
                                    ctl.Visible = Convert.ToBoolean(n.InnerText)
                                End If
                            Next
                            Dim pLbl As New Point(X, Y)
                            ctl.Location = pLbl

                        Catch ex As NullReferenceException
                        End Try
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Draws every label for every grid row on this one page. Each row's layout is repeated as many
    ''' times as its label count, and all Y positions move down by label height plus space after
    ''' each label. The working coordinates restart from the designer controls on each call, so a
    ''' preview followed by a print starts in the same place.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim myPen As Pen = New Pen(Brushes.DarkSlateGray)
        Dim Lheight As Integer = 5
        Dim brush As New SolidBrush(Color.Black)
        Dim fnComp As Font
        Dim pt As Point
        Dim cnt As Integer = 0
        CompanyX = CompanyName.Location.X
        CompanyY = CompanyName.Location.Y
        ItemNameX = ItemName.Location.X
        ItemNameY = ItemName.Location.Y
        BatchCodeX = BatchCode.Location.X
        BatchCodeY = BatchCode.Location.Y
        BarcodeX = BarCode.Location.X
        BarcodeY = BarCode.Location.Y
        RateX = Rate.Location.X
        RateY = Rate.Location.Y

        DescX = Description.Location.X
        DescY = Description.Location.Y
        RateInArabX = RateInArab.Location.X
        RateInArabY = RateInArab.Location.Y

        PRateENCX = PRateENC.Location.X
        PRateENCY = PRateENC.Location.Y

        ' Stopping at Rows - 2 skips the trailing blank row; a label count of 0, or non-numeric
        ' text there, prints nothing for that row.
        For r As Integer = 1 To grd.Rows - 2
            cnt = Val(grd.Cell(r, 5).Text)
            Do While cnt > 0
                pt = New Point(CompanyX, CompanyY)
                ' A fresh Font per field and per label lets the style follow the designer
                ' control's bold setting, and each font is disposed right after drawing.
                fnComp = New Font(CompanyName.Font.Name, CompanyName.Font.Size, FontStyle.Regular)
                If CompanyName.Font.Bold Then
                    fnComp.Dispose()
                    fnComp = New Font(CompanyName.Font.Name, CompanyName.Font.Size, FontStyle.Bold)
                End If
                If chkCompany.Checked Then e.Graphics.DrawString(CompanyName.Text, fnComp, brush, pt)
                fnComp.Dispose()

                pt = New Point(ItemNameX, ItemNameY)
                fnComp = New Font(ItemName.Font.Name, ItemName.Font.Size, FontStyle.Regular)
                If ItemName.Font.Bold Then
                    fnComp.Dispose()
                    fnComp = New Font(ItemName.Font.Name, ItemName.Font.Size, FontStyle.Bold)
                End If
                If chkItemName.Checked Then e.Graphics.DrawString(grd.Cell(r, 3).Text, fnComp, brush, pt)
                fnComp.Dispose()

                pt = New Point(BatchCodeX, BatchCodeY)
                fnComp = New Font(BatchCode.Font.Name, BatchCode.Font.Size, FontStyle.Regular)
                If BatchCode.Font.Bold Then
                    fnComp.Dispose()
                    fnComp = New Font(BatchCode.Font.Name, BatchCode.Font.Size, FontStyle.Bold)
                End If
                If chkBatchCode.Checked Then e.Graphics.DrawString(grd.Cell(r, 1).Text, fnComp, brush, pt)
                fnComp.Dispose()

                ' The barcode is drawn for every label regardless of any check box. It encodes the
                ' batch code as Code 39 through DoEncode and is stretched to the picture box's
                ' width and height. The previous image is disposed unless the same object came
                ' back.
                Dim oldImage As Image = BarCode.Image
                BarCode.Image = DoEncode(BarcodeLib.TYPE.CODE39, grd.Cell(r, 1).Text)
                If oldImage IsNot Nothing AndAlso oldImage IsNot BarCode.Image Then oldImage.Dispose()
                pt = New Point(BarcodeX, BarcodeY)
                e.Graphics.DrawImage(BarCode.Image, BarcodeX, BarcodeY, BarCode.Width, BarCode.Height)

                pt = New Point(RateX, RateY)
                fnComp = New Font(Rate.Font.Name, Rate.Font.Size, FontStyle.Regular)
                If Rate.Font.Bold Then
                    fnComp.Dispose()
                    fnComp = New Font(Rate.Font.Name, Rate.Font.Size, FontStyle.Bold)
                End If
                ' The rate line prints the designer caption, a space and the selling-rate text.
                If chkRate.Checked Then e.Graphics.DrawString(Rate.Text & " " & grd.Cell(r, 8).Text, fnComp, brush, pt)
                fnComp.Dispose()

                pt = New Point(DescX, DescY)
                fnComp = New Font(Description.Font.Name, Description.Font.Size, FontStyle.Regular)
                If Description.Font.Bold Then
                    fnComp.Dispose()
                    fnComp = New Font(Description.Font.Name, Description.Font.Size, FontStyle.Bold)
                End If
                If chkDescription.Checked Then e.Graphics.DrawString(grd.Cell(r, 13).Text, fnComp, brush, pt)
                fnComp.Dispose()

                pt = New Point(RateInArabX, RateInArabY)
                fnComp = New Font(RateInArab.Font.Name, RateInArab.Font.Size, FontStyle.Regular)
                If RateInArab.Font.Bold Then
                    fnComp.Dispose()
                    fnComp = New Font(RateInArab.Font.Name, RateInArab.Font.Size, FontStyle.Bold)
                End If
                ' The selling rate is rounded, converted to Integer and written in Arabic-Indic
                ' digits after the caption. CInt rounds halves to even, so 12.75 prints as 13 and
                ' 12.50 as 12.
                If chkRateInArab.Checked Then e.Graphics.DrawString(RateInArab.Text & Arabic(CInt((Math.Round(CDbl(Val(grd.Cell(r, 8).Text)), mdlMain.GPriceRound)))), fnComp, brush, pt)
                fnComp.Dispose()

                Dim pstr As String = txtEncryptKey.Text
                Dim JsonString As String = ""

                ' Same letter code as the PRateENC template tag. It is built only when
                ' chkPRateENC is on.
                If chkPRateENC.Checked Then
                For i As Integer = 0 To grd.Cell(r, 6).Text.Length - 1
                    If grd.Cell(r, 6).Text.Substring(i, 1) = "." Then
                        JsonString = JsonString & "."
                    Else
                        Dim Pint As Integer = grd.Cell(r, 6).Text.Substring(i, 1)
                        JsonString = JsonString & pstr.Substring(Pint, 1)
                    End If
                Next
                End If

                pt = New Point(PRateENCX, PRateENCY)
                fnComp = New Font(PRateENC.Font.Name, PRateENC.Font.Size, FontStyle.Regular)
                If PRateENC.Font.Bold Then
                    fnComp.Dispose()
                    fnComp = New Font(PRateENC.Font.Name, PRateENC.Font.Size, FontStyle.Bold)
                End If
                If chkPRateENC.Checked Then e.Graphics.DrawString(JsonString, fnComp, brush, pt)
                fnComp.Dispose()

                Dim LblPxWidth As Integer = CInt(Val(txtLabelWidth.Text) / 25.4 * 96)
                Dim LblHeight As Integer = CInt(Val(txtLabelHeight.Text) / 25.4 * 96)
                Dim LblSpace As Integer = CInt(Val(txtSpace.Text) / 25.4 * 96)

                ' Every working Y moves down by label height plus space. For example, a height of
                ' 30 and a space of 2 shift each field by 32 per label, so the third label's
                ' fields sit 64 below the first label's.
                CompanyY = CInt(CompanyY + Val(txtLabelHeight.Text) + Val(txtSpace.Text))
                ItemNameY = CInt(ItemNameY + Val(txtLabelHeight.Text) + Val(txtSpace.Text))
                BatchCodeY = CInt(BatchCodeY + Val(txtLabelHeight.Text) + Val(txtSpace.Text))
                BarcodeY = CInt(BarcodeY + Val(txtLabelHeight.Text) + Val(txtSpace.Text))
                RateY = CInt(RateY + Val(txtLabelHeight.Text) + Val(txtSpace.Text))
                DescY = CInt(DescY + Val(txtLabelHeight.Text) + Val(txtSpace.Text))
                RateInArabY = CInt(RateInArabY + Val(txtLabelHeight.Text) + Val(txtSpace.Text))
                PRateENCY = CInt(PRateENCY + Val(txtLabelHeight.Text) + Val(txtSpace.Text))
                RY = CInt(RY + Val(txtLabelHeight.Text) + Val(txtSpace.Text))
                cnt -= 1
            Loop
        Next

    End Sub

    ''' <summary>
    ''' Returns a new document whose single page is tall enough for all labels. Width comes from the
    ''' label width box, and height is label height plus space, times the total label count. For
    ''' example, height 30, space 2 and counts of 3 and 2 give (30 + 2) × 5 = 160. The PrintPage
    ''' handler is attached here on each call.
    ''' </summary>
    Private Function PreparePrintDocument() As Printing.PrintDocument
        Dim pd As New Printing.PrintDocument
        Dim pgs As New Printing.PageSettings
        Dim TBL As Integer = 0
        ' Adds up the label counts of the data rows with Val, so a blank count adds 0.
        For r As Integer = 1 To grd.Rows - 2
            TBL = CInt(TBL + Val(grd.Cell(r, 5).Text))
        Next

        Dim pw As Integer = CInt(Val(txtLabelWidth.Text))
        Dim ph As Integer = CInt((Val(txtLabelHeight.Text) + Val(txtSpace.Text)) * TBL)
        Dim ml As Integer = 0
        Dim mt As Integer = 0
        Dim LMargin As New Printing.Margins(0, CInt(Val(txtLabelWidth.Text)), 0, ph)
        pgs.Margins = LMargin


        Dim ps As New Printing.PaperSize("Custom", CInt(Val(txtLabelWidth.Text)), ph)
        pgs.PaperSize = ps
        pd.DefaultPageSettings = pgs

        pd.PrinterSettings.PrinterName = cboPrinter.Text


        ' PrinterUnits receives the document after its page settings and printer name are in
        ' place.
        PrinterUnits(pd)
        AddHandler pd.PrintPage, AddressOf pd_PrintPage

        Return pd
    End Function

#Region "Drag n Drop"
    ''' <summary>
    ''' Drag state shared by every draggable control. startX and startY hold the mouse position
    ''' inside the control at MouseDown.
    ''' </summary>
    Dim dragging As Boolean = False
    Dim startX As Integer = 0
    Dim startY As Integer = 0
    Private Sub startDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        dragging = True
        startX = e.X
        startY = e.Y
    End Sub
    ''' <summary>
    ''' Moves the control by how far the mouse now is from the point where it was grabbed, so that
    ''' point stays under the cursor. For example, grabbing at (5, 3) and moving to (12, 3) inside
    ''' the control shifts it 7 pixels right.
    ''' </summary>
    Private Sub whileDragging(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Ctrl As Control = CType(sender, Control)
        If dragging Then

            Ctrl.Location = New Point(Ctrl.Location.X + e.X - startX, Ctrl.Location.Y + e.Y - startY)
            pl.Update()
        End If
    End Sub
    ''' <summary>
    ''' Clearing the flag stops later mouse moves from dragging any control.
    ''' </summary>
    Private Sub endDrag(ByVal sender As Object, ByVal e As System.EventArgs)
        dragging = False
        Dim Ctrl As Control = CType(sender, Control)
        If TypeOf Ctrl Is Label Then

        End If
    End Sub

    ''' <summary>
    ''' Working print coordinates, copied from the designer controls at the start of pd_PrintPage
    ''' and advanced label by label there.
    ''' </summary>
    Dim CompanyX, CompanyY As Integer
    Dim ItemNameX, ItemNameY As Integer
    Dim RateX, RateY As Integer
    Dim BatchCodeX, BatchCodeY As Integer
    Dim BarcodeX, BarcodeY As Integer
    Dim RY As Integer
    Dim PRateENCX, PRateENCY As Integer
    Dim DescX, DescY As Integer
    Dim RateInArabX, RateInArabY As Integer

    ''' <summary>
    ''' The last clicked draggable control, which btnUpdate_Click changes.
    ''' </summary>
    Dim Ctrl As Control
    ''' <summary>
    ''' Folder for LabelPrint.xml, the same Resources folder under the startup path that holds the
    ''' barcode template.
    ''' </summary>
    Dim Path As String = Application.StartupPath & "\Resources"
    ''' <summary>
    ''' Copies a clicked label's caption, font, size, bold setting, position and width into the
    ''' editor and shows its group. A clicked picture box is stored in Ctrl without filling the
    ''' editor.
    ''' </summary>
    Private Sub Ctrl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrls As Control = CType(sender, Control)
        If TypeOf ctrls Is Label Then
            Dim fieldValue As Label = CType(sender, Label)
            txtCaption.Text = fieldValue.Text
            cboFont.Text = fieldValue.Font.FontFamily.Name
            txtSize.Text = fieldValue.Font.Size.ToString
            chkBold.Checked = fieldValue.Font.Bold
            txtX.Text = fieldValue.Location.X.ToString
            txtY.Text = fieldValue.Location.Y.ToString
            txtWidth.Text = fieldValue.Width.ToString
            gbControl.Visible = True
        End If
        Ctrl = ctrls
    End Sub
#End Region

    Private Sub frmBarcodePrint_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    End Sub

    ''' <summary>
    ''' Writes a positive Integer in Arabic-Indic digits by taking decimal digits from the right and
    ''' reversing the result. For example, 305 gives the digits 5, 0, 3, which are reversed to 3, 0,
    ''' 5. Zero or a negative value yields an empty string.
    ''' </summary>
    Function Arabic(ByVal Price As Integer) As String
        Dim AR As Char() = "٠١٢٣٤٥٦٧٨٩".ToCharArray()
        Arabic = ""
        Dim remainder As Integer
        While Price > 0
            remainder = Price Mod 10
            ' DivRem returns the quotient and sets remainder to the same value the Mod above
            ' produced.
            Price = Math.DivRem(Price, 10, remainder)
            Arabic = Arabic & AR(remainder)
        End While
        Arabic = StrReverse(Arabic)
    End Function


End Class
