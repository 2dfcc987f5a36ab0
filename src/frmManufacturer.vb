Imports System.Data.SqlClient
Public Class frmManufacturer

    Dim obj As New clsdbConnect("")
    Dim EditMode, tp As Boolean, RefId As Integer
    Dim objWindow As Object = Nothing

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim err As Boolean
        Try
            If EditMode Then
                If CheckPermission("Manufacturer", 2) = False Then Exit Sub
            Else
                If CheckPermission("Manufacturer", 1) = False Then Exit Sub
            End If
            If txtMnf.Text = "" Then
                MsgBox("You please enter Manufacturer", MsgBoxStyle.Information)
                txtMnf.Focus()
                Exit Sub
            End If
            ' Only the record being edited may already have this name.
            If clsdbConnect.Command(cn, "SELECT COUNT(*) FROM [tblMnf] WHERE [Mnf]=@p0 AND [MnfID]<>@p1", txtMnf.Text, If(EditMode, RefId, 0)).ExecuteScalar() > 0 Then
                ' The name check runs before any write. When editing, the record's own id is left
                ' out of the count, so saving record 5 with its unchanged name finds 0 matches and
                ' goes on. When adding, the id passed is 0.
                MsgBox("Manufacturer already Exist")
                Exit Sub
            End If
            If EditMode Then
                ' If no row matched RefId, err is set, so the form stays open instead of closing.
                If clsdbConnect.Command(cn, "UPDATE [tblMnf] SET [Mnf]=@p0,[Description]=@p1 WHERE [MnfID]=@p2", txtMnf.Text, txtDescription.Text, RefId).ExecuteNonQuery() = 0 Then err = True
                ' Item rows keep the manufacturer name as text, so a rename is copied to them.
                clsdbConnect.Command(cn, "UPDATE [tblItemMaster] SET [Mnf]=@p0 WHERE [MnfID]=@p1", txtMnf.Text, RefId).ExecuteNonQuery()
            Else
                ' RefId now holds the new id. The insert below uses it, and so does the combo
                ' entry added for the calling form.
                RefId = obj.GetMaxID("[MnfID]", "[tblMnf]")
                If clsdbConnect.Command(cn, "INSERT INTO [tblMnf] ([MnfID],[Mnf],[Description],[Active]) VALUES (@p0,@p1,@p2,'True')", RefId, txtMnf.Text, txtDescription.Text).ExecuteNonQuery() = 0 Then err = True
            End If
            If Not err Then
                ' The order matters. A form opened from another window closes after either an add
                ' or an edit. Otherwise, an edit closes the form, and an add clears it for the
                ' next entry.
                If tp Then
                    ' Opened with F3 from frmItem: the new manufacturer joins its combo.
                    If objWindow.IsDisposed = False Then AddItemData(objWindow.cboMnf, RefId, txtMnf.Text)
                    Me.Close()
                ElseIf EditMode Then
                    Me.Close()
                Else
                    NewEntry()
                End If
            End If
        Catch ex As Exception
            ' Any failure is only shown here. Commands that already ran stay written.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmManufacturer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 goes through the same permission, validation and save path as the button.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmManufacturer_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            ' The boxes are cleared first. In edit mode they are then filled from the stored row.
            NewEntry()
            If EditMode Then
                Using dr As SqlDataReader = clsdbConnect.Command(cn, "SELECT [Mnf],[Description] FROM [tblMnf] WHERE [MnfID]=@p0", RefId).ExecuteReader()
                    ' If RefId matches no row, the boxes stay empty. A later save then finds no
                    ' row to update.
                    If dr.Read() Then
                        txtMnf.Text = dr("Mnf").ToString
                        txtDescription.Text = dr("Description").ToString
                    End If
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This runs both when the form loads and after each successful add. It leaves both boxes blank
    ''' and puts focus on the name.
    ''' </summary>
    Public Sub NewEntry()
        txtMnf.Text = ""
        txtDescription.Text = ""
        txtMnf.Focus()
    End Sub

    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMnf.KeyDown, txtDescription.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Call before the form is shown: Load reads EditMode and RefId. With tp set, objWindow is the
    ''' form whose cboMnf gets the new manufacturer.
    ''' </summary>
    Public Sub LoadWindow(Optional ByVal _EditMode As Boolean = False, Optional _RefId As Integer = 0, Optional _tp As Boolean = False, Optional _objWindow As Object = Nothing)
        EditMode = _EditMode
        tp = _tp
        RefId = _RefId
        objWindow = _objWindow
    End Sub
End Class
