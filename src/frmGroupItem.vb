Imports System.Data.SqlClient
''' <summary>
''' Keeps a group item: one master item chosen in cboItemCode, plus a grid of component items and
''' quantities. The header goes to tblGroupItem and the grid's body rows go to tblGroupItemDetails
''' under the same GroupItemId.
''' </summary>
Public Class frmGroupItem
    '-----------------Column Constant for Item Details Grid-------------
    Public Const SNo As Integer = 0
    ''' <summary>
    ''' IId is hidden and holds the component's ItemID. ICo is the code combo, INa is the locked
    ''' name filled from tblItemMaster, and Qty is the entered quantity.
    ''' </summary>
    Public Const IId As Integer = 1
    Public Const ICo As Integer = 2
    Public Const INa As Integer = 3
    Public Const Qty As Integer = 4
    '-------------------------------------------------------------------
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' LoadWindow sets both fields. In new mode, btnSave_Click assigns RefId just before inserting
    ''' the header.
    ''' </summary>
    Dim EditMode As Boolean, RefId As Integer

    Private Sub frmGroupItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FillItemData(cboItemCode, "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", False)
            ' The placeholder is inserted after filling, so real items start at index 1. Save and
            ' SelectedIndexChanged treat any index of 0 or below as nothing chosen.
            cboItemCode.Items.Insert(0, New ValueDescriptionPair("0", "-- Select --"))
            SetWindow()
            ' The grid combo is filled only after SetWindow has made column ICo a ComboBox column.
            FillItemData(grd.ComboBox(ICo), "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", True)
            ' The form starts from the header row and one blank row, which the edit load then
            ' fills.
            NewEntry()
            If EditMode Then
                Dim ItemCode As String = ""
                Using dr As SqlDataReader = clsdbConnect.Command(cn, "SELECT [ItemCode],[Active] FROM [tblGroupItem] WHERE [GroupItemId]=@p0", RefId).ExecuteReader()
                    If dr.Read() Then
                        ItemCode = dr("ItemCode").ToString
                        ' Active is compared as text because save writes it with Checked.ToString.
                        chkActive.Checked = dr("Active").ToString = "True"
                    End If
                End Using
                ' Selecting the item reads its name, so only after the reader is closed.
                cboItemCode.SelectedIndex = cboItemCode.FindStringExact(ItemCode)
                ' Each loaded row fills the blank entry row and adds a new one after it.
                Using dr As SqlDataReader = clsdbConnect.Command(cn, "SELECT [ItemID],[ItemCode],[ItemName],[Qty] FROM [tblGroupItemDetails] WHERE [GroupItemId]=@p0 ORDER BY [SlNo]", RefId).ExecuteReader()
                    While dr.Read()
                        ' The row at Rows - 1 is always the current blank row.
                        grd.Cell(grd.Rows - 1, IId).Text = dr("ItemID").ToString
                        grd.Cell(grd.Rows - 1, ICo).Text = dr("ItemCode").ToString
                        grd.Cell(grd.Rows - 1, INa).Text = dr("ItemName").ToString
                        grd.Cell(grd.Rows - 1, Qty).Text = dr("Qty").ToString
                        grd.Rows = grd.Rows + 1
                    End While
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Sub SetWindow()
        With grd
            .Cell(0, SNo).Text = "SlNo"
            .Cell(0, ICo).Text = "Item Code"
            .Cell(0, INa).Text = "Item Name"
            .Cell(0, Qty).Text = "Qty"
            .Column(ICo).Width = 200
            .Column(INa).Width = 150
            ' The hidden ItemID is what save validates and stores, not the visible code.
            .Column(IId).Visible = False
            .Column(ICo).CellType = FlexCell.CellTypeEnum.ComboBox
            .ComboBox(ICo).AutoComplete = True
            .Column(INa).Locked = True
            ' Qty takes at most 10 characters, with 2 decimals.
            .Column(Qty).MaxLength = 10
            .Column(Qty).Mask = CType(6, FlexCell.MaskEnum)
            .Column(Qty).DecimalLength = 2
            .Column(Qty).Alignment = CType(10, FlexCell.AlignmentEnum)
        End With
    End Sub

    ''' <summary>
    ''' Call before the form is shown: Load reads EditMode and RefId.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0)
        EditMode = _EditMode
        RefId = _RefId
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If EditMode Then
            ' Editing and creating check different permission levels for GroupItem, and a failed
            ' check ends the save silently.
            If CheckPermission("GroupItem", 2) = False Then Exit Sub
        Else
            If CheckPermission("GroupItem", 1) = False Then Exit Sub
        End If
        If cboItemCode.SelectedIndex <= 0 Then
            MsgBox("Please Choose Group Item", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' Row 0 is the header and the last row is the blank entry row.
        If grd.Rows < 3 Then
            MsgBox("Please Enter Items to Save", MsgBoxStyle.Information)
            Exit Sub
        End If
        For i As Integer = 1 To grd.Rows - 2
            ' Val turns a blank or non-numeric cell into 0, so a row whose Qty reads "abc" is
            ' rejected, while "2.5" passes.
            If Val(grd.Cell(i, Qty).Text) = 0 Or Val(grd.Cell(i, IId).Text) = 0 Then
                MsgBox("Select Items and Qty Properly", MsgBoxStyle.OkOnly)
                Exit Sub
            End If
        Next
        Dim ItemID As Integer = CType(cboItemCode.SelectedItem, ValueDescriptionPair).Value
        Try
            ' One group per item; only the record being edited may already have it.
            If clsdbConnect.Command(cn, "SELECT COUNT(*) FROM [tblGroupItem] WHERE [ItemID]=@p0 AND [GroupItemId]<>@p1", ItemID, If(EditMode, RefId, 0)).ExecuteScalar() > 0 Then
                MsgBox("Group Item already Exist")
                Exit Sub
            End If
            ' Header and component rows are saved together or not at all.
            Trans = cn.BeginTransaction()
            If EditMode Then
                clsdbConnect.Command(cn, "UPDATE [tblGroupItem] SET [ItemID]=@p0,[ItemCode]=@p1,[ItemName]=@p2,[Active]=@p3 WHERE [GroupItemId]=@p4", ItemID, cboItemCode.Text, lblItemName.Text, chkActive.Checked.ToString, RefId).ExecuteNonQuery()
                ' An edit replaces every component row: the old rows are deleted and the grid's
                ' rows are inserted again below.
                clsdbConnect.Command(cn, "DELETE FROM [tblGroupItemDetails] WHERE [GroupItemId]=@p0", RefId).ExecuteNonQuery()
            Else
                ' The header and the detail rows below share the RefId returned by GetMaxID.
                RefId = obj.GetMaxID("[GroupItemId]", "[tblGroupItem]")
                clsdbConnect.Command(cn, "INSERT INTO [tblGroupItem] ([ItemID],[ItemCode],[ItemName],[Active],[GroupItemId]) VALUES (@p0,@p1,@p2,@p3,@p4)", ItemID, cboItemCode.Text, lblItemName.Text, chkActive.Checked.ToString, RefId).ExecuteNonQuery()
            End If
            ' PackId 0: these rows belong to no frmPacking pack.
            For i As Integer = 1 To grd.Rows - 2
                ' SlNo is the grid row index, so the ORDER BY [SlNo] used at load restores rows in
                ' this order. Row 1 becomes SlNo 1.
                clsdbConnect.Command(cn, "INSERT INTO [tblGroupItemDetails] ([GroupItemId],[SlNo],[ItemID],[ItemCode],[ItemName],[Qty],[PackId]) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,0)", RefId, i, Val(grd.Cell(i, IId).Text), grd.Cell(i, ICo).Text, grd.Cell(i, INa).Text, Val(grd.Cell(i, Qty).Text)).ExecuteNonQuery()
            Next
            Trans.Commit()
            If EditMode Then
                Me.Close()
            Else
                NewEntry()
            End If
        Catch ex As Exception
            ' After Commit or Rollback the transaction's Connection is Nothing, so an error raised
            ' after Commit, such as in NewEntry, does not roll back.
            If Trans IsNot Nothing AndAlso Trans.Connection IsNot Nothing Then Trans.Rollback()
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub grd_ComboClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ComboClickEventArgs) Handles grd.ComboClick
        Try
            ' If no combo entry is selected the index is -1 and the lookup throws. The empty Catch
            ' then leaves the row unchanged.
            Dim Id As Integer = CType(grd.ComboBox(ICo).Items(grd.ComboBox(ICo).SelectedIndex), ValueDescriptionPair).Value
            grd.Cell(grd.ActiveCell.Row, IId).Text = Id
            grd.Cell(grd.ActiveCell.Row, INa).Text = clsdbConnect.Command(cn, "SELECT [ItemName] FROM [tblItemMaster] WHERE [ItemID]=@p0", Id).ExecuteScalar().ToString
            ' Choosing an item on the last row adds a new one, so a blank entry row stays last.
            If grd.ActiveCell.Row = grd.Rows - 1 Then grd.Rows = grd.Rows + 1
            ' Focus moves to the Qty cell of the row just chosen.
            grd.Cell(grd.ActiveCell.Row, Qty).SetFocus()
        Catch ex As Exception
        End Try
    End Sub

    Sub NewEntry()
        ' Two rows: the header plus one blank entry row.
        grd.Rows = 1
        ' Setting Rows to 1 first drops every body row, and 2 then adds one empty entry row.
        grd.Rows = 2
        ' Index 0 makes SelectedIndexChanged exit early, which is why the name label is cleared
        ' explicitly on the next line.
        cboItemCode.SelectedIndex = 0
        lblItemName.Text = ""
        chkActive.Checked = True
        cboItemCode.Focus()
    End Sub

    Private Sub cboItemCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboItemCode.SelectedIndexChanged
        If cboItemCode.SelectedIndex <= 0 Then Exit Sub
        ' Runs again whenever the load selects the saved item, which fills lblItemName for edits.
        lblItemName.Text = clsdbConnect.Command(cn, "SELECT [ItemName] FROM [tblItemMaster] WHERE [ItemID]=@p0", CType(cboItemCode.SelectedItem, ValueDescriptionPair).Value).ExecuteScalar().ToString
    End Sub

    Private Sub frmGroupItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 goes through the same permission and validation checks as the Save button.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
