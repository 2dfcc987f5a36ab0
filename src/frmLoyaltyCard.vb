Imports System.Data.SqlClient
''' <summary>
''' Keeps loyalty card schemes in tblLoyaltyCard. cboCard lists the stored schemes behind a
''' &lt;NEW&gt; entry, and choosing an entry sets EditMode and RefId and then loads that scheme into
''' the fields or clears them. btnSave_Click uses those two values to choose UPDATE or INSERT. After
''' any save that changes a row, ListLoad rebuilds the list and selects &lt;NEW&gt;, which clears
''' the form.
''' </summary>
Public Class frmLoyaltyCard

    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' Set from the cboCard selection, not by a LoadWindow call.
    ''' </summary>
    Dim EditMode As Boolean, RefId As Integer

    Private Sub frmLoyaltyCard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ListLoad()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' cboCard picks the scheme to edit; its first entry, &lt;NEW&gt;, clears the form for a new one.
    ''' </summary>
    Private Sub ListLoad()
        FillItemData(cboCard, "SELECT [CardId],[CardScheme] FROM [tblLoyaltyCard] ORDER BY [CardId]", False)
        ' Stored schemes sit at index 1 and up behind <NEW>, whose value 0 becomes RefId when it
        ' is picked.
        cboCard.Items.Insert(0, New ValueDescriptionPair("0", "<NEW>"))
        ' Selecting index 0 raises cboCard_SelectedIndexChanged, which clears the fields for a new
        ' scheme.
        cboCard.SelectedIndex = 0
    End Sub

    Private Sub cboCard_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCard.SelectedIndexChanged
        ' FillItemData clears the list first, which leaves no selection for a moment.
        If cboCard.SelectedIndex < 0 Then Exit Sub
        Try
            EditMode = cboCard.SelectedIndex > 0
            RefId = CType(cboCard.SelectedItem, ValueDescriptionPair).Value
            ' Defaults are set first, so they remain if the stored row is not found.
            txtCardScheme.Text = ""
            dtpStartDate.Value = Date.Today
            dtpEndDate.Value = Date.Today
            txtSalesValue.Text = "0"
            txtTargetPoint.Text = "0"
            txtDiscount.Text = "0"
            If EditMode Then
                Using dr As SqlDataReader = clsdbConnect.Command(cn, "SELECT [CardScheme],[StartDate],[EndDate],[SalesValue],[TargetPoint],[Discount] FROM [tblLoyaltyCard] WHERE [CardId]=@p0", RefId).ExecuteReader()
                    If dr.Read() Then
                        txtCardScheme.Text = dr("CardScheme").ToString
                        ' A NULL date cannot be assigned here and throws, so the Catch shows it
                        ' and the later fields keep their defaults.
                        dtpStartDate.Value = dr("StartDate")
                        dtpEndDate.Value = dr("EndDate")
                        txtSalesValue.Text = Val(dr("SalesValue").ToString)
                        txtTargetPoint.Text = Val(dr("TargetPoint").ToString)
                        txtDiscount.Text = Val(dr("Discount").ToString)
                    End If
                End Using
            End If
            txtCardScheme.Focus()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The sales forms read SalesValue, TargetPoint and Discount of the scheme picked on a bill
    ''' (frmSales.cboCardScheme_SelectedIndexChanged).
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode Then
                If CheckPermission("LoyaltyCard", 2) = False Then Exit Sub
            Else
                If CheckPermission("LoyaltyCard", 1) = False Then Exit Sub
            End If
            If txtCardScheme.Text.Trim = "" Then
                MsgBox("You please enter Card Scheme", MsgBoxStyle.Information)
                txtCardScheme.Focus()
                Exit Sub
            End If
            ' Only the record being edited may already have this name.
            If clsdbConnect.Command(cn, "SELECT COUNT(*) FROM [tblLoyaltyCard] WHERE [CardScheme]=@p0 AND [CardId]<>@p1", txtCardScheme.Text.Trim, If(EditMode, RefId, 0)).ExecuteScalar() > 0 Then
                ' For a new scheme the count excludes id 0, while when editing scheme 3 only its
                ' own row is excluded.
                MsgBox("Card Scheme already Exist")
                Exit Sub
            End If
            ' An edit keeps the id of the picked entry, and only a new scheme takes one from
            ' GetMaxID.
            If Not EditMode Then RefId = obj.GetMaxID("[CardId]", "[tblLoyaltyCard]")
            ' Both statements bind @p0 to @p6 to this array in order, with CardId last as the
            ' INSERT value or the UPDATE key.
            Dim Values() As Object = {txtCardScheme.Text.Trim, dtpStartDate.Value.Date, dtpEndDate.Value.Date, Val(txtSalesValue.Text), Val(txtTargetPoint.Text), Val(txtDiscount.Text), RefId}
            Dim Sql As String = "INSERT INTO [tblLoyaltyCard] ([CardScheme],[StartDate],[EndDate],[SalesValue],[TargetPoint],[Discount],[CardId]) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6)"
            If EditMode Then Sql = "UPDATE [tblLoyaltyCard] SET [CardScheme]=@p0,[StartDate]=@p1,[EndDate]=@p2,[SalesValue]=@p3,[TargetPoint]=@p4,[Discount]=@p5 WHERE [CardId]=@p6"
            ' When no row changes, the list and fields stay as they are. Otherwise ListLoad
            ' returns to <NEW>, so the form is cleared even after an edit.
            If clsdbConnect.Command(cn, Sql, Values).ExecuteNonQuery() <> 0 Then ListLoad()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCard.KeyDown, txtCardScheme.KeyDown, dtpStartDate.KeyDown, dtpEndDate.KeyDown, txtSalesValue.KeyDown, txtTargetPoint.KeyDown, txtDiscount.KeyDown
        SetFocus(e)
    End Sub

    Private Sub frmLoyaltyCard_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
