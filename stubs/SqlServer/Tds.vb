Imports System.IO
Imports System.Net.Sockets
Imports System.Numerics
Imports System.Text

''' Type of a column or parameter as TDS describes it.
Public Class TypeInfo
    Public Code As Byte, Len As Integer, Prec As Byte, Scale As Byte, Plp As Boolean
    Public Function TsqlType() As String
        Select Case Code
            Case &H30 : Return "tinyint"
            Case &H34 : Return "smallint"
            Case &H38 : Return "int"
            Case &H7F : Return "bigint"
            Case &H26 : Return If(Len = 1, "tinyint", If(Len = 2, "smallint", If(Len = 8, "bigint", "int")))
            Case &H32, &H68 : Return "bit"
            Case &H6A, &H6C, &H37, &H3F : Return $"decimal({Prec},{Scale})"
            Case &H3C, &H7A, &H6E : Return "money"
            Case &H3B : Return "real"
            Case &H3E : Return "float"
            Case &H6D : Return If(Len = 4, "real", "float")
            Case &H3A, &H3D, &H6F, &H2A, &H2B : Return "datetime"
            Case &H28 : Return "date"
            Case &H29 : Return "time"
            Case &H24 : Return "uniqueidentifier"
            Case &HA5, &HAD, &H22 : Return "varbinary(max)"
            Case &HA7, &HAF, &H23 : Return "varchar(max)"
            Case Else : Return "nvarchar(max)"
        End Select
    End Function
End Class

''' One client connection speaking TDS 7.4: pre-login (no encryption), login, SQL batches, RPC
''' (sp_executesql), transaction manager requests and bulk load.
Public Class TdsConn
    Implements IOut
    ReadOnly client As TcpClient, st As NetworkStream, srv As Server
    Dim packetSize As Integer = 4096
    Dim ses As Session
    Dim buf As New MemoryStream()
    Dim inRpc As Boolean
    Dim tranId As Long
    Shared ReadOnly Coll As Byte() = {9, 4, &HD0, 0, &H34}
    Shared ReadOnly Ansi As Encoding = Encoding.GetEncoding(1252)
    Shared ReadOnly Day0 As New DateTime(1900, 1, 1)

    Sub New(c As TcpClient, s As Server)
        client = c : st = c.GetStream() : srv = s
        client.NoDelay = True
    End Sub

    ' ---------------------------------------------------------------- packets
    Function ReadExact(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Dim got = 0
        While got < n
            Dim k = st.Read(b, got, n - got)
            If k <= 0 Then Return Nothing
            got += k
        End While
        Return b
    End Function

    Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim ms As New MemoryStream()
        Dim first = True
        Do
            Dim h = ReadExact(8)
            If h Is Nothing Then Return Nothing
            If first Then type = h(0) : status = h(1) : first = False
            Dim len = (CInt(h(2)) << 8) Or h(3)
            Dim body = ReadExact(len - 8)
            If body Is Nothing Then Return Nothing
            ms.Write(body, 0, body.Length)
            If (h(1) And 1) <> 0 Then Exit Do
        Loop
        Return ms.ToArray()
    End Function

    Sub Send(Optional type As Byte = 4)
        Dim data = buf.ToArray()
        buf = New MemoryStream()
        Dim pos = 0, id As Byte = 1
        Dim max = packetSize - 8
        Do
            Dim n = Math.Min(max, data.Length - pos)
            Dim last = pos + n >= data.Length
            Dim h As Byte() = {type, If(last, CByte(1), CByte(0)), CByte((n + 8) >> 8), CByte((n + 8) And &HFF), 0, 0, id, 0}
            st.Write(h, 0, 8)
            st.Write(data, pos, n)
            pos += n : id = CByte((id + 1) And &HFF)
            If last Then Exit Do
        Loop
        st.Flush()
    End Sub

    Sub B(v As Integer)
        buf.WriteByte(CByte(v And &HFF))
    End Sub
    Sub U16(v As Integer)
        B(v) : B(v >> 8)
    End Sub
    Sub U32(v As Long)
        buf.Write(BitConverter.GetBytes(CUInt(v And &HFFFFFFFFL)), 0, 4)
    End Sub
    Sub U64(v As Long)
        buf.Write(BitConverter.GetBytes(v), 0, 8)
    End Sub
    Sub Bytes(a As Byte())
        buf.Write(a, 0, a.Length)
    End Sub
    Sub BVarchar(s As String)
        B(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Sub UsVarchar(s As String)
        U16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    ''' A token with a USHORT length: its body is written by fill.
    Sub Token(tok As Byte, fill As Action)
        Dim outer = buf
        buf = New MemoryStream()
        fill()
        Dim body = buf.ToArray()
        buf = outer
        B(tok) : U16(body.Length) : Bytes(body)
    End Sub

    Sub DoneToken(tok As Byte, status As Integer, cmd As Integer, count As Long)
        B(tok) : U16(status) : U16(cmd) : U64(count)
    End Sub

    ' ---------------------------------------------------------------- main loop
    Public Sub Run()
        Try
            Do
                Dim type As Byte, status As Byte
                Dim data = ReadMessage(type, status)
                If data Is Nothing Then Exit Do
                If (status And &H18) <> 0 AndAlso ses IsNot Nothing Then
                    SafeReset()
                End If
                Select Case type
                    Case 18 : PreLogin()
                    Case 16 : Login(data)
                    Case 1 : Request(Sub() ses.ExecBatch(Encoding.Unicode.GetString(data, Headers(data), data.Length - Headers(data))), False)
                    Case 3 : Rpc(data)
                    Case 14 : Tm(data)
                    Case 7 : Bulk(data)
                    Case 6 : DoneToken(&HFD, &H20, 0, 0) : Send()
                    Case Else : Exit Do
                End Select
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As Exception
            Console.Error.WriteLine("connection error: " & ex.ToString())
        Finally
            Try
                If ses IsNot Nothing AndAlso ses.TranCount > 0 Then ses.Raw("ROLLBACK")
                ses?.Conn.Dispose()
            Catch
            End Try
            client.Close()
        End Try
    End Sub

    Sub SafeReset()
        Try
            ses.Reset()
        Catch ex As Exception
            Console.Error.WriteLine("reset: " & ex.Message)
        End Try
    End Sub

    Shared Function Headers(d As Byte()) As Integer
        If d.Length < 4 Then Return 0
        Dim total = BitConverter.ToInt32(d, 0)
        Return If(total >= 4 AndAlso total <= d.Length AndAlso total < 1024, total, 0)
    End Function

    Sub PreLogin()
        Dim opts = {(0, New Byte() {15, 0, 7, &HD0, 0, 0}), (1, New Byte() {2}), (2, New Byte() {0}), (3, New Byte() {}), (4, New Byte() {0})}
        Dim off = opts.Length * 5 + 1
        For Each o In opts
            B(o.Item1) : B(off >> 8) : B(off) : B(o.Item2.Length >> 8) : B(o.Item2.Length)
            off += o.Item2.Length
        Next
        B(&HFF)
        For Each o In opts : Bytes(o.Item2) : Next
        Send()
    End Sub

    Sub Login(d As Byte())
        Dim strAt = Function(p As Integer) Encoding.Unicode.GetString(d, BitConverter.ToUInt16(d, p), BitConverter.ToUInt16(d, p + 2) * 2)
        Dim wanted = BitConverter.ToInt32(d, 8)
        Dim db = strAt(68), lang = strAt(64)
        Try
            ses = New Session(srv, db, lang)
            ses.Out = Me
        Catch ex As SqlError
            WriteError(New SqlError(4060, $"Cannot open database ""{db}"" requested by the login. The login failed.", 11))
            DoneToken(&HFD, 2, 0, 0) : Send()
            Return
        End Try
        If wanted >= 512 AndAlso wanted <= 32767 Then packetSize = wanted
        Env(1, ses.Catalog, "master")
        Env(2, ses.LanguageName, "us_english")
        Token(&HE3, Sub()
                        B(7) : B(5) : Bytes(Coll) : B(0)
                    End Sub)
        Env(4, packetSize.ToString(), "4096")
        Token(&HAD, Sub()
                        B(1) : Bytes({&H74, 0, 0, 4}) : BVarchar("Microsoft SQL Server") : Bytes({15, 0, 7, &HD0})
                    End Sub)
        DoneToken(&HFD, 0, 0, 0)
        Send()
    End Sub

    ''' Runs one request; an error becomes an ERROR token, and the request ends with its DONE.
    Sub Request(work As Action, rpc As Boolean)
        inRpc = rpc
        Dim status = 0
        Try
            work()
        Catch ex As SqlError
            WriteError(ex) : status = 2
        Catch ex As TsFunc.ConvertError
            WriteError(New SqlError(ex.Number, ex.Message)) : status = 2
        Catch ex As Microsoft.Data.Sqlite.SqliteException
            WriteError(Session.MapError(ex)) : status = 2
        Catch ex As Exception
            Console.Error.WriteLine(ex.ToString())
            WriteError(New SqlError(50000, ex.Message)) : status = 2
        End Try
        If rpc Then
            B(&H79) : U32(0)
            DoneToken(&HFE, status, 0, 0)
        Else
            DoneToken(&HFD, status, 0, 0)
        End If
        inRpc = False
        Send()
    End Sub

    Sub WriteError(e As SqlError)
        Token(&HAA, Sub()
                        U32(e.Number) : B(1) : B(e.Severity) : UsVarchar(e.Message) : BVarchar("LOCALHOST") : BVarchar("") : U32(1)
                    End Sub)
    End Sub

    ' ---------------------------------------------------------------- IOut
    Public Sub Done(count As Long, withCount As Boolean, cmd As Integer) Implements IOut.Done
        DoneToken(If(inRpc, CByte(&HFF), CByte(&HFD)), 1 Or If(withCount, &H10, 0), cmd, If(withCount, count, 0))
    End Sub

    Public Sub Env(kind As Byte, newValue As String, oldValue As String) Implements IOut.Env
        Token(&HE3, Sub()
                        B(kind)
                        If kind >= 8 AndAlso kind <= 10 Then
                            If kind = 8 Then tranId += 1
                            Dim idb = BitConverter.GetBytes(tranId)
                            If newValue IsNot Nothing Then B(8) : Bytes(idb) Else B(0)
                            If oldValue IsNot Nothing Then B(8) : Bytes(idb) Else B(0)
                        Else
                            BVarchar(newValue) : BVarchar(If(oldValue, ""))
                        End If
                    End Sub)
    End Sub

    Public Sub Result(rs As ResultSet) Implements IOut.Result
        Dim n = rs.Cols.Count
        Dim plp(n - 1) As Boolean, maxLen(n - 1) As Integer
        B(&H81) : U16(n)
        For i = 0 To n - 1
            Dim c = rs.Cols(i)
            Dim bt = BaseType(c.Type)
            U32(0) : U16(1 Or If(c.Ident, &H10, 0) Or 8)
            Select Case bt
                Case "int" : B(&H26) : B(4)
                Case "bigint" : B(&H26) : B(8)
                Case "smallint" : B(&H26) : B(2)
                Case "tinyint" : B(&H26) : B(1)
                Case "bit" : B(&H68) : B(1)
                Case "decimal", "numeric", "money", "smallmoney"
                    Dim a = TypeArgs(c.Type)
                    B(&H6A) : B(17) : B(If(bt.Contains("money"), 19, If(a Is Nothing, 18, a(0)))) : B(If(bt.Contains("money"), 4, If(a Is Nothing, 0, a(1))))
                Case "float" : B(&H6D) : B(8)
                Case "real" : B(&H6D) : B(4)
                Case "datetime", "date", "smalldatetime", "datetime2", "datetimeoffset" : B(&H6F) : B(8)
                Case "time" : B(&H29) : B(7)
                Case "uniqueidentifier" : B(&H24) : B(16)
                Case "varbinary", "binary", "image", "timestamp", "rowversion"
                    B(&HA5) : U16(&HFFFF) : plp(i) = True
                Case Else
                    Dim a = TypeArgs(c.Type)
                    Dim longest = rs.Rows.Select(Function(r) If(TypeOf r(i) Is String, CStr(r(i)).Length, 0)).DefaultIfEmpty(0).Max()
                    plp(i) = (a IsNot Nothing AndAlso a(0) = -1) OrElse bt = "text" OrElse bt = "ntext" OrElse bt = "xml" OrElse longest > 4000
                    maxLen(i) = If(a IsNot Nothing AndAlso a(0) > 0 AndAlso a(0) <= 4000, Math.Max(a(0), longest), 4000)
                    B(&HE7) : U16(If(plp(i), &HFFFF, maxLen(i) * 2)) : Bytes(Coll)
            End Select
            BVarchar(c.Name)
        Next
        For Each r In rs.Rows
            B(&HD1)
            For i = 0 To n - 1
                WriteValue(r(i), rs.Cols(i).Type, plp(i))
            Next
        Next
    End Sub

    Sub WriteValue(v As Object, t As String, plp As Boolean)
        Dim bt = BaseType(t)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        If plp Then
            If isNull Then U64(-1) : Return
            Dim data = If(TypeOf v Is Byte(), CType(v, Byte()), Encoding.Unicode.GetBytes(CStr(v)))
            U64(data.Length)
            If data.Length > 0 Then U32(data.Length) : Bytes(data)
            U32(0)
            Return
        End If
        Select Case bt
            Case "int", "bigint", "smallint", "tinyint"
                If isNull Then B(0) : Return
                Dim l = CLng(v)
                Dim size = If(bt = "int", 4, If(bt = "bigint", 8, If(bt = "smallint", 2, 1)))
                B(size) : buf.Write(BitConverter.GetBytes(l), 0, size)
            Case "bit"
                If isNull Then B(0) Else B(1) : B(If(CBool(v), 1, 0))
            Case "decimal", "numeric", "money", "smallmoney"
                If isNull Then B(0) : Return
                Dim a = TypeArgs(t)
                Dim sc = If(bt.Contains("money"), 4, If(a Is Nothing, 0, a(1)))
                Dim bits = Decimal.GetBits(CDec(v))
                Dim mant = (New BigInteger(CUInt(bits(2))) << 64) + (New BigInteger(CUInt(bits(1))) << 32) + New BigInteger(CUInt(bits(0)))
                Dim e = (bits(3) >> 16) And &HFF
                If sc >= e Then mant *= BigInteger.Pow(10, sc - e) Else mant = BigInteger.Divide(mant + BigInteger.Pow(10, e - sc) / 2, BigInteger.Pow(10, e - sc))
                B(17) : B(If(bits(3) < 0 AndAlso Not mant.IsZero, 0, 1))
                Dim mb = mant.ToByteArray()
                Dim o(15) As Byte
                Array.Copy(mb, o, Math.Min(16, mb.Length))
                Bytes(o)
            Case "float" : If isNull Then B(0) Else B(8) : Bytes(BitConverter.GetBytes(CDbl(v)))
            Case "real" : If isNull Then B(0) Else B(4) : Bytes(BitConverter.GetBytes(CSng(v)))
            Case "datetime", "date", "smalldatetime", "datetime2", "datetimeoffset"
                If isNull Then B(0) : Return
                Dim d = CDate(v)
                Dim days = CInt((d.Date - Day0).TotalDays)
                Dim ticks = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
                If ticks >= 25920000 Then days += 1 : ticks -= 25920000
                B(8) : Bytes(BitConverter.GetBytes(days)) : U32(ticks)
            Case "time"
                If isNull Then B(0) : Return
                B(5) : buf.Write(BitConverter.GetBytes(CType(v, TimeSpan).Ticks), 0, 5)
            Case "uniqueidentifier"
                If isNull Then B(0) Else B(16) : Bytes(CType(v, Guid).ToByteArray())
            Case Else
                If isNull Then U16(&HFFFF) : Return
                Dim data = Encoding.Unicode.GetBytes(CStr(v))
                U16(data.Length) : Bytes(data)
        End Select
    End Sub

    ' ---------------------------------------------------------------- reading typed values
    Shared Function ReadTypeInfo(d As Byte(), ByRef p As Integer) As TypeInfo
        Dim ti As New TypeInfo With {.Code = d(p)}
        p += 1
        Select Case ti.Code
            Case &H1F, &H28
            Case &H30, &H32 : ti.Len = 1
            Case &H34 : ti.Len = 2
            Case &H38, &H3A, &H3B, &H7A : ti.Len = 4
            Case &H7F, &H3C, &H3D, &H3E : ti.Len = 8
            Case &H24, &H26, &H68, &H6D, &H6E, &H6F : ti.Len = d(p) : p += 1
            Case &H6A, &H6C, &H37, &H3F : ti.Len = d(p) : ti.Prec = d(p + 1) : ti.Scale = d(p + 2) : p += 3
            Case &H29, &H2A, &H2B : ti.Scale = d(p) : p += 1
            Case &HA5, &HA7, &HAD, &HAF, &HE7, &HEF
                ti.Len = BitConverter.ToUInt16(d, p) : p += 2
                ti.Plp = ti.Len = &HFFFF
                If ti.Code = &HA7 OrElse ti.Code = &HAF OrElse ti.Code = &HE7 OrElse ti.Code = &HEF Then p += 5
            Case &H22, &H23, &H63
                ti.Len = BitConverter.ToInt32(d, p) : p += 4
                If ti.Code <> &H22 Then p += 5
            Case &HF1
                ti.Plp = True
                If d(p) <> 0 Then p += 1 : p += 1 + d(p) * 2 : p += 1 + d(p) * 2 : p += 2 + BitConverter.ToUInt16(d, p) * 2 Else p += 1
            Case Else
                Throw New SqlError(8009, $"The stand-in does not read TDS type 0x{ti.Code:X2}.")
        End Select
        Return ti
    End Function

    Shared Function Le(d As Byte(), p As Integer, n As Integer) As Long
        Dim v As Long = 0
        For i = n - 1 To 0 Step -1
            v = (v << 8) Or d(p + i)
        Next
        Return v
    End Function

    Shared Function ReadBytes(d As Byte(), ByRef p As Integer, ti As TypeInfo, bulk As Boolean) As Byte()
        If ti.Plp Then
            Dim total = BitConverter.ToUInt64(d, p) : p += 8
            If total = &HFFFFFFFFFFFFFFFFUL Then Return Nothing
            Dim ms As New MemoryStream()
            Do
                Dim n = BitConverter.ToInt32(d, p) : p += 4
                If n = 0 Then Exit Do
                ms.Write(d, p, n) : p += n
            Loop
            Return ms.ToArray()
        End If
        If ti.Code = &H22 OrElse ti.Code = &H23 OrElse ti.Code = &H63 Then
            If bulk Then
                Dim tp = d(p) : p += 1
                If tp = 0 Then Return Nothing
                p += tp + 8
            End If
            Dim n = BitConverter.ToInt32(d, p) : p += 4
            If n = -1 Then Return Nothing
            Dim r = d.Skip(p).Take(n).ToArray() : p += n
            Return r
        End If
        Dim l = CInt(BitConverter.ToUInt16(d, p)) : p += 2
        If l = &HFFFF Then Return Nothing
        Dim a = d.Skip(p).Take(l).ToArray() : p += l
        Return a
    End Function

    Shared Function ReadValue(d As Byte(), ByRef p As Integer, ti As TypeInfo, Optional bulk As Boolean = False) As Object
        Select Case ti.Code
            Case &H1F : Return DBNull.Value
            Case &HA5, &HAD, &H22
                Return If(ReadBytes(d, p, ti, bulk), CObj(DBNull.Value))
            Case &HA7, &HAF, &H23
                Dim a = ReadBytes(d, p, ti, bulk) : Return If(a Is Nothing, DBNull.Value, CObj(Ansi.GetString(a)))
            Case &HE7, &HEF, &H63, &HF1
                Dim a = ReadBytes(d, p, ti, bulk) : Return If(a Is Nothing, DBNull.Value, CObj(Encoding.Unicode.GetString(a)))
        End Select
        Dim n As Integer
        Select Case ti.Code
            Case &H30, &H32, &H34, &H38, &H7F, &H3A, &H3B, &H7A, &H3C, &H3D, &H3E : n = ti.Len
            Case Else
                n = d(p) : p += 1
        End Select
        If n = 0 Then Return DBNull.Value
        Dim s = p
        p += n
        Select Case ti.Code
            Case &H30, &H34, &H38, &H7F, &H26
                Dim v = Le(d, s, n)
                If n < 8 AndAlso n > 1 Then v = (v << (64 - 8 * n)) >> (64 - 8 * n)
                Return v
            Case &H32, &H68 : Return d(s) <> 0
            Case &H3B : Return CDbl(BitConverter.ToSingle(d, s))
            Case &H3E : Return BitConverter.ToDouble(d, s)
            Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(d, s)), BitConverter.ToDouble(d, s))
            Case &H7A : Return BitConverter.ToInt32(d, s) / 10000D
            Case &H3C : Return ((CLng(BitConverter.ToInt32(d, s)) << 32) Or BitConverter.ToUInt32(d, s + 4)) / 10000D
            Case &H6E
                If n = 4 Then Return BitConverter.ToInt32(d, s) / 10000D
                Return ((CLng(BitConverter.ToInt32(d, s)) << 32) Or BitConverter.ToUInt32(d, s + 4)) / 10000D
            Case &H3D, &H6F, &H3A
                If n = 4 Then Return Day0.AddDays(BitConverter.ToUInt16(d, s)).AddMinutes(BitConverter.ToUInt16(d, s + 2))
                Return Day0.AddDays(BitConverter.ToInt32(d, s)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(d, s + 4) / 0.3))
            Case &H6A, &H6C, &H37, &H3F
                Dim mag As New BigInteger(d.Skip(s + 1).Take(n - 1).Concat({CByte(0)}).ToArray())
                Dim v = CDec(mag) / CDec(Math.Pow(10, ti.Scale))
                Return If(d(s) = 0, -v, v)
            Case &H24 : Return New Guid(d.Skip(s).Take(16).ToArray())
            Case &H28 : Return DateTime.MinValue.AddDays(Le(d, s, 3))
            Case &H29 : Return TimeSpan.FromTicks(Le(d, s, n) * CLng(Math.Pow(10, 7 - ti.Scale)))
            Case &H2A, &H2B
                Dim tl = If(ti.Code = &H2B, n - 5, n - 3)
                Dim dt = DateTime.MinValue.AddDays(Le(d, s + tl, 3)).AddTicks(Le(d, s, tl) * CLng(Math.Pow(10, 7 - ti.Scale)))
                If ti.Code = &H2B Then dt = dt.AddMinutes(BitConverter.ToInt16(d, s + tl + 3))
                Return dt
        End Select
        Throw New SqlError(8009, $"The stand-in does not read TDS type 0x{ti.Code:X2}.")
    End Function

    ' ---------------------------------------------------------------- requests
    Shared ReadOnly ProcIds As String() = {"", "sp_cursor", "sp_cursoropen", "sp_cursorprepare", "sp_cursorexecute", "sp_cursorprepexec",
        "sp_cursorunprepare", "sp_cursorfetch", "sp_cursoroption", "sp_cursorclose", "sp_executesql", "sp_prepare", "sp_execute",
        "sp_prepexec", "sp_prepexecrpc", "sp_unprepare"}

    Sub Rpc(d As Byte())
        Dim p = Headers(d)
        While p < d.Length
            Dim nl = BitConverter.ToUInt16(d, p) : p += 2
            Dim name As String
            If nl = &HFFFF Then
                Dim id = BitConverter.ToUInt16(d, p) : p += 2
                name = If(id < ProcIds.Length, ProcIds(id), "proc" & id)
            Else
                name = Encoding.Unicode.GetString(d, p, nl * 2) : p += nl * 2
            End If
            p += 2
            Dim ps As New List(Of (String, Session.VarVal))
            While p < d.Length AndAlso d(p) <> &H80 AndAlso d(p) <> &HFF
                Dim pl = d(p) : p += 1
                Dim pn = Encoding.Unicode.GetString(d, p, pl * 2).TrimStart("@"c) : p += pl * 2
                p += 1
                Dim ti = ReadTypeInfo(d, p)
                Dim v = ReadValue(d, p, ti)
                ps.Add((pn, New Session.VarVal With {.Type = ti.TsqlType(), .Value = Session.Storage(v)}))
            End While
            If p < d.Length Then p += 1
            Dim nm = name
            Request(Sub()
                        If Not nm.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                            Throw New SqlError(2812, $"Could not find stored procedure '{nm}'.")
                        End If
                        Dim vars As New Dictionary(Of String, Session.VarVal)(StringComparer.OrdinalIgnoreCase)
                        For Each x In ps.Skip(2)
                            vars(x.Item1) = x.Item2
                        Next
                        ses.ExecRpc(CStr(ps(0).Item2.Value), vars)
                    End Sub, True)
        End While
    End Sub

    Sub Tm(d As Byte())
        Dim p = Headers(d)
        Dim kind = BitConverter.ToUInt16(d, p) : p += 2
        Request(Sub()
                    Select Case kind
                        Case 5 : ses.BeginTran()
                        Case 7, 8
                            Dim nl = d(p) : Dim nm = Encoding.Unicode.GetString(d, p + 1, nl * 2) : p += 1 + nl * 2
                            Dim again = p < d.Length AndAlso (d(p) And 1) <> 0
                            If kind = 7 Then
                                ses.CommitTran()
                            ElseIf nm <> "" AndAlso ses.TranCount > 0 Then
                                ses.Raw("ROLLBACK TO " & Tx.Q(nm))
                            Else
                                ses.RollbackTran()
                            End If
                            If again Then ses.BeginTran()
                        Case 9
                            Dim nl = d(p)
                            ses.Raw("SAVEPOINT " & Tx.Q(Encoding.Unicode.GetString(d, p + 1, nl * 2)))
                    End Select
                End Sub, False)
    End Sub

    Sub Bulk(d As Byte())
        Dim count = 0
        Dim status = 0
        Try
            Dim p = 0
            Dim cols As New List(Of TypeInfo)
            Dim rows As New List(Of Object())
            While p < d.Length
                Dim tok = d(p) : p += 1
                Select Case tok
                    Case &H81
                        Dim n = BitConverter.ToUInt16(d, p) : p += 2
                        For i = 1 To n
                            p += 6
                            Dim ti = ReadTypeInfo(d, p)
                            If ti.Code = &H22 OrElse ti.Code = &H23 OrElse ti.Code = &H63 Then
                                Dim parts = d(p) : p += 1
                                For k = 1 To parts
                                    p += 2 + BitConverter.ToUInt16(d, p) * 2
                                Next
                            End If
                            p += 1 + d(p) * 2
                            cols.Add(ti)
                        Next
                    Case &HD1
                        rows.Add(cols.Select(Function(ti) ReadValue(d, p, ti, True)).ToArray())
                    Case &HD2
                        Dim nb = (cols.Count + 7) \ 8
                        Dim bm = p
                        p += nb
                        Dim row(cols.Count - 1) As Object
                        For i = 0 To cols.Count - 1
                            row(i) = If((d(bm + i \ 8) And (1 << (i Mod 8))) <> 0, DBNull.Value, ReadValue(d, p, cols(i), True))
                        Next
                        rows.Add(row)
                    Case &HFD
                        Exit While
                    Case Else
                        Throw New SqlError(4817, "Unexpected token in bulk load data.")
                End Select
            End While
            count = ses.BulkInsert(rows)
        Catch ex As SqlError
            WriteError(ex) : status = 2
        Catch ex As Exception
            WriteError(New SqlError(4817, ex.Message)) : status = 2
        End Try
        DoneToken(&HFD, status Or If(status = 0, &H10, 0), 0, count)
        Send()
    End Sub
End Class
