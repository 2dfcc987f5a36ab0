Imports System.IO
Imports System.Data.SqlClient
Imports System.Globalization
Public Class frmEOY
    ''' <summary>
    ''' Centers this form against frmMain's outer size, shifted left by 10 and up by 42. For
    ''' example, frmMain at 1000x700 and this form at 400x300 give Left = 500-200-10 = 290 and Top =
    ''' 350-150-42 = 158. Because it runs on Resize, the form re-centers whenever its own size
    ''' changes.
    ''' </summary>
    Private Sub frmEOY_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 10
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    ''' <summary>
    ''' F2 starts the same Apply routine as btnApply, and Escape closes the form.
    ''' </summary>
    Private Sub frmEOY_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then Apply(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    ''' <summary>
    ''' Runs the whole year end in a fixed order. It checks the guards and the new code, creates the
    ''' new database from a template, migrates master data and balances, and can copy post-split
    ''' transactions. It then registers the company in TPVSETUP and copies the resource folder. Each
    ''' stage runs only after the one before it has returned.
    ''' </summary>
    Private Sub Apply(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim Cancel As Boolean = False
        ' CreateNewDB moves the database files with File.Move on this machine's C:\TSDATA paths,
        ' so the work has to run where those files are.
        If ServerModel.ToUpper <> "SERVER" Then
            MsgBox("This operation is exclusively permissible in the Server.", MsgBoxStyle.Exclamation)
        ElseIf GCompanyCode.ToUpper() = "DEMO" Then
            MsgBox("Year End is prohibited in the Demo Company.", MsgBoxStyle.Exclamation)
        Else
            Me.Cursor = Cursors.WaitCursor
            Try
                Dim dbTPVSetup As New clsdbConnect("TPVSETUP")
                Dim NewDB, SrcDB As String
                ' Single quotes are doubled so the code stays one SQL string literal. An existing
                ' code stops the run before any database is created.
                If dbTPVSetup.isDuplicate("SELECT COUNT(*) FROM [tblCompany] WHERE [CompanyCode]='" & txtNewCompanyCode.Text.Replace("'", "''") & "'") = True Then
                    Me.Cursor = Cursors.Arrow
                    MsgBox("Company Code already used try another one", MsgBoxStyle.Information)
                    Exit Sub
                End If
                ' Database names are "TPV" plus the company code. For example, current ABC_2024
                ' and new ABC_2025 give source TPVABC_2024 and target TPVABC_2025.
                SrcDB = "TPV" & GCompanyCode
                NewDB = "TPV" & txtNewCompanyCode.Text
                ' CreateNewDB catches its own errors and reports them only by returning False, so
                ' nothing has been migrated when this branch exits.
                If CreateNewDB(NewDB) = False Then
                    Me.Cursor = Cursors.Arrow
                    MsgBox("Database creation Problem", MsgBoxStyle.Information)
                    Exit Sub
                End If
                Call UpdateDB(False, NewDB, False)
                ' MigrateData writes opening balances up to the day before the split date.
                ' SplitData then adds the transactions dated on or after it, so together they
                ' cover the whole period without overlap.
                Call MigrateData(SrcDB, NewDB)
                If chkSplitData.Checked = True Then Call SplitData(SrcDB, NewDB)
                If Cancel = False Then
                    dbTPVSetup = New clsdbConnect("TPVSETUP")
                    ' The company is registered only after migration returns. Concatenating False
                    ' and True produces the strings 'False' and 'True', which SQL Server converts
                    ' to bit values 0 and 1 for Lock and Active.
                    Dim SqlStr As String = "INSERT INTO [tblCompany]([CompanyCode],[CompanyName],[Lock],[Active],[ClientID]) VALUES('" & txtNewCompanyCode.Text.Replace("'", "''") & "','" & txtCompanyName.Text.Replace("'", "''") & "','" & False & "','" & True & "','" & ClientID & "')"
                    ' If the insert affects zero rows, Cancel suppresses the completion message
                    ' below.
                    If dbTPVSetup.ExecuteQuery(SqlStr) = 0 Then Cancel = True
                End If

                ' The resource copy has its own Try that swallows errors, so a failed copy does
                ' not affect the outcome. The copy runs only when the old company has a folder and
                ' the new one does not, so an existing target folder is left untouched.
                Try
                    Dim TargetPath As String = Application.StartupPath & "\Resources\" & txtNewCompanyCode.Text
                    Dim SourcePath As String = Application.StartupPath & "\Resources\" & GCompanyCode
                    If (Directory.Exists(SourcePath)) Then
                        If (Directory.Exists(TargetPath) = False) Then
                            My.Computer.FileSystem.CopyDirectory(SourcePath, TargetPath)
                        End If
                    End If
                Catch ex As Exception
                End Try
                If Cancel = False Then
                    Me.Cursor = Cursors.Arrow
                    MsgBox("End of year completed")
                End If
            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Builds the new database by restoring the TPVTEMP.BAK template and renaming it. The steps
    ''' are: restore, record the new file paths, take it offline, move the files on disk, bring it
    ''' online, then rename the logical files and the database. Any exception returns False.
    ''' </summary>
    Public Function CreateNewDB(ByVal DestDB As String) As Boolean
        Try
            ' The name comes from txtNewCompanyCode; for example, ABC_2025 gives TPVABC_2025.
            ' NewDBName is escaped for use inside brackets and NewDBFile for use inside quoted
            ' literals. The raw NewDB is used for the File.Move paths.
            Dim NewDB As String = "TPV" & txtNewCompanyCode.Text
            Dim NewDBName As String = EscapeIdentifier(NewDB)
            Dim NewDBFile As String = NewDB.Replace("'", "''")
            Dim OldDataFile As String = "C:\TSDATA\SQLData\TPVTEMP.mdf"
            Dim OldLogFile As String = "C:\TSDATA\SQLData\TPVTEMP_log.ldf"
            Dim FilePath As String = Application.StartupPath & "\Resources"
            Dim clsdb As New clsServerConnect
            ' REPLACE overwrites any existing TPVTEMP database, so every run starts from the
            ' backup. MOVE puts the files at the fixed TPVTEMP paths that File.Move expects below.
            Dim SqlStr As String = "RESTORE DATABASE [TPVTEMP] FROM DISK = '" & FilePath & "\TPVTEMP.BAK' WITH RECOVERY, MOVE 'TPVTEMP' TO '" & OldDataFile & "', MOVE 'TPVTEMP_log' TO '" & OldLogFile & "', REPLACE"
            clsdb.ExecuteQuery(SqlStr)
            ' MODIFY FILE with FILENAME only records the new path in the catalog. The path takes
            ' effect the next time the database comes online, which is why the files are moved
            ' while it is offline.
            SqlStr = "ALTER DATABASE [TPVTEMP] MODIFY FILE (NAME = 'TPVTEMP', FILENAME = 'C:\TSDATA\SQLData\" & NewDBFile & ".mdf')"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "ALTER DATABASE [TPVTEMP] MODIFY FILE (NAME = 'TPVTEMP_log', FILENAME = 'C:\TSDATA\SQLData\" & NewDBFile & "_log.ldf')"
            clsdb.ExecuteQuery(SqlStr)
            ' ROLLBACK IMMEDIATE ends other sessions' open transactions in TPVTEMP so that going
            ' offline does not wait on them.
            SqlStr = "ALTER DATABASE [TPVTEMP] SET OFFLINE WITH ROLLBACK IMMEDIATE"
            clsdb.ExecuteQuery(SqlStr)
            OldDataFile = "C:\TSDATA\SQLData\TPVTEMP.mdf"
            Dim NewDataFile As String = "C:\TSDATA\SQLData\" & NewDB & ".mdf"
            ' File.Move throws if the target file already exists. Leftover files for the same TPV
            ' name therefore make this method return False.
            File.Move(OldDataFile, NewDataFile)
            OldLogFile = "C:\TSDATA\SQLData\TPVTEMP_log.ldf"
            Dim NewLogFile As String = "C:\TSDATA\SQLData\" & NewDB & "_log.ldf"
            File.Move(OldLogFile, NewLogFile)
            ' Coming online opens the files at the paths recorded above, which now exist because
            ' of the two moves.
            SqlStr = "ALTER DATABASE [TPVTEMP] SET ONLINE"
            clsdb.ExecuteQuery(SqlStr)
            ' Logical file names are renamed first and the database is renamed last, so every
            ' earlier statement can still address it as [TPVTEMP].
            SqlStr = "ALTER DATABASE [TPVTEMP] MODIFY FILE (NAME = TPVTEMP, NEWNAME = [" & NewDBName & "])"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "ALTER DATABASE [TPVTEMP] MODIFY FILE (NAME = TPVTEMP_log, NEWNAME = [" & NewDBName & "_log])"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "ALTER DATABASE [TPVTEMP] MODIFY NAME = [" & NewDBName & "]"
            clsdb.ExecuteQuery(SqlStr)
            Application.DoEvents()
            clsdb.CloseConnection()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills the new database. Master tables are copied whole. Source stock history and ledger
    ''' postings up to a cut-off date become single opening rows dated at the new start. Finally the
    ''' company master is copied and stamped with the new company. pbar advances once per table
    ''' group, and pb2 counts rows inside the long loops.
    ''' </summary>
    Public Function MigrateData(ByVal SourceDB As String, ByVal DestDB As String) As Boolean
        Try
            ' Doubling any ] keeps each name a single identifier inside the [ ] the queries put
            ' around it.
            SourceDB = EscapeIdentifier(SourceDB)
            DestDB = EscapeIdentifier(DestDB)
            pbar.Value = 0
            pbar.Maximum = 33
            pbar.Visible = True
            btnApply.Enabled = False
            btnClose.Enabled = False
            Dim clsdb As New clsServerConnect
            Dim SqlStr As String
            ' By default, balances are summed up to the current FyEndDate and dated at the
            ' picker's new start date.
            Dim SDate As Date = dtpFyStartDate.Value.Date
            Dim EDate As Date = FyEndDate
            ' With a split, the cut-off moves to one second before the split day. For example,
            ' split date 01-Jan-2025 gives EDate 31-Dec-2024 23:59:59 and SDate 01-Jan-2025.
            If chkSplitData.Checked = True Then
                EDate = dtpSplitDate.Value.Date
                EDate = EDate.AddDays(-1)
                EDate = EDate.AddHours(23)
                EDate = EDate.AddMinutes(59)
                EDate = EDate.AddSeconds(59)
                SDate = dtpSplitDate.Value.Date
            End If
            'UserGroup
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblUserGroup]"
            ' Each master table is emptied before being refilled, so template rows cannot sit
            ' beside copied ones. INSERT ... SELECT * matches columns by position, so both
            ' databases need the same column order.
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblUserGroup] SELECT * FROM [" & SourceDB & "].[dbo].[tblUserGroup] ORDER BY [UserGroupId]"
            clsdb.ExecuteQuery(SqlStr)
            pbar.Value += 1
            'User
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblUser]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblUser] SELECT * FROM  [" & SourceDB & "].[dbo].[tblUser] ORDER BY [UserId]"
            clsdb.ExecuteQuery(SqlStr)
            pbar.Value += 1
            'tblAccountGroup
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblAccountGroup]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblAccountGroup] SELECT * FROM [" & SourceDB & "].[dbo].[tblAccountGroup]"
            clsdb.ExecuteQuery(SqlStr)
            pbar.Value += 1
            'Categories
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblCategories]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblCategories] SELECT * FROM [" & SourceDB & "].[dbo].[tblCategories]"
            clsdb.ExecuteQuery(SqlStr)
            pbar.Value += 1
            'ItemMaster
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblItemMaster]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblItemMaster] SELECT *  FROM [" & SourceDB & "].[dbo].[tblItemMaster]"
            clsdb.ExecuteQuery(SqlStr)
            ' All of this runs on the UI thread, so DoEvents is what lets the form and progress
            ' bars repaint between long statements.
            Application.DoEvents()
            pbar.Value += 1
            'tblPriceList
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblPriceList]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblPriceList] SELECT *  FROM [" & SourceDB & "].[dbo].[tblPriceList]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblPriceListDetail]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblPriceListDetail] SELECT *  FROM [" & SourceDB & "].[dbo].[tblPriceListDetail]"
            clsdb.ExecuteQuery(SqlStr)
            pbar.Value += 1
            Application.DoEvents()
            'Batch Stock
            Dim dbConnect As New clsdbConnect("")
            ' BarCode chooses between balances kept per batch (this branch) and balances kept per
            ' item (the Else branch).
            If BarCode = True Then
                SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblBatch]"
                clsdb.ExecuteQuery(SqlStr)
                SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblBatch] SELECT *  FROM [" & SourceDB & "].[dbo].[tblBatch]"
                clsdb.ExecuteQuery(SqlStr)
                If chkStockBalance.Checked = True Then
                    ' These two updates change the source database. Stock history rows without a
                    ' BatchCode take their batch fields from tblBatch rows with the same ItemID.
                    ' Missing PValue is filled as net quantity times PRate; for example, QtyIN 10,
                    ' QtyOut 4 and PRate 5 give 30.
                    SqlStr = "UPDATE SH SET SH.[BatchId]=BC.[BatchId],SH.[BatchType]=BC.[BatchType],SH.[BatchCode]=BC.[BatchCode] FROM [" & SourceDB & "].[dbo].[tblStockHistory] SH INNER JOIN [" & SourceDB & "].[dbo].[tblBatch] BC ON SH.[ItemID]=BC.[ItemID] WHERE SH.[BatchCode] IS NULL"
                    clsdb.ExecuteQuery(SqlStr)
                    SqlStr = "UPDATE [" & SourceDB & "].[dbo].[tblStockHistory] SET [PValue]=([QtyIN]-[QtyOut])*([PRate]) WHERE [PValue] IS NULL"
                    clsdb.ExecuteQuery(SqlStr)
                    Application.DoEvents()
                    Try
                        Dim FldSize As String = ""
                        Dim FldSerial As String = ""
                        ' These optional column names are added to both the SELECT and the GROUP
                        ' BY. The insert below uses FldSerial and FldSize again as column names,
                        ' paired with FldSerialNo and Fld1 as values.
                        If GSize = True Then FldSize = ",[Size]"
                        If GSerialNo = True Then FldSerial = ",[SerialNo]"
                        ' Groups by cost center, item, batch and MRP. For example, rows QtyIN 10
                        ' and QtyOut 4 at PRate 5 give Balance 6, PRate 5 and Value 30. Value uses
                        ' the plain average PRate, so rates 4 and 6 average to 5 whatever the
                        ' quantities.
                        SqlStr = "SELECT [CostCenterId],[ItemID],[BatchId],[BatchType],[BatchCode],[MRP]" & FldSerial & FldSize & ",SUM([QtyIN]-[QtyOut]) AS Balance,SUM([FreeQtyIN]-[FreeQtyOut]) AS FreeBalance,AVG(PRate) AS [PRate],AVG(SRate) AS [SRate],AVG(CRate) AS [CRate],(AVG(PRate)*SUM([QtyIN]-[QtyOut])) AS Value  FROM [" & SourceDB & "].[dbo].[tblStockHistory] WHERE [VchDate]<='" & EDate & "' GROUP BY [CostCenterId],[ItemID],[BatchId],[BatchType],[BatchCode],[MRP]" & FldSerial & FldSize
                        Dim ds As DataSet = dbConnect.ExcuteSelectQuery(SqlStr, False)
                        Application.DoEvents()
                        pb2.Visible = True
                        pb2.Value = 0
                        pb2.Maximum = ds.Tables(0).Rows.Count
                        ' MaxID starts from what GetMaxID returns for the source StockHisId and
                        ' rises by one after each insert, so the opening rows get consecutive ids.
                        Dim MaxID As Integer = dbConnect.GetMaxID("[StockHisId]", "[" & SourceDB & "].[dbo].[tblStockHistory]")
                        For Each row As DataRow In ds.Tables(0).Rows
                            ' A group is skipped only when both sums are null. A null sum on one
                            ' side counts as 0.
                            If IsDBNull(row("Balance")) = False Or IsDBNull(row("FreeBalance")) = False Then
                                Dim StockBalance As Double = 0
                                If IsDBNull(row("Balance")) = False Then StockBalance = Val(row("Balance"))
                                Dim FreeBalance As Double = 0
                                If IsDBNull(row("FreeBalance")) = False Then FreeBalance = Val(row("FreeBalance"))
                                Dim IsValid As Boolean = True
                                ' When chkAvoidNegativeBatch is checked, a group whose combined
                                ' quantity is zero or below is not carried forward and goes to the
                                ' cleanup branch instead. When it is unchecked, IsValid stays
                                ' True, so zero totals are inserted too.
                                If chkAvoidNegativeBatch.Checked = True Then
                                    If StockBalance + FreeBalance <= 0 Then IsValid = False
                                End If
                                If IsValid = True Then
                                    Dim Fld1 As String = ""
                                    If GSize = True Then Fld1 = " ,'" & row("Size").ToString() & "' "
                                    Dim StockFld As String = "[QtyIN]"
                                    ' The sign picks the column and Math.Abs stores the size. For
                                    ' example, Balance -3 with FreeBalance 2 writes QtyOut 3 and
                                    ' FreeQtyIN 2.
                                    If StockBalance < 0 Then StockFld = "[QtyOut]"
                                    Dim FreeFld As String = "[FreeQtyIN]"
                                    If FreeBalance < 0 Then FreeFld = "[FreeQtyOut]"
                                    Dim FldSerialNo As String = ""
                                    If GSerialNo = True Then FldSerialNo = " ,'" & row("SerialNo").ToString() & "' "
                                    ' Each opening row is typed Opening and dated SDate. RefId and
                                    ' ItemID both hold the item id, VchTypeID is 0, ExpDate is
                                    ' empty, and PValue takes the group's Value.
                                    SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblStockHistory]  ([StockHisId],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode]" & FldSerial & "," & StockFld & "," & FreeFld & ",[PRate],[SRate],[CRate],[MRP],[ExpDate]" & FldSize & ",[CostCenterId],[VchTypeID],[PValue]) VALUES(" & CStr(MaxID) & ",'Opening','Opening','" & SDate & "'," & row("ItemID") & "," & row("ItemID") & "," & row("BatchId") & ",'" & row("BatchType").ToString() & "','" & row("BatchCode").ToString() & "'" & FldSerialNo & "," & Math.Abs(StockBalance) & "," & Math.Abs(FreeBalance) & "," & Val(row("PRate")) & "," & Val(row("SRate")) & "," & Val(row("CRate")) & "," & Val(row("MRP")) & ",''" & Fld1 & "," & Val(row("CostCenterId")) & ",0," & Val(row("Value")) & ")"
                                    clsdb.ExecuteQuery(SqlStr)
                                    MaxID = MaxID + 1
                                    Application.DoEvents()
                                Else
                                    ' Cleanup for batches not carried forward. The batch is
                                    ' removed from the new database unless its type is WS, and an
                                    ' MNF batch also removes its item from the new tblItemMaster.
                                    If row("BatchType") <> "WS" Then
                                        SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblBatch] WHERE [BatchCode]='" & row("BatchCode").ToString() & "'"
                                        clsdb.ExecuteQuery(SqlStr)
                                    End If
                                    If row("BatchType") = "MNF" Then
                                        SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblItemMaster] WHERE [ItemID]=" & row("ItemID").ToString()
                                        clsdb.ExecuteQuery(SqlStr)
                                    End If
                                End If
                            End If
                            pb2.Value += 1
                        Next
                        Application.DoEvents()
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                    ' This is the same batch backfill as above, now run in the new database. It
                    ' reads the new tblBatch, which the cleanup above may have pruned.
                    SqlStr = "UPDATE SH SET SH.[BatchId]=BC.[BatchId],SH.[BatchType]=BC.[BatchType],SH.[BatchCode]=BC.[BatchCode] FROM [" & DestDB & "].[dbo].[tblStockHistory] SH INNER JOIN [" & DestDB & "].[dbo].[tblBatch] BC ON SH.[ItemID]=BC.[ItemID] WHERE SH.[BatchCode] IS NULL"
                    clsdb.ExecuteQuery(SqlStr)
                End If
            Else
                ' On the item-level path, tblBatch is not copied and there is no batch backfill.
                ' Only the PValue fill touches the source.
                If chkStockBalance.Checked = True Then
                    SqlStr = "UPDATE [" & SourceDB & "].[dbo].[tblStockHistory] SET [PValue]=([QtyIN]-[QtyOut])*([PRate]) WHERE [PValue] IS NULL"
                    clsdb.ExecuteQuery(SqlStr)
                    Application.DoEvents()
                    Dim MaxID As Integer = dbConnect.GetMaxID("[StockHisId]", "[" & SourceDB & "].[dbo].[tblStockHistory]")
                    Try
                        Dim FldSerial As String = ""
                        If GSerialNo = True Then FldSerial = ",[SerialNo]"
                        ' Groups only by cost center and item, plus SerialNo when enabled. MRP is
                        ' averaged instead of grouped.
                        SqlStr = "SELECT [CostCenterId],[ItemID]" & FldSerial & ",SUM([QtyIN]-[QtyOut]) AS Balance,SUM([FreeQtyIN]-[FreeQtyOut]) AS FreeBalance,AVG(PRate) AS [PRate],AVG(CRate) AS [CRate],AVG(SRate) AS [SRate],AVG(MRP) AS [MRP],(AVG(PRate)*SUM([QtyIN]-[QtyOut])) AS Value  FROM [" & SourceDB & "].[dbo].[tblStockHistory] WHERE [VchDate]<='" & EDate & "' GROUP BY [CostCenterId],[ItemID]" & FldSerial
                        Dim ds As DataSet = dbConnect.ExcuteSelectQuery(SqlStr, False)
                        Application.DoEvents()
                        pb2.Visible = True
                        pb2.Value = 0
                        pb2.Maximum = ds.Tables(0).Rows.Count
                        For Each row As DataRow In ds.Tables(0).Rows
                            If IsDBNull(row("Balance")) = False Or IsDBNull(row("FreeBalance")) = False Then
                                Dim StockBalance As Double = 0
                                If IsDBNull(row("Balance")) = False Then StockBalance = Val(row("Balance"))
                                Dim FreeBalance As Double = 0
                                If IsDBNull(row("FreeBalance")) = False Then FreeBalance = Val(row("FreeBalance"))
                                Dim StockFld As String = "[QtyIN]"
                                If StockBalance < 0 Then StockFld = "[QtyOut]"
                                Dim FreeFld As String = "[FreeQtyIN]"
                                If FreeBalance < 0 Then FreeFld = "[FreeQtyOut]"
                                Dim FldSerialNo As String = ""
                                If GSerialNo = True Then FldSerialNo = " ,'" & row("SerialNo").ToString() & "' "
                                ' Unlike the batch path, negative totals are carried forward and
                                ' only an exact zero total is skipped. For example, Balance 5 with
                                ' FreeBalance -5 sums to 0, so no row is written. Size is always
                                ' written as '<NA>'.
                                If StockBalance + FreeBalance <> 0 Then
                                    SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblStockHistory]([StockHisId],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID]" & FldSerial & "," & StockFld & "," & FreeFld & ",[PRate],[SRate],[CRate],[MRP],[ExpDate],[Size],[CostCenterId],[VchTypeID],[PValue]) VALUES(" & CStr(MaxID) & ",'Opening','Opening','" & SDate & "'," & row("ItemID") & "," & row("ItemID") & FldSerialNo & "," & Math.Abs(StockBalance) & "," & Math.Abs(FreeBalance) & "," & Val(row("PRate")) & "," & Val(row("SRate")) & "," & Val(row("CRate")) & "," & Val(row("MRP")) & ",'','<NA>'," & Val(row("CostCenterId")) & ",0," & Val(row("Value")) & ")"
                                    clsdb.ExecuteQuery(SqlStr)
                                    MaxID = MaxID + 1
                                    Application.DoEvents()
                                End If
                            End If
                            pb2.Value += 1
                        Next
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try

                End If
            End If

            pb2.Visible = False

            'EmployeeMaster
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblEmployeeMaster]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblEmployeeMaster] SELECT * FROM [" & SourceDB & "].[dbo].[tblEmployeeMaster]"
            clsdb.ExecuteQuery(SqlStr)
            pbar.Value += 1
            'tblLedger
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblLedger]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblLedger] SELECT * FROM [" & SourceDB & "].[dbo].[tblLedger] ORDER BY [LedgerID]"
            clsdb.ExecuteQuery(SqlStr)
            pbar.Value += 1

            ' Ledger rows were already copied above; this block adds their opening postings to
            ' tblAccounts.
            If chkLedgerBalance.Checked = True Then
                SqlStr = "SELECT [LedgerID],[Type],[AccountGroupID] FROM [" & SourceDB & "].[dbo].[tblLedger] ORDER BY [LedgerID]"
                Dim ds As DataSet = dbConnect.ExcuteSelectQuery(SqlStr, False)
                Application.DoEvents()
                pb2.Visible = True
                pb2.Value = 0
                pb2.Maximum = ds.Tables(0).Rows.Count
                ' AccountID values start from GetMaxID and rise by one after each of the paired
                ' inserts.
                Dim MaxID As Integer = dbConnect.GetMaxID("[AccountID]", "[tblAccounts]")
                For Each row As DataRow In ds.Tables(0).Rows
                    ' The Try covers one ledger at a time. A failure shows its message and moves
                    ' on to the next ledger without advancing pb2.
                    Try
                        ' Only ledgers with a non-null Type get opening postings.
                        If IsDBNull(row("Type")) = False Then
                            ' The balance per cost center is SUM(AmountD) - SUM(AmountC) over rows
                            ' where this ledger is DrLID, up to EDate. For example, debits 400 and
                            ' credits 150 give 250.
                            SqlStr = "SELECT [CostCenterId],SUM([AmountD])- SUM([AmountC]) AS Balance" & " FROM [" & SourceDB & "].[dbo].[tblAccounts] WHERE [DrLID]=" & row("LedgerID").ToString() & " AND [TrDate]<='" & EDate & "' GROUP BY [CostCenterId]"
                            Dim dst As DataSet = dbConnect.ExcuteSelectQuery(SqlStr, False)
                            For Each rw As DataRow In dst.Tables(0).Rows
                                If IsDBNull(rw("Balance")) = False Then
                                    If Val(rw("Balance")) <> 0 Then
                                        ' Each non-zero balance becomes a pair of rows. For ledger
                                        ' 7 with balance 250, row n has DrLID 7, CrLID 1 and
                                        ' AmountD 250. Row n+1 has DrLID 1, CrLID 7 and AmountC
                                        ' 250. A negative balance keeps its sign in both rows, and
                                        ' VchId holds the ledger id in both.
                                        Dim FldLedID As Integer = row("LedgerID")
                                        Dim FldDrCr As Integer = 0
                                        Dim FldSet As Integer = 1
                                        ' The Set column is 1 only on the debit row of ledger 3.
                                        ' The credit row always writes 0 there.
                                        If FldLedID = 3 Then
                                            FldDrCr = 1
                                        End If
                                        SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[AmountD],[VchId],[Set],[SalesManID],[Narration],[CostCenterId],[VchTypeId],[RefId]) VALUES(" & CStr(MaxID) & ",'','OpeningBalance','OpeningBalance','" & SDate & "'," & FldLedID & ",'Dr'," & FldSet & ",'Opening Balance'," & Val(rw("Balance")) & "," & FldLedID & "," & FldDrCr & ",1,''," & Val(rw("CostCenterId")) & ",0,0)"
                                        clsdb.ExecuteQuery(SqlStr)
                                        Application.DoEvents()
                                        MaxID = MaxID + 1
                                        SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[AmountC],[VchId],[Set],[SalesManID],[Narration],[CostCenterId],[VchTypeId],[RefId]) VALUES(" & CStr(MaxID) & ",'','OpeningBalance','OpeningBalance','" & SDate & "'," & FldSet & ",'Cr'," & FldLedID & ",'Opening Balance'," & Val(rw("Balance")) & "," & FldLedID & ",0,1,''," & Val(rw("CostCenterId")) & ",0,0)"
                                        clsdb.ExecuteQuery(SqlStr)
                                        MaxID = MaxID + 1
                                        Application.DoEvents()
                                        ' OpBalance keeps the balance's sign for account group 10
                                        ' and negates it for every other group. For example, 250
                                        ' becomes -250. The update runs once per cost-center row
                                        ' returned.
                                        If Val(row("AccountGroupID")) = 10 Then
                                            SqlStr = "UPDATE [" & DestDB & "].[dbo].[tblLedger] SET [OpBalance] =" & Val(rw("Balance")) & " WHERE [LedgerID] = " & FldLedID
                                        Else
                                            SqlStr = "UPDATE [" & DestDB & "].[dbo].[tblLedger] SET [OpBalance] =" & -Val(rw("Balance")) & " WHERE [LedgerID] = " & FldLedID
                                        End If
                                        clsdb.ExecuteQuery(SqlStr)
                                    End If
                                End If
                            Next
                        End If
                        Application.DoEvents()
                        pb2.Value += 1
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                Next
                pb2.Visible = False
            End If
            'tblMnf
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblMnf]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblMnf] SELECT * FROM [" & SourceDB & "].[dbo].[tblMnf]"
            clsdb.ExecuteQuery(SqlStr)
            pbar.Value += 1
            'tblCostCenter
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblCostCenter]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblCostCenter] SELECT * FROM [" & SourceDB & "].[dbo].[tblCostCenter]"
            clsdb.ExecuteQuery(SqlStr)
            pbar.Value += 1
            'tblArea
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblArea]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblArea] SELECT * FROM [" & SourceDB & "].[dbo].[tblArea]"
            clsdb.ExecuteQuery(SqlStr)
            pbar.Value += 1
            'Size
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblSize]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblSize] SELECT * FROM [" & SourceDB & "].[dbo].[tblSize]"
            clsdb.ExecuteQuery(SqlStr)
            pbar.Value += 1
            'tblVchType
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblVchType]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblVchType] SELECT * FROM [" & SourceDB & "].[dbo].[tblVchType]"
            clsdb.ExecuteQuery(SqlStr)
            pbar.Value += 1
            'tblunit
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblUnit]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblUnit] SELECT * FROM [" & SourceDB & "].[dbo].[tblUnit]"
            clsdb.ExecuteQuery(SqlStr)
            pbar.Value += 1
            'tblSettings
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblSettings]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblSettings] SELECT * FROM [" & SourceDB & "].[dbo].[tblSettings]"
            clsdb.ExecuteQuery(SqlStr)
            pbar.Value += 1
            'UserPermission
            SqlStr = "DELETE FROM [" & DestDB & "].[dbo].[tblUserPermissions]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblUserPermissions] SELECT * FROM [" & SourceDB & "].[dbo].[tblUserPermissions]"
            clsdb.ExecuteQuery(SqlStr)
            pbar.Value += 1
            'CompanyMaster
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblCompanyMaster] SELECT * FROM [" & SourceDB & "].[dbo].[tblCompanyMaster]"
            clsdb.ExecuteQuery(SqlStr)
            SqlStr = "UPDATE [" & DestDB & "].[dbo].[tblCompanyMaster] SET [CompanyCode] ='" & txtNewCompanyCode.Text.Replace("'", "''") & "',[FyStartDate]='" & SDate & "',[FyEndDate]='" & dtpFyEndDate.Value & "',[EOFCompanyCode]='" & txtCompanyCode.Text.Replace("'", "''") & "',[EOFCompany]='" & True & "'"
            clsdb.ExecuteQuery(SqlStr)
            pbar.Value += 1
            Application.DoEvents()
            pbar.Visible = False
        Catch ex As Exception
            pbar.Visible = False
            pb2.Visible = False
            btnApply.Enabled = True
            btnClose.Enabled = True
            Throw
        End Try
        btnApply.Enabled = True
        btnClose.Enabled = True
    End Function
    ''' <summary>
    ''' Copies transactions dated on or after the split date into the new database. For each voucher
    ''' kind, the headers are copied in one statement, then the details with one INSERT per header
    ''' id. Stock history and accounts are copied in bulk.
    ''' </summary>
    Public Function SplitData(ByVal SourceDB As String, ByVal DestDB As String) As Boolean
        Try
            Dim clsdbConnect As New clsdbConnect("")
            Dim SDate As Date = dtpSplitDate.Value
            DestDB = EscapeIdentifier(DestDB)
            btnApply.Enabled = False
            btnClose.Enabled = False
            Dim SqlStr As String = ""
            'Sales
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblSales] SELECT * FROM [tblSales] WHERE [InvDate]>='" & SDate & "' ORDER BY [tblSales].[InvId]"
            clsdbConnect.ExecuteQuery(SqlStr)
            ' The header ids are re-read with the same WHERE, so the details follow exactly the
            ' headers just copied. For example, invoices 41 and 42 on or after the split date lead
            ' to two detail inserts.
            SqlStr = "SELECT [InvId] FROM [tblSales] WHERE [InvDate]>='" & SDate & "' ORDER BY [tblSales].[InvId]"
            Dim tblDetail As DataTable = clsdbConnect.GetDataTable(SqlStr, False)
            For Each DReader As DataRow In tblDetail.Rows
                SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblSalesDetails] SELECT * FROM  [tblSalesDetails]  WHERE [tblSalesDetails].[InvId]=" & DReader("InvID").ToString()
                clsdbConnect.ExecuteQuery(SqlStr)
            Next
            'Purchase
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblPurchase] SELECT * FROM [tblPurchase] WHERE [VchDate]>='" & SDate & "' ORDER BY [tblPurchase].[VchId]"
            clsdbConnect.ExecuteQuery(SqlStr)
            SqlStr = "SELECT [VchID] FROM [tblPurchase] WHERE [VchDate]>='" & SDate & "' ORDER BY [tblPurchase].[VchId]"
            tblDetail = clsdbConnect.GetDataTable(SqlStr, False)
            For Each DReader As DataRow In tblDetail.Rows
                SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblPurchaseDetails] SELECT * FROM [tblPurchaseDetails] WHERE  [tblPurchaseDetails].[VchID]=" & DReader("VchID").ToString()
                clsdbConnect.ExecuteQuery(SqlStr)
            Next
            'tblStockJournal
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblStockJournal]" & " SELECT *  FROM [tblStockJournal] " & "WHERE [VchDate]>='" & SDate & "' ORDER BY [tblStockJournal].[VchId]"
            clsdbConnect.ExecuteQuery(SqlStr)
            SqlStr = "SELECT [VchID]  FROM [tblStockJournal] WHERE [VchDate]>='" & SDate & "' ORDER BY [tblStockJournal].[VchId]"
            tblDetail = clsdbConnect.GetDataTable(SqlStr, False)
            For Each DReader As DataRow In tblDetail.Rows
                SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblStockJournalDetails] SELECT *  FROM [tblStockJournalDetails] WHERE [tblStockJournalDetails].[VchId]=" & DReader("VchID").ToString()
                clsdbConnect.ExecuteQuery(SqlStr)
            Next
            'tblStockHistory
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblStockHistory]" & " SELECT *  FROM [tblStockHistory] " & "WHERE [VchDate]>='" & SDate & "' ORDER BY [StockHisId]"
            clsdbConnect.ExecuteQuery(SqlStr)

            'tblAccVoucher
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblAccountsVoucher]" & " SELECT *  FROM [tblAccountsVoucher] " & "WHERE [VchDate]>='" & SDate & "' ORDER BY [VchId]"
            clsdbConnect.ExecuteQuery(SqlStr)
            SqlStr = "SELECT [VchID]  FROM [tblAccountsVoucher] WHERE [VchDate]>='" & SDate & "' ORDER BY [VchId]"
            tblDetail = clsdbConnect.GetDataTable(SqlStr, False)
            For Each DReader As DataRow In tblDetail.Rows
                SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblAccountsVoucherDetails] SELECT *  FROM [tblAccountsVoucherDetails] WHERE [tblAccountsVoucherDetails].[VchId]=" & DReader("VchID").ToString()
                clsdbConnect.ExecuteQuery(SqlStr)
            Next
            'tblJournal
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblJournal]" & " SELECT *  FROM [tblJournal] " & "WHERE [VchDate]>='" & SDate & "' ORDER BY [VchId]"
            clsdbConnect.ExecuteQuery(SqlStr)
            SqlStr = "SELECT [VchID]  FROM [tblJournal] WHERE [VchDate]>='" & SDate & "' ORDER BY [VchId]"
            tblDetail = clsdbConnect.GetDataTable(SqlStr, False)
            For Each DReader As DataRow In tblDetail.Rows
                SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblJournalDetails] SELECT *  FROM [tblJournalDetails] WHERE [tblJournalDetails].[VchId]=" & DReader("VchID").ToString()
                clsdbConnect.ExecuteQuery(SqlStr)
            Next
            'tblAccounts
            SqlStr = "INSERT INTO [" & DestDB & "].[dbo].[tblAccounts]" & " SELECT *  FROM [tblAccounts] " & "WHERE [TrDate]>='" & SDate & "' ORDER BY [AccountID]"
            clsdbConnect.ExecuteQuery(SqlStr)
        Catch ex As Exception
            btnApply.Enabled = True
            btnClose.Enabled = True
            Throw
        End Try
        btnApply.Enabled = True
        btnClose.Enabled = True
    End Function
    ''' <summary>
    ''' Doubles every ] so the name can be wrapped in brackets as one identifier; for example, a]b
    ''' becomes a]]b. The brackets themselves are added by the callers.
    ''' </summary>
    Private Shared Function EscapeIdentifier(ByVal name As String) As String
        Return name.Replace("]", "]]")
    End Function
    ''' <summary>
    ''' Shows the current company's details and proposes defaults for the new year: the next
    ''' calendar year from 01-Jan to 31-Dec.
    ''' </summary>
    Private Sub frmEOY_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtCompanyCode.Text = GCompanyCode
        Me.txtCompanyName.Text = GCompanyName
        Me.txtFySDate.Text = FyStartDate.ToString("dd-MMM-yyyy")
        Me.txtFyEDate.Text = FyEndDate.ToString("dd-MMM-yyyy")
        ' ParseExact with InvariantCulture makes "Jan" and "Dec" parse whatever the machine's
        ' locale is.
        Me.dtpFyStartDate.Value = Date.ParseExact("01-Jan-" & CStr(Now.Year + 1), "dd-MMM-yyyy", CultureInfo.InvariantCulture)
        Me.dtpFyEndDate.Value = Date.ParseExact("31-Dec-" & CStr(Now.Year + 1), "dd-MMM-yyyy", CultureInfo.InvariantCulture)
        ' The new code is the part before the first underscore, plus "_" and next year. For
        ' example, in 2024 ABC_2024 becomes ABC_2025, and a code with no underscore such as ABC
        ' also becomes ABC_2025.
        Dim sarray() As String = GCompanyCode.Split("_"c)
        Me.txtNewCompanyCode.Text = sarray(0) & "_" & CStr(Now.Year + 1)
        ' The split date defaults to 01-Jan of the current year.
        Me.dtpSplitDate.Value = Date.ParseExact("01-Jan-" & CStr(Now.Year), "dd-MMM-yyyy", CultureInfo.InvariantCulture)
        ' Only the batch path of MigrateData reads chkAvoidNegativeBatch, so it is shown only when
        ' BarCode is on.
        chkAvoidNegativeBatch.Visible = BarCode
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub bw_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bw.ProgressChanged
    End Sub

    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
    End Sub

    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
    End Sub

    ''' <summary>
    ''' The split date can be edited only while splitting is chosen.
    ''' </summary>
    Private Sub chkSplitData_CheckedChanged(sender As Object, e As EventArgs) Handles chkSplitData.CheckedChanged
        Me.dtpSplitDate.Enabled = chkSplitData.Checked
    End Sub
End Class
