Imports System.Data.SqlClient
Public Class frmArea

    ''' <summary>
    ''' obj is used here only for GetMaxID when inserting.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' EditMode, tp and RefId come from LoadWindow. After an insert, RefId holds the new row's ID
    ''' for AddItemData.
    ''' </summary>
    Dim EditMode, tp As Boolean, RefId As Integer
    ''' <summary>
    ''' objWindow is a plain Object, so cboArea and IsDisposed are reached late-bound.
    ''' </summary>
    Dim objWindow As Object = Nothing

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim err As Boolean
        Try
            If EditMode Then
                ' Editing needs permission level 2 and a new entry needs level 1.
                If CheckPermission("Area", 2) = False Then Exit Sub
            Else
                If CheckPermission("Area", 1) = False Then Exit Sub
            End If
            ' Only an empty name is rejected; a name of spaces passes.
            If txtArea.Text = "" Then
                MsgBox("You please enter Area", MsgBoxStyle.Information)
                txtArea.Focus()
                Exit Sub
            End If
            ' Only the record being edited may already have this name.
            If clsdbConnect.Command(cn, "SELECT COUNT(*) FROM [tblArea] WHERE [Area]=@p0 AND [AreaID]<>@p1", txtArea.Text, If(EditMode, RefId, 0)).ExecuteScalar() > 0 Then
                ' Example: renaming area 5 to its own name excludes ID 5 and passes. A new "North"
                ' when ID 3 is already "North" counts 1 and stops here.
                MsgBox("Area already Exist")
                Exit Sub
            End If
            If EditMode Then
                ' If no row is updated, err keeps the form open with its entries, but the ledger
                ' rename below still runs.
                If clsdbConnect.Command(cn, "UPDATE [tblArea] SET [Area]=@p0,[Description]=@p1 WHERE [AreaID]=@p2", txtArea.Text, txtDescription.Text, RefId).ExecuteNonQuery() = 0 Then err = True
                ' Ledger rows keep the area name as text, so a rename is copied to them.
                clsdbConnect.Command(cn, "UPDATE [tblLedger] SET [Area]=@p0 WHERE [AreaID]=@p1", txtArea.Text, RefId).ExecuteNonQuery()
            Else
                ' RefId is replaced with the value from GetMaxID before the insert.
                RefId = obj.GetMaxID("[AreaID]", "[tblArea]")
                If clsdbConnect.Command(cn, "INSERT INTO [tblArea] ([AreaID],[Area],[Description],[Active]) VALUES (@p0,@p1,@p2,'True')", RefId, txtArea.Text, txtDescription.Text).ExecuteNonQuery() = 0 Then err = True
            End If
            ' When err is set there is no message, and the form simply stays as it is.
            If Not err Then
                If tp Then
                    ' Opened with F3 from frmParty: the new area joins its combo.
                    If objWindow.IsDisposed = False Then AddItemData(objWindow.cboArea, RefId, txtArea.Text)
                    Me.Close()
                ElseIf EditMode Then
                    Me.Close()
                Else
                    ' A plain new entry clears the fields for the next area. The next save is
                    ' still an insert because EditMode stays False.
                    NewEntry()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmArea_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmArea_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            ' Fields are cleared first. In edit mode, a missing row leaves them blank.
            NewEntry()
            If EditMode Then
                Using dr As SqlDataReader = clsdbConnect.Command(cn, "SELECT [Area],[Description] FROM [tblArea] WHERE [AreaID]=@p0", RefId).ExecuteReader()
                    If dr.Read() Then
                        txtArea.Text = dr("Area").ToString
                        txtDescription.Text = dr("Description").ToString
                    End If
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub NewEntry()
        txtArea.Text = ""
        txtDescription.Text = ""
        txtArea.Focus()
    End Sub

    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtArea.KeyDown, txtDescription.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Call before the form is shown: Load reads EditMode and RefId. With tp set, objWindow is the
    ''' form whose cboArea gets the new area.
    ''' </summary>
    Public Sub LoadWindow(Optional ByVal _EditMode As Boolean = False, Optional _RefId As Integer = 0, Optional _tp As Boolean = False, Optional _objWindow As Object = Nothing)
        EditMode = _EditMode
        tp = _tp
        RefId = _RefId
        objWindow = _objWindow
    End Sub
End Class
