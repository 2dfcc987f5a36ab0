Imports System.Data.SqlClient
''' <summary>
''' Price list maintenance: the header is kept in tblPriceList and the item rates in
''' tblPriceListDetail. Choosing an entry in cboPriceList loads it into the form through
''' SelectedIndexChanged. Save updates or inserts the header, rewrites every detail row in one
''' transaction, and then calls ListLoad, which returns the form to a new list.
''' </summary>
Public Class frmPriceList
    '-----------------Column Constant for Item Rate Grid----------------
    Public Const SNo As Integer = 0
    ''' <summary>
    ''' IId is a hidden column holding the ItemID picked in the ICo combo; Save keeps only rows
    ''' where it is non-zero.
    ''' </summary>
    Public Const IId As Integer = 1
    Public Const ICo As Integer = 2
    Public Const INa As Integer = 3
    Public Const Rate As Integer = 4
    '-------------------------------------------------------------------
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' EditMode is true while an existing list is selected, and RefId is then its PriceListID. For
    ''' a new list RefId is 0 until Save assigns the next ID.
    ''' </summary>
    Dim EditMode As Boolean, RefId As Integer

    Private Sub frmPriceList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            With grd
                .Cell(0, SNo).Text = "SlNo"
                .Cell(0, ICo).Text = "Item Code"
                .Cell(0, INa).Text = "Item Name"
                .Cell(0, Rate).Text = "Rate"
                .Column(ICo).Width = 200
                .Column(INa).Width = 150
                .Column(IId).Visible = False
                ' The item code column is an autocompleting combo of active items. Picking one
                ' runs grd_ComboClick, which fills the hidden ID and the locked name.
                .Column(ICo).CellType = FlexCell.CellTypeEnum.ComboBox
                .ComboBox(ICo).AutoComplete = True
                .Column(INa).Locked = True
                .Column(Rate).MaxLength = 10
                .Column(Rate).Mask = CType(6, FlexCell.MaskEnum)
                .Column(Rate).DecimalLength = GPriceRound
                .Column(Rate).Alignment = CType(10, FlexCell.AlignmentEnum)
            End With
            ' Each combo entry is a ValueDescriptionPair whose Value is the ItemID, which
            ' grd_ComboClick reads back.
            FillItemData(grd.ComboBox(ICo), "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", True)
            ListLoad()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' cboPriceList picks the list to edit; its first entry, &lt;NEW&gt;, clears the form for a new one.
    ''' </summary>
    Private Sub ListLoad()
        FillItemData(cboPriceList, "SELECT [PriceListID],[PriceList] FROM [tblPriceList] ORDER BY [PriceListID]", False)
        ' The <NEW> entry carries the value 0, so choosing it sets RefId to 0 and EditMode to
        ' false.
        cboPriceList.Items.Insert(0, New ValueDescriptionPair("0", "<NEW>"))
        cboPriceList.SelectedIndex = 0
    End Sub

    Private Sub cboPriceList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPriceList.SelectedIndexChanged
        ' FillItemData clears the list first, which leaves no selection for a moment.
        If cboPriceList.SelectedIndex < 0 Then Exit Sub
        Try
            EditMode = cboPriceList.SelectedIndex > 0
            RefId = CType(cboPriceList.SelectedItem, ValueDescriptionPair).Value
            ' Every field is reset to the new-list defaults first, so a list whose header row is
            ' not found still shows a cleared form.
            txtPriceList.Text = ""
            cboBase.SelectedIndex = 0
            txtRatePer.Text = "0"
            chkFixedRate.Checked = False
            chkActive.Checked = True
            ' Setting Rows to 1 removes every item row, and setting it to 2 adds back a single
            ' blank row for entry.
            grd.Rows = 1
            grd.Rows = 2
            If EditMode Then
                Using dr As SqlDataReader = clsdbConnect.Command(cn, "SELECT [PriceList],[Base],[FixedRate],[RatePer],[Active] FROM [tblPriceList] WHERE [PriceListID]=@p0", RefId).ExecuteReader()
                    If dr.Read() Then
                        txtPriceList.Text = dr("PriceList").ToString
                        ' A stored Base that matches no combo entry gives -1, which leaves cboBase
                        ' with no selection.
                        cboBase.SelectedIndex = cboBase.FindStringExact(dr("Base").ToString)
                        ' Flags are stored as the text "True" or "False", the same strings Save
                        ' writes from Checked.ToString.
                        chkFixedRate.Checked = dr("FixedRate").ToString = "True"
                        txtRatePer.Text = Val(dr("RatePer").ToString)
                        chkActive.Checked = dr("Active").ToString = "True"
                    End If
                End Using
                ' Each loaded row fills the blank entry row and adds a new one after it.
                Using dr As SqlDataReader = clsdbConnect.Command(cn, "SELECT [ItemID],[ItemCode],[ItemName],[Rate] FROM [tblPriceListDetail] WHERE [PriceListID]=@p0", RefId).ExecuteReader()
                    While dr.Read()
                        ' With three saved items, the grid ends with five rows: the header, rows 1
                        ' to 3 filled, and row 4 blank.
                        grd.Cell(grd.Rows - 1, IId).Text = dr("ItemID").ToString
                        grd.Cell(grd.Rows - 1, ICo).Text = dr("ItemCode").ToString
                        grd.Cell(grd.Rows - 1, INa).Text = dr("ItemName").ToString
                        grd.Cell(grd.Rows - 1, Rate).Text = dr("Rate").ToString
                        grd.Rows = grd.Rows + 1
                    End While
                End Using
            End If
            txtPriceList.Focus()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' A fixed-rate list gives the sales forms the rates in the grid; otherwise they add RatePer
    ''' percent to the sale or purchase rate named by Base (frmSales.PriceListLoad).
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Editing an existing list and adding a new one are checked against different permission
        ' levels of the PriceList right.
        If EditMode Then
            If CheckPermission("PriceList", 2) = False Then Exit Sub
        Else
            If CheckPermission("PriceList", 1) = False Then Exit Sub
        End If
        ' A name made only of spaces counts as blank; the trimmed text is what is checked and
        ' saved.
        If txtPriceList.Text.Trim = "" Then
            MsgBox("You please enter Price List", MsgBoxStyle.Information)
            txtPriceList.Focus()
            Exit Sub
        End If
        Try
            ' Only the record being edited may already have this name.
            If clsdbConnect.Command(cn, "SELECT COUNT(*) FROM [tblPriceList] WHERE [PriceList]=@p0 AND [PriceListID]<>@p1", txtPriceList.Text.Trim, If(EditMode, RefId, 0)).ExecuteScalar() > 0 Then
                MsgBox("Price List already Exist")
                Exit Sub
            End If
            ' The list and its item rates are saved together or not at all.
            Trans = cn.BeginTransaction()
            ' A new list takes its ID inside the transaction, while an edited one keeps the RefId
            ' chosen in cboPriceList.
            If Not EditMode Then RefId = obj.GetMaxID("[PriceListID]", "[tblPriceList]")
            ' The order of Values matches @p0 to @p5 in both the UPDATE and the INSERT, which is
            ' why the ID comes last in each statement.
            Dim Values() As Object = {txtPriceList.Text.Trim, cboBase.Text, chkFixedRate.Checked.ToString, Val(txtRatePer.Text), chkActive.Checked.ToString, RefId}
            If EditMode Then
                clsdbConnect.Command(cn, "UPDATE [tblPriceList] SET [PriceList]=@p0,[Base]=@p1,[FixedRate]=@p2,[RatePer]=@p3,[Active]=@p4 WHERE [PriceListID]=@p5", Values).ExecuteNonQuery()
                ' Editing replaces all detail rows: the old rates are deleted here and the grid is
                ' written again below, so rows removed from the grid disappear from the list.
                clsdbConnect.Command(cn, "DELETE FROM [tblPriceListDetail] WHERE [PriceListID]=@p0", RefId).ExecuteNonQuery()
                ' Ledgers keep the price list name as text, so a rename is copied to them.
                clsdbConnect.Command(cn, "UPDATE [tblLedger] SET [PriceList]=@p0 WHERE [PriceListID]=@p1", txtPriceList.Text.Trim, RefId).ExecuteNonQuery()
            Else
                clsdbConnect.Command(cn, "INSERT INTO [tblPriceList] ([PriceList],[Base],[FixedRate],[RatePer],[Active],[PriceListID]) VALUES (@p0,@p1,@p2,@p3,@p4,@p5)", Values).ExecuteNonQuery()
            End If
            For i As Integer = 1 To grd.Rows - 1
                ' Rows without an item ID, such as the blank entry row, are skipped, since Val
                ' gives 0 for empty text.
                If Val(grd.Cell(i, IId).Text) <> 0 Then clsdbConnect.Command(cn, "INSERT INTO [tblPriceListDetail] ([PriceListID],[ItemID],[ItemCode],[ItemName],[Rate]) VALUES (@p0,@p1,@p2,@p3,@p4)", RefId, Val(grd.Cell(i, IId).Text), grd.Cell(i, ICo).Text, grd.Cell(i, INa).Text, Val(grd.Cell(i, Rate).Text)).ExecuteNonQuery()
            Next
            Trans.Commit()
            ' Reloading shows a new or renamed list in cboPriceList and returns the form to <NEW>.
            ListLoad()
        Catch ex As Exception
            ' Rollback runs only while the transaction still has its connection, that is, while it
            ' has been neither committed nor rolled back.
            If Trans IsNot Nothing AndAlso Trans.Connection IsNot Nothing Then Trans.Rollback()
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub grd_ComboClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ComboClickEventArgs) Handles grd.ComboClick
        Try
            ' The ItemID comes from the combo entry just picked. Any failure in this handler is
            ' dropped by the empty Catch, leaving the row as far as it got.
            Dim Id As Integer = CType(grd.ComboBox(ICo).Items(grd.ComboBox(ICo).SelectedIndex), ValueDescriptionPair).Value
            grd.Cell(grd.ActiveCell.Row, IId).Text = Id
            grd.Cell(grd.ActiveCell.Row, INa).Text = clsdbConnect.Command(cn, "SELECT [ItemName] FROM [tblItemMaster] WHERE [ItemID]=@p0", Id).ExecuteScalar().ToString
            ' Choosing an item on the last row adds a new one, so a blank entry row stays last.
            If grd.ActiveCell.Row = grd.Rows - 1 Then grd.Rows = grd.Rows + 1
            ' Focus moves to the Rate cell of the same row, ready for the price.
            grd.Cell(grd.ActiveCell.Row, Rate).SetFocus()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboPriceList.KeyDown, txtPriceList.KeyDown, cboBase.KeyDown, txtRatePer.KeyDown, chkFixedRate.KeyDown, chkActive.KeyDown
        SetFocus(e)
    End Sub

    Private Sub frmPriceList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 goes through the same permission and name checks as the Save button.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
