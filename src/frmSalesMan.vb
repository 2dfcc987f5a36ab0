' Lets a user add or edit a salesman row in tblEmployeeMaster through a small form. A caller sets
' the mode with LoadWindow before the form loads. Load then fills the code suggestions and, in
' edit mode, copies the stored fields for RefId into the textboxes. Saving checks permission and
' code uniqueness, requires a code and a name, then builds an UPDATE or INSERT with fixed gender,
' designation and active values. After a save, edit mode closes the form while add mode clears the
' code and name for the next entry.
Imports System.Data.SqlClient
Public Class frmSalesMan
    ''' <summary>
    ''' Helper for every query the form runs except the edit-mode duplicate check, which goes
    ''' through clsdbConnect.Command on cn instead.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    Dim EditMode As Boolean
    Dim tp As Boolean
    ''' <summary>
    ''' EmpID of the row being edited; it stays 0 when LoadWindow gets no id, and the queries use it
    ''' only in edit mode.
    ''' </summary>
    Dim RefId As Integer
    Dim objItem As Object = Nothing
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim sSql As String
        Dim RowsAffected As Boolean ' for checking Is data incerted in database ?

        Try
            If EditMode Then
                If Not CheckPermission("SalesMan", UserPermission.AllowEdit) Then Exit Sub
                ' Excluding the row's own EmpID lets an edit keep its unchanged code while still
                ' rejecting a code already held by another employee.
                If clsdbConnect.Command(cn, "SELECT [EmpCode] FROM [tblEmployeeMaster] WHERE [EmpCode]=@p0 AND [EmpID]<>@p1", txtEmpCode.Text, RefId).ExecuteScalar() IsNot Nothing Then
                    MsgBox("Salesman Code already Exist")
                    Exit Sub
                End If
            Else
                If Not CheckPermission("SalesMan", UserPermission.AllowAdd) Then Exit Sub
                ' New records are checked for a duplicate code here, edited ones above. The textbox
                ' forces upper case, and quotes are doubled before the value goes into the SQL text.
                If obj.isExist("SELECT [EmpCode] FROM [tblEmployeeMaster] WHERE [EmpCode] ='" & Replace(txtEmpCode.Text, "'", "''") & "'") Then
                    MsgBox("Salesman Code already Exist")
                    Exit Sub
                End If
            End If
            ' The permission and duplicate checks run before these blank checks, so an empty code
            ' is first looked up among the existing codes.
            If txtEmpCode.Text = "" Then
                MsgBox("Please Enter Salesman Code", vbInformation)
                Exit Sub
            End If
            If txtEmpName.Text = "" Then
                MsgBox("Please Enter Salesman Name", vbInformation)
                Exit Sub
            End If
            If EditMode Then
                'Edit Mode. And userclicked edit button
                sSql = "UPDATE [tblEmployeeMaster]" &
                "SET [EmpCode] = '" & Replace(txtEmpCode.Text, "'", "''") & "'" &
                ",[EmpName] = '" & Replace(txtEmpName.Text, "'", "''") & "'" &
                ",[Gender]='MALE'" &
                ",[Designation] = 'SALES MAN'" &
                ",[Salary] =" & Val(txtSalary.Text) &
                ",[CommissionPer] = " & Val(txtCommissionPer.Text) &
                ",[Target] = " & Val(txtTarget.Text) &
                ",[Active] = 'True'" &
                "WHERE [EmpID] = " & RefId
            Else
                Dim MaxId As Integer
                ' The value GetMaxID returns is used directly as the new EmpID.
                MaxId = obj.GetMaxID("[EmpID]", "[tblEmployeeMaster]")
                sSql = "INSERT INTO [tblEmployeeMaster]([EmpID],[EmpCode],[EmpName],[Gender],[Designation],[Salary],[CommissionPer],[Target],[Active])" &
                "VALUES (" & MaxId & ",'" & Replace(txtEmpCode.Text, "'", "''") & "','" & Replace(txtEmpName.Text, "'", "''") & "','MALE','SALES MAN'," & Val(txtSalary.Text) & "," & Val(txtCommissionPer.Text) & "," & Val(txtTarget.Text) & ",'True')"
            End If

            'excute your query & get result
            If (obj.ExecuteQuery(sSql)) = 0 Then
                RowsAffected = True
            End If
            If RowsAffected Then
                Exit Sub ' get out from function
            End If
            If EditMode Then
                Me.Close()
            Else
                NewEntry()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Only the code and name are cleared; salary, commission and target keep their last values for
    ''' the next entry.
    ''' </summary>
    Sub NewEntry()
        txtEmpCode.Text = ""
        txtEmpName.Text = ""
        txtEmpCode.Focus()
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmEmployee_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F2 goes through the same path as clicking Save, including its permission and validation
        ' checks.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmEmployee_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim ds As DataSet
        Dim row As Object
        FillItemData(txtEmpCode, "SELECT [EmpCode] FROM [tblEmployeeMaster]", True)
        ' NewEntry clears the code and name first; in edit mode the loop below then fills them
        ' from the stored row.
        NewEntry()

        If EditMode Then
            ' If no row has this EmpID, the loop does nothing and the textboxes keep the values
            ' they already had.
            ds = obj.ExcuteSelectQuery("SELECT [EmpCode],[EmpName],[Salary],[CommissionPer],[Target] FROM [tblEmployeeMaster] WHERE [EmpId]=" & RefId, False)
            For Each row In ds.Tables(0).Rows
                txtEmpCode.Text = row("EmpCode").ToString
                txtEmpName.Text = row("EmpName").ToString
                txtSalary.Text = row("Salary").ToString
                txtCommissionPer.Text = row("CommissionPer").ToString
                txtTarget.Text = row("Target").ToString
            Next
        End If
        If Theme = eTheme.Blue_theme Then Me.BackColor = Color.FromArgb(38, 122, 105)
    End Sub

    Private Sub frmEmployee_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Centers the form on frmMain with small offsets, e.g. a main width of 1000 and a form
        ' width of 400 give Left = 500 - 200 - 7 = 293.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub txtEmpName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEmpName.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtEmpCode_GotFocus(sender As Object, e As EventArgs) Handles txtEmpName.GotFocus
        ' Fills an empty name box with the code when it gains focus, so moving on from the code
        ' gives the name a starting value.
        If txtEmpName.Text = "" Then txtEmpName.Text = txtEmpCode.Text
    End Sub

    Private Sub txtEmpCode_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEmpCode.KeyDown
        SetFocus(e)
    End Sub

    Private Sub cboGender_KeyDown(sender As Object, e As KeyEventArgs)
        SetFocus(e)
    End Sub

    Private Sub txtDescription_KeyDown(sender As Object, e As KeyEventArgs)
        SetFocus(e)
    End Sub

    Private Sub txtDesignation_KeyDown(sender As Object, e As KeyEventArgs)
        SetFocus(e)
    End Sub

    Private Sub txtEmailId_KeyDown(sender As Object, e As KeyEventArgs)
        SetFocus(e)
    End Sub

    Private Sub txtPhoneNo_KeyDown(sender As Object, e As KeyEventArgs)
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Must be called before the form loads, since Load reads EditMode and RefId to decide whether
    ''' to fetch a row.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0, Optional ByVal _tp As Boolean = False, Optional ByVal _objItem As Object = Nothing)
        EditMode = _EditMode
        tp = _tp
        RefId = _RefId
        objItem = _objItem
    End Sub

    Private Sub txtSalary_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSalary.KeyDown, txtTarget.KeyDown, txtCommissionPer.KeyDown
        SetFocus(e)
    End Sub
End Class
