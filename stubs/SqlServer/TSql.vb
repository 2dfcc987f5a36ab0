' SQL Server stand-in: translation of the T-SQL the program sends into SQLite's dialect.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Module TSql
    Const RO As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

    ''' <summary>String literals become '#n' (their text in Lits, dates made yyyy-MM-dd HH:mm:ss so they
    ''' compare in date order), [names] become "names", 0x.. becomes X'..', comments go.</summary>
    Function Tokenize(sql As String, lits As List(Of String)) As String
        Dim sb As New StringBuilder, i As Integer = 0
        While i < sql.Length
            Dim c As Char = sql(i)
            Dim prev As Char = If(i > 0, sql(i - 1), " "c)
            Dim nx As Char = If(i + 1 < sql.Length, sql(i + 1), " "c)
            If c = "'"c OrElse (Char.ToUpper(c) = "N"c AndAlso nx = "'"c AndAlso Not Char.IsLetterOrDigit(prev) AndAlso prev <> "_"c) Then
                If c <> "'"c Then i += 1
                Dim v As New StringBuilder
                i += 1
                While i < sql.Length AndAlso Not (sql(i) = "'"c AndAlso (i + 1 >= sql.Length OrElse sql(i + 1) <> "'"c))
                    v.Append(sql(i))
                    i += If(sql(i) = "'"c, 2, 1)
                End While
                sb.Append("'#" & lits.Count & "'")
                ' A literal that only looks like a date, such as '3/10/2029', is kept in its
                ' DateText form. A plain SELECT of it therefore returns that rewritten text, where
                ' SQL Server returns the string as typed. Which dates match also follows the
                ' current culture.
                lits.Add(DateText(v.ToString))
            ElseIf c = "["c OrElse c = """"c Then
                Dim e As Char = If(c = "["c, "]"c, """"c), v As New StringBuilder
                i += 1
                While i < sql.Length AndAlso Not (sql(i) = e AndAlso (i + 1 >= sql.Length OrElse sql(i + 1) <> e))
                    v.Append(sql(i))
                    i += If(sql(i) = e, 2, 1)
                End While
                sb.Append("""" & v.Replace("""", """""").ToString & """")
            ElseIf c = "-"c AndAlso nx = "-"c Then
                While i < sql.Length AndAlso sql(i) <> vbLf : i += 1 : End While
                Continue While
            ElseIf c = "/"c AndAlso nx = "*"c Then
                i = sql.IndexOf("*/", i + 2) + 1
                If i = 0 Then i = sql.Length
            ElseIf c = "0"c AndAlso (nx = "x"c OrElse nx = "X"c) AndAlso Not Char.IsLetterOrDigit(prev) Then
                Dim m As Match = Regex.Match(sql.Substring(i + 2), "^[0-9A-Fa-f]*")
                sb.Append("X'" & m.Value & "'")
                i += 1 + m.Length
            Else
                sb.Append(c)
            End If
            i += 1
        End While
        Return sb.ToString
    End Function

    Private Function DateText(v As String) As String
        Dim d As Date
        If Regex.IsMatch(v, "^\d{1,4}[-/.](\d{1,2}|[a-z]{3,9})[-/.]\d{2,4}( \d{1,2}:\d\d(:\d\d(\.\d+)?)?( ?[ap]m)?)?$", RegexOptions.IgnoreCase) AndAlso
            (Date.TryParse(v, CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse Date.TryParse(v, CultureInfo.InvariantCulture, DateTimeStyles.None, d)) Then Return Iso(d)
        Return v
    End Function

    ''' <summary>The text with quoted names and everything inside brackets blanked, for finding words at the top level.</summary>
    Private Function Flat(s As String) As String
        Dim a As Char() = s.ToCharArray(), depth As Integer = 0, q As Boolean = False
        For i As Integer = 0 To a.Length - 1
            Dim c As Char = a(i)
            If c = """"c Then q = Not q
            If Not q AndAlso c = "("c Then depth += 1
            If q OrElse c = """"c Then
                a(i) = "#"c
            ElseIf depth > 0 Then
                a(i) = " "c
            End If
            If Not q AndAlso c = ")"c Then depth -= 1
        Next
        Return New String(a)
    End Function

    ''' <summary>Statements of a batch: they follow each other with only line breaks or spaces between. Text
    ''' before the first one (or with none) is refused as SQL Server refuses it.</summary>
    Function Split(sql As String) As List(Of String)
        Dim l As New List(Of String), start As Integer = 0, first As String = Nothing
        For Each m As Match In Regex.Matches(Flat(sql), "(\b(UNION|ALL)\s+)?\b(SELECT|INSERT|UPDATE|DELETE|ALTER|CREATE|DROP|RESTORE|BACKUP)\b", RegexOptions.IgnoreCase)
            Dim k As String = m.Groups(3).Value.ToUpperInvariant()
            ' A batch that starts with any other word, such as EXEC, DECLARE or a WITH clause,
            ' stops the loop here and is then refused with error 102 below, whereas SQL Server
            ' runs such batches.
            If first Is Nothing AndAlso sql.Substring(0, m.Index).Trim() <> "" Then Exit For
            If first IsNot Nothing AndAlso Not (m.Groups(1).Success OrElse
                (k = "SELECT" AndAlso first = "INSERT" AndAlso Not Regex.IsMatch(Flat(sql.Substring(start, m.Index - start)), "\bVALUES\b", RegexOptions.IgnoreCase))) Then
                l.Add(sql.Substring(start, m.Index - start))
                start = m.Index : first = Nothing
            End If
            If first Is Nothing Then first = k : start = m.Index
        Next
        If first IsNot Nothing Then l.Add(sql.Substring(start))
        If first Is Nothing AndAlso sql.Trim() <> "" Then Throw New SqlError("Incorrect syntax near '" & Regex.Match(sql, "\w+|\S").Value & "'.", 102)
        Return l
    End Function

    ''' <summary>The databases a statement names in three-part names [DB].[dbo].[table].</summary>
    Function Databases(st As String) As IEnumerable(Of String)
        Return Regex.Matches(st, "(""[^""]+""|\w+)\s*\.\s*(""dbo""|dbo)\s*\.", RegexOptions.IgnoreCase).Select(Function(m) m.Groups(1).Value.Trim(""""c))
    End Function

    ''' <summary>Index of the bracket closing the one at I.</summary>
    Private Function Closing(s As String, i As Integer) As Integer
        Dim depth As Integer = 0, q As Boolean = False
        For k As Integer = i To s.Length - 1
            If s(k) = """"c Then q = Not q
            If q Then Continue For
            If s(k) = "("c Then depth += 1
            If s(k) = ")"c Then depth -= 1
            If depth = 0 Then Return k
        Next
        Return s.Length - 1
    End Function

    Function Translate(st As String, db As String, lits As List(Of String)) As String
        Dim s As String = st
        If Regex.IsMatch(s, "\bIN\s*\(\s*\)", RO) Then Throw New SqlError("Incorrect syntax near ')'.", 102)
        s = Regex.Replace(s, "(""[^""]+""|\w+)\s*\.\s*(""dbo""|dbo)\s*\.", Function(m) If(m.Groups(1).Value.Trim(""""c).Equals(db, StringComparison.OrdinalIgnoreCase), "main.", m.Groups(1).Value & "."), RO)
        s = Regex.Replace(s, "(?<![\w"".])(""dbo""|dbo)\s*\.", "", RO)
        s = Regex.Replace(s, "CONVERT\s*\(\s*DATETIME\s*,\s*CONVERT\s*\(\s*VARCHAR\s*\(\s*10\s*\)\s*,([^,()]+),\s*101\s*\)\s*,\s*101\s*\)", "(date($1)||' 00:00:00')", RO)
        s = Regex.Replace(s, "CONVERT\s*\(\s*VARCHAR\s*\(\s*8\s*\)\s*,([^,()]+),\s*108\s*\)", "time($1)", RO)
        ' CROSS APPLY (one-row aggregate) alias: alias.[X] in the select list becomes the subquery itself.
        Do
            Dim m As Match = Regex.Match(s, "\bCROSS\s+APPLY\s*\(", RO)
            If Not m.Success Then Exit Do
            Dim e As Integer = Closing(s, m.Index + m.Length - 1)
            Dim a As Match = Regex.Match(s.Substring(e + 1), "^\s*(\w+)")
            Dim subq As String = s.Substring(m.Index + m.Length, e - m.Index - m.Length)
            s = s.Remove(m.Index, e + 1 + a.Length - m.Index)
            s = Regex.Replace(s, "\b" & a.Groups(1).Value & "\.(""[^""]+"")", Function(x) "(" & subq & ") AS " & x.Groups(1).Value)
        Loop
        s = Regex.Replace(s, "^(\s*UPDATE\s+(""[^""]+"")\s+SET\s.+?)\s+FROM\s+\2\s+(WHERE\s.*)$", "$1 $3", RO)
        ' UPDATE a SET a.x=.. FROM t1 a INNER JOIN t2 b ON .. and DELETE a FROM t1 a INNER JOIN t2 b ON ..
        Dim j As Match = Regex.Match(s, "^\s*(UPDATE|DELETE)\s+(\w+)\s+(SET\s+.+?\s+)?FROM\s+(\S+)\s+(\w+)\s+INNER\s+JOIN\s+(\S+)\s+(\w+)\s+ON\s+(.+?)(?:\s+WHERE\s+(.+))?$", RO)
        If j.Success Then
            Dim a As String = j.Groups(2).Value, t As Integer = If(j.Groups(5).Value.Equals(a, StringComparison.OrdinalIgnoreCase), 4, 6)
            Dim target As String = j.Groups(t).Value & " AS " & a, other As String = j.Groups(10 - t).Value & " " & j.Groups(11 - t).Value
            Dim cond As String = "(" & j.Groups(8).Value & ")" & If(j.Groups(9).Success, " AND (" & j.Groups(9).Value & ")", "")
            If j.Groups(1).Value.ToUpper = "UPDATE" Then
                s = "UPDATE " & target & " " & Regex.Replace(j.Groups(3).Value, "\b" & a & "\.(""[^""]+""\s*=)", "$1") & "FROM " & other & " WHERE " & cond
            Else
                s = "DELETE FROM " & target & " WHERE EXISTS (SELECT 1 FROM " & other & " WHERE " & cond & ")"
            End If
        End If
        ' A qualified column of the select list is named by its alias too, so that ORDER BY [x] means it, as in SQL Server.
        Dim f As String = Flat(s), sel As Match = Regex.Match(f, "^\s*SELECT\s+(DISTINCT\s+)?(TOP\s*\d*\s*)?", RO), fr As Match = Regex.Match(f, "\bFROM\b", RO)
        If sel.Success AndAlso fr.Success Then
            Dim cols As String() = Regex.Split(f.Substring(0, fr.Index), ",")
            Dim p As Integer = fr.Index
            For k As Integer = cols.Length - 1 To 0 Step -1
                p -= cols(k).Length
                Dim c As Match = Regex.Match(s.Substring(Math.Max(p, sel.Length), cols(k).Length - Math.Max(0, sel.Length - p)), "^\s*(""[^""]+""|\w+)\.(""[^""]+""|\w+)\s*$")
                If c.Success Then s = s.Insert(p + cols(k).Length, " AS " & c.Groups(2).Value)
                p -= 1
            Next
        End If
        ' TOP n: each branch of a UNION ALL becomes SELECT * FROM (... LIMIT n).
        If Regex.IsMatch(s, "^\s*SELECT\s+(DISTINCT\s+)?TOP\b", RO) Then
            Dim parts As New List(Of String), p As Integer = 0
            For Each u As Match In Regex.Matches(Flat(s), "\bUNION\s+ALL\b", RO)
                parts.Add(s.Substring(p, u.Index - p)) : p = u.Index + u.Length
            Next
            parts.Add(s.Substring(p))
            s = String.Join(" UNION ALL ", parts.Select(Function(x) Regex.Replace(x, "^\s*SELECT\s+(DISTINCT\s+)?TOP\s*\(?\s*(\d+)\s*\)?(.*)$", "SELECT * FROM (SELECT $1$3 LIMIT $2)", RO)))
        End If
        If Regex.IsMatch(s, "^\s*(CREATE|ALTER)\s+TABLE\b", RO) Then
            s = Regex.Replace(s, "\(\s*max\s*\)", "", RO)
            s = Regex.Replace(s, "(""[^""]+""\s+)""(\w+)""", "$1$2")
            ' The seed and increment are dropped, so IDENTITY(100,5) numbers rows 1, 2, 3 as an
            ' autoincrement key does, where SQL Server would give 100, 105, 110. The column also
            ' becomes the primary key even where SQL Server would not make it one.
            s = Regex.Replace(s, "\b(big)?int\s+IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)", "INTEGER PRIMARY KEY AUTOINCREMENT", RO)
            s = Regex.Replace(s, "(""[^""]+""\s+(n?varchar|n?char|n?text)\b(\s*\(\s*\d+\s*\))?)", "$1 COLLATE CI", RO)
        End If
        Return Regex.Replace(s, "'#(\d+)'", Function(m) "'" & lits(CInt(m.Groups(1).Value)).Replace("'", "''") & "'")
    End Function
End Module
