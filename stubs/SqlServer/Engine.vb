' SQL Server stand-in: the databases (one SQLite file each), server statements, and running the
' statements of a batch on SQLite.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

''' <summary>A database: its data file (and log file), the files MODIFY FILE names for SET ONLINE, offline or not.</summary>
Class DbFile
    Public Mdf, Ldf, NewMdf, NewLdf As String
    Public Offline As Boolean
End Class

Class SqlError
    Inherits Exception

    Public ReadOnly Number As Integer

    Sub New(msg As String, Optional number As Integer = 50000)
        MyBase.New(msg)
        Me.Number = number
    End Sub
End Class

Module Server
    Public ReadOnly Dbs As New Dictionary(Of String, DbFile)(StringComparer.OrdinalIgnoreCase)
    Const List As String = "SqlServer.databases"

    Sub Load()
        If File.Exists(List) Then
            For Each l As String In File.ReadAllLines(List)
                Dim a As String() = l.Split(vbTab)
                Dbs(a(0)) = New DbFile With {.Mdf = a(1), .Ldf = a(2)}
            Next
        End If
        If Not Dbs.ContainsKey("VATLive") Then Restore("VATLive", Path.Combine(AppContext.BaseDirectory, "VATLive.sql"), "VATLive.mdf", "VATLive_log.ldf")
    End Sub

    Sub Save()
        File.WriteAllLines(List, Dbs.Select(Function(d) d.Key & vbTab & d.Value.Mdf & vbTab & d.Value.Ldf))
    End Sub

    Function Iso(d As Date) As String
        Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>The file a path the program names reaches under Mono with MONO_IOMAP=all: a drive path is one
    ''' literal name in the working folder for File.Move/Exists/Delete, but C:/X/Y for streams (File.Copy).</summary>
    Function Mapped(p As String) As String
        Return p.Replace("\"c, "/"c)
    End Function

    Function DataPath(p As String) As String
        Return If(Regex.IsMatch(p, "^[A-Za-z]:\\"), p, Mapped(p))
    End Function

    Function ReadPath(p As String) As String
        Dim c As String() = {p, Mapped(p)}
        Dim e As String = c.Where(Function(f) File.Exists(f)).OrderByDescending(Function(f) File.GetLastWriteTimeUtc(f)).FirstOrDefault()
        If e Is Nothing Then Throw New SqlError("Cannot open backup device '" & p & "'. Operating system error 2(The system cannot find the file specified.).", 3201)
        Return e
    End Function

    Function Find(name As String, Optional online As Boolean = True) As DbFile
        Dim d As DbFile = Nothing
        SyncLock Dbs
            Dbs.TryGetValue(name, d)
        End SyncLock
        If d Is Nothing Then Throw New SqlError("Database '" & name & "' does not exist. Make sure that the name is entered correctly.", 911)
        If online AndAlso d.Offline Then Throw New SqlError("Database '" & name & "' cannot be opened because it is offline.", 942)
        Return d
    End Function

    ''' <summary>A backup is a T-SQL script (GO between batches; ":r X" includes the file X beside it).</summary>
    Sub Restore(name As String, bak As String, mdf As String, ldf As String)
        Dim script As String = Regex.Replace(File.ReadAllText(bak), "^:r\s+(.+?)\s*$", Function(m) File.ReadAllText(Path.Combine(Path.GetDirectoryName(bak), m.Groups(1).Value)), RegexOptions.Multiline)
        SyncLock Dbs
            ' Restoring over an existing database drops it first without asking for WITH REPLACE,
            ' which SQL Server requires in some cases.
            If Dbs.ContainsKey(name) Then Drop(name)
            Dim f As String = DataPath(mdf)
            If File.Exists(f) Then File.Delete(f)
            Dim s As New Session With {.Db = name}
            Try
                s.Open(f)
                s.Run("BEGIN")
                For Each b As String In Regex.Split(script, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                    Dim lits As New List(Of String)
                    For Each st As String In TSql.Split(TSql.Tokenize(b, lits))
                        s.Statement(st, lits, Nothing, New Tokens, &HFD)
                    Next
                Next
                s.Run("COMMIT")
            Catch
                s.Close()
                File.Delete(f)
                Throw
            End Try
            s.Close()
            File.WriteAllBytes(DataPath(ldf), New Byte() {})
            Dbs(name) = New DbFile With {.Mdf = mdf, .Ldf = ldf}
            Save()
        End SyncLock
    End Sub

    Sub Drop(name As String)
        Dim d As DbFile = Find(name, False)
        ' Deletes the data and log files even when the database is offline, unlike SQL Server,
        ' which leaves an offline database's files on disk when it drops it.
        File.Delete(DataPath(d.Mdf))
        File.Delete(DataPath(d.Ldf))
        Dbs.Remove(name)
        Save()
    End Sub

    ''' <summary>Writes the database out as a script that Restore reads back: CREATE TABLE, then one INSERT per row.</summary>
    Sub Backup(name As String, target As String)
        Dim s As New Session With {.Db = name}
        Dim sb As New StringBuilder
        Try
            s.Open(DataPath(Find(name).Mdf))
            ' Reads the tables from the SQLite file and writes T-SQL text, where SQL Server's
            ' BACKUP DATABASE writes a binary backup set that only RESTORE can read.
            For Each t As Object() In s.Rows("SELECT name, sql FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite%' ORDER BY rowid")
                Dim cols As List(Of Object()) = s.Rows("PRAGMA table_info(""" & t(0) & """)")
                sb.AppendLine("CREATE TABLE [" & t(0) & "] (" & String.Join(", ", cols.Select(Function(c) "[" & c(1) & "] " &
                    If(CLng(c(5)) > 0 AndAlso t(1).ToString.Contains("AUTOINCREMENT"), "int IDENTITY(1,1)", Regex.Replace(c(2).ToString, "^(n?varchar|varbinary)$", "$1(max)")) &
                    If(IsDBNull(c(4)), "", " DEFAULT " & c(4).ToString) & If(CLng(c(3)) + CLng(c(5)) > 0, " NOT NULL", " NULL"))) & ")")
                sb.AppendLine("GO")
                Dim names As String = String.Join(",", cols.Select(Function(c) "[" & c(1) & "]"))
                For Each r As Object() In s.Rows("SELECT * FROM """ & t(0) & """")
                    sb.AppendLine("INSERT INTO [" & t(0) & "] (" & names & ") VALUES (" & String.Join(",", r.Select(AddressOf Literal)) & ")")
                Next
                sb.AppendLine("GO")
            Next
        Finally
            s.Close()
        End Try
        Dim f As String = Mapped(target)
        ' Creates any missing folders on the way to the target, whereas SQL Server fails the
        ' BACKUP with an operating system error when the folder does not exist.
        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(f)))
        File.WriteAllText(f, sb.ToString)
    End Sub

    Private Function Literal(v As Object) As String
        If IsDBNull(v) Then Return "NULL"
        If TypeOf v Is String Then Return "N'" & v.Replace("'", "''") & "'"
        If TypeOf v Is Byte() Then Return "0x" & Convert.ToHexString(v)
        Return Tokens.Text(v)
    End Function

    ''' <summary>RESTORE, BACKUP, ALTER DATABASE, DROP DATABASE; Lits hold the text of the statement's literals '#n'.</summary>
    Sub Statement(st As String, lits As List(Of String), w As Tokens)
        Dim lit As Func(Of String, String) = Function(n) lits(CInt(n))
        Dim f As String = Regex.Match(st, "DISK\s*=\s*'#(\d+)'", RegexOptions.IgnoreCase).Groups(1).Value
        Dim name As String = Regex.Match(st, "^\s*\w+\s+DATABASE\s+(""[^""]+""|\w+)", RegexOptions.IgnoreCase).Groups(1).Value.Trim(""""c)
        Dim u As String = st.ToUpperInvariant()
        SyncLock Dbs
            If u.Contains("FILELISTONLY") Then
                ReadPath(lit(f))
                ' Answers with two fixed rows of three columns and empty physical names, while SQL
                ' Server lists each file in the backup with its recorded logical and physical
                ' names and many more columns.
                w.Result({"LogicalName", "PhysicalName", "Type"}, "sss".ToCharArray, New List(Of Object()) From {New Object() {"DATA", "", "D"}, New Object() {"LOG", "", "L"}})
            ElseIf u.StartsWith("RESTORE") Then
                Dim moves As String() = Regex.Matches(st, "\bTO\s*'#(\d+)'", RegexOptions.IgnoreCase).Select(Function(m) lit(m.Groups(1).Value)).ToArray()
                Restore(name, ReadPath(lit(f)), If(moves.Length > 0, moves(0), name & ".mdf"), If(moves.Length > 1, moves(1), name & "_log.ldf"))
            ElseIf u.StartsWith("BACKUP") Then
                Backup(name, lit(f))
            ElseIf u.StartsWith("DROP") Then
                Drop(name)
            Else
                Dim d As DbFile = Find(name, False)
                Dim m As Match = Regex.Match(st, "FILENAME\s*=\s*'#(\d+)'", RegexOptions.IgnoreCase)
                If m.Success Then
                    Dim p As String = lit(m.Groups(1).Value)
                    ' The file is picked by its .ldf ending, while SQL Server picks it by the
                    ' logical NAME given in MODIFY FILE, which is ignored here.
                    If p.EndsWith(".ldf", StringComparison.OrdinalIgnoreCase) Then d.NewLdf = p Else d.NewMdf = p
                ElseIf Regex.IsMatch(u, "\bSET\s+OFFLINE\b") Then
                    d.Offline = True
                ElseIf Regex.IsMatch(u, "\bSET\s+ONLINE\b") Then
                    d.Mdf = If(d.NewMdf, d.Mdf) : d.Ldf = If(d.NewLdf, d.Ldf) : d.NewMdf = Nothing : d.NewLdf = Nothing
                    If Not File.Exists(DataPath(d.Mdf)) Then d.Offline = True : Save() : Throw New SqlError("Unable to open the physical file """ & d.Mdf & """.", 5120)
                    d.Offline = False
                    Save()
                Else
                    m = Regex.Match(st, "MODIFY\s+NAME\s*=\s*(""[^""]+""|\w+)", RegexOptions.IgnoreCase)
                    If m.Success Then
                        Dim n As String = m.Groups(1).Value.Trim(""""c)
                        If Dbs.ContainsKey(n) Then Throw New SqlError("The database '" & n & "' already exists.", 1801)
                        Dbs.Remove(name) : Dbs(n) = d
                        Save()
                    End If
                End If
            End If
        End SyncLock
    End Sub
End Module

''' <summary>One login's state: its database, the SQLite connection while a request or transaction runs.</summary>
Class Session
    Public Db As String
    Private LoginDb As String
    Private Con As SqliteConnection
    Private ReadOnly Attached As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    ' 0 none, 1 begun by the client but not yet in SQLite (ATTACH is refused inside one), 2 open
    Private Tran As Integer
    Private Shared ReadOnly Xact As Byte() = {1, 0, 0, 0, 0, 0, 0, 0}

    Function Login(name As String, w As Tokens) As Boolean
        Try
            If Not name.Equals("master", StringComparison.OrdinalIgnoreCase) Then Find(name)
        Catch ex As SqlError
            w.Err("Cannot open database """ & name & """ requested by the login. The login failed.", 4060)
            w.Done(2, 0, 0)
            Return False
        End Try
        Db = name : LoginDb = name
        w.Env(1, name, "master")
        w.Collate()
        Return True
    End Function

    Sub Open(file As String)
        Con = New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = file, .Pooling = False}.ToString)
        Con.Open()
        Con.CreateCollation("CI", Function(a, b) String.Compare(a.TrimEnd(), b.TrimEnd(), CultureInfo.InvariantCulture, CompareOptions.IgnoreCase))
        Attached.Clear()
    End Sub

    Sub Run(sql As String)
        Using c As SqliteCommand = Con.CreateCommand()
            c.CommandText = sql
            c.ExecuteNonQuery()
        End Using
    End Sub

    Function Rows(sql As String) As List(Of Object())
        Dim l As New List(Of Object())
        Using c As SqliteCommand = Con.CreateCommand()
            c.CommandText = sql
            Using r As SqliteDataReader = c.ExecuteReader()
                While r.Read()
                    Dim a(r.FieldCount - 1) As Object
                    r.GetValues(a)
                    l.Add(a)
                End While
            End Using
        End Using
        Return l
    End Function

    ''' <summary>Ends the SQLite connection unless a transaction is open.</summary>
    Sub Close()
        If Con IsNot Nothing AndAlso Tran = 0 Then Con.Dispose() : Con = Nothing
    End Sub

    ''' <summary>A reset connection (a pooled one taken again) goes back to its login database; TranToo also ends its transaction.</summary>
    Sub Reset(tranToo As Boolean)
        If tranToo Then Tran = 0
        If LoginDb IsNot Nothing Then Db = LoginDb
        Close()
    End Sub

    Sub Transaction(r As Reader, w As Tokens)
        r.P = BitConverter.ToInt32(r.B, 0)
        Dim t As Integer = r.U16()
        If t = 5 Then
            Tran = 1
            w.Env(8, Xact, New Byte() {})
        ElseIf t = 7 OrElse t = 8 Then
            Try
                If Tran = 2 Then Run(If(t = 7, "COMMIT", "ROLLBACK"))
            Catch ex As SqliteException
                w.Err(ex.Message)
            End Try
            Tran = 0 : Close()
            w.Env(If(t = 7, 9, 10), New Byte() {}, Xact)
        End If
        w.Done(0, 0, 0)
    End Sub

    ''' <summary>Runs a batch (or sp_executesql's statement with Prm) and writes its results; stops at the first error.</summary>
    Sub Batch(sql As String, prm As Dictionary(Of String, Object), w As Tokens, inProc As Boolean)
        Dim status As Integer = 0
        Try
            Dim lits As New List(Of String)
            Dim sts As List(Of String) = TSql.Split(TSql.Tokenize(sql, lits))
            ' master is a fresh in-memory SQLite database each time the connection opens, so
            ' anything created in it is lost once the connection closes, unlike SQL Server's
            ' master, which persists.
            If Con Is Nothing Then Open(If(Db.Equals("master", StringComparison.OrdinalIgnoreCase), ":memory:", DataPath(Find(Db).Mdf)))
            For Each n As String In sts.SelectMany(Function(s) TSql.Databases(s)).Distinct(StringComparer.OrdinalIgnoreCase)
                If Not n.Equals(Db, StringComparison.OrdinalIgnoreCase) AndAlso Attached.Add(n) Then Run("ATTACH DATABASE '" & DataPath(Find(n).Mdf).Replace("'", "''") & "' AS """ & n & """")
            Next
            If Tran = 1 Then Run("BEGIN") : Tran = 2
            For Each st As String In sts
                Statement(st, lits, prm, w, If(inProc, &HFF, &HFD))
            Next
        Catch ex As Exception
            w.Err(ex.Message, If(TypeOf ex Is SqlError, CType(ex, SqlError).Number, 50000))
            status = 2
        End Try
        If inProc Then
            w.Write(CByte(&H79)) : w.Write(0)
            w.Done(status, &HE0, 0, &HFE)
        Else
            w.Done(status, 0, 0)
        End If
        Close()
    End Sub

    ''' <summary>One statement: server statements here, the rest translated and run on SQLite.</summary>
    Sub Statement(st As String, lits As List(Of String), prm As Dictionary(Of String, Object), w As Tokens, done As Byte)
        Dim kw As String = Regex.Match(st, "^\s*(\w+)").Groups(1).Value.ToUpperInvariant()
        If kw = "RESTORE" OrElse kw = "BACKUP" OrElse Regex.IsMatch(st, "^\s*(ALTER|DROP)\s+DATABASE\b", RegexOptions.IgnoreCase) Then
            Server.Statement(st, lits, w)
            w.Done(1, 0, 0, done)
        ElseIf Regex.IsMatch(st, "\bsys\.databases\b", RegexOptions.IgnoreCase) Then
            Dim names As New List(Of Object()) From {New Object() {"master"}}
            SyncLock Dbs
                names.AddRange(Dbs.Keys.Select(Function(k) New Object() {k}))
            End SyncLock
            ' Every database is listed whatever the statement's WHERE says, in one column named by
            ' its AS alias, while SQL Server's sys.databases has many columns and applies the
            ' filter.
            w.Result({Regex.Match(st, "AS\s+""([^""]+)""", RegexOptions.IgnoreCase).Groups(1).Value}, {"s"c}, names)
            w.Done(&H11, &HC1, names.Count, done)
        Else
            Exec(TSql.Translate(st, Db, lits), prm, w, done, kw)
        End If
    End Sub

    Private Sub Exec(sql As String, prm As Dictionary(Of String, Object), w As Tokens, done As Byte, kw As String)
        Using c As SqliteCommand = Con.CreateCommand()
            c.CommandText = sql
            If prm IsNot Nothing Then
                For Each p As KeyValuePair(Of String, Object) In prm
                    c.Parameters.AddWithValue(p.Key, p.Value)
                Next
            End If
            Using r As SqliteDataReader = c.ExecuteReader()
                If r.FieldCount = 0 Then
                    Dim cmd As Integer = Array.IndexOf({"INSERT", "DELETE", "UPDATE"}, kw)
                    If cmd < 0 Then w.Done(1, 0, 0, done) Else w.Done(&H11, &HC3 + cmd, r.RecordsAffected, done)
                    Return
                End If
                Dim n As Integer = r.FieldCount
                Dim names(n - 1) As String, kinds(n - 1) As Char, decl(n - 1) As String
                For i As Integer = 0 To n - 1
                    names(i) = r.GetName(i)
                    If Not Regex.IsMatch(names(i), "^\w+$") AndAlso Not sql.Contains("""" & names(i) & """") Then names(i) = ""
                    decl(i) = r.GetDataTypeName(i).ToLowerInvariant()
                Next
                Dim rows As New List(Of Object())
                While r.Read()
                    Dim a(n - 1) As Object
                    r.GetValues(a)
                    rows.Add(a)
                End While
                For i As Integer = 0 To n - 1
                    kinds(i) = Kind(decl(i), rows.Select(Function(x) x(i)).Where(Function(v) Not IsDBNull(v)).ToList())
                Next
                w.Result(names, kinds, rows)
                w.Done(&H11, &HC1, rows.Count, done)
            End Using
        End Using
    End Sub

    ''' <summary>The column's kind from its declared type, or (for expressions) from its values.</summary>
    Private Shared Function Kind(decl As String, vals As List(Of Object)) As Char
        Select Case decl
            Case "integer", "real", "text", "blob"
                If vals.Any(Function(v) TypeOf v Is Byte()) Then Return "x"c
                If vals.Count > 0 AndAlso vals.All(Function(v) TypeOf v Is String AndAlso Regex.IsMatch(v, "^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$")) Then Return "t"c
                If vals.Any(Function(v) TypeOf v Is String) Then Return "s"c
                If vals.Count = 0 OrElse vals.Any(Function(v) TypeOf v Is Double) Then Return "f"c
                Return If(vals.All(Function(v) CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue), "i"c, "l"c)
        End Select
        If decl.Contains("bigint") Then Return "l"c
        If decl.Contains("int") Then Return "i"c
        If decl = "bit" Then Return "b"c
        If decl.Contains("float") OrElse decl.Contains("double") Then Return "f"c
        If decl.Contains("money") OrElse decl.Contains("dec") OrElse decl.Contains("numeric") Then Return "m"c
        If decl.Contains("date") Then Return "t"c
        If decl.Contains("binary") OrElse decl = "image" Then Return "x"c
        Return "s"c
    End Function
End Class
