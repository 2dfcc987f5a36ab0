Module mdlShutDown

    ''' <summary>
    ''' Backs up TPV plus the company code into the AutoBackupPath\company\MMM-yyyy folder; any
    ''' error ends the backup without a message.
    ''' </summary>
    Public Sub AutoBackup()
        Try
            If ServerModel.ToUpper = "CLIENT" Then Exit Sub
            If GCompanyCode = "DEMO" Then Exit Sub
            Dim FoldName As String = Now.ToString("MMM-yyyy")
            ' Seconds in the name keep backups within one month apart, since File.Copy throws
            ' when the target exists.
            Dim BackFile As String = GCompanyCode & "_" & Now.ToString("dd-MMM-yyyy HH-mm-ss") & ".BAK"

            ' With "/" the folder made is the one the copy below writes into also under Mono, which
            ' maps a drive path's "\" for file streams but not for folders.
            Dim BackDir As String = (GAutoBackupPath & "\" & GCompanyCode & "\" & FoldName).Replace("\", "/")

            If Not IO.Directory.Exists("C:\TSDATA\Temp") Then IO.Directory.CreateDirectory("C:\TSDATA\Temp")

            Dim FPath As String = "C:\TSDATA\Temp\BKUP.BAK"
            ' BACKUP TO DISK appends to an existing file, so deleting first keeps one backup
            ' set per copy.
            If IO.File.Exists(FPath) Then IO.File.Delete(FPath)

            Dim cls As New clsdbConnect("")
            cls.ExecuteQuery("BACKUP DATABASE [TPV" & Replace(GCompanyCode, "]", "]]") & "] TO DISK = '" & FPath & "'")
            Application.DoEvents()
            cls.CloseConnection()

            If Not IO.Directory.Exists(BackDir) Then IO.Directory.CreateDirectory(BackDir)

            IO.File.Copy(FPath, BackDir & "\" & BackFile)
        Catch ex As Exception

        End Try
    End Sub

End Module
