Imports System.IO

Public Class frmCompany
    Public Authenticate As Boolean
    Dim obj As New clsdbConnect("")
    Dim FySDate As DateTime
    Dim FyEDate As DateTime
    Dim objServ As New clsServerConnect
    ''' <summary>
    ''' Handles the active tab's action, chosen by tabMain.SelectedIndex: 1 creates a company, 0
    ''' updates the current company's profile, 3 restores a company from a backup file. Flag starts
    ''' False and is set whenever an ExecuteQuery call returns 0, which the code treats as a failed
    ''' statement. Each later step and the success message run only while Flag is still False. Any
    ''' exception resets the cursor and shows its message.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim Query As String
            Dim Flag As Boolean

            If Not mdlMain.CheckPermission("Company", 1) Then Return

            If Me.tabMain.SelectedIndex = 1 Then
                If txtCompanyCode.Text = "" Then MsgBox("Please Enter Company Code", MsgBoxStyle.Information) : Return
                ' Keystrokes are already filtered, but pasted text bypasses KeyPress, so the code
                ' is checked again here. The code becomes part of a database name and a folder
                ' path.
                If Not IsCompanyCodeFormat(txtCompanyCode.Text) Then MsgBox("Company Code may contain only letters and digits", MsgBoxStyle.Information) : Return
                If txtCompanyName.Text = "" Then MsgBox("Please Enter Company Name", MsgBoxStyle.Information) : Return
                Dim objServ As New clsdbConnect("TPVSETUP")
                Dim recCount As Integer
                Dim rec As String
                Dim NewDBName As String
                ' isDuplicate returns a count that If treats as a Boolean, so any nonzero count
                ' rejects the code.
                recCount = objServ.isDuplicate("SELECT COUNT(*) FROM [tblCompany] WHERE [CompanyCode]='" & txtCompanyCode.Text & "'")
                If recCount Then
                    rec = "Company Code already used try another one"
                    MsgBox(rec, MsgBoxStyle.Information)
                    txtCompanyCode.Text = ""
                    txtCompanyCode.Focus()
                    Return
                End If
                Me.Cursor = Cursors.WaitCursor
                ' For example, code ABC gives database TPVABC, data files TPVABC.mdf and
                ' TPVABC_log.ldf, and folder Resources\ABC.
                NewDBName = "TPV" + txtCompanyCode.Text
                Dim ReturnValue As Object
                ReturnValue = CreateNewDB(NewDBName)
                ' CreateNewDB returns an untyped value, True or False, so the comparison is made
                ' on an Object.
                If ReturnValue = False Then Me.Cursor = Cursors.Arrow : MsgBox("Database creation Problem", MsgBoxStyle.Information) : Return
                UpdateDB(False, NewDBName, False)
                If Not Flag Then
                    objServ = New clsdbConnect("TPVSETUP")
                    Query = "INSERT INTO [tblCompany]([CompanyCode],[CompanyName],[Lock],[Active],[ClientID]) VALUES('" & txtCompanyCode.Text & "','" & Replace(txtCompanyName.Text, "'", "''") & "','False','True','" & ClientID & "')"
                    If objServ.ExecuteQuery(Query) = 0 Then Flag = True
                    Try
                        ' If either picker's text fails to parse as dd-MMM-yyyy, the catch leaves
                        ' FySDate and FyEDate at their previous values. frmCompany_Load sets both
                        ' to Now.
                        FySDate = DateTime.ParseExact(dtpFyStartDate.Text, "dd-MMM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
                        FyEDate = DateTime.ParseExact(dtpFyEndDate.Text, "dd-MMM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
                        ' Moves the end date to 23:59:59 of the same day, so the whole last day
                        ' falls inside the financial year.
                        FyEDate = FyEDate.AddHours(23)
                        FyEDate = FyEDate.AddMinutes(59)
                        FyEDate = FyEDate.AddSeconds(59)
                    Catch ex As Exception

                    End Try

                    ' The new database gets exactly one master row, with CompanyId fixed at 1.
                    ' City, PinCode and FaxNo are stored empty and BatchCode as 'False'. The end
                    ' date keeps its time part because of the HH:mm:ss format.
                    Query = "INSERT INTO [tblCompanyMaster]([CompanyId],[CompanyCode],[CompanyName],[Address],[City],[State],[Country],[PinCode],[PhoneNo],[FaxNo],[FyStartDate],[FyEndDate],[TaxRegNo],[BatchCode],[ClientID]) VALUES (1,'" & txtCompanyCode.Text & "','" & Replace(txtCompanyName.Text, "'", "''") & "','" & Replace(txtAddress.Text, "'", "''") & "','','" & Replace(txtState.Text, "'", "''") & "','" & cboCountry.Text & "','','" & Replace(txtPhoneNo.Text, "'", "''") & "','','" & FySDate.ToString("dd-MMM-yyyy") & "','" & FyEDate.ToString("dd-MMM-yyyy HH:mm:ss") & "','" & Replace(txtTaxRegNo.Text, "'", "''") & "','False','" & ClientID & "')"
                    ' Opens a connection to the database that CreateNewDB just built, named by the
                    ' same TPV prefix and company code.
                    Dim [CObj] As New clsdbConnect("TPV" & txtCompanyCode.Text)
                    If Not Flag Then
                        If [CObj].ExecuteQuery(Query) = 0 Then Flag = True
                    End If
                    If Not Flag Then
                        ' **** Create Separate Folder for Each Company *****'
                        Try
                            ' The per-company folder sits under Resources next to the executable.
                            ' A failure to create it is swallowed and does not stop the success
                            ' message.
                            Dim path As String = Application.StartupPath & "\Resources\" & txtCompanyCode.Text
                            ' Determine whether the directory exists.
                            If Not IO.Directory.Exists(path) Then
                                ' Create the directory it does not exist.
                                IO.Directory.CreateDirectory(path)
                            End If
                        Catch ex As Exception

                        End Try
                        MsgBox("Successfuly Created", MsgBoxStyle.Information)
                        ' Clears only the creation fields and leaves the financial-year pickers as
                        ' they are, ready for another entry.
                        NewEntry()
                    End If
                End If
                Me.Cursor = Cursors.Arrow
            End If


            If Me.tabMain.SelectedIndex = 0 Then
                If Not mdlMain.CheckPermission("Company", 2) Then Return
                If txtCompanyCode1.Text = "" Then MsgBox("Please Enter Company Code", MsgBoxStyle.Information) : Return
                If txtCompanyName1.Text = "" Then MsgBox("Please Enter Company Name", MsgBoxStyle.Information) : Return

                ' Uses the picker's Value rather than parsing its text, then extends it to
                ' 23:59:59 as on creation.
                FyEDate = dtpFyEndDate1.Value.Date
                FyEDate = FyEDate.AddHours(23)
                FyEDate = FyEDate.AddMinutes(59)
                FyEDate = FyEDate.AddSeconds(59)
                Query = "UPDATE [" & DataBaseName & "].[dbo].[tblCompanyMaster] SET [CompanyName] ='" & Replace(txtCompanyName1.Text, "'", "''") & "',[Address] ='" & Replace(txtAddress1.Text, "'", "''") & "',[City] ='',[State] = '" & Replace(txtState1.Text, "'", "''") & "',[Country] ='" & cboCountry1.Text & "',[PinCode] ='',[PhoneNo] ='" & Replace(txtPhoneNo1.Text, "'", "''") & "' ,[FaxNo] = '',[FyStartDate] ='" & dtpFyStartDate1.Value.Date & "',[FyEndDate] ='" & FyEDate & "' ,[TaxRegNo] = '" & Replace(txtTaxRegNo1.Text, "'", "''") & "'"
                If objServ.ExecuteQuery(Query) = 0 Then Flag = True

                ' Keeps the company name in the TPVSETUP list in step with the profile, matched on
                ' the current company's code.
                Query = "UPDATE [TPVSETUP].[dbo].[tblCompany] SET [CompanyName] ='" & Replace(txtCompanyName1.Text, "'", "''") & "' WHERE [CompanyCode]='" & GCompanyCode & "'"
                If objServ.ExecuteQuery(Query) = 0 Then Flag = True

                ' The global company values used elsewhere in the program are refreshed only when
                ' neither update returned 0.
                If Not Flag Then
                    GCompanyName = txtCompanyName1.Text
                    GCompanyAddress = txtAddress1.Text
                    GCompanyState = txtState1.Text
                    GCompanyGSTIN = txtTaxRegNo1.Text
                    FyStartDate = dtpFyStartDate1.Value.Date
                    FyEndDate = FyEDate
                    GCountry = cboCountry1.Text
                    MsgBox("Successfuly Updated", MsgBoxStyle.Information)
                End If
            End If

            If Me.tabMain.SelectedIndex = 3 Then
                '----------  Retsore ------------'
                If txtCompanyCodeSave.Text = "" Then MsgBox("Please Enter Company Code", MsgBoxStyle.Information) : Return
                If Not IsCompanyCodeFormat(txtCompanyCodeSave.Text) Then MsgBox("Company Code may contain only letters and digits", MsgBoxStyle.Information) : Return
                If txtCompanyNameSave.Text = "" Then MsgBox("Please Enter Company Name", MsgBoxStyle.Information) : Return
                If txtBackupPath.Text = "" Then MsgBox("Please Choose Backup Path", MsgBoxStyle.Information) : Return
                Dim objServ As New clsdbConnect("TPVSETUP")
                Dim recCount As Integer
                Dim rec As String
                Dim NewDBName As String
                recCount = objServ.isDuplicate("SELECT COUNT(*) FROM [tblCompany] WHERE [CompanyCode]='" & txtCompanyCodeSave.Text & "'")
                If recCount Then
                    rec = "Company Code already used try another one"
                    MsgBox(rec, MsgBoxStyle.Information)
                    txtCompanyCodeSave.Text = ""
                    txtCompanyCodeSave.Focus()
                    Return
                End If
                ' A restored company gets the same TPV-prefixed database name as a newly created
                ' one.
                NewDBName = "TPV" + txtCompanyCodeSave.Text

                ' "/": the folder the copy below writes into, also under Mono (see mdlShutDown.AutoBackup).
                If System.IO.Directory.Exists("C:/TSDATA/Temp") = False Then System.IO.Directory.CreateDirectory("C:/TSDATA/Temp")
                ' The chosen backup is first copied to this fixed file, so the RESTORE statements
                ' below always read from one known path. Any earlier copy is deleted first.
                Dim TempFileDestination As String = "C:\TSDATA\Temp\BKUP.BAK"
                If System.IO.File.Exists(TempFileDestination) Then System.IO.File.Delete(TempFileDestination)
                System.IO.File.Copy(txtBackupPath.Text, TempFileDestination, True)

                Dim objServCon As New clsServerConnect
                ' RESTORE FILELISTONLY returns one row per file in the backup. Row 0 is taken as
                ' the data file and row 1 as the log file, so a backup with fewer than two rows
                ' throws and reaches the outer catch.
                Dim ldtbl As DataTable = objServCon.GetDataTable("RESTORE FILELISTONLY FROM DISK = '" & TempFileDestination & "'")
                Dim strMDFLogicalName As String = ldtbl.Rows(0)("LogicalName").ToString
                Dim strLDFLogicalName As String = ldtbl.Rows(1)("LogicalName").ToString
                ' MOVE places the files under C:\TSDATA\SQLData with the new database's name. This
                ' keeps a restore from clashing with the files of the database the backup was
                ' taken from.
                Query = "RESTORE DATABASE [" & NewDBName & "] FROM  DISK = N'" & TempFileDestination & "' WITH  FILE = 1, MOVE N'" & strMDFLogicalName & "' TO N'C:\TSDATA\SQLData\" & NewDBName & ".mdf', MOVE N'" & strLDFLogicalName & "' TO N'C:\TSDATA\SQLData\" & NewDBName & "_log.ldf',  NOUNLOAD,  STATS = 10"
                ' This uses the form-level obj connection, built with an empty name. A return of 0
                ' ends the handler before anything is written to TPVSETUP.
                If obj.ExecuteQuery(Query) = 0 Then
                    MsgBox("Restore failed")
                    Exit Sub
                End If
                ' Renames the logical file names to the new database name, matching what
                ' CreateNewDB produces. The results of these two statements are not checked.
                Query = "ALTER DATABASE [" & NewDBName & "] MODIFY FILE (NAME = " & strMDFLogicalName & ", NEWNAME = " & NewDBName & ")"
                objServCon.ExecuteQuery(Query)
                Query = "ALTER DATABASE [" & NewDBName & "] MODIFY FILE (NAME = " & strLDFLogicalName & ", NEWNAME = " & NewDBName & "_log)"
                objServCon.ExecuteQuery(Query)

                If Not Flag Then
                    objServ = New clsdbConnect("TPVSETUP")
                    Dim [CObj] As clsdbConnect
                    Query = "INSERT INTO [tblCompany]([CompanyCode],[CompanyName],[Lock],[Active],[ClientID]) VALUES('" & txtCompanyCodeSave.Text & "','" & Replace(txtCompanyNameSave.Text, "'", "''") & "','False','True','" & ClientID & "')"
                    If objServ.ExecuteQuery(Query) = 0 Then Flag = True
                    ' The restored master table still carries the source company's code and name.
                    ' Here they are overwritten, so the profile query in frmCompany_Load finds the
                    ' row under the new code.
                    Query = "UPDATE [tblCompanyMaster] SET [CompanyCode] ='" & txtCompanyCodeSave.Text & "',[CompanyName]='" & Replace(txtCompanyNameSave.Text, "'", "''") & "'"
                    [CObj] = New clsdbConnect("TPV" & txtCompanyCodeSave.Text)
                    If [CObj].ExecuteQuery(Query) = 0 Then Flag = True
                    If Not Flag Then
                        ' **** Create Separate Folder for Each Company *****'
                        Try
                            Dim path As String = Application.StartupPath & "\Resources\" & txtCompanyCodeSave.Text
                            ' Determine whether the directory exists.
                            If Not IO.Directory.Exists(path) Then
                                ' Create the directory it does not exist.
                                IO.Directory.CreateDirectory(path)
                            End If
                        Catch ex As Exception

                        End Try
                        MsgBox("Successfuly Created", MsgBoxStyle.Information)
                        txtCompanyCodeSave.Text = ""
                        txtCompanyNameSave.Text = ""
                        txtBackupPath.Text = ""
                    End If
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MessageBox.Show(ex.Message())
        End Try

    End Sub

    ''' <summary>
    ''' Builds a new company database from the template backup Resources\TPVTEMP.BAK. It restores
    ''' the template as TPVTEMP, points its file entries at the new names, and moves the physical
    ''' files while the database is offline. It then brings the database back online and renames its
    ''' logical files and the database itself to _DBName. It returns True on success and False when
    ''' a file move or any other step throws.
    ''' </summary>
    Public Function CreateNewDB(ByVal _DBName As String)
        Try
            Dim NewDBName As String = _DBName
            Dim DataBaseDestination_mdf As String = "C:\TSDATA\SQLData\TPVTEMP.mdf"
            Dim DataBaseDestination_ldf As String = "C:\TSDATA\SQLData\TPVTEMP_log.ldf"
            Dim SourcePath As String = Application.StartupPath & "\Resources"
            Dim objServ As New clsServerConnect
            Dim Query As String
            'Restore a tempDB
            Query = "RESTORE DATABASE [TPVTEMP] FROM DISK = '" & SourcePath & "\TPVTEMP.BAK' WITH RECOVERY, MOVE 'TPVTEMP' TO '" & DataBaseDestination_mdf & "', MOVE 'TPVTEMP_log' TO '" & DataBaseDestination_ldf & "', REPLACE"
            objServ.ExecuteQuery(Query)

            'Change the database name from tempDB to new database name
            Query = "ALTER DATABASE [TPVTEMP] MODIFY FILE (NAME = 'TPVTEMP', FILENAME = 'C:\TSDATA\SQLData\" & NewDBName & ".mdf')"
            objServ.ExecuteQuery(Query)

            Query = "ALTER DATABASE [TPVTEMP] MODIFY FILE (NAME = 'TPVTEMP_log', FILENAME = 'C:\TSDATA\SQLData\" & NewDBName & "_log.ldf')"
            objServ.ExecuteQuery(Query)

            ' Taking the database offline releases SQL Server's hold on the .mdf and .ldf files,
            ' so File.Move can rename them. ROLLBACK IMMEDIATE ends any open sessions first.
            Query = "ALTER DATABASE [TPVTEMP] SET OFFLINE WITH ROLLBACK IMMEDIATE"
            objServ.ExecuteQuery(Query)


            Try
                Dim sourceFile As String = "C:\TSDATA\SQLData\TPVTEMP.mdf"
                Dim destinationFile As String = "C:\TSDATA\SQLData\" & NewDBName & ".mdf"
                ' File.Move throws if the destination already exists, for example when TPVxxx.mdf
                ' is left over from an earlier company with the same code.
                File.Move(sourceFile, destinationFile)

                sourceFile = "C:\TSDATA\SQLData\TPVTEMP_log.ldf"
                destinationFile = "C:\TSDATA\SQLData\" & NewDBName & "_log.ldf"
                File.Move(sourceFile, destinationFile)
            Catch ex As Exception
                ' On a failed move, the template is brought back online and dropped, so nothing is
                ' left under TPVTEMP. False then makes the caller show its creation error.
                MsgBox(ex.Message)
                Query = "ALTER DATABASE [TPVTEMP] SET ONLINE"
                objServ.Execute(Query, False)
                Query = "DROP DATABASE [TPVTEMP]"
                objServ.Execute(Query, False)
                objServ.CloseConnection()
                Return False
            End Try

            ' Once online, SQL Server opens the files at the paths set by the two MODIFY FILE
            ' statements, which now match the moved files.
            Query = "ALTER DATABASE [TPVTEMP] SET ONLINE"
            objServ.ExecuteQuery(Query)

            Query = "ALTER DATABASE [TPVTEMP] MODIFY FILE (NAME = TPVTEMP, NEWNAME = " & NewDBName & ")"
            objServ.ExecuteQuery(Query)

            Query = "ALTER DATABASE [TPVTEMP] MODIFY FILE (NAME = TPVTEMP_log, NEWNAME = " & NewDBName & "_log)"
            objServ.ExecuteQuery(Query)

            ' Renames the database last, after its files and logical names already carry the new
            ' name.
            Query = "ALTER DATABASE [TPVTEMP] MODIFY NAME = " & NewDBName
            objServ.ExecuteQuery(Query)

            Query = "DROP DATABASE [TPVTEMP]"
            objServ.Execute(Query, False)

            ' Lets the form repaint before the connection is closed.
            Application.DoEvents()
            objServ.CloseConnection()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Accepts only characters for which Char.IsLetterOrDigit is true, which includes non-ASCII
    ''' letters and digits. An empty string returns True, so callers check for empty text first.
    ''' </summary>
    Private Function IsCompanyCodeFormat(ByVal code As String) As Boolean
        For Each c As Char In code
            If Not Char.IsLetterOrDigit(c) Then Return False
        Next
        Return True
    End Function
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub frmCompany_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        txtCompanyCode.Focus()
    End Sub
    Private Sub frmCompany_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F2 saves through the same handler as the Save button, acting on whichever tab is
        ' selected. Escape closes the form.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Ctrl+U puts back the lock tab that frmCompany_Load removes. This is the only way the
        ' form shows it.
        If e.KeyCode = Keys.U And e.Control Then
            Me.tabMain.TabPages.Add(Me.tabLock)
        End If
    End Sub
    Private Sub frmCompany_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboCountry.SelectedIndex = 0
        '---------Tab Profile-----------'
        Dim dSet As DataSet = obj.ExcuteSelectQuery("SELECT [CompanyCode],[CompanyName],[Address],[City],[State],[Country],[PinCode],[PhoneNo],[FaxNo],[FyStartDate],[FyEndDate],[TaxRegNo] FROM [tblCompanyMaster] WHERE [CompanyCode]='" & GCompanyCode & "'", False)
        For Each dRow As DataRow In dSet.Tables(0).Rows
            txtAddress1.Text = dRow("Address").ToString
            txtCompanyCode1.Text = dRow("CompanyCode").ToString
            txtCompanyName1.Text = dRow("CompanyName").ToString
            cboCountry1.Text = dRow("Country").ToString
            txtPhoneNo1.Text = dRow("PhoneNo").ToString
            txtState1.Text = dRow("State").ToString
            txtTaxRegNo1.Text = dRow("TaxRegNo").ToString
            ' The date column is converted to a string and then implicitly back to a date for the
            ' picker's Value.
            dtpFyStartDate1.Value = dRow("FyStartDate").ToString
            dtpFyEndDate1.Value = dRow("FyEndDate").ToString
        Next


        ' The lock tab is removed on every load. tabMain_SelectedIndexChanged therefore finds it
        ' by reference, not by index.
        Me.tabMain.TabPages.Remove(Me.tabLock)
        '------------------------------'
        Try
            ' Defaults the new-company year to 1 January through 31 December of the current year.
            ' The dd-MMM-yyyy text parsed here matches the format btnSave_Click parses back.
            dtpFyStartDate.Value = DateTime.ParseExact("01-Jan-" & Now.Year, "dd-MMM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
            dtpFyEndDate.Value = DateTime.ParseExact("31-Dec-" & Now.Year, "dd-MMM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
            ' Sets fallback values, kept by btnSave_Click if parsing the picker text fails.
            FySDate = Now
            FyEDate = Now
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmCompany_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Centres the form over frmMain, shifted left by 105 and up by 65. For example, frmMain
        ' width 1000 and form width 600 give Left = 500 - 300 - 105 = 95.
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 105
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 65
    End Sub

    Public Sub NewEntry()
        txtAddress.Text = ""
        txtCompanyCode.Text = ""
        txtCompanyName.Text = ""
        txtPhoneNo.Text = ""
        txtState.Text = ""
        txtTaxRegNo.Text = ""
        txtCompanyCode.Focus()
    End Sub

    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddress.KeyDown, txtCompanyCode.KeyDown, txtCompanyName.KeyDown, txtPhoneNo.KeyDown, txtTaxRegNo.KeyDown, txtCompanyCode1.KeyDown, txtCompanyName1.KeyDown, txtPhoneNo1.KeyDown, txtAddress1.KeyDown, txtTaxRegNo1.KeyDown
        mdlMain.SetFocus(e)
    End Sub

    Private Sub dtpFyEndDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFyEndDate.KeyDown
        mdlMain.SetFocus(e)
    End Sub
    Private Sub dtpFyEndDate1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFyEndDate1.KeyDown
        mdlMain.SetFocus(e)
    End Sub
    Private Sub dtpFyStartDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFyStartDate.KeyDown
        mdlMain.SetFocus(e)
    End Sub

    Private Sub dtpFyStartDate1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFyStartDate1.KeyDown
        mdlMain.SetFocus(e)
    End Sub


    Private Sub tabMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        If Me.tabMain.SelectedIndex = 1 Then
            txtCompanyCode.Focus()
        End If

        If Me.tabMain.SelectedIndex = 0 Then
            txtCompanyCode1.Focus()
        End If
        If Me.tabMain.SelectedIndex = 2 Then
            ' The deletion list is reloaded each time its tab is selected, so it reflects
            ' companies created or deleted since.
            Call LoadComapanyList()
        End If
        If Me.tabMain.SelectedTab Is Me.tabLock Then
            Call LoadCompanyListLock()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Using frmPwd As New frmPassword
            frmPwd.LoadWindow(Me, "admin")
            frmPwd.ShowDialog()
        End Using
        ' This form never assigns Authenticate itself. Its value once the password dialog closes
        ' decides whether deletion goes ahead.
        If Not Authenticate Then Exit Sub

        Dim Flag As Boolean
        Dim FlagDelete As Boolean
        Dim serverobj As New clsServerConnect
        For I As Integer = 0 To (lv.Items.Count - 1)
            If lv.Items(I).Checked Then
                ' SubItems(1) holds the company code, so this targets its TPV database.
                ' SINGLE_USER with ROLLBACK IMMEDIATE drops other connections so the DROP that
                ' follows can run.
                serverobj.ExecuteQuery("ALTER DATABASE [TPV" & lv.Items(I).SubItems(1).Text & "] SET SINGLE_USER WITH ROLLBACK IMMEDIATE")
                serverobj.ExecuteQuery("DROP DATABASE [TPV" & lv.Items(I).SubItems(1).Text & "]")
                Application.DoEvents()
                ' The item's Text holds CompanyID. Val turns it into a number for the unquoted
                ' WHERE clause. Only a 0 return from this DELETE marks a failure; the ALTER and
                ' DROP results are not checked.
                If serverobj.ExecuteQuery("DELETE FROM [TPVSETUP].[dbo].[tblCompany] WHERE [CompanyID]=" & Val(lv.Items(I).Text)) = 0 Then Flag = True
                FlagDelete = True
                'Delete the Folder that created for the Company'
                Try
                    Dim Path As String = Application.StartupPath & "\Resources\" & lv.Items(I).SubItems(1).Text
                    ' Removes the company's Resources folder with all its contents. Errors are
                    ' ignored, so deletion continues with the next checked item.
                    If IO.Directory.Exists(Path) = True Then My.Computer.FileSystem.DeleteDirectory(Path, FileIO.DeleteDirectoryOption.DeleteAllContents)
                Catch ex As Exception

                End Try
            End If
        Next
        ' The success message and list reload happen only if no DELETE returned 0. FlagDelete
        ' keeps the message from showing when nothing was checked.
        If Not Flag Then
            If FlagDelete = True Then MsgBox("Company Successfully Deleted", MsgBoxStyle.Information)
            Call LoadComapanyList()
        End If


    End Sub

    Public Sub LoadComapanyList()
        Try
            Dim objServ As New clsdbConnect("TPVSETUP")
            ' Lists the companies that can be deleted. It excludes DEMO and the company now open,
            ' and keeps only rows whose ClientID is this client's or one fixed shared value.
            Dim dSet As DataSet = objServ.ExcuteSelectQuery("SELECT [CompanyID],[CompanyCode],[CompanyName] FROM [tblCompany] WHERE [CompanyCode]<>'DEMO' AND [CompanyCode]<>'" & GCompanyCode & "' AND ([ClientID]='" & ClientID & "' OR [ClientID]='00000000000') ORDER BY [CompanyID]", False)
            Dim I As Integer
            lv.Items.Clear()
            For Each dRow As DataRow In dSet.Tables(0).Rows
                lv.Items.Add(dRow("CompanyID").ToString)
                lv.Items(I).SubItems.Add(dRow("CompanyCode").ToString)
                lv.Items(I).SubItems.Add("(" & dRow("CompanyCode").ToString & ") " & dRow("CompanyName").ToString)
                I += 1
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Public Sub LoadCompanyListLock()
        Try
            Dim objServ As New clsdbConnect("TPVSETUP")
            ' Unlike LoadComapanyList, this query has no ClientID filter, so the lock tab lists
            ' every company except DEMO and the current one.
            Dim dSet As DataSet = objServ.ExcuteSelectQuery("SELECT [CompanyID],[CompanyCode],[CompanyName],[Lock] FROM [tblCompany] WHERE [CompanyCode]<>'DEMO' AND [CompanyCode]<>'" & GCompanyCode & "'", False)
            Dim I As Integer
            lvLock.Items.Clear()
            For Each dRow As DataRow In dSet.Tables(0).Rows
                lvLock.Items.Add(dRow("CompanyID").ToString)
                lvLock.Items(I).SubItems.Add(dRow("CompanyCode").ToString)
                lvLock.Items(I).SubItems.Add("(" & dRow("CompanyCode").ToString & ") " & dRow("CompanyName").ToString)
                ' Lock is stored as the text 'True' or 'False' and converted implicitly to
                ' Boolean. A value that cannot convert throws and is reported by the catch.
                lvLock.Items(I).Checked = dRow("Lock").ToString
                I += 1
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub txtCompanyCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCompanyCode.KeyPress
        ' Lets through only letters, digits and Backspace, matching the check IsCompanyCodeFormat
        ' makes on save.
        If Char.IsLetterOrDigit(e.KeyChar) Or e.KeyChar = Convert.ToChar(Keys.Back) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub tabProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabProfile.Click

    End Sub

    Private Sub btnLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLock.Click
        Dim Flag As Boolean
        Dim FlagLock As Boolean
        Dim serverobj As New clsServerConnect

        ' Sets Lock to 'True' for each checked company. An unchecked item is left as stored, so
        ' this handler never clears a lock.
        For I As Integer = 0 To (lvLock.Items.Count - 1)
            If lvLock.Items(I).Checked Then
                If serverobj.ExecuteQuery("UPDATE [TPVSETUP].[dbo].[tblCompany] SET [Lock] = 'True' WHERE [CompanyID]=" & Val(lvLock.Items(I).Text)) = 0 Then Flag = True
                FlagLock = True
            End If
        Next
        If Not Flag Then
            If FlagLock = True Then MsgBox("Company Successfully Locked", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub txtCompanyCodeSave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCompanyCodeSave.KeyPress
        If Char.IsLetterOrDigit(e.KeyChar) Or e.KeyChar = Convert.ToChar(Keys.Back) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub btnBackupPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackupPath.Click
        Dim Dlg As New OpenFileDialog
        ' Sets the file dialog's filter for selecting the .bak file used by the restore on tab 3.
        Dlg.Filter = "Backup Files (*.bak*)|*.bak"

        If Dlg.ShowDialog() = DialogResult.OK Then
            txtBackupPath.Text = Dlg.FileName
        End If
    End Sub

End Class
