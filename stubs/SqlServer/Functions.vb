' Imitates SQL Server's conversions and its string, date and math functions as SQLite functions
' over dates kept as text; the notes below mark where the results differ from SQL Server's.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

''' T-SQL built-in functions, conversions and the collation, registered on each session's SQLite connection.
''' Dates are stored as text 'yyyy-MM-dd HH:mm:ss.fff', times as 'HH:mm:ss.fffffff'.
Public Module TsFunc
    Public ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Public ReadOnly Es As CultureInfo = CultureInfo.GetCultureInfo("es-ES")
    Public Const DateFmt As String = "yyyy-MM-dd HH:mm:ss.fff"
    ReadOnly CanonRx As New Regex("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3}$", RegexOptions.Compiled)
    ReadOnly IsoRx As New Regex("^(\d{4})-(\d{1,2})-(\d{1,2})(?:[ T](.+))?$", RegexOptions.Compiled)
    ReadOnly CompactRx As New Regex("^(\d{4})(\d\d)(\d\d)(?:[ T](.+))?$", RegexOptions.Compiled)
    ReadOnly PartsRx As New Regex("^(\d{1,4})([/\-.])(\d{1,2})\2(\d{1,4})(?:[ T]+(.+))?$", RegexOptions.Compiled)
    ReadOnly TimeRx As New Regex("^(\d{1,2}):(\d{1,2})(?::(\d{1,2})(?:[.:](\d{1,7}))?)?\s*([AaPp][Mm])?$", RegexOptions.Compiled)
    ReadOnly EnMonths As String() = {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}

    Public Class ConvertError
        Inherits Exception
        Public Number As Integer
        Sub New(msg As String, Optional num As Integer = 245)
            MyBase.New(msg) : Number = num
        End Sub
    End Class

    Function IsNull(v As Object) As Boolean
        Return v Is Nothing OrElse TypeOf v Is DBNull
    End Function

    ''' Time of day from "H:mm[:ss[.fffffff]] [AM|PM]".
    Function ParseTime(s As String, ByRef t As TimeSpan) As Boolean
        Dim m = TimeRx.Match(s.Trim())
        If Not m.Success Then Return False
        Dim h = CInt(m.Groups(1).Value), mi = CInt(m.Groups(2).Value)
        Dim sec = If(m.Groups(3).Success, CInt(m.Groups(3).Value), 0)
        Dim frac As Long = 0
        If m.Groups(4).Success Then frac = CLng(m.Groups(4).Value.PadRight(7, "0"c))
        If m.Groups(5).Success Then
            Dim pm = m.Groups(5).Value.ToUpperInvariant() = "PM"
            If h = 12 Then h = 0
            If pm Then h += 12
        End If
        If h > 23 OrElse mi > 59 OrElse sec > 59 Then Return False
        t = New TimeSpan(h, mi, sec) + TimeSpan.FromTicks(frac)
        Return True
    End Function

    ''' A date written as text the way SQL Server reads it under the session's DATEFORMAT.
    Function ParseDate(v As Object, dmy As String, ByRef d As DateTime) As Boolean
        If TypeOf v Is DateTime Then d = CDate(v) : Return True
        If TypeOf v Is Long OrElse TypeOf v Is Double OrElse TypeOf v Is Integer Then
            Dim n = CDbl(v)
            If n >= 17530101 AndAlso n <= 99991231 AndAlso n = Math.Floor(n) Then Return ParseDate(CLng(n).ToString(Inv), dmy, d)
            ' An integer from 17530101 to 99991231 is read here as yyyymmdd, so 20240315 gives
            ' 2024-03-15. SQL Server converts any int to datetime as a count of days after
            ' 1900-01-01, so that value overflows there.
            d = New DateTime(1900, 1, 1).AddDays(n) : Return True
        End If
        Dim s = CStr(v).Trim()
        If s = "" Then d = New DateTime(1900, 1, 1) : Return True
        Dim y, mo, dd As Integer, rest As String = Nothing
        Dim m = IsoRx.Match(s)
        If m.Success Then
            y = CInt(m.Groups(1).Value) : mo = CInt(m.Groups(2).Value) : dd = CInt(m.Groups(3).Value) : rest = m.Groups(4).Value
        Else
            m = CompactRx.Match(s)
            If m.Success Then
                y = CInt(m.Groups(1).Value) : mo = CInt(m.Groups(2).Value) : dd = CInt(m.Groups(3).Value) : rest = m.Groups(4).Value
            Else
                m = PartsRx.Match(s)
                If m.Success Then
                    Dim a = m.Groups(1).Value, b = CInt(m.Groups(3).Value), c = m.Groups(4).Value
                    rest = m.Groups(5).Value
                    If a.Length = 4 Then
                        y = CInt(a) : mo = b : dd = CInt(c)
                    ElseIf dmy = "mdy" Then
                        mo = CInt(a) : dd = b : y = CInt(c)
                    ElseIf dmy = "ymd" Then
                        y = CInt(a) : mo = b : dd = CInt(c)
                    ElseIf dmy = "ydm" Then
                        y = CInt(a) : dd = b : mo = CInt(c)
                    ElseIf dmy = "myd" Then
                        mo = CInt(a) : y = b : dd = CInt(c)
                    Else
                        dd = CInt(a) : mo = b : y = CInt(c)
                    End If
                    If y < 100 Then y += If(y < 50, 2000, 1900)
                Else
                    Dim t As TimeSpan
                    If ParseTime(s, t) Then d = New DateTime(1900, 1, 1) + t : Return True
                    Return DateTime.TryParse(s, Inv, DateTimeStyles.AllowWhiteSpaces, d) OrElse DateTime.TryParse(s, Es, DateTimeStyles.AllowWhiteSpaces, d)
                End If
            End If
        End If
        If mo < 1 OrElse mo > 12 OrElse dd < 1 OrElse y < 1 OrElse y > 9999 OrElse dd > DateTime.DaysInMonth(y, mo) Then Return False
        d = New DateTime(y, mo, dd)
        If Not String.IsNullOrWhiteSpace(rest) Then
            Dim t As TimeSpan
            rest = rest.Trim().TrimEnd("Z"c)
            If Not ParseTime(rest, t) Then Return False
            d += t
        End If
        Return True
    End Function

    Function ToDate(v As Object, ses As Session) As DateTime
        Dim d As DateTime
        If ParseDate(v, ses.DateFormat, d) Then Return d
        Throw New ConvertError("Conversion failed when converting date and/or time from character string.", 241)
    End Function

    Function DateText(d As DateTime) As String
        Return d.ToString(DateFmt, Inv)
    End Function

    Function TimeText(t As TimeSpan) As String
        Return New DateTime(t.Ticks Mod TimeSpan.TicksPerDay).ToString("HH:mm:ss.fffffff", Inv)
    End Function

    ''' Base type name ("decimal(18,2)" -> "decimal"), lower case.
    Function BaseType(t As String) As String
        If t Is Nothing Then Return ""
        Dim i = t.IndexOfAny({"("c, " "c})
        Return If(i < 0, t, t.Substring(0, i)).Trim().ToLowerInvariant()
    End Function

    Function TypeArgs(t As String) As Integer()
        Dim m = Regex.Match(If(t, ""), "\(\s*(\w+)\s*(?:,\s*(\d+))?\s*\)")
        If Not m.Success Then Return Nothing
        Dim a = If(m.Groups(1).Value.ToLowerInvariant() = "max", -1, CInt(m.Groups(1).Value))
        Return {a, If(m.Groups(2).Success, CInt(m.Groups(2).Value), 0)}
    End Function

    Function IsDateType(b As String) As Boolean
        Return b = "datetime" OrElse b = "date" OrElse b = "smalldatetime" OrElse b = "datetime2" OrElse b = "datetimeoffset"
    End Function

    Function IsStringType(b As String) As Boolean
        Return b.EndsWith("char") OrElse b = "text" OrElse b = "ntext" OrElse b = "sysname" OrElse b = "xml"
    End Function

    Function IsNumType(b As String) As Boolean
        Return b.EndsWith("int") OrElse b = "bit" OrElse b = "decimal" OrElse b = "numeric" OrElse b = "money" OrElse b = "smallmoney" OrElse b = "float" OrElse b = "real"
    End Function

    Function ToNum(v As Object, target As String) As Object
        If TypeOf v Is Long OrElse TypeOf v Is Double Then Return v
        If TypeOf v Is Byte() Then Return 0L
        Dim s = CStr(v).Trim()
        Dim l As Long, d As Double
        ' decimal and numeric read only a sign, digits and a point, and not an empty text; int, float and money read '' as 0.
        Dim dec = target = "decimal" OrElse target = "numeric"
        If Long.TryParse(s, NumberStyles.AllowLeadingSign, Inv, l) Then Return l
        If Double.TryParse(s, If(dec, NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint, NumberStyles.Float), Inv, d) Then Return d
        If dec Then Throw New ConvertError("Error converting data type nvarchar to numeric.", 8114)
        If s = "" Then Return 0L
        Throw New ConvertError($"Conversion failed when converting the varchar value '{s}' to data type {target}.")
    End Function

    Function NumText(v As Object, Optional srcType As String = Nothing) As String
        Dim b = BaseType(srcType)
        If TypeOf v Is Double Then
            Dim d = CDbl(v)
            If b = "decimal" OrElse b = "numeric" OrElse b = "money" Then
                Dim a = TypeArgs(srcType)
                Dim sc = If(b = "money", 2, If(a Is Nothing, 0, a(1)))
                Return Math.Round(CDec(d), sc, MidpointRounding.AwayFromZero).ToString("F" & sc, Inv)
            End If
            Return d.ToString("0.##############", Inv)
        End If
        If TypeOf v Is Long AndAlso (b = "decimal" OrElse b = "numeric") Then
            Dim a = TypeArgs(srcType)
            If a IsNot Nothing AndAlso a(1) > 0 Then Return CDec(v).ToString("F" & a(1), Inv)
        End If
        Return Convert.ToString(v, Inv)
    End Function

    ''' CONVERT/CAST: value (SQLite storage) to the target T-SQL type, result again in SQLite storage.
    Function ConvertTo(target As String, v As Object, style As Object, srcType As String, ses As Session) As Object
        If IsNull(v) Then Return DBNull.Value
        Dim b = BaseType(target), sb = BaseType(srcType)
        Dim st = If(IsNull(style), -1, CInt(style))
        Select Case b
            Case "int", "bigint", "smallint", "tinyint"
                If IsDateType(sb) Then Return CLng((ToDate(v, ses) - New DateTime(1900, 1, 1)).TotalDays)
                Dim n = ToNum(v, b)
                If TypeOf n Is Double Then
                    If TypeOf v Is String Then Throw New ConvertError($"Conversion failed when converting the varchar value '{v}' to data type {b}.")
                    Return CLng(Math.Truncate(CDbl(n)))
                End If
                Return n
            Case "bit"
                If TypeOf v Is String Then
                    Dim s = CStr(v).Trim().ToLowerInvariant()
                    If s = "true" Then Return 1L
                    If s = "false" Then Return 0L
                End If
                Return If(CDbl(ToNum(v, b)) <> 0, 1L, 0L)
            Case "decimal", "numeric", "money", "smallmoney"
                ' Only the scale of decimal(p,s) is used and the precision is never checked.
                ' CAST(12345 AS decimal(3,0)) gives 12345 here, while SQL Server fails with an
                ' arithmetic overflow.
                Dim a = TypeArgs(target)
                Dim sc = If(b.Contains("money"), 4, If(a Is Nothing, 0, a(1)))
                Dim n = CDbl(ToNum(v, b))
                Dim r = CDbl(Math.Round(CDec(n), sc, MidpointRounding.AwayFromZero))
                If sc = 0 Then Return CLng(r)
                Return r
            Case "float", "real"
                Return CDbl(ToNum(v, b))
            Case "datetime", "smalldatetime", "datetime2", "datetimeoffset", "date"
                Dim d As DateTime
                If TypeOf v Is String AndAlso st >= 0 Then
                    d = ParseStyled(CStr(v), st, ses)
                Else
                    d = ToDate(v, ses)
                End If
                If b = "date" Then d = d.Date
                If b = "smalldatetime" Then d = d.AddSeconds(If(d.Second >= 30, 60 - d.Second, -d.Second)).AddMilliseconds(-d.Millisecond)
                ' Every date type comes out through DateFmt. A datetime keeps any millisecond, so
                ' '10:00:00.001' stays .001, where SQL Server's datetime rounds to .000, .003 or
                ' .007. Digits of datetime2 past the millisecond are cut off.
                Return DateText(d)
            Case "time"
                Dim t As TimeSpan
                If TypeOf v Is String AndAlso ParseTime(CStr(v), t) Then Return TimeText(t)
                Return TimeText(ToDate(v, ses).TimeOfDay)
            Case "varbinary", "binary", "image"
                If TypeOf v Is Byte() Then Return v
                ' Text always becomes UTF-16 bytes here, as SQL Server does only for nvarchar.
                ' CAST('AB' AS varbinary) gives four bytes here but 0x4142 from a varchar there.
                Return Encoding.Unicode.GetBytes(CStr(ToText(v, sb, -1, ses)))
            Case "uniqueidentifier"
                ' Any text is upper-cased and kept without checking that it is a GUID; SQL Server
                ' fails with error 8169 on text that is not one.
                Return CStr(v).ToUpperInvariant()
            Case Else
                Dim s = ToText(v, sb, st, ses)
                Dim a = TypeArgs(target)
                Dim n = If(a Is Nothing, 30, a(0))
                If n > 0 AndAlso s.Length > n Then s = s.Substring(0, n)
                Return s
        End Select
    End Function

    Function ParseStyled(s As String, st As Integer, ses As Session) As DateTime
        Dim fmt As String = Nothing
        Select Case st Mod 100
            Case 1, 10 : fmt = "mdy"
            Case 3, 4, 5 : fmt = "dmy"
            Case 11 : fmt = "ymd"
        End Select
        If st = 101 OrElse st = 110 Then fmt = "mdy"
        If st = 103 OrElse st = 104 OrElse st = 105 Then fmt = "dmy"
        Dim d As DateTime
        If ParseDate(s, If(fmt, ses.DateFormat), d) Then Return d
        Throw New ConvertError("Conversion failed when converting date and/or time from character string.", 241)
    End Function

    ''' Text of a value, dates in CONVERT style st (-1: CAST).
    Function ToText(v As Object, srcType As String, st As Integer, ses As Session) As String
        If TypeOf v Is Byte() Then Return Encoding.Unicode.GetString(CType(v, Byte()))
        Dim b = BaseType(srcType)
        If Not (IsDateType(b) OrElse b = "time") OrElse TypeOf v IsNot String Then
            If TypeOf v Is String Then Return CStr(v)
            If st = 1 OrElse st = 2 Then
                If TypeOf v Is Double Then Return CDbl(v).ToString(If(st = 1, "0.0000000E+0", "0.000000000000000E+0"), Inv)
            End If
            Return NumText(v, srcType)
        End If
        If b = "time" Then
            Dim t As TimeSpan
            If Not ParseTime(CStr(v), t) Then t = ToDate(v, ses).TimeOfDay
            Return If(st = 108, New DateTime(t.Ticks).ToString("HH:mm:ss", Inv), TimeText(t))
        End If
        Dim d = ToDate(v, ses)
        If st < 0 Then
            If b = "date" Then Return d.ToString("yyyy-MM-dd", Inv)
            If b = "datetime2" Then Return d.ToString("yyyy-MM-dd HH:mm:ss.fffffff", Inv)
            st = 0
        End If
        Dim mon = EnMonths(d.Month - 1)
        Dim ampm = d.ToString("h:mmtt", Inv)
        Select Case st
            Case 0, 100 : Return $"{mon} {d.Day,2} {d.Year} {ampm,7}"
            Case 1 : Return d.ToString("MM/dd/yy", Inv)
            Case 101 : Return d.ToString("MM/dd/yyyy", Inv)
            Case 2 : Return d.ToString("yy.MM.dd", Inv)
            Case 102 : Return d.ToString("yyyy.MM.dd", Inv)
            Case 3 : Return d.ToString("dd/MM/yy", Inv)
            Case 103 : Return d.ToString("dd/MM/yyyy", Inv)
            Case 4 : Return d.ToString("dd.MM.yy", Inv)
            Case 104 : Return d.ToString("dd.MM.yyyy", Inv)
            Case 5 : Return d.ToString("dd-MM-yy", Inv)
            Case 105 : Return d.ToString("dd-MM-yyyy", Inv)
            Case 6 : Return $"{d:dd} {mon} {d:yy}"
            Case 106 : Return $"{d:dd} {mon} {d.Year}"
            Case 7 : Return $"{mon} {d:dd}, {d:yy}"
            Case 107 : Return $"{mon} {d:dd}, {d.Year}"
            Case 8, 108, 24 : Return d.ToString("HH:mm:ss", Inv)
            Case 9, 109 : Return $"{mon} {d.Day,2} {d.Year} {d.ToString("h:mm:ss:ffftt", Inv)}"
            Case 10 : Return d.ToString("MM-dd-yy", Inv)
            Case 110 : Return d.ToString("MM-dd-yyyy", Inv)
            Case 11 : Return d.ToString("yy/MM/dd", Inv)
            Case 111 : Return d.ToString("yyyy/MM/dd", Inv)
            Case 12 : Return d.ToString("yyMMdd", Inv)
            Case 112 : Return d.ToString("yyyyMMdd", Inv)
            Case 13, 113 : Return $"{d:dd} {mon} {d.Year} {d.ToString("HH:mm:ss:fff", Inv)}"
            Case 14, 114 : Return d.ToString("HH:mm:ss:fff", Inv)
            Case 20, 120 : Return d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
            Case 21, 121, 25 : Return d.ToString(DateFmt, Inv)
            Case 23 : Return d.ToString("yyyy-MM-dd", Inv)
            ' SQL Server leaves out the .mmm part in styles 126 and 127 when the milliseconds are
            ' 0; here it is always written.
            Case 126, 127 : Return d.ToString("yyyy-MM-ddTHH:mm:ss.fff", Inv)
            ' Styles with no case here, among them 22, 130 and 131, fall back to DateFmt, and so
            ' do numbers that SQL Server rejects with error 281.
            Case Else : Return d.ToString(DateFmt, Inv)
        End Select
    End Function

    ''' The collation of every text and date column: case-insensitive, trailing blanks ignored; a stored
    ''' date compared with a date written as text compares as dates.
    Function Collate(ses As Session, a As String, b As String) As Integer
        If a.Length > 0 AndAlso b.Length > 0 AndAlso Char.IsDigit(a(0)) AndAlso Char.IsDigit(b(0)) Then
            Dim ca = CanonRx.IsMatch(a), cb = CanonRx.IsMatch(b)
            If ca AndAlso cb Then Return String.CompareOrdinal(a, b)
            If ca OrElse cb Then
                Dim d As DateTime
                If ca AndAlso ParseDate(b, ses.DateFormat, d) Then Return String.CompareOrdinal(a, DateText(d))
                If cb AndAlso ParseDate(a, ses.DateFormat, d) Then Return String.CompareOrdinal(DateText(d), b)
            End If
        End If
        Return String.Compare(a.TrimEnd(" "c), b.TrimEnd(" "c), Es, CompareOptions.IgnoreCase Or CompareOptions.IgnoreKanaType Or CompareOptions.IgnoreWidth)
    End Function

    Function PartName(p As Object) As String
        Select Case CStr(p).ToLowerInvariant().Trim("'"c)
            Case "yy", "yyyy", "year" : Return "year"
            Case "qq", "q", "quarter" : Return "quarter"
            Case "mm", "m", "month" : Return "month"
            Case "dy", "y", "dayofyear" : Return "dayofyear"
            Case "dd", "d", "day" : Return "day"
            Case "wk", "ww", "week" : Return "week"
            Case "dw", "w", "weekday" : Return "weekday"
            Case "hh", "hour" : Return "hour"
            Case "mi", "n", "minute" : Return "minute"
            Case "ss", "s", "second" : Return "second"
            Case "ms", "millisecond" : Return "millisecond"
            Case "isowk", "isoww", "iso_week" : Return "iso_week"
            Case Else : Throw New ConvertError($"'{p}' is not a recognized datepart option.", 155)
        End Select
    End Function

    Function AddPart(p As String, n As Long, d As DateTime) As DateTime
        Select Case p
            Case "year" : Return d.AddYears(CInt(n))
            Case "quarter" : Return d.AddMonths(CInt(n) * 3)
            Case "month" : Return d.AddMonths(CInt(n))
            Case "day", "dayofyear", "weekday" : Return d.AddDays(n)
            Case "week" : Return d.AddDays(7 * n)
            Case "hour" : Return d.AddHours(n)
            Case "minute" : Return d.AddMinutes(n)
            Case "second" : Return d.AddSeconds(n)
            Case Else : Return d.AddMilliseconds(n)
        End Select
    End Function

    Function DiffPart(p As String, a As DateTime, b As DateTime) As Long
        Select Case p
            Case "year" : Return b.Year - a.Year
            Case "quarter" : Return (b.Year * 4 + (b.Month - 1) \ 3) - (a.Year * 4 + (a.Month - 1) \ 3)
            Case "month" : Return (b.Year * 12 + b.Month) - (a.Year * 12 + a.Month)
            Case "day", "dayofyear", "weekday" : Return CLng((b.Date - a.Date).TotalDays)
            Case "week" : Return CLng((b.Date.AddDays(-CInt(b.DayOfWeek)) - a.Date.AddDays(-CInt(a.DayOfWeek))).TotalDays) \ 7
            Case "hour" : Return CLng(Math.Floor((b - a.Date).TotalHours) - Math.Floor((a - a.Date).TotalHours))
            Case "minute" : Return CLng(Math.Floor((b - a.Date).TotalMinutes) - Math.Floor((a - a.Date).TotalMinutes))
            Case "second" : Return CLng(Math.Floor((b - a.Date).TotalSeconds) - Math.Floor((a - a.Date).TotalSeconds))
            Case Else : Return CLng((b - a).TotalMilliseconds)
        End Select
    End Function

    Function PartOf(p As String, d As DateTime, ses As Session) As Long
        Select Case p
            Case "year" : Return d.Year
            Case "quarter" : Return (d.Month - 1) \ 3 + 1
            Case "month" : Return d.Month
            Case "dayofyear" : Return d.DayOfYear
            Case "day" : Return d.Day
            Case "weekday" : Return ((CInt(d.DayOfWeek) + 7 - (ses.DateFirst Mod 7)) Mod 7) + 1
            Case "week"
                Dim jan1 = New DateTime(d.Year, 1, 1)
                Dim off = ((CInt(jan1.DayOfWeek) + 7 - (ses.DateFirst Mod 7)) Mod 7)
                Return (d.DayOfYear - 1 + off) \ 7 + 1
            Case "iso_week" : Return ISOWeek.GetWeekOfYear(d)
            Case "hour" : Return d.Hour
            Case "minute" : Return d.Minute
            Case "second" : Return d.Second
            Case Else : Return d.Millisecond
        End Select
    End Function

    Function LikeRegex(pat As String, esc As String) As Regex
        Dim sb As New StringBuilder("^")
        Dim i = 0
        While i < pat.Length
            Dim c = pat(i)
            If esc IsNot Nothing AndAlso esc.Length > 0 AndAlso c = esc(0) AndAlso i + 1 < pat.Length Then
                sb.Append(Regex.Escape(pat(i + 1).ToString())) : i += 2 : Continue While
            End If
            If c = "%"c Then
                sb.Append(".*")
            ElseIf c = "_"c Then
                sb.Append(".")
            ElseIf c = "["c AndAlso pat.IndexOf("]"c, i + 1) > i + 1 Then
                Dim j = pat.IndexOf("]"c, i + 1)
                Dim body = pat.Substring(i + 1, j - i - 1)
                Dim neg = body.StartsWith("^")
                If neg Then body = body.Substring(1)
                sb.Append("[").Append(If(neg, "^", "")).Append(body.Replace("\", "\\")).Append("]")
                i = j
            Else
                sb.Append(Regex.Escape(c.ToString()))
            End If
            i += 1
        End While
        sb.Append("$")
        Return New Regex(sb.ToString(), RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.CultureInvariant)
    End Function

    ReadOnly LikeCache As New System.Collections.Concurrent.ConcurrentDictionary(Of String, Regex)
    Function LikeMatch(pat As Object, v As Object, esc As Object) As Object
        If IsNull(pat) OrElse IsNull(v) Then Return DBNull.Value
        Dim key = CStr(pat) & ChrW(0) & If(IsNull(esc), "", CStr(esc))
        Dim rx = LikeCache.GetOrAdd(key, Function(k) LikeRegex(CStr(pat), If(IsNull(esc), Nothing, CStr(esc))))
        Dim s = If(TypeOf v Is String, CStr(v), NumText(v))
        Return If(rx.IsMatch(s) OrElse rx.IsMatch(s.TrimEnd(" "c)), 1L, 0L)
    End Function

    Function Str(v As Object) As String
        If TypeOf v Is String Then Return CStr(v)
        Return NumText(v)
    End Function

    Function CIIndex(hay As String, needle As String, start As Integer) As Integer
        If needle = "" Then Return 0
        If start < 0 Then start = 0
        If start >= hay.Length Then Return -1
        Return Es.CompareInfo.IndexOf(hay, needle, start, CompareOptions.IgnoreCase)
    End Function

    Function MonthName(m As Integer, ses As Session) As String
        Return If(ses.Spanish, Es.DateTimeFormat.GetMonthName(m), Inv.DateTimeFormat.GetMonthName(m))
    End Function

    ''' Registers the functions and the collation on a session's connection.
    Sub Register(c As SqliteConnection, ses As Session)
        c.CreateCollation("TSQL", Function(a As String, b As String) Collate(ses, a, b))
        Dim f1 = Sub(name As String, fn As Func(Of Object, Object)) c.CreateFunction(Of Object, Object)(name, fn, False)
        Dim f2 = Sub(name As String, fn As Func(Of Object, Object, Object)) c.CreateFunction(Of Object, Object, Object)(name, fn, False)
        Dim f3 = Sub(name As String, fn As Func(Of Object, Object, Object, Object)) c.CreateFunction(Of Object, Object, Object, Object)(name, fn, False)
        Dim n = Function(v As Object) IsNull(v)
        c.CreateFunction(Of Object)("ts_now", Function() DateText(DateTime.Now), False)
        c.CreateFunction(Of Object)("ts_utcnow", Function() DateText(DateTime.UtcNow), False)
        c.CreateFunction(Of Object)("ts_newid", Function() Guid.NewGuid().ToString().ToUpperInvariant(), False)
        f1("ts_normdate", Function(v) If(n(v), v, CObj(DateText(ToDate(v, ses)))))
        f1("ts_normtime", Function(v) If(n(v), v, ConvertTo("time", v, Nothing, Nothing, ses)))
        f1("ts_normbit", Function(v) If(n(v), v, ConvertTo("bit", v, Nothing, Nothing, ses)))
        ' Text written into a decimal column becomes its number, or the INSERT/UPDATE fails as on SQL Server.
        f1("ts_normdec", Function(v) If(TypeOf v Is String, ToNum(v, "decimal"), v))
        f2("ts_padchar", Function(v, k) If(TypeOf v Is String, CObj(CStr(v).PadRight(CInt(k))), v))
        c.CreateFunction(Of Object, Object, Object, Object, Object)("ts_convert", Function(t, v, s, src) ConvertTo(CStr(t), v, s, If(n(src), Nothing, CStr(src)), ses), False)
        c.CreateFunction(Of Object, Object, Object, Object, Object)("ts_tryconvert",
            Function(t, v, s, src)
                Try
                    Return ConvertTo(CStr(t), v, s, If(n(src), Nothing, CStr(src)), ses)
                Catch ex As Exception
                    Return DBNull.Value
                End Try
            End Function, False)
        f3("ts_dateadd", Function(p, k, d) If(n(k) OrElse n(d), DBNull.Value, CObj(DateText(AddPart(PartName(p), CLng(Math.Truncate(CDbl(ToNum(k, "int")))), ToDate(d, ses))))))
        f3("ts_datediff", Function(p, a, b) If(n(a) OrElse n(b), DBNull.Value, CObj(DiffPart(PartName(p), ToDate(a, ses), ToDate(b, ses)))))
        f2("ts_datepart", Function(p, d) If(n(d), DBNull.Value, CObj(PartOf(PartName(p), ToDate(d, ses), ses))))
        f2("ts_datename",
            Function(p, d)
                If n(d) Then Return DBNull.Value
                Dim dt = ToDate(d, ses), pn = PartName(p)
                If pn = "month" Then Return MonthName(dt.Month, ses)
                If pn = "weekday" Then Return If(ses.Spanish, Es, Inv).DateTimeFormat.GetDayName(dt.DayOfWeek)
                Return PartOf(pn, dt, ses).ToString(Inv)
            End Function)
        f1("ts_eomonth", Function(d) If(n(d), d, CObj(DateText(New DateTime(ToDate(d, ses).Year, ToDate(d, ses).Month, 1).AddMonths(1).AddDays(-1)))))
        f3("ts_datefromparts", Function(y, m, d) If(n(y) OrElse n(m) OrElse n(d), DBNull.Value, CObj(DateText(New DateTime(CInt(y), CInt(m), CInt(d))))))
        c.CreateFunction(Of Object, Object, Object, Object, Object, Object)("ts_timefromparts",
            Function(h, m, s, fr, pr) If(n(h) OrElse n(m) OrElse n(s), DBNull.Value,
                CObj(TimeText(New TimeSpan(CInt(h), CInt(m), CInt(s)) + TimeSpan.FromTicks(If(n(fr), 0L, CLng(fr) * CLng(Math.Pow(10, 7 - If(n(pr), 7, CInt(pr))))))))), False)
        f1("ts_len", Function(v) If(n(v), v, CObj(CLng(Str(v).TrimEnd(" "c).Length))))
        ' Every text counts two bytes per character here. SQL Server counts one per character for
        ' varchar, so DATALENGTH('abc') is 3 there and 6 here.
        f1("ts_datalength", Function(v) If(n(v), v, If(TypeOf v Is Byte(), CLng(CType(v, Byte()).Length), CObj(CLng(Str(v).Length * 2)))))
        f1("ts_upper", Function(v) If(n(v), v, Str(v).ToUpper(Es)))
        f1("ts_lower", Function(v) If(n(v), v, Str(v).ToLower(Es)))
        f1("ts_reverse", Function(v) If(n(v), v, CObj(New String(Str(v).Reverse().ToArray()))))
        f1("ts_space", Function(v) If(n(v), v, New String(" "c, Math.Max(0, CInt(v)))))
        f1("ts_floor", Function(v) If(n(v), v, If(TypeOf v Is Long, v, CObj(Math.Floor(CDbl(ToNum(v, "float")))))))
        f1("ts_ceiling", Function(v) If(n(v), v, If(TypeOf v Is Long, v, CObj(Math.Ceiling(CDbl(ToNum(v, "float")))))))
        f1("ts_sqrt", Function(v) If(n(v), v, CObj(Math.Sqrt(CDbl(ToNum(v, "float"))))))
        f1("ts_square", Function(v) If(n(v), v, CObj(CDbl(ToNum(v, "float")) ^ 2)))
        f2("ts_power", Function(a, b) If(n(a) OrElse n(b), DBNull.Value, If(TypeOf a Is Long AndAlso TypeOf b Is Long AndAlso CLng(b) >= 0, CObj(CLng(CDbl(a) ^ CDbl(b))), CObj(CDbl(ToNum(a, "float")) ^ CDbl(ToNum(b, "float"))))))
        ' A lone sign, a lone comma, '$' or '$1' gives 0 here, since the invariant culture's
        ' currency symbol is not '$'. SQL Server's ISNUMERIC gives 1 for each of them.
        f1("ts_isnumeric", Function(v) If(n(v), 0L, If(TypeOf v Is String, If(Double.TryParse(CStr(v).Trim(), NumberStyles.Any, Inv, Nothing) AndAlso CStr(v).Trim() <> "", 1L, 0L), 1L)))
        f1("ts_isdate", Function(v)
                            Dim d As DateTime
                            Return If(Not n(v) AndAlso TypeOf v Is String AndAlso CStr(v).Trim() <> "" AndAlso ParseDate(v, ses.DateFormat, d), 1L, 0L)
                        End Function)
        ' A negative count gives an empty string here and in ts_right, where SQL Server's LEFT and
        ' RIGHT fail with an invalid length parameter error.
        f2("ts_left", Function(s, k) If(n(s) OrElse n(k), DBNull.Value, CObj(Str(s).Substring(0, Math.Max(0, Math.Min(CInt(k), Str(s).Length))))))
        f2("ts_right", Function(s, k)
                           If n(s) OrElse n(k) Then Return DBNull.Value
                           Dim t = Str(s), l = Math.Max(0, Math.Min(CInt(k), t.Length))
                           Return t.Substring(t.Length - l)
                       End Function)
        f3("ts_substring", Function(s, a, l)
                               If n(s) OrElse n(a) OrElse n(l) Then Return DBNull.Value
                               Dim t = Str(s), st = CLng(a), en = st + CLng(l)
                               If CLng(l) < 0 Then Throw New ConvertError("Invalid length parameter passed to the substring function.", 537)
                               st = Math.Max(st, 1) : en = Math.Min(en, t.Length + 1)
                               Return If(en <= st, "", t.Substring(CInt(st - 1), CInt(en - st)))
                           End Function)
        ' An empty search text makes CIIndex return 0, and adding 1 gives 1, where SQL Server's
        ' CHARINDEX returns 0.
        f3("ts_charindex", Function(f, s, st) If(n(f) OrElse n(s), DBNull.Value, CObj(CLng(CIIndex(Str(s), Str(f), If(n(st), 0, Math.Max(0, CInt(st) - 1))) + 1))))
        f2("ts_patindex", Function(p, s)
                              If n(p) OrElse n(s) Then Return DBNull.Value
                              Dim pat = CStr(p)
                              ' The % signs are stripped from both ends and the regex is not
                              ' anchored, so any pattern is found anywhere. PATINDEX('ab%', 'xab')
                              ' gives 2 here and 0 in SQL Server.
                              Dim core = LikeRegex(pat.Trim("%"c), Nothing).ToString().TrimStart("^"c).TrimEnd("$"c)
                              Dim m = Regex.Match(Str(s), core, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                              Return If(m.Success, CLng(m.Index + 1), 0L)
                          End Function)
        f3("ts_replace", Function(s, a, b)
                             If n(s) OrElse n(a) OrElse n(b) Then Return DBNull.Value
                             If Str(a) = "" Then Return Str(s)
                             Return Regex.Replace(Str(s), Regex.Escape(Str(a)), Str(b).Replace("$", "$$"), RegexOptions.IgnoreCase)
                         End Function)
        ' A negative count gives an empty string here, while SQL Server's REPLICATE returns NULL.
        f2("ts_replicate", Function(s, k) If(n(s) OrElse n(k), DBNull.Value, CObj(String.Concat(Enumerable.Repeat(Str(s), Math.Max(0, CInt(k)))))))
        c.CreateFunction(Of Object, Object, Object, Object, Object)("ts_stuff",
            Function(s, a, l, r)
                If n(s) OrElse n(a) OrElse n(l) Then Return DBNull.Value
                Dim t = Str(s), st = CInt(a) - 1
                ' A start one past the end passes this check and appends. STUFF('abc', 4, 0, 'x')
                ' gives 'abcx' here, while SQL Server returns NULL for a start beyond the length.
                If st < 0 OrElse st > t.Length OrElse CInt(l) < 0 Then Return DBNull.Value
                Return t.Substring(0, st) & If(n(r), "", Str(r)) & t.Substring(Math.Min(t.Length, st + CInt(l)))
            End Function, False)
        f3("ts_str", Function(v, l, d)
                         If n(v) Then Return v
                         Dim s = CDbl(ToNum(v, "float")).ToString("F" & If(n(d), 0, CInt(d)), Inv)
                         Dim w = If(n(l), 10, CInt(l))
                         Return If(s.Length > w, New String("*"c, w), s.PadLeft(w))
                     End Function)
        f3("ts_format", Function(v, f, cu)
                            If n(v) OrElse n(f) Then Return DBNull.Value
                            Dim ci = If(n(cu), If(ses.Spanish, Es, CultureInfo.GetCultureInfo("en-US")), CultureInfo.GetCultureInfo(CStr(cu)))
                            Dim d As DateTime
                            If TypeOf v Is String AndAlso ParseDate(v, ses.DateFormat, d) Then Return d.ToString(CStr(f), ci)
                            If TypeOf v Is Long Then Return CLng(v).ToString(CStr(f), ci)
                            Return CDbl(ToNum(v, "float")).ToString(CStr(f), ci)
                        End Function)
        f3("ts_round", Function(v, p, t)
                           If n(v) OrElse n(p) Then Return DBNull.Value
                           Dim x = CDbl(ToNum(v, "float")), k = CInt(p), m = 10.0 ^ k
                           Dim r = If(Not n(t) AndAlso CLng(t) <> 0, Math.Truncate(x * m) / m, If(k >= 0, CDbl(Math.Round(CDec(x), Math.Min(k, 28), MidpointRounding.AwayFromZero)), Math.Round(x * m, MidpointRounding.AwayFromZero) / m))
                           Return If(TypeOf v Is Long, CObj(CLng(r)), CObj(r))
                       End Function)
        c.CreateFunction(Of Object)("ts_concat", New Func(Of Object(), Object)(Function(args) String.Concat(args.Select(Function(a) If(n(a), "", Str(a))))), False)
        f3("ts_like", Function(p, v, e) LikeMatch(p, v, e))
        f2("like", Function(p, v) LikeMatch(p, v, Nothing))
        f3("like", Function(p, v, e) LikeMatch(p, v, e))
        ' T-SQL "+": numbers add, two strings concatenate, a string with a number converts to the number.
        f2("ts_add", Function(a, b)
                         If n(a) OrElse n(b) Then Return DBNull.Value
                         If TypeOf a Is String AndAlso TypeOf b Is String Then Return CStr(a) & CStr(b)
                         If TypeOf a Is Byte() OrElse TypeOf b Is Byte() Then Return CType(a, Byte()).Concat(CType(b, Byte())).ToArray()
                         Dim x = ToNum(a, "int"), y = ToNum(b, "int")
                         If TypeOf x Is Long AndAlso TypeOf y Is Long Then Return CLng(x) + CLng(y)
                         Return CDbl(x) + CDbl(y)
                     End Function)
        f2("ts_div", Function(a, b)
                         If n(a) OrElse n(b) Then Return DBNull.Value
                         Dim x = ToNum(a, "int"), y = ToNum(b, "int")
                         If CDbl(y) = 0 Then Throw New ConvertError("Divide by zero error encountered.", 8134)
                         If TypeOf x Is Long AndAlso TypeOf y Is Long Then Return CLng(x) \ CLng(y)
                         Return CDbl(x) / CDbl(y)
                     End Function)
        f2("ts_dateplus", Function(d, k) If(n(d) OrElse n(k), DBNull.Value, CObj(DateText(ToDate(d, ses).AddDays(CDbl(ToNum(k, "float")))))))
        f2("ts_dateminus", Function(d, k) If(n(d) OrElse n(k), DBNull.Value, CObj(DateText(ToDate(d, ses).AddDays(-CDbl(ToNum(k, "float")))))))
        f1("ts_objectid", Function(v) If(n(v), v, ses.ObjectId(CStr(v))))
        c.CreateFunction(Of Object)("ts_dbname", Function() ses.Catalog, False)
    End Sub
End Module
