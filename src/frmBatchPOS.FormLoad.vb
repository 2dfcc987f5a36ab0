' Sets up a point-of-sale sales form. On load it fills the lookup combos and reads the voucher
' type's settings. It then starts a new entry, or reloads an existing invoice in edit mode, and
' makes sure a print template XML file exists on disk. A row of buttons for the latest invoices of
' the voucher type sets EditMode and RefId, which the load and closing handlers also read. Closing
' is refused while the form is on hold, and F2 saves.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports System.Text
Imports System.Security.Cryptography

Partial Public Class frmBatchPOS
    Inherits System.Windows.Forms.Form

    Public WithEvents txtCardPay As System.Windows.Forms.TextBox
    Public WithEvents txtCashPay As System.Windows.Forms.TextBox
    Public WithEvents txtBankPay As System.Windows.Forms.TextBox
    Public WithEvents lblDate As System.Windows.Forms.Label
    Private WithEvents btnADD As System.Windows.Forms.Button
    Public WithEvents cboPriceList As System.Windows.Forms.ComboBox
    Public WithEvents txtQuickReceipt As System.Windows.Forms.TextBox
    Public WithEvents lblPrevBalance As System.Windows.Forms.Label
    Public WithEvents txtInvDiscount As System.Windows.Forms.TextBox
    Public WithEvents txtInvDisPer As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Height in pixels of each recent-invoice button created in Bind.
    ''' </summary>
    Public Const bLI As Integer = 30

    Private Sub frmSales_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A held window cannot be closed at all; the close is cancelled before any saving happens.
        If Hold = True Then
            e.Cancel = True
            MsgBox("Window is on Hold")
            Exit Sub
        End If
        ' With more than two grid rows in a new entry, the user must confirm; answering No cancels
        ' the close and skips SaveWindow.
        If grd.Rows > 2 And EditMode = False Then
            Dim response As DialogResult = MessageBox.Show("do you want to close this window", "Sales", MessageBoxButtons.YesNo)
            If response = DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Runs on every close that is not cancelled above.
        SaveWindow()

        ' Errors from the second display are swallowed so they never block closing.
        Try
            If GSecondDisplay = True Then
                frmSecondDisplay.tabMain.SelectedIndex = 1
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmSales_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' The key event args are passed on as Save's EventArgs.
            Save(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub frmSales_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboMOP.SelectedIndex = 0
        bw.RunWorkerAsync()
        timer.Start()
        FillItemData(cboBank, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroupID]=16", True)

        SetWindow()

        If GPriceList = True Then
            FillItemData(cboPriceList, "SELECT [PriceListID],[PriceList] FROM [tblPriceList] WHERE [Active]='True'", False)
        End If
        ' "<NONE>" is inserted at index 0 whether or not the list was filled, so selecting index 0
        ' always succeeds.
        cboPriceList.Items.Insert(0, "<NONE>")
        cboPriceList.SelectedIndex = 0

        If GLoyaltyCard = True Then
            FillItemData(cboCardScheme, "SELECT [CardId],[CardScheme] FROM [tblLoyaltyCard]", False)
        End If
        cboCardScheme.Items.Insert(0, "<NONE>")
        cboCardScheme.SelectedIndex = 0

        Dim tblVchType As DataTable
        ' Apostrophes in VchType are doubled to keep the SQL literal intact. If several rows
        ' match, the last one's values win; if none match, the fields keep their earlier values.
        tblVchType = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[ParentVoucher],[Prefix],[CostCenter] FROM [tblVchType] WHERE [VchType]='" & Replace(VchType, "'", "''") & "'", False)
        For Each r As DataRow In tblVchType.Rows
            VchName = r("VoucherName").ToString
            Prefix = r("Prefix").ToString
            CostCenter = r("CostCenter").ToString
            VchTypeID = CInt(r("VchTypeId").ToString)
        Next
        Bind()
        ' NewEntry runs before LoadData, so in edit mode the stored invoice is loaded over a fresh
        ' entry.
        NewEntry()
        If EditMode = True Then
            LoadData(RefId)
        End If

        ' Index 0 is only a default; a saved scheme read below replaces it.
        cboPrintScheme.SelectedIndex = 0
        PrintScheme = cboPrintScheme.Text

        If GSecondDisplay = True Then
            frmSecondDisplay.Show()
            frmSecondDisplay.SendToBack()
            frmSecondDisplay.ShowInTaskbar = False
        End If
        ErrorCheck()

        Dim printclass As String
        ' The setting key is VchType plus a fixed suffix; an empty result keeps the default
        ' scheme.
        printclass = GetSettings(VchType & "_CURRENT PRINTSCHEME")
        If printclass <> "" Then
            cboPrintScheme.Text = printclass
            PrintScheme = printclass
        End If

        Dim VchPath As String
        VchPath = Application.StartupPath + "\Resources\" + GCompanyCode
        If Not Directory.Exists(VchPath) Then
            Directory.CreateDirectory(VchPath)
        End If
        Dim XMLFilePath As String
        ' The "POS Print" scheme uses _POSPrint.xml, and any other scheme uses
        ' _ThermalWSPrint.xml, in the company's Resources folder.
        XMLFilePath = VchPath + "\" + VchType + "_ThermalWSPrint.xml"
        If cboPrintScheme.Text = "POS Print" Then
            XMLFilePath = VchPath + "\" + VchType + "_POSPrint.xml"
        End If
        ' An existing file is never overwritten. Otherwise the stored scheme bytes are
        ' decompressed as UTF-8 text and written out, and nothing is written when no scheme is
        ' stored.
        If Not System.IO.File.Exists(XMLFilePath) Then
            Dim schemeData As Object
            schemeData = GetPrintScheme(VchType, cboPrintScheme.Text)
            If schemeData IsNot Nothing Then
                Dim inArray As Byte() = CType(schemeData, Byte())
                Dim stringFromZip As String = DecompressString(New MemoryStream(inArray), System.Text.Encoding.UTF8)
                Dim sw As New StreamWriter(XMLFilePath)
                sw.Write(stringFromZip)
                sw.Close()
            End If
        End If
    End Sub
    Private Sub btnItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btn As Button = CType(sender, Button)
        ItemLoad(CInt(btn.Tag))
    End Sub
    Public Sub Bind()
        Dim strSQL As String
        ' The newest five invoices by InvId come first, so the buttons appear newest first.
        strSQL = "SELECT TOP 5 [InvId],[InvNo] FROM [tblSales] WHERE [VchType]='" & Replace(VchType, "'", "''") & "' ORDER BY [InvId] DESC"
        Dim tblList As DataTable
        tblList = obj.GetDataTable(strSQL, False)
        ' Old buttons are removed first, so calling Bind again does not stack duplicates.
        flp.Controls.Clear()
        For Each r As DataRow In tblList.Rows
            Dim btn As New Button
            btn.Text = r.Item("InvNo").ToString
            btn.Tag = r.Item("InvId").ToString
            btn.Width = 75
            btn.Height = bLI
            btn.BackColor = Color.Gray
            btn.ForeColor = Color.White
            btn.FlatStyle = FlatStyle.Flat
            btn.FlatAppearance.BorderSize = 1
            btn.FlatAppearance.BorderColor = Color.DarkGray
            AddHandler btn.Click, AddressOf btn_Click
            flp.Controls.Add(btn)
        Next
    End Sub
    Private Sub btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btn As Button = CType(sender, Button)
        EditMode = True
        ' Val turns a non-numeric Tag into 0, which then becomes the RefId passed to LoadData.
        RefId = CInt(Val(btn.Tag))
        LoadData(RefId)
    End Sub
End Class
