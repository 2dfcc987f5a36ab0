' Adds a new counter name to tblCounter or renames an existing one through a single text box. The
' caller picks the mode with LoadWindow before the form loads. On load, the box is filled with
' autocomplete entries from all existing counters and, in edit mode, with the current name. Saving
' checks permission and validates the name, then runs an UPDATE or INSERT through the shared obj
' connection.
Imports System.Data.SqlClient

Public Class frmCounter
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' Set only by LoadWindow. When True, save updates the row whose CounterID is RefId; when
    ''' False, save inserts a new row.
    ''' </summary>
    Dim EditMode As Boolean
    Dim RefId As Integer

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode Then
                ' Edit mode checks permission level 2 and add mode checks level 1, and either
                ' failure stops the save.
                If CheckPermission("Counter", 2) = False Then
                    Exit Sub
                End If
            Else
                If CheckPermission("Counter", 1) = False Then
                    Exit Sub
                End If

                ' The duplicate check runs only when adding, and it runs before the empty check.
                ' The name has its single quotes doubled so it can sit inside the SQL string
                ' literal.
                If obj.isExist("SELECT [Counter] FROM [tblCounter] WHERE [Counter] ='" & txtCounter.Text.Replace("'", "''") & "'") Then
                    MsgBox("Counter already Exist")
                    Exit Sub
                End If
            End If

            If txtCounter.Text = "" Then
                MsgBox("You please enter Counter", vbInformation)
                txtCounter.Focus()
                Exit Sub
            End If
            Dim Query As String
            If EditMode Then
                Query = "UPDATE [tblCounter] SET [Counter] ='" & txtCounter.Text.Replace("'", "''") & "' WHERE [CounterID]=" & RefId
            Else
                ' RefId is overwritten with the GetMaxID result, which becomes the new row's
                ' CounterID.
                RefId = obj.GetMaxID("[CounterID]", "[tblCounter]")
                Query = "INSERT INTO [tblCounter] ([CounterID],[Counter],[CostCenterId],[CostCenter],[Status],[Active]) VALUES(" & RefId & ",'" & txtCounter.Text.Replace("'", "''") & "',1,'MAIN',0,'True')"
            End If
            Dim Result As Boolean
            ' The form closes (edit) or clears for the next entry (add) only when ExecuteQuery
            ' returns a non-zero value.
            If obj.ExecuteQuery(Query) = 0 Then Result = True
            If Not Result Then
                If EditMode Then
                    Me.Close()
                Else
                    txtCounter.Text = ""
                    txtCounter.Focus()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmCounter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim ds As DataSet
            Dim dr As DataRow

            ds = obj.ExcuteSelectQuery("SELECT [Counter] FROM [tblCounter]", False)

            For Each dr In ds.Tables(0).Rows
                txtCounter.AutoCompleteCustomSource.Add(dr("Counter").ToString())
            Next

            If EditMode Then
                ' If several rows match, the last row's name ends up in the box; if none match,
                ' the box keeps its previous text.
                ds = obj.ExcuteSelectQuery("SELECT [Counter] FROM [tblCounter] WHERE [CounterID]=" & RefId, False)
                For Each dr In ds.Tables(0).Rows
                    txtCounter.Text = dr("Counter").ToString
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmCounter_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form over frmMain with fixed offsets, e.g. a main width of 1000 and a form
        ' width of 400 give Left = 500 - 200 - 7 = 293.
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 100
    End Sub

    Private Sub frmCounter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Must be called before the form loads, because the Load handler reads both values.
    ''' </summary>
    Public Sub LoadWindow(_EditMode As Boolean, Optional _RefId As Integer = 0)
        EditMode = _EditMode
        RefId = _RefId
    End Sub

    Private Sub txtCounter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCounter.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDescription_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetFocus(e)
    End Sub
 
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
