' Handles printing and saved window settings for the sales form. Print, preview and design actions
' branch on the exact text of cboPrintScheme to pick one of several print forms, always passing
' this form as the data source. SaveWindow and GetWindow mirror each other, writing and reading
' control states and grid column widths through SetRegValue and GetRegValue under keys built from
' VchType, GCompanyCode or a shared name. ResetMenuItem writes default widths back under the same
' keys. The remaining handlers keep the invoice discount fields in step with each row's DisPer
' cell and call Calculation on every item row whenever a discount or tax mode changes.
Imports System.Data.SqlClient
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    'FlexCell Grid Columns

    Private Sub btnPrintDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintDesign.Click

        ' The chosen scheme is stored under the voucher-type key before any designer opens, so it
        ' is saved even when the text matches none of the branches below. Each test is a separate
        ' If rather than ElseIf, but the texts differ, so at most one designer opens.
        SetSettings(VchType & "_CURRENT PRINTSCHEME", cboPrintScheme.Text)
        PrintScheme = cboPrintScheme.Text
        If cboPrintScheme.Text = "Thermal Print" Then
            ' Naming the form type directly uses its VB default instance, so repeated clicks reuse
            ' one designer window. Print and PrintPreview create fresh instances instead.
            With frmRollPrint
                .MdiParent = frmMain
                .LoadWindow(Me, "ThermalWSPrint", "")
                .Show()
                .Activate()
            End With
        End If
        If cboPrintScheme.Text = "POS Print" Then
            With frmPOSPrint
                .MdiParent = frmMain
                .LoadWindow(Me, "POSPrint", "")
                .Show()
                .Activate()
            End With
        End If
        If cboPrintScheme.Text = "STD Print" Then
            With frmNewSTDPrint
                .MdiParent = frmMain
                .LoadWindow(Me, "STDPrint", "")
                .Show()
                .Activate()
            End With
        End If
        If cboPrintScheme.Text = "Line Print" Then
            With frmLinePrint
                .MdiParent = frmMain
                ' Line Print's LoadWindow takes only the source form, with no scheme name or
                ' second string.
                .LoadWindow(Me)
                .Show()
                .Activate()
            End With
        End If
        ' STANDARD and RETAIL share the same frmSTDPrint default instance and differ only in the
        ' scheme name passed to LoadWindow, so opening one replaces the other's loaded layout.
        If cboPrintScheme.Text = "STANDARD" Then
            With frmSTDPrint
                .MdiParent = frmMain
                .LoadWindow(Me, "STANDARD", "")
                .Show()
                .Activate()
            End With
        End If
        If cboPrintScheme.Text = "RETAIL" Then
            With frmSTDPrint
                .MdiParent = frmMain
                .LoadWindow(Me, "RETAIL", "")
                .Show()
                .Activate()
            End With
        End If

    End Sub

    ''' <summary>
    ''' Delete followed by insert works as an upsert, leaving one row for the key when both
    ''' statements succeed. If the insert fails after the delete, the key is left with no row. The
    ''' error is only shown in a message box and is not passed back to the caller. Single quotes are
    ''' doubled so names and values containing apostrophes stay valid SQL literals.
    ''' </summary>
    Public Sub SetSettings(ByVal KeyName As String, ByVal KeyValue As String)
        Try
            obj.ExecuteQuery("DELETE FROM [tblSettings] WHERE [KeyName]='" & Replace(KeyName, "'", "''") & "'")
            obj.ExecuteQuery("INSERT INTO [tblSettings]([KeyName],[KeyValue]) VALUES ('" & Replace(KeyName, "'", "''") & "','" & Replace(KeyValue, "'", "''") & "')")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub PrintPreview(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview()
    End Sub

    ''' <summary>
    ''' Each branch builds a throwaway print form, loads it from this form, shows the preview, lets
    ''' pending window messages run with DoEvents, and then disposes it. Line Print only shows a
    ''' message, and any other scheme text does nothing.
    ''' </summary>
    Public Sub PrintPreview()
        If cboPrintScheme.Text = "STANDARD" Then
            Dim ST As New frmSTDPrint
            ST.LoadWindow(Me, "STANDARD", "")
            ST.PrintPreview()
            Application.DoEvents()
            ST.Dispose()
        End If
        If cboPrintScheme.Text = "RETAIL" Then
            Dim R As New frmSTDPrint
            R.LoadWindow(Me, "RETAIL", "")
            R.PrintPreview()
            Application.DoEvents()
            R.Dispose()
        End If
        If cboPrintScheme.Text = "Thermal Print" Then
            Dim TH As New frmRollPrint
            TH.LoadWindow(Me, "ThermalWSPrint", "")
            TH.PrintPreview()
            Application.DoEvents()
            TH.Dispose()
        End If
        If cboPrintScheme.Text = "POS Print" Then
            Dim POS As New frmPOSPrint
            POS.LoadWindow(Me, "POSPrint", "")
            POS.PrintPreview()
            Application.DoEvents()
            POS.Dispose()
        End If
        If cboPrintScheme.Text = "STD Print" Then
            Dim STD As New frmNewSTDPrint
            STD.LoadWindow(Me, "STDPrint", "")
            STD.PrintPreview()
            Application.DoEvents()
            STD.Dispose()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            MsgBox("Line Print has no Preview available")
        End If
    End Sub

    Private Sub Print(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        ' Toolbar printing works only in EditMode. lblTotal.Tag is compared with the displayed
        ' total, so a total edited since the Tag was set blocks printing until the bill is saved.
        ' For example, Tag "1500" and Text "1520" shows the message. Val turns empty or
        ' non-numeric text into 0, so two blank values count as equal.
        If EditMode Then
            If Val(lblTotal.Tag) = Val(lblTotal.Text) Then
                Print()
            Else
                MsgBox("Bill Amount Changed" & ";" & "Please Save the Bill")
            End If
        End If
    End Sub

    Public Sub Print()
        ' Permission code 5 for the current voucher type is checked before any print form is
        ' created. A refusal exits silently.
        If CheckPermission(VchType, 5) = False Then Exit Sub

        If cboPrintScheme.Text = "STANDARD" Then
            Dim ST As New frmSTDPrint
            ST.LoadWindow(Me, "STANDARD", "")
            ST.Print()
            Application.DoEvents()
            ST.Dispose()
        End If
        If cboPrintScheme.Text = "RETAIL" Then
            Dim R As New frmSTDPrint
            R.LoadWindow(Me, "RETAIL", "")
            R.Print()
            Application.DoEvents()
            R.Dispose()
        End If
        If cboPrintScheme.Text = "Thermal Print" Then
            Dim TH As New frmRollPrint
            TH.LoadWindow(Me, "ThermalWSPrint", "")
            TH.Print()
            Application.DoEvents()
            TH.Dispose()
        End If
        If cboPrintScheme.Text = "POS Print" Then
            Dim POS As New frmPOSPrint
            POS.LoadWindow(Me, "POSPrint", "")
            POS.Print()
            Application.DoEvents()
            POS.Dispose()
        End If
        If cboPrintScheme.Text = "STD Print" Then
            Dim STD As New frmNewSTDPrint
            STD.LoadWindow(Me, "STDPrint", "")
            STD.Print()
            Application.DoEvents()
            STD.Dispose()
        End If
        ' Line Print is the one scheme that prints but has no preview branch above.
        If cboPrintScheme.Text = "Line Print" Then
            Dim First As New frmLinePrint
            First.LoadWindow(Me)
            First.Print()
            Application.DoEvents()
            First.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Most keys are scoped to the voucher type. SalesMan and CardScheme are keyed by company code,
    ''' so they are shared by every voucher type of that company. Counter uses the bare
    ''' "SalesWindow" key, so it is shared by all. Any exception is swallowed, which leaves earlier
    ''' keys written and the remaining ones unchanged.
    ''' </summary>
    Public Sub SaveWindow()
        Try
            SetRegValue("SalesWindow_" & VchType, "TaxType", chkTax.Checked)
            SetRegValue("SalesWindow_" & VchType, "AutoPrint", chkAutoPrint.Checked)
            SetRegValue("SalesWindow_" & VchType, "PrintPreview", chkPrintPreview.Checked)
            SetRegValue("SalesWindow_" & VchType, "Printer", cboPrinter.Text)
            SetRegValue("SalesWindow_" & VchType, "Copy", cboCopy.Text)
            SetRegValue("SalesWindow_" & GCompanyCode, "SalesMan", cboSalesMan.Text)
            SetRegValue("SalesWindow", "Counter", cboCounter.Text)
            SetRegValue("SalesWindow_" & VchType, "TaxMode", cboTaxMode.Text)
            SetRegValue("SalesWindow_" & GCompanyCode, "CardScheme", cboCardScheme.Text)
            ' Width key names must match those read in GetWindow and written in ResetMenuItem
            ' exactly, or saved widths will never be restored.
            SetRegValue("SalesWindow_" & VchType, "BCo", grd.Column(BCo).Width)
            SetRegValue("SalesWindow_" & VchType, "ICo", grd.Column(ICo).Width)
            SetRegValue("SalesWindow_" & VchType, "INa", grd.Column(INa).Width)
            SetRegValue("SalesWindow_" & VchType, "SNr", grd.Column(SNr).Width)
            SetRegValue("SalesWindow_" & VchType, "MRP", grd.Column(MRP).Width)
            SetRegValue("SalesWindow_" & VchType, "Qty", grd.Column(Qty).Width)
            SetRegValue("SalesWindow_" & VchType, "Free", grd.Column(Free).Width)
            SetRegValue("SalesWindow_" & VchType, "Unt", grd.Column(Unt).Width)
            SetRegValue("SalesWindow_" & VchType, "Rat", grd.Column(Rat).Width)
            SetRegValue("SalesWindow_" & VchType, "Sze", grd.Column(Sze).Width)
            SetRegValue("SalesWindow_" & VchType, "DisPer", grd.Column(DisPer).Width)
            SetRegValue("SalesWindow_" & VchType, "DisAmt", grd.Column(DisAmt).Width)
            SetRegValue("SalesWindow_" & VchType, "Des", grd.Column(Des).Width)
            SetRegValue("SalesWindow_" & VchType, "EXD", grd.Column(EXD).Width)
            SetRegValue("SalesWindow_" & VchType, "txbl", grd.Column(txbl).Width)
            SetRegValue("SalesWindow_" & VchType, "Ntxbl", grd.Column(Ntxbl).Width)
            SetRegValue("SalesWindow_" & VchType, "TaxAmt", grd.Column(TaxAmt).Width)
            SetRegValue("SalesWindow_" & VchType, "NetAmt", grd.Column(NetAmt).Width)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Control values are applied only when the stored text is non-empty, so missing keys keep the
    ''' designer defaults. The checkbox assignments rely on implicit string-to-Boolean conversion of
    ''' the saved Checked values.
    ''' </summary>
    Public Sub GetWindow()
        Dim R As String = ""

        Try

            R = GetRegValue("SalesWindow_" & VchType, "TaxType")
            If R <> "" Then chkTax.Checked = R
            R = GetRegValue("SalesWindow_" & VchType, "AutoPrint")
            If R <> "" Then chkAutoPrint.Checked = R
            R = GetRegValue("SalesWindow_" & VchType, "PrintPreview")
            If R <> "" Then chkPrintPreview.Checked = R
            R = GetRegValue("SalesWindow_" & VchType, "Printer")
            If R <> "" Then cboPrinter.Text = R
            R = GetRegValue("SalesWindow_" & VchType, "Copy")
            If R <> "" Then cboCopy.Text = R
            R = GetRegValue("SalesWindow_" & GCompanyCode, "SalesMan")
            If R <> "" Then cboSalesMan.Text = R
            R = GetRegValue("SalesWindow", "Counter")
            If R <> "" Then cboCounter.Text = R
            R = GetRegValue("SalesWindow_" & VchType, "TaxMode")
            If R <> "" Then cboTaxMode.Text = R
            R = GetRegValue("SalesWindow_" & GCompanyCode, "CardScheme")
            If R <> "" Then cboCardScheme.Text = R
            ' Widths have no empty-value check. If a stored value cannot convert, the exception
            ' jumps to the Catch and all later columns keep their current widths. BCo is read
            ' first, so a missing BCo key skips every width.
            grd.Column(BCo).Width = GetRegValue("SalesWindow_" & VchType, "BCo")
            grd.Column(ICo).Width = GetRegValue("SalesWindow_" & VchType, "ICo")
            grd.Column(INa).Width = GetRegValue("SalesWindow_" & VchType, "INa")
            grd.Column(SNr).Width = GetRegValue("SalesWindow_" & VchType, "SNr")
            grd.Column(MRP).Width = GetRegValue("SalesWindow_" & VchType, "MRP")
            grd.Column(Qty).Width = GetRegValue("SalesWindow_" & VchType, "Qty")
            grd.Column(Free).Width = GetRegValue("SalesWindow_" & VchType, "Free")
            grd.Column(Unt).Width = GetRegValue("SalesWindow_" & VchType, "Unt")
            grd.Column(Rat).Width = GetRegValue("SalesWindow_" & VchType, "Rat")
            grd.Column(Sze).Width = GetRegValue("SalesWindow_" & VchType, "Sze")
            grd.Column(DisPer).Width = GetRegValue("SalesWindow_" & VchType, "DisPer")
            grd.Column(DisAmt).Width = GetRegValue("SalesWindow_" & VchType, "DisAmt")
            grd.Column(Des).Width = GetRegValue("SalesWindow_" & VchType, "Des")
            grd.Column(EXD).Width = GetRegValue("SalesWindow_" & VchType, "EXD")
            grd.Column(txbl).Width = GetRegValue("SalesWindow_" & VchType, "txbl")
            grd.Column(Ntxbl).Width = GetRegValue("SalesWindow_" & VchType, "Ntxbl")
            grd.Column(TaxAmt).Width = GetRegValue("SalesWindow_" & VchType, "TaxAmt")
            grd.Column(NetAmt).Width = GetRegValue("SalesWindow_" & VchType, "NetAmt")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each default width is persisted immediately, so a reset survives even if SaveWindow never
    ''' runs. Per-column order matters only on failure: an exception stops the reset at that column.
    ''' </summary>
    Private Sub ResetMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetMenuItem.Click
        Try
            'SR NO
            grd.Column(SNr).Width = 130
            SetRegValue("SalesWindow_" & VchType, "SNr", grd.Column(SNr).Width)

            'BARCODE
            grd.Column(BCo).Width = 150
            SetRegValue("SalesWindow_" & VchType, "BCo", grd.Column(BCo).Width)

            'DESCRIPTION
            grd.Column(Des).Width = 150
            SetRegValue("SalesWindow_" & VchType, "Des", grd.Column(Des).Width)

            'ITEM CODE
            grd.Column(ICo).Width = 200
            SetRegValue("SalesWindow_" & VchType, "ICo", grd.Column(ICo).Width)

            'ITEM NAME
            grd.Column(INa).Width = 150
            SetRegValue("SalesWindow_" & VchType, "INa", grd.Column(INa).Width)

            'QTY
            grd.Column(Qty).Width = 80
            SetRegValue("SalesWindow_" & VchType, "Qty", grd.Column(Qty).Width)

            'FREE
            grd.Column(Free).Width = 80
            SetRegValue("SalesWindow_" & VchType, "Free", grd.Column(Free).Width)

            'MRP
            grd.Column(MRP).Width = 80
            SetRegValue("SalesWindow_" & VchType, "MRP", grd.Column(MRP).Width)

            'Rate
            grd.Column(Rat).Width = 80
            SetRegValue("SalesWindow_" & VchType, "Rat", grd.Column(Rat).Width)

            'SIZE
            grd.Column(Sze).Width = 80
            SetRegValue("SalesWindow_" & VchType, "Sze", grd.Column(Sze).Width)

            'EXp Date
            grd.Column(EXD).Width = 80
            SetRegValue("SalesWindow_" & VchType, "EXD", grd.Column(EXD).Width)

            'DISCOUNT%
            grd.Column(DisPer).Width = 80
            SetRegValue("SalesWindow_" & VchType, "DisPer", grd.Column(DisPer).Width)

            'Discount
            grd.Column(DisAmt).Width = 80
            SetRegValue("SalesWindow_" & VchType, "DisAmt", grd.Column(DisAmt).Width)

            'TXBL
            grd.Column(txbl).Width = 80
            SetRegValue("SalesWindow_" & VchType, "txbl", grd.Column(txbl).Width)

            'NTXBL
            grd.Column(Ntxbl).Width = 80
            SetRegValue("SalesWindow_" & VchType, "Ntxbl", grd.Column(Ntxbl).Width)

            'TAX AMOUNT
            grd.Column(TaxAmt).Width = 80
            SetRegValue("SalesWindow_" & VchType, "TaxAmt", grd.Column(TaxAmt).Width)

            'NET AMOUNT
            grd.Column(NetAmt).Width = 100
            SetRegValue("SalesWindow_" & VchType, "NetAmt", grd.Column(NetAmt).Width)
        Catch ex As Exception
        End Try
    End Sub


    Private Sub grd_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseClick


    End Sub

    Private Sub HideMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only visibility changes here. The column's width is kept, and visibility is not among
        ' the values SaveWindow stores.
        grd.Column(grd.ActiveCell.Col).Visible = False
    End Sub


    Private Sub txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoundOff.Enter, txtDisPer.Enter, txtOtherExpense.Enter, txtQuickReceipt.Enter, txtDiscount.Enter, txtInvDisPer.Enter, txtInvDiscount.Enter
        Dim txt As TextBox = CType(sender, TextBox)
        ' On entry, a zero value is blanked so typing starts clean. Any other value is rewritten
        ' through Val, which strips formatting; for example, "12.50" becomes "12.5".
        If Val(txt.Text) = 0.0 Then txt.Text = "" Else txt.Text = Val(txt.Text)
    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoundOff.Leave, txtDisPer.Leave, txtOtherExpense.Leave, txtQuickReceipt.Leave, txtDiscount.Leave, txtInvDisPer.Leave, txtInvDiscount.Leave
        Dim txt As TextBox = CType(sender, TextBox)
        ' On exit, the value is rounded to GCurrencyRound decimals and formatted with FixCFormat.
        ' Blank or non-numeric text becomes a formatted zero.
        txt.Text = Math.Round(Val(txt.Text), GCurrencyRound).ToString(FixCFormat)
    End Sub

    Private Sub grd_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles grd.Click

        ' The operators are And rather than AndAlso, so every condition is evaluated even when an
        ' earlier one is false. The unit list is rebuilt from the item master on every qualifying
        ' click.
        If grd.ActiveCell.Col = Unt And GSalesUnit And EditMode Then
            Try
                Dim dtMUnt As DataTable
                ' Column 3 of the active row is read as the item ID through Val. Blank or
                ' non-numeric text gives 0, which matches no item and leaves the unit list empty.
                dtMUnt = obj.GetDataTable("SELECT [Unit],[SaleUnit] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(grd.ActiveCell.Row, 3).Text), False)
                grd.ComboBox(Unt).Items.Clear()
                For Each dr As DataRow In dtMUnt.Rows
                    ' Base Unit is added before SaleUnit, and null values are skipped. An item
                    ' with both values gets two entries, even if they are the same.
                    If Not IsDBNull(dr("Unit")) Then grd.ComboBox(Unt).Items.Add(dr("Unit").ToString())
                    If Not IsDBNull(dr("SaleUnit")) Then grd.ComboBox(Unt).Items.Add(dr("SaleUnit").ToString())
                Next

            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub bwLive_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwLive.DoWork
        ' Runs on the BackgroundWorker's thread, not the UI thread.
        TSLAutoSync()
    End Sub

    Private Sub cboJobCard_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboJobCard.SelectedIndexChanged
        ' The "<NONE>" placeholder loads nothing. Every other item must be a ValueDescriptionPair,
        ' or the cast throws.
        If cboJobCard.Text = "<NONE>" Then Exit Sub
        JC = True
        LoadJobCard(DirectCast(cboJobCard.SelectedItem, ValueDescriptionPair).Value)
    End Sub

    Private Sub txtInvDiscount_KeyUp(sender As Object, e As KeyEventArgs) Handles txtInvDiscount.KeyUp
        ' This guard prevents division by zero. The ratio is discount times 100 over gross,
        ' rounded to two places. For example, gross 2000 and discount 150 give 7.5, which is shown
        ' as "7.5" because the formatted string is converted back to a Double.
        If Val(lblGrossAmt.Text) = 0 Then Exit Sub
        Dim ExpRatio As Double = Math.Round((Val(txtInvDiscount.Text) * 100) / Val(lblGrossAmt.Text), 2).ToString("0.00")
        txtInvDisPer.Text = ExpRatio
        ' Rows 1 to Rows-2 skip header row 0 and the last grid row. Each row gets the same
        ' percentage and is recalculated individually.
        For Row As Integer = 1 To grd.Rows - 2
            grd.Cell(Row, DisPer).Text = ExpRatio
            Calculation(Row)
        Next
    End Sub

    Private Sub txtInvDisPer_KeyUp(sender As Object, e As KeyEventArgs) Handles txtInvDisPer.KeyUp
        ' This is the inverse of the discount handler: gross 2000 at 7.5 percent writes "150.00".
        ' No zero guard is needed because gross is only multiplied here.
        txtInvDiscount.Text = Math.Round((Val(lblGrossAmt.Text) * Val(txtInvDisPer.Text)) / 100, 2).ToString("0.00")
        For Row As Integer = 1 To grd.Rows - 2
            grd.Cell(Row, DisPer).Text = Val(txtInvDisPer.Text)
            Calculation(Row)
        Next
    End Sub

    Private Sub grd_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles grd.MouseDoubleClick
        If grd.ActiveCell.Col = INa Then
            ' A zero ID from column 3 means the row holds no item, so the double-click is ignored.
            Dim iID As Integer = Val(grd.Cell(grd.ActiveCell.Row, 3).Text)
            If iID = 0 Then Exit Sub
            With frmItem
                ' The default frmItem instance is reused and loaded for the selected item, passing
                ' this form as the caller.
                .LoadWindow(True, iID, True, Me)
                .MdiParent = frmMain
                .Show()
                .Activate()
            End With
        End If
    End Sub

    Private Sub cboTaxMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTaxMode.SelectedIndexChanged
        ' A tax mode change recalculates every item row over the same range the discount handlers
        ' use.
        For j As Integer = 1 To grd.Rows - 2
            Calculation(j)
        Next
    End Sub

    Private Sub cboMOP_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMOP.SelectedIndexChanged
        ' The quick receipt field and its label are shown only when the payment mode is exactly
        ' "Credit", and hidden for every other mode.
        If Me.cboMOP.Text = "Credit" Then
            Me.txtQuickReceipt.Visible = True
            Me.lblQuickReceipt.Visible = True
        Else
            Me.txtQuickReceipt.Visible = False
            Me.lblQuickReceipt.Visible = False
        End If
    End Sub

End Class
