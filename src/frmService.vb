Imports System.Data.SqlClient
Public Class frmService

    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' EditMode and RefId are set by LoadWindow before the form is shown. Load and btnSave_Click
    ''' both branch on them, and RefId holds the VchId of the row being edited.
    ''' </summary>
    Dim EditMode As Boolean, RefId As Integer

    Private Sub frmService_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' NewEntry runs first even in edit mode, so if no row matches RefId the form keeps its
            ' blank defaults.
            NewEntry()
            If EditMode Then
                Using dr As SqlDataReader = clsdbConnect.Command(cn, "SELECT [VchNo],[VchDate],[ServiceTax],[Amount],[Narration] FROM [tblService] WHERE [VchId]=@p0", RefId).ExecuteReader()
                    If dr.Read() Then
                        txtVchNo.Text = dr("VchNo").ToString
                        dtpDate.Value = dr("VchDate")
                        ' A null column gives an empty string, which Val turns into 0, so the
                        ' numeric boxes never show blank.
                        txtServiceTax.Text = Val(dr("ServiceTax").ToString)
                        txtAmount.Text = Val(dr("Amount").ToString)
                        txtNarration.Text = dr("Narration").ToString
                    End If
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Call before the form is shown: Load reads EditMode and RefId (the VchId). _tp and _Mode
    ''' are not used here.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional _RefId As Integer = 0, Optional _tp As Boolean = False, Optional _Mode As Integer = 0)
        EditMode = _EditMode
        RefId = _RefId
    End Sub

    Public Sub NewEntry()
        ' The voucher number is prefilled from the same GetMaxID call on VchId that save uses for
        ' a new row, and the user may overwrite it.
        txtVchNo.Text = obj.GetMaxID("[VchId]", "[tblService]")
        dtpDate.Value = LoginDate.Date
        txtServiceTax.Text = "0"
        txtAmount.Text = "0"
        txtNarration.Text = ""
        txtVchNo.Focus()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode Then
                If CheckPermission("Service", 2) = False Then Exit Sub
            Else
                If CheckPermission("Service", 1) = False Then Exit Sub
            End If
            ' Checks run in order (permission, empty number, duplicate number), and each failure
            ' exits before anything is written.
            If txtVchNo.Text.Trim = "" Then
                MsgBox("You please enter Voucher No", MsgBoxStyle.Information)
                txtVchNo.Focus()
                Exit Sub
            End If
            ' Only the record being edited may already have this number.
            If clsdbConnect.Command(cn, "SELECT COUNT(*) FROM [tblService] WHERE [VchNo]=@p0 AND [VchId]<>@p1", txtVchNo.Text.Trim, If(EditMode, RefId, 0)).ExecuteScalar() > 0 Then
                MsgBox("Voucher No already Exist")
                Exit Sub
            End If
            ' For a new row the id is fetched again at save time rather than kept from NewEntry.
            If Not EditMode Then RefId = obj.GetMaxID("[VchId]", "[tblService]")
            ' The order must match @p0 to @p5 in both statements. VchId is last, so it feeds the
            ' INSERT column and the UPDATE WHERE clause alike.
            Dim Values() As Object = {txtVchNo.Text.Trim, dtpDate.Value.Date, Val(txtServiceTax.Text), Val(txtAmount.Text), txtNarration.Text, RefId}
            Dim Sql As String = "INSERT INTO [tblService] ([VchNo],[VchDate],[ServiceTax],[Amount],[Narration],[VchId]) VALUES (@p0,@p1,@p2,@p3,@p4,@p5)"
            If EditMode Then Sql = "UPDATE [tblService] SET [VchNo]=@p0,[VchDate]=@p1,[ServiceTax]=@p2,[Amount]=@p3,[Narration]=@p4 WHERE [VchId]=@p5"
            ' If no row is affected, such as an UPDATE whose VchId no longer exists, the form
            ' stays open and nothing is logged.
            If clsdbConnect.Command(cn, Sql, Values).ExecuteNonQuery() = 0 Then Exit Sub
            ' Edits close the form after logging, while new entries are logged and the form is
            ' reset for the next voucher.
            If EditMode Then
                obj.Log("EDIT", "Service VchNo : " & txtVchNo.Text & ",Date :" & dtpDate.Text & " Amount : " & txtAmount.Text)
                Me.Close()
            Else
                obj.Log("CREATE", "Service VchNo : " & txtVchNo.Text & ",Date :" & dtpDate.Text & " Amount : " & txtAmount.Text)
                NewEntry()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVchNo.KeyDown, dtpDate.KeyDown, txtServiceTax.KeyDown, txtAmount.KeyDown
        SetFocus(e)
    End Sub

    Private Sub frmService_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 reuses the save handler, so it goes through the same permission and duplicate checks
        ' as the button.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
