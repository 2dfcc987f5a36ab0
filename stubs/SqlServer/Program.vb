' SQL Server stand-in: a small TDS 7.4 server on 127.0.0.1 that runs the T-SQL the program sends on
' SQLite (Microsoft.Data.Sqlite), one SQLite file per database, kept in the file the program names for
' it (RESTORE ... MOVE ... TO 'C:\TSDATA\SQLData\X.mdf'). Start it from the program's working folder:
'   dotnet run --project stubs/SqlServer -- 14330
' (the program's ServerName.ini then names 127.0.0.1,14330). Its list of databases is the file
' SqlServer.databases in that folder; the live server's database VATLive is made from VATLive.sql.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Program
    Sub Main(args As String())
        Server.Load()
        Dim l As New TcpListener(IPAddress.Loopback, If(args.Length > 0, CInt(args(0)), 14330))
        l.Start()
        Console.WriteLine("SQL Server stand-in on " & l.LocalEndpoint.ToString)
        Do
            Dim c As TcpClient = l.AcceptTcpClient()
            c.NoDelay = True
            Dim t As New Thread(Sub() Call New Connection(c).Run()) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub
End Module

''' <summary>One client: reads TDS messages and answers each with a tabular result.</summary>
Class Connection
    Private ReadOnly Net As NetworkStream
    Private ReadOnly S As New Session
    Private PacketSize As Integer = 4096

    Sub New(c As TcpClient)
        Net = c.GetStream()
    End Sub

    Sub Run()
        Try
            Do
                Dim type As Byte, status As Byte
                Dim m As Byte() = Receive(type, status)
                If m Is Nothing Then Exit Do
                If (status And &H18) <> 0 Then S.Reset((status And &H10) = 0)
                Dim w As New Tokens
                Select Case type
                    Case &H12 : Prelogin(w)
                    Case &H10 : Login(New Reader(m), w)
                    Case &H1
                        Dim h As Integer = BitConverter.ToInt32(m, 0)
                        S.Batch(Encoding.Unicode.GetString(m, h, m.Length - h), Nothing, w, False)
                    Case &H3 : Rpc(New Reader(m), w)
                    Case &HE : S.Transaction(New Reader(m), w)
                    ' An attention is answered at once with DONE and its attention bit set.
                    ' Batches run to the end before the next message is read, so nothing is
                    ' cancelled, unlike SQL Server.
                    Case &H6 : w.Done(&H20, 0, 0)
                End Select
                Send(w.Bytes())
            Loop
        Catch ex As Exception
        End Try
        S.Reset(True)
        Net.Close()
    End Sub

    Private Function Receive(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim ms As New MemoryStream, h(7) As Byte
        Do
            If Not Fill(h) Then Return Nothing
            If ms.Length = 0 Then type = h(0) : status = h(1)
            Dim b(h(2) * 256 + h(3) - 9) As Byte
            If Not Fill(b) Then Return Nothing
            ms.Write(b, 0, b.Length)
            If (h(1) And 1) <> 0 Then Return ms.ToArray()
        Loop
    End Function

    Private Function Fill(b As Byte()) As Boolean
        Dim n As Integer = 0
        While n < b.Length
            Dim k As Integer = Net.Read(b, n, b.Length - n)
            If k = 0 Then Return False
            n += k
        End While
        Return True
    End Function

    Private Sub Send(data As Byte())
        Dim id As Integer = 1, p As Integer = 0
        Do
            Dim n As Integer = Math.Min(PacketSize - 8, data.Length - p)
            Dim last As Boolean = p + n = data.Length
            Net.Write({4, If(last, 1, 0), CByte((n + 8) >> 8), CByte((n + 8) And 255), 0, 0, CByte(id And 255), 0}, 0, 8)
            Net.Write(data, p, n)
            p += n : id += 1
            If last Then Exit Do
        Loop
    End Sub

    ' Options VERSION, ENCRYPTION (2 = not supported), INSTOPT, MARS, then their data.
    Private Sub Prelogin(w As Tokens)
        w.Write(New Byte() {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, 255,
                            16, 0, 0, 0, 0, 0, 2, 0, 0})
    End Sub

    Private Sub Login(r As Reader, w As Tokens)
        PacketSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(r.B, 8)))
        ' Only the database name is read from LOGIN7. The user name and password are never
        ' checked, so any login to an existing database succeeds, unlike SQL Server.
        r.P = BitConverter.ToUInt16(r.B, 68)
        Dim db As String = r.Str(BitConverter.ToUInt16(r.B, 70))
        If Not S.Login(If(db = "", "master", db), w) Then Return
        w.Env(4, PacketSize.ToString, "4096")
        Dim t As New Tokens
        t.Write(CByte(1)) : t.Write(New Byte() {&H74, 0, 0, 4}) : t.BStr("Microsoft SQL Server") : t.Write(New Byte() {16, 0, 0, 0})
        w.Token(&HAD, t)
        w.Done(0, 0, 0)
    End Sub

    ' sp_executesql: @stmt, @params, then the values.
    Private Sub Rpc(r As Reader, w As Tokens)
        r.P = BitConverter.ToInt32(r.B, 0)
        Dim n As Integer = r.U16()
        ' The procedure name or number is read and dropped, so any RPC runs its first parameter as
        ' SQL and passes the third parameter onward as parameters, whereas SQL Server runs the
        ' named procedure.
        If n = &HFFFF Then r.U16() Else r.Str(n)
        r.U16()
        Dim sql As String = Nothing
        Dim prm As New Dictionary(Of String, Object)
        Dim i As Integer = 0
        While r.P < r.B.Length
            Dim name As String = r.Str(r.U8())
            r.U8()
            Dim v As Object = r.Value()
            If i = 0 Then sql = v Else If i > 1 Then prm(name) = v
            i += 1
        End While
        S.Batch(sql, prm, w, True)
    End Sub
End Class

''' <summary>Reads the parts of a client message (little-endian).</summary>
Class Reader
    Public B As Byte(), P As Integer

    Sub New(b As Byte())
        Me.B = b
    End Sub

    Function U8() As Integer
        P += 1
        Return B(P - 1)
    End Function

    Function U16() As Integer
        P += 2
        Return BitConverter.ToUInt16(B, P - 2)
    End Function

    Function Take(n As Integer) As Byte()
        Dim a(n - 1) As Byte
        Array.Copy(B, P, a, 0, n)
        P += n
        Return a
    End Function

    Function Str(chars As Integer) As String
        Return Encoding.Unicode.GetString(Take(chars * 2))
    End Function

    Private Function Int(a As Byte()) As Long
        Dim v As Long = 0
        For k As Integer = a.Length - 1 To 0 Step -1
            v = (v << 8) Or a(k)
        Next
        Return v
    End Function

    ''' <summary>One RPC parameter (TYPE_INFO then value) as the value SQLite stores for it.</summary>
    Function Value() As Object
        Dim t As Integer = U8(), len As Integer = -1, scale As Integer = 0, unicode As Boolean = False
        Select Case t
            Case &H30, &H32 : len = 1
            Case &H34 : len = 2
            Case &H38, &H3B, &H7A, &H3A : len = 4
            Case &H7F, &H3E, &H3D, &H3C : len = 8
            Case &H1F : len = 0
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24 : U8()
            Case &H6A, &H6C : U8() : U8() : scale = U8()
            Case &H2A, &H29 : scale = U8()
            Case &H28
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                unicode = t = &HE7 OrElse t = &HEF
                Dim max As Integer = U16()
                If t <> &HA5 AndAlso t <> &HAD Then Take(5)
                Dim a As Byte()
                If max = &HFFFF Then
                    If BitConverter.ToUInt64(B, P) = ULong.MaxValue Then P += 8 : Return DBNull.Value
                    P += 8
                    Dim ms As New MemoryStream
                    Do
                        Dim k As Integer = BitConverter.ToInt32(Take(4), 0)
                        If k = 0 Then Exit Do
                        ms.Write(Take(k), 0, k)
                    Loop
                    a = ms.ToArray()
                Else
                    len = U16()
                    If len = &HFFFF Then Return DBNull.Value
                    a = Take(len)
                End If
                If t = &HA5 OrElse t = &HAD Then Return a
                Return If(unicode, Encoding.Unicode.GetString(a), Encoding.Latin1.GetString(a))
            ' An unsupported parameter type throws, and Run catches it by closing the connection,
            ' whereas SQL Server answers such a request with an error message.
            Case Else : Throw New NotSupportedException("parameter type " & t)
        End Select
        If len < 0 Then len = U8()
        If len = 0 Then Return DBNull.Value
        Dim v As Byte() = Take(len)
        Select Case t
            Case &H32, &H68 : Return If(v(0) <> 0, "True", "False")
            Case &H3B, &H3E, &H6D : Return If(len = 4, CDbl(BitConverter.ToSingle(v, 0)), BitConverter.ToDouble(v, 0))
            Case &H3C, &H7A, &H6E : Return If(len = 4, BitConverter.ToInt32(v, 0), (CLng(BitConverter.ToInt32(v, 0)) << 32) Or BitConverter.ToUInt32(v, 4)) / 10000.0
            Case &H3D, &H3A, &H6F
                If len = 4 Then Return Iso(New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(v, 0)).AddMinutes(BitConverter.ToUInt16(v, 2)))
                Return Iso(New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(v, 0)).AddMilliseconds(BitConverter.ToUInt32(v, 4) * 10 / 3))
            Case &H6A, &H6C
                Return CDbl(New Decimal(BitConverter.ToInt32(v, 1), If(len > 5, BitConverter.ToInt32(v, 5), 0), If(len > 9, BitConverter.ToInt32(v, 9), 0), v(0) = 0, CByte(scale)))
            Case &H2A, &H28
                Dim d As Date = New Date(1, 1, 1).AddDays(Int(v.Skip(len - 3).ToArray()))
                If t = &H2A Then d = d.AddTicks(Int(v.Take(len - 3).ToArray()) * CLng(10 ^ (7 - scale)))
                Return Iso(d)
            Case &H29 : Return New Date(Int(v) * CLng(10 ^ (7 - scale))).ToString("HH:mm:ss")
            Case &H24 : Return New Guid(v).ToString
            Case Else : Return If(len = 1, v(0), If(len = 2, BitConverter.ToInt16(v, 0), If(len = 4, BitConverter.ToInt32(v, 0), BitConverter.ToInt64(v, 0))))
        End Select
    End Function
End Class

''' <summary>A response being written: tokens, little-endian.</summary>
Class Tokens
    Inherits BinaryWriter

    Shared ReadOnly Collation As Byte() = {9, 4, &HD0, 0, &H34}

    Sub New()
        MyBase.New(New MemoryStream)
    End Sub

    Function Bytes() As Byte()
        Flush()
        Return CType(BaseStream, MemoryStream).ToArray()
    End Function

    Sub BStr(s As String)
        Write(CByte(s.Length)) : Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Sub Token(id As Byte, body As Tokens)
        Dim b As Byte() = body.Bytes()
        Write(id) : Write(CUShort(b.Length)) : Write(b)
    End Sub

    ''' <summary>DONE (or DONEINPROC &HFF, DONEPROC &HFE): status, current command, row count.</summary>
    Sub Done(status As Integer, cmd As Integer, count As Long, Optional id As Byte = &HFD)
        Write(id) : Write(CUShort(status)) : Write(CUShort(cmd)) : Write(count)
    End Sub

    Sub Env(type As Byte, newValue As String, oldValue As String)
        Dim t As New Tokens
        t.Write(type) : t.BStr(newValue) : t.BStr(oldValue)
        Token(&HE3, t)
    End Sub

    Sub Env(type As Byte, newValue As Byte(), oldValue As Byte())
        Dim t As New Tokens
        t.Write(type) : t.Write(CByte(newValue.Length)) : t.Write(newValue) : t.Write(CByte(oldValue.Length)) : t.Write(oldValue)
        Token(&HE3, t)
    End Sub

    Sub Collate()
        Env(7, Collation, New Byte() {})
    End Sub

    Sub Err(msg As String, Optional number As Integer = 50000)
        Dim t As New Tokens
        ' Every error goes out with state 1 and severity 16, whereas SQL Server sends each error's
        ' own severity, such as 11 for a failed login to a database.
        t.Write(number) : t.Write(CByte(1)) : t.Write(CByte(16))
        t.Write(CUShort(msg.Length)) : t.Write(Encoding.Unicode.GetBytes(msg))
        t.BStr("SqlServer") : t.BStr("") : t.Write(1)
        Token(&HAA, t)
    End Sub

    ''' <summary>COLMETADATA and ROWs. Kinds: i int, l bigint, b bit, f float, m money/decimal, t datetime, x varbinary, s nvarchar.</summary>
    Sub Result(names As String(), kinds As Char(), rows As List(Of Object()))
        Write(CByte(&H81)) : Write(CUShort(names.Length))
        For c As Integer = 0 To names.Length - 1
            Write(0) : Write(CUShort(1))
            Select Case kinds(c)
                Case "i"c : Write(New Byte() {&H26, 4})
                Case "l"c : Write(New Byte() {&H26, 8})
                Case "b"c : Write(New Byte() {&H68, 1})
                Case "f"c : Write(New Byte() {&H6D, 8})
                Case "m"c : Write(New Byte() {&H6E, 8})
                Case "t"c : Write(New Byte() {&H6F, 8})
                ' Binary and text columns are always declared as varbinary(max) and nvarchar(max),
                ' whatever the table declares, unlike SQL Server, which reports each column's
                ' declared type and length.
                Case "x"c : Write(New Byte() {&HA5, 255, 255})
                Case Else : Write(New Byte() {&HE7, 255, 255}) : Write(Collation)
            End Select
            BStr(names(c))
        Next
        For Each r As Object() In rows
            Write(CByte(&HD1))
            For c As Integer = 0 To names.Length - 1
                Value(kinds(c), r(c))
            Next
        Next
    End Sub

    Private Sub Value(k As Char, v As Object)
        If k = "s"c OrElse k = "x"c Then
            If IsDBNull(v) Then Write(ULong.MaxValue) : Return
            Dim b As Byte() = If(TypeOf v Is Byte(), v, Encoding.Unicode.GetBytes(Text(v)))
            Write(CULng(b.Length))
            If b.Length > 0 Then Write(b.Length) : Write(b)
            Write(0)
            Return
        End If
        Dim d As Date
        If IsDBNull(v) OrElse (k = "t"c AndAlso Not Date.TryParse(v.ToString, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) AndAlso Not Date.TryParse(v.ToString, d)) Then Write(CByte(0)) : Return
        Select Case k
            Case "i"c : Write(CByte(4)) : Write(CInt(Number(v)))
            Case "l"c : Write(CByte(8)) : Write(CLng(Number(v)))
            Case "b"c : Write(CByte(1)) : Write(CByte(If(TypeOf v Is String, If(v.ToString.Equals("True", StringComparison.OrdinalIgnoreCase) OrElse v = "1" OrElse v = "-1", 1, 0), If(Number(v) <> 0, 1, 0))))
            Case "f"c : Write(CByte(8)) : Write(Number(v))
            Case "m"c
                Dim m As Long = CLng(Math.Round(CDec(Number(v)) * 10000))
                Write(CByte(8)) : Write(CInt(m >> 32)) : Write(CUInt(m And &HFFFFFFFFL))
            Case "t"c
                Dim t As TimeSpan = d - New Date(1900, 1, 1)
                Write(CByte(8)) : Write(t.Days) : Write(CUInt(Math.Round((t.TotalMilliseconds - t.Days * 86400000.0) * 0.3)))
        End Select
    End Sub

    Private Shared Function Number(v As Object) As Double
        Dim d As Double
        If TypeOf v Is String Then Double.TryParse(v, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) : Return d
        Return CDbl(v)
    End Function

    Shared Function Text(v As Object) As String
        If TypeOf v Is Double Then Return CDbl(v).ToString("R", Globalization.CultureInfo.InvariantCulture)
        Return v.ToString
    End Function
End Class
