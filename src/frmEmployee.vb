''' <summary>
''' Adds and edits rows of tblEmployeeMaster through a Windows form, and can also add a matching
''' tblLedger account for the employee. A caller first calls LoadWindow to choose add or edit mode
''' and the record ID, then shows the form; the Load handler reads those fields to clear or fill the
''' boxes. btnSave_Click, also reached by F2, checks permission, code uniqueness and required
''' fields, then sends one INSERT or UPDATE through obj, and optionally the ledger INSERT. After the
''' save the form either closes (edit) or is cleared by NewEntry (add), depending on the employee
''' statement's return value.
''' </summary>
Public Class frmEmployee

    ''' <summary>
    ''' Data helper used by every query in the form except the edit-mode duplicate check, which goes
    ''' through clsdbConnect.Command on cn.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' Set only by LoadWindow; True means the form edits the row whose EmpID is RefId, False means
    ''' it adds a new row.
    ''' </summary>
    Dim EditMode As Boolean
    Dim tp As Boolean ' For Temporary Purpose
    ''' <summary>
    ''' EmpID of the row being edited; it stays 0 in add mode and is read only when EditMode is
    ''' True.
    ''' </summary>
    Dim RefId As Integer
    Dim objItem As Object = Nothing
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim SQLStr As String
        Dim _Result As Boolean
        Try
            If EditMode = True Then
                If Not CheckPermission("Employee", e_Operation.Edit) Then Exit Sub
                ' Edit mode uses parameters @p0 and @p1 and excludes the row's own EmpID, so
                ' keeping a record's unchanged code passes; any other row holding the same code
                ' returns a value and stops the save.
                If clsdbConnect.Command(cn, "SELECT [EmpCode] FROM [tblEmployeeMaster] WHERE [EmpCode]=@p0 AND [EmpID]<>@p1", txtEmpCode.Text, RefId).ExecuteScalar() IsNot Nothing Then
                    MsgBox("Employee Code already Exist")
                    Exit Sub
                End If
            Else
                If Not CheckPermission("Employee", e_Operation.Save) Then Exit Sub
                ' Add mode: refuse a code already in tblEmployeeMaster. txtEmpCode forces
                ' upper case, so the stored and compared codes are always upper case.
                If obj.isExist("SELECT [EmpCode] FROM [tblEmployeeMaster] WHERE [EmpCode] ='" & SqlText(txtEmpCode.Text) & "'") = True Then
                    MsgBox("Employee Code already Exist")
                    Exit Sub
                End If
            End If
            ' The required-field checks come after the duplicate lookup, so an empty code is
            ' looked up first and only then stopped here.
            If txtEmpCode.Text = "" Then
                MsgBox("Please Enter Employee Code", MsgBoxStyle.Information)
                Exit Sub
            End If
            If txtEmpName.Text = "" Then
                MsgBox("Please Enter Employee Name", MsgBoxStyle.Information)
                Exit Sub
            End If
            If EditMode = True Then
                ' Every field is rewritten from the boxes and Active is set back to True. Numbers
                ' go through Val, which reads only leading digits: "1,500" gives 1, and "abc" or
                ' an empty box gives 0.
                SQLStr = "UPDATE [tblEmployeeMaster]" & _
                             "SET [EmpCode] = '" & SqlText(txtEmpCode.Text) & "'" & _
                             ",[EmpName] = '" & SqlText(txtEmpName.Text) & "'" & _
                             ",[Gender]='" & SqlText(cboGender.Text) & "'" & _
                             ",[Address]='" & SqlText(txtAddress.Text) & "'" & _
                             ",[Designation] = '" & SqlText(cboDesignation.Text) & "'" & _
                             ",[MobileNo]='" & SqlText(txtMobileNo.Text) & "'" & _
                             ",[Salary] =" & Val(txtSalary.Text) & _
                             ",[CommissionPer] = " & Val(txtCommissionPer.Text) & _
                             ",[Target] = " & Val(txtTarget.Text) & _
                             ",[Active] = 'True'" & _
                             "WHERE [EmpID] = " & RefId
            Else
                ' RId comes from obj.GetMaxID over EmpID and becomes the new row's key, since the
                ' INSERT supplies EmpID itself.
                Dim RId As Integer = obj.GetMaxID("[EmpID]", "[tblEmployeeMaster]")
                SQLStr = "INSERT INTO [tblEmployeeMaster]" & _
                            "([EmpID]" & _
                            ",[EmpCode]" & _
                            ",[EmpName]" & _
                            ",[Gender]" & _
                            ",[Address]" & _
                            ",[Designation]" & _
                            ",[MobileNo]" & _
                            ",[Salary]" & _
                            ",[CommissionPer]" & _
                            ",[Target]" & _
                            ",[Active])" & _
                     "VALUES (" & _
                               RId & _
                              ",'" & SqlText(txtEmpCode.Text) & "'" & _
                              ",'" & SqlText(txtEmpName.Text) & "'" & _
                              ",'" & SqlText(cboGender.Text) & "'" & _
                              ",'" & SqlText(txtAddress.Text) & "'" & _
                              ",'" & SqlText(cboDesignation.Text) & "'" & _
                              ",'" & SqlText(txtMobileNo.Text) & "'" & _
                              "," & Val(txtSalary.Text) & _
                              "," & Val(txtCommissionPer.Text) & _
                              "," & Val(txtTarget.Text) & _
                              ",'True')"
            End If
            ' A return of 0 sets _Result, which the check at the end reads as keeping the form
            ' open unchanged; any other return lets the form close or reset. The ledger step below
            ' runs either way.
            If obj.ExecuteQuery(SQLStr) = 0 Then
                _Result = True
            End If
            ' The ledger name is EMP_ plus the employee code, and the existence check uses that
            ' same name, so at most one ledger is added per code; in edit mode a changed code gets
            ' a new ledger under the new name.
            If chkCreateLedger.Checked Then
                If Not obj.isExist("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='EMP_" & SqlText(txtEmpCode.Text) & "'") Then
                    ' The ledger row takes fixed group, type, area and price-list values, EMP_
                    ' plus the employee name as alias, and the company state from GCompanyState;
                    ' its key comes from GetMaxID as RId does above.
                    Dim LedgerId As Integer = obj.GetMaxID("LedgerId", "tblLedger")
                    SQLStr = "INSERT INTO [tblLedger]  " & _
                                    "([LedgerId]" & _
                                    ",[LedgerName]" & _
                                    ",[AliasName]" & _
                                    ",[AccountGroupID]" & _
                                    ",[AccountGroup]" & _
                                    ",[Type]" & _
                                    ",[OpBalance]" & _
                                    ",[CreditLimit]" & _
                                    ",[CreditDays]" & _
                                    ",[Address]" & _
                                    ",[PhoneNo]" & _
                                    ",[MobileNo]" & _
                                    ",[EmailId]" & _
                                    ",[TaxRegNo]" & _
                                    ",[AreaID]" & _
                                    ",[Area]" & _
                                    ",[Description]" & _
                                    ",[Country]" & _
                                    ",[State]" & _
                                    ",[PriceListID]" & _
                                    ",[PriceList]" & _
                                    ",[CS]" & _
                                    ",[Active])" & _
                             " VALUES" & _
                             " (" & LedgerId & _
                                      ",'" & "EMP_" & SqlText(txtEmpCode.Text) & "'" & _
                                      ",'" & "EMP_" & SqlText(txtEmpName.Text) & "'" & _
                                      "," & 20 & _
                                      ",'" & "EMPLOYEE" & "'" & _
                                      ",'" & "Dr" & "'" & _
                                      "," & 0 & _
                                      "," & 0 & _
                                      "," & 0 & _
                                      ",'" & "" & "'" & _
                                      ",'" & "" & "'" & _
                                      ",'" & "" & "'" & _
                                      ",'" & "" & "'" & _
                                      ",'" & "" & "'" & _
                                      "," & 1 & _
                                      ",'" & "<NONE>" & "'" & _
                                      ",'" & "" & "'" & _
                                      ",'" & "India" & "'" & _
                                      ",'" & GCompanyState & "'" & _
                                      "," & 0 & _
                                      ",'" & "<NONE>" & "'" & _
                                      ",'" & "False" & "'" & _
                                      ",'" & "True" & "')"
                    ' This is a second, separate ExecuteQuery call, so an exception here reaches
                    ' the Catch after the employee statement's call has already returned.
                    obj.ExecuteQuery(SQLStr)
                End If
            End If
            ' Edit mode closes after the save; add mode clears the boxes through NewEntry for the
            ' next employee.
            If _Result = False Then
                If EditMode = True Then
                    Me.Close()
                Else
                    NewEntry()
                End If
            End If
        Catch ex As Exception
            ' Any exception, from the checks or from either statement, only shows its message and
            ' leaves the form as it is.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Both combos must hold at least one item, or setting SelectedIndex to 0 throws. Load calls
    ''' this before filling edit data, and an add that passes the final check calls it again.
    ''' </summary>
    Public Sub NewEntry()
        txtEmpCode.Text = ""
        txtEmpName.Text = ""
        txtAddress.Text = ""
        txtMobileNo.Text = ""
        cboGender.SelectedIndex = 0
        cboDesignation.SelectedIndex = 0
        txtSalary.Text = ""
        txtCommissionPer.Text = ""
        txtTarget.Text = ""
        txtEmpCode.Focus()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs each time the form becomes active, so focus returns to the code box even after
    ''' switching windows.
    ''' </summary>
    Private Sub frmEmployee_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        txtEmpCode.Focus()
    End Sub

    ''' <summary>
    ''' Form-level keys arrive here only while the form's KeyPreview is on; F2 runs the same save
    ''' path as the button and Escape closes without saving.
    ''' </summary>
    Private Sub frmEmployee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' LoadWindow must already have run, since this reads EditMode and RefId. NewEntry clears
    ''' first, so edit data then overwrites the defaults.
    ''' </summary>
    Private Sub frmEmployee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillItemData(txtEmpCode, "SELECT [EmpCode] FROM [tblEmployeeMaster]", True)
        NewEntry()
        If EditMode = True Then
            Dim ds As DataSet
            ' RefId is joined into the SQL as a number; with no matching row the loop does nothing
            ' and the boxes stay blank.
            ds = obj.ExcuteSelectQuery("SELECT [EmpCode],[EmpName],[Salary],[CommissionPer],[Target],[Gender],[Address],[MobileNo],[Designation] FROM [tblEmployeeMaster] WHERE [EmpId]=" & RefId, False)
            For Each row In ds.Tables(0).Rows
                txtEmpCode.Text = row.Item("EmpCode").ToString
                txtEmpName.Text = row.Item("EmpName").ToString
                txtAddress.Text = row.Item("Address").ToString
                txtMobileNo.Text = row.Item("MobileNo").ToString
                cboGender.Text = row.Item("Gender").ToString
                cboDesignation.Text = row.Item("Designation").ToString
                txtSalary.Text = row.Item("Salary").ToString
                txtCommissionPer.Text = row.Item("CommissionPer").ToString
                txtTarget.Text = row.Item("Target").ToString
            Next
        End If
    End Sub

    ''' <summary>
    ''' Centres the form on frmMain, shifted left and up by fixed offsets. Example: a 1000 by 700
    ''' frmMain and a 400 by 300 form give Left = 500 - 200 - 7 = 293 and Top = 350 - 150 - 42 =
    ''' 158.
    ''' </summary>
    Private Sub frmEmployee_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42
    End Sub

    Private Sub txtEmpName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmpName.KeyDown
        SetFocus(e)

    End Sub

    ''' <summary>
    ''' Despite its name this handles txtEmpName gaining focus: an empty name is pre-filled with the
    ''' code, giving a default that can then be edited.
    ''' </summary>
    Private Sub txtEmpCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmpName.GotFocus
        If txtEmpName.Text = "" Then txtEmpName.Text = txtEmpCode.Text
    End Sub

    ''' <summary>
    ''' One handler for the code, gender, designation and mobile boxes, each passing the key event
    ''' to SetFocus.
    ''' </summary>
    Private Sub txtEmpCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboDesignation.KeyDown, txtEmpCode.KeyDown, txtMobileNo.KeyDown, cboGender.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Call before showing the form; it only stores its arguments, and the Load handler and save
    ''' read the mode and record ID from them.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0, Optional ByVal _tp As Boolean = False, Optional ByVal _objItem As Object = Nothing)
        EditMode = _EditMode
        tp = _tp
        RefId = _RefId
        objItem = _objItem
    End Sub

    Private Sub txtSalary_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalary.KeyDown, txtCommissionPer.KeyDown, txtTarget.KeyDown
        SetFocus(e)
    End Sub

    ' Doubles single quotes so a text value can stand inside a SQL string literal
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function
End Class
