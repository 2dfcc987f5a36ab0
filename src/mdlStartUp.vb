' Reads startup settings from text files in the Resources folder beside the executable and, on a
' non-client machine, restores two bundled databases. StartUp either calls SetDataSource or shows
' the server dialog, then reads the role and, for the online role, a client identifier, all into
' values held in mdlMain. Restoredb writes dbLog.txt only after its restores succeed, and StartUp
' checks for that file, so the restore is retried on each start until it has once completed.
' ApplicationStatus keeps a registration date in the registry and derives a date thirty days
' later.
Imports System.IO
Module mdlStartUp
    Public SQLPassword As String = "<SQL_PASSWORD>"
    Public Sub StartUp()
        Dim IniPath As String

        IniPath = Application.StartupPath & "\Resources"
        If Not Directory.Exists(IniPath) Then Directory.CreateDirectory(IniPath)

        IniPath = Application.StartupPath & "\Resources\ServerName.ini"

        ' Server settings are read first because the ServerModel check at the end of StartUp
        ' depends on them.
        If File.Exists(IniPath) Then SetDataSource(IniPath) Else frmServer.ShowDialog()

        IniPath = Application.StartupPath & "\Resources\Role.ini"

        If File.Exists(IniPath) Then
            Dim SR As StreamReader = New StreamReader(IniPath)
            Dim Role As String = SR.ReadLine
            ' Only these two roles, compared without case, replace the current value, stored
            ' upper-cased, so "online" becomes "ONLINE"; any other first line leaves mdlMain.Role
            ' unchanged.
            If Role.ToUpper = "PREMIUM" Or Role.ToUpper = "ONLINE" Then
                mdlMain.Role = Role.ToUpper
            End If
            SR.Close()
        End If

        If Role = "ONLINE" Then
            IniPath = Application.StartupPath & "\Resources\ClientID.ini"

            If File.Exists(IniPath) Then
                Dim SRCLI As StreamReader = New StreamReader(IniPath)
                ClientID = SRCLI.ReadLine
                SRCLI.Close()
            End If
        End If


        ' The comparison is case-sensitive, so the server model must be upper case in
        ' ServerName.ini for a client to skip the restore.
        If ServerModel = "CLIENT" Then Exit Sub
        IniPath = Application.StartupPath & "\Resources\dbLog.txt"
        If Not File.Exists(IniPath) Then Restoredb() : Return

    End Sub

    Public Sub SetDataSource(Path As String)

        ' The first line is the data source and the second the server model; a missing line leaves
        ' that value Nothing.
        Dim SR As New StreamReader(Path)
        mdlMain.DataSource = SR.ReadLine
        mdlMain.ServerModel = SR.ReadLine
        SR.Close()


    End Sub


    Public Sub Restoredb()
        Try
            If Not Directory.Exists("C:\TSDATA\SQLData") Then Directory.CreateDirectory("C:\TSDATA\SQLData")

            Dim ResourPath As String = Application.StartupPath & "\Resources"

            Dim cls As New clsServerConnect
            Dim Str As String

            Str = "SELECT DB_NAME(database_id) AS [Database] FROM sys.databases"
            Dim dt As DataTable = cls.GetDataTable(Str)

            Dim tpvdemo As Boolean
            Dim tpvsetup As Boolean

            ' Every database on the server is listed so that each bundled backup is restored only
            ' when its database is absent, leaving existing ones untouched.
            For Each dr As DataRow In dt.Rows
                If dr("Database").ToString = "TPVDEMO" Then tpvdemo = True
                If dr("Database").ToString = "TPVSETUP" Then tpvsetup = True
            Next


            Dim Location1 As String
            Dim Location2 As String

            If Not tpvsetup Then
                Location1 = "C:\TSDATA\SQLData\TPVSETUP.mdf"
                Location2 = "C:\TSDATA\SQLData\TPVSETUP_log.ldf"
                ' The logical files TPVSETUP and TPVSETUP_log are moved into the folder created
                ' above; quotes in the resources path are doubled to keep it one SQL string
                ' literal.
                Str = "RESTORE DATABASE TPVSETUP FROM DISK = '" & Replace(ResourPath, "'", "''") & "\TPVSETUP.BAK' WITH RECOVERY, MOVE 'TPVSETUP' TO '" & Location1 & "', MOVE 'TPVSETUP_log' TO '" & Location2 & "', REPLACE"
                cls.ExecuteQuery(Str)
                Application.DoEvents()
            End If

            If Not tpvdemo Then
                Location1 = "C:\TSDATA\SQLData\TPVDEMO.mdf"
                Location2 = "C:\TSDATA\SQLData\TPVDEMO_log.ldf"
                Str = "RESTORE DATABASE TPVDEMO FROM DISK = '" & Replace(ResourPath, "'", "''") & "\TPVDEMO.BAK' WITH RECOVERY, MOVE 'TPVDEMO' TO '" & Location1 & "', MOVE 'TPVDEMO_log' TO '" & Location2 & "', REPLACE"
                cls.ExecuteQuery(Str)
                Application.DoEvents()
            End If

            cls.CloseConnection()

            Dim SW As StreamWriter
            ' Reached only when both restores succeed, since any exception jumps to the message
            ' box instead.
            SW = New StreamWriter(ResourPath & "\dbLog.txt")
            SW.WriteLine("Computer Name : " & My.Computer.Name & " DateTime : " & Now.ToString)
            SW.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub ApplicationStatus()

        'Registry Functions
        If My.Application.Deployment.IsFirstRun = True Then
            SaveSetting("TPV", "APPSTATUS", "REGDATE", Now.Date)
        End If

        Dim RDate As Date
        ' With no stored entry the value falls back to today; a date stored ten days ago leaves
        ' twenty days before EndDate is passed.
        RDate = GetSetting("TPV", "APPSTATUS", "REGDATE", Now.Date)

        Dim EndDate As Date
        EndDate = RDate.Date.AddDays(30)

        If Now.Date <= EndDate Then

        End If


    End Sub

End Module
