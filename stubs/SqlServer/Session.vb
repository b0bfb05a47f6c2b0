' Runs T-SQL by translating each parsed statement into SQLite on an in-memory SQLite connection
' per session, with every catalog file attached to it, instead of running it in a database engine
' as SQL Server does. Server holds the catalogs and the stored view texts that all sessions share.
' Session keeps one connection's catalog, variables, options and transaction count, and sends
' results and DONE tokens through IOut. Views are stored as T-SQL text and translated each time
' they are used, and each DDL statement raises SchemaVersion so that every session's column cache
' is emptied.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite
Imports Microsoft.SqlServer.TransactSql.ScriptDom

Public Class SqlError
    Inherits Exception
    Public Number As Integer
    Public Severity As Byte = 16
    Sub New(number As Integer, msg As String, Optional severity As Byte = 16)
        MyBase.New(msg) : Me.Number = number : Me.Severity = severity
    End Sub
End Class

Public Class Col
    Public Name As String, Type As String, Ident As Boolean
End Class

Public Class ResultSet
    Public Cols As New List(Of Col)
    Public Rows As New List(Of Object())
End Class

''' Where a session's results go (the TDS connection; Nothing while loading the schema).
Public Interface IOut
    Sub Result(rs As ResultSet)
    Sub Done(count As Long, withCount As Boolean, cmd As Integer)
    Sub Env(kind As Byte, newValue As String, oldValue As String)
End Interface

''' The catalogs (one SQLite file each) and the views, shared by all sessions.
Public Class Server
    Public DataDir As String
    Public Files As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Names As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Views As New Concurrent.ConcurrentDictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public SchemaVersion As Integer

    Sub New(dir As String)
        DataDir = dir
        Directory.CreateDirectory(dir)
        For Each f In Directory.GetFiles(dir, "*.db")
            AddCatalog(Path.GetFileNameWithoutExtension(f))
        Next
    End Sub

    Sub AddCatalog(name As String)
        Files(name) = Path.Combine(DataDir, name & ".db")
        Names(name) = name
    End Sub

    Function CatalogName(db As String) As String
        If db.Equals("tempdb", StringComparison.OrdinalIgnoreCase) Then Return "temp"
        Dim n As String = Nothing
        If Names.TryGetValue(db, n) Then Return n
        Throw New SqlError(911, $"Database '{db}' does not exist. Make sure that the name is entered correctly.")
    End Function

    Function ViewText(cat As String, name As String) As String
        Dim v As String = Nothing
        Return If(Views.TryGetValue(cat & "." & name, v), v, Nothing)
    End Function
End Class

''' One client connection: its SQLite connection (every catalog attached), current catalog,
''' variables, options and transaction. Runs T-SQL statement by statement.
Public Class Session
    Public Srv As Server, Conn As SqliteConnection, Out As IOut
    Public Catalog As String, LoginCatalog As String, LoginLanguage As String
    Public DateFormat As String = "dmy", DateFirst As Integer = 1, Spanish As Boolean = True, LanguageName As String = "Español"
    Public NoCount As Boolean, FmtOnly As Boolean
    ''' <summary>
    ''' Variables belong to the session and stay between batches (only Reset and ExecRpc replace
    ''' them), unlike SQL Server, where a variable lasts only for its batch.
    ''' </summary>
    Public Vars As New Dictionary(Of String, VarVal)(StringComparer.OrdinalIgnoreCase)
    Public LastIdentity As Object = DBNull.Value, RowCount As Long, TranCount As Integer
    Public BulkTable As String, BulkCols As List(Of String)
    Dim errMsg As String, errNum As Integer
    Dim batchText As String
    ReadOnly colCache As New Dictionary(Of String, List(Of Col))(StringComparer.OrdinalIgnoreCase)
    Dim cacheVersion As Integer = -1
    Enum Flow
        Normal
        Break
        [Continue]
        [Return]
    End Enum

    Public Class VarVal
        Public Type As String, Value As Object
    End Class

    Sub New(srv As Server, catalog As String, Optional language As String = Nothing)
        Me.Srv = srv
        Conn = New SqliteConnection("Data Source=:memory:")
        Conn.Open()
        Register(Conn, Me)
        For Each kv In srv.Files
            Raw($"ATTACH DATABASE '{kv.Value.Replace("'", "''")}' AS {Tx.Q(kv.Key)}")
        Next
        Me.Catalog = If(String.IsNullOrEmpty(catalog), srv.Names.Keys.FirstOrDefault(), srv.CatalogName(catalog))
        LoginCatalog = Me.Catalog
        LoginLanguage = If(String.IsNullOrEmpty(language), LanguageName, language)
        SetLanguage(LoginLanguage)
    End Sub

    Sub SetLanguage(l As String)
        LanguageName = l
        Spanish = l.StartsWith("Espa", StringComparison.OrdinalIgnoreCase) OrElse l.Equals("Spanish", StringComparison.OrdinalIgnoreCase)
        Dim english = l.Contains("english", StringComparison.OrdinalIgnoreCase)
        ' Any language name containing "english", British English included, gets mdy and DATEFIRST
        ' 7, and every other name gets dmy and 1. SQL Server takes both from each language's own
        ' settings, which give British English dmy and 1.
        DateFormat = If(english, "mdy", "dmy") : DateFirst = If(english, 7, 1)
    End Sub

    Public Sub Raw(sql As String)
        Using c = Conn.CreateCommand()
            c.CommandText = sql
            c.ExecuteNonQuery()
        End Using
    End Sub

    ' ---------------------------------------------------------------- values
    ''' A .NET value as SQLite stores it.
    Public Shared Function Storage(v As Object) As Object
        Select Case True
            Case v Is Nothing, TypeOf v Is DBNull : Return DBNull.Value
            Case TypeOf v Is DateTime : Return DateText(CDate(v))
            Case TypeOf v Is DateTimeOffset : Return DateText(CType(v, DateTimeOffset).DateTime)
            Case TypeOf v Is Boolean : Return If(CBool(v), 1L, 0L)
            Case TypeOf v Is Decimal, TypeOf v Is Single : Return CDbl(v)
            Case TypeOf v Is Integer, TypeOf v Is Short, TypeOf v Is Byte : Return CLng(v)
            Case TypeOf v Is Guid : Return v.ToString().ToUpperInvariant()
            Case TypeOf v Is TimeSpan : Return TimeText(CType(v, TimeSpan))
            Case Else : Return v
        End Select
    End Function

    ''' A stored value as the .NET type of its T-SQL type (as the client receives it).
    Public Function ToNet(v As Object, t As String) As Object
        If IsNull(v) Then Return DBNull.Value
        Dim b = BaseType(t)
        Select Case b
            Case "int" : Return CInt(Math.Truncate(CDbl(ToNum(v, b))))
            Case "smallint" : Return CShort(Math.Truncate(CDbl(ToNum(v, b))))
            Case "tinyint" : Return CByte(Math.Truncate(CDbl(ToNum(v, b))))
            Case "bigint" : Dim n = ToNum(v, b) : Return If(TypeOf n Is Long, CLng(n), CLng(Math.Truncate(CDbl(n))))
            Case "bit" : Return CLng(ConvertTo("bit", v, Nothing, Nothing, Me)) <> 0
            Case "decimal", "numeric", "money", "smallmoney"
                Dim a = TypeArgs(t)
                Dim sc = If(b.Contains("money"), 4, If(a Is Nothing, 0, a(1)))
                Dim n = ToNum(v, b)
                Return Math.Round(If(TypeOf n Is Long, CDec(CLng(n)), CDec(CDbl(n))), sc, MidpointRounding.AwayFromZero)
            Case "float" : Return CDbl(ToNum(v, b))
            Case "real" : Return CSng(ToNum(v, b))
            Case "datetime", "date", "smalldatetime", "datetime2", "datetimeoffset" : Return ToDate(v, Me)
            Case "time"
                Dim ts As TimeSpan
                If TypeOf v Is String AndAlso ParseTime(CStr(v), ts) Then Return ts
                Return ToDate(v, Me).TimeOfDay
            Case "uniqueidentifier"
                Dim g As Guid
                If Guid.TryParse(Str(v), g) Then Return g
                Throw New SqlError(8169, "Conversion failed when converting from a character string to uniqueidentifier.")
            Case "varbinary", "binary", "image", "timestamp", "rowversion"
                Return If(TypeOf v Is Byte(), v, Text.Encoding.Unicode.GetBytes(Str(v)))
            Case Else
                Return If(TypeOf v Is Byte(), Text.Encoding.Unicode.GetString(CType(v, Byte())), Str(v))
        End Select
    End Function

    Public Function VarType(name As String) As String
        Dim v As VarVal = Nothing
        Return If(Vars.TryGetValue(name, v), v.Type, Nothing)
    End Function

    Sub SetVar(name As String, value As Object)
        Dim v As VarVal = Nothing
        If Not Vars.TryGetValue(name, v) Then Throw New SqlError(137, $"Must declare the scalar variable ""@{name}"".")
        v.Value = If(v.Type Is Nothing OrElse IsNull(value), value, ConvertTo(v.Type, value, Nothing, Nothing, Me))
    End Sub

    Function ParamValue(name As String, tx As Tx) As Object
        Select Case name.ToLowerInvariant()
            Case "__identity" : Return LastIdentity
            Case "__rowcount" : Return RowCount
            Case "__trancount" : Return CLng(TranCount)
            Case "__errmsg" : Return If(errMsg, CObj(DBNull.Value))
            Case "__errnum" : Return CLng(errNum)
        End Select
        Dim x As Object = Nothing
        If tx IsNot Nothing AndAlso tx.Extra.TryGetValue(name, x) Then Return x
        Dim v As VarVal = Nothing
        If Vars.TryGetValue(name, v) Then Return If(v.Value, DBNull.Value)
        Throw New SqlError(137, $"Must declare the scalar variable ""@{name}"".")
    End Function

    ' ---------------------------------------------------------------- running SQLite
    Function Cmd(sql As String, tx As Tx) As SqliteCommand
        Dim c = Conn.CreateCommand()
        c.CommandText = sql
        c.CommandTimeout = 60
        If tx IsNot Nothing Then
            For Each p In tx.Params
                c.Parameters.AddWithValue("@" & p, Storage(ParamValue(p, tx)))
            Next
        End If
        Return c
    End Function

    Function NonQuery(sql As String, tx As Tx) As Integer
        Using c = Cmd(sql, tx)
            Return c.ExecuteNonQuery()
        End Using
    End Function

    Function Scalar(sql As String, tx As Tx) As Object
        Using c = Cmd(sql, tx)
            Return c.ExecuteScalar()
        End Using
    End Function

    Shared ReadOnly NoDecl As New HashSet(Of String) From {"INTEGER", "REAL", "TEXT", "BLOB", ""}

    ''' Runs a query; each column gets its declared type, else the type its expression has, else one its values fit.
    Public Function Query(sql As String, tx As Tx, Optional types As List(Of String) = Nothing, Optional names As List(Of String) = Nothing) As ResultSet
        Dim rs As New ResultSet()
        Using c = Cmd(sql, tx), r = c.ExecuteReader()
            Dim n = r.FieldCount
            Dim decl(n - 1) As String
            Dim haveDecl = False
            Dim getDecl = Sub()
                              For i = 0 To n - 1
                                  Try
                                      decl(i) = r.GetDataTypeName(i)
                                  Catch ex As Exception
                                      decl(i) = ""
                                  End Try
                              Next
                              haveDecl = True
                          End Sub
            While r.Read()
                If Not haveDecl Then getDecl()
                Dim row(n - 1) As Object
                For i = 0 To n - 1
                    row(i) = r.GetValue(i)
                Next
                rs.Rows.Add(row)
            End While
            If Not haveDecl Then getDecl()
            For i = 0 To n - 1
                Dim t As String
                Dim d = If(decl(i), "")
                Dim ast = If(types IsNot Nothing AndAlso i < types.Count, types(i), Nothing)
                If Not NoDecl.Contains(d) Then
                    t = DecodeType(d)
                ElseIf ast IsNot Nothing AndAlso BaseType(ast) <> "sql_variant" Then
                    t = ast
                Else
                    t = ValueType(rs.Rows, i)
                End If
                ' varchar columns, and char columns without a length, reach the client as
                ' nvarchar, so for these columns the result metadata differs from SQL Server's.
                If BaseType(t) = "varchar" OrElse BaseType(t) = "char" AndAlso TypeArgs(t) Is Nothing Then t = "nvarchar"
                rs.Cols.Add(New Col With {.Name = If(names IsNot Nothing AndAlso i < names.Count, names(i), r.GetName(i)), .Type = t, .Ident = d = "INTEGER"})
            Next
        End Using
        For Each row In rs.Rows
            For i = 0 To row.Length - 1
                Try
                    row(i) = ToNet(row(i), rs.Cols(i).Type)
                Catch ex As SqlError
                    Throw
                Catch ex As Exception
                    Throw New SqlError(245, $"Conversion failed when converting the value '{Str(row(i))}' to data type {rs.Cols(i).Type}.")
                End Try
            Next
        Next
        Return rs
    End Function

    Shared Function ValueType(rows As List(Of Object()), i As Integer) As String
        Dim t = ""
        For Each r In rows
            Dim v = r(i)
            If TypeOf v Is String Then Return "nvarchar"
            If TypeOf v Is Byte() Then Return "varbinary"
            If TypeOf v Is Double Then t = "float"
            If TypeOf v Is Long AndAlso t <> "float" Then
                Dim l = CLng(v)
                t = If(t = "bigint" OrElse l > Integer.MaxValue OrElse l < Integer.MinValue, "bigint", "int")
            End If
        Next
        Return If(t = "", "int", t)
    End Function

    Public Shared Function EncodeType(t As String) As String
        Return t.ToLowerInvariant().Replace(" ", "").Replace("(", "_").Replace(",", "_").Replace(")", "")
    End Function

    Public Shared Function DecodeType(d As String) As String
        If d = "INTEGER" Then Return "int"
        d = d.ToLowerInvariant()
        If d = "sql_variant" Then Return d
        Dim p = d.Split("_"c)
        Return If(p.Length = 1, d, p(0) & "(" & String.Join(",", p.Skip(1)) & ")")
    End Function

    Public Function Columns(cat As String, table As String) As List(Of Col)
        If cacheVersion <> Srv.SchemaVersion Then colCache.Clear() : cacheVersion = Srv.SchemaVersion
        Dim key = cat & "." & table
        Dim l As List(Of Col) = Nothing
        If colCache.TryGetValue(key, l) Then Return l
        l = New List(Of Col)
        Using c = Conn.CreateCommand()
            c.CommandText = $"PRAGMA {Tx.Q(cat)}.table_info({Tx.Q(table)})"
            Using r = c.ExecuteReader()
                While r.Read()
                    Dim d = r.GetString(2)
                    l.Add(New Col With {.Name = r.GetString(1), .Type = DecodeType(d), .Ident = d = "INTEGER" AndAlso r.GetInt64(5) = 1})
                End While
            End Using
        End Using
        If cat <> "temp" Then colCache(key) = l
        Return l
    End Function

    Public Function ProbeColumns(sql As String, tx As Tx) As List(Of String)
        Using c = Cmd("SELECT * FROM (" & sql & ") LIMIT 0", tx), r = c.ExecuteReader()
            Return Enumerable.Range(0, r.FieldCount).Select(Function(i) r.GetName(i)).ToList()
        End Using
    End Function

    Public Function TranslateView(cat As String, text As String, parent As Tx) As String
        Dim frag = Parse(text)
        Dim st = CType(CType(frag, TSqlScript).Batches(0).Statements(0), SelectStatement)
        Dim saved = Catalog
        Catalog = cat
        Try
            Dim tx As New Tx(Me, st)
            Dim sql = tx.SelectSql(st)
            For Each p In tx.Params : parent.Params.Add(p) : Next
            Return sql
        Finally
            Catalog = saved
        End Try
    End Function

    Public Function ObjectId(name As String) As Object
        Dim parts = name.Split("."c).Select(Function(p) p.Trim("["c, "]"c, """"c)).ToArray()
        Dim tbl = parts.Last()
        Dim cat As String
        Try
            cat = If(tbl.StartsWith("#"), "temp", If(parts.Length >= 3 AndAlso parts(0) <> "", Srv.CatalogName(parts(0)), Catalog))
        Catch ex As SqlError
            Return DBNull.Value
        End Try
        ' The id is a hash of catalog and name reduced below 1,000,000,000, not a stored object
        ' id, and only views and tables are found. .NET Core randomizes string hash codes per
        ' process, so one object gets a different id after a restart, unlike SQL Server's
        ' persistent ids.
        If cat <> "temp" AndAlso Srv.ViewText(cat, tbl) IsNot Nothing Then Return CLng(Math.Abs((cat & tbl).ToLowerInvariant().GetHashCode()) Mod 1000000000)
        Using c = Conn.CreateCommand()
            c.CommandText = $"SELECT rowid FROM {Tx.Q(cat)}.sqlite_master WHERE type = 'table' AND name = @n COLLATE NOCASE"
            c.Parameters.AddWithValue("@n", tbl)
            Dim r = c.ExecuteScalar()
            Return If(r Is Nothing, DBNull.Value, CObj(CLng(Math.Abs((cat & tbl).ToLowerInvariant().GetHashCode()) Mod 1000000000)))
        End Using
    End Function

    ' ---------------------------------------------------------------- batches
    Public Shared Function Parse(sql As String) As TSqlFragment
        Dim errs As IList(Of ParseError) = Nothing
        Dim p As New TSql160Parser(True)
        Dim f = p.Parse(New StringReader(sql), errs)
        If errs IsNot Nothing AndAlso errs.Count > 0 Then Throw New SqlError(102, errs(0).Message & $" (line {errs(0).Line})")
        Return f
    End Function

    Public Sub ExecBatch(sql As String)
        Dim frag = Parse(sql)
        Dim saved = batchText
        batchText = sql
        Try
            For Each b In CType(frag, TSqlScript).Batches
                For Each st In b.Statements
                    If Exec(st) = Flow.Return Then Return
                Next
            Next
        Finally
            batchText = saved
        End Try
    End Sub

    ''' sp_executesql: the statement with its own parameters, in a scope of its own.
    Public Sub ExecRpc(sql As String, params As Dictionary(Of String, VarVal))
        Dim saved = Vars
        Vars = New Dictionary(Of String, VarVal)(params, StringComparer.OrdinalIgnoreCase)
        Try
            ExecBatch(sql)
        Finally
            Vars = saved
        End Try
    End Sub

    Sub Done(count As Long, cmd As Integer)
        RowCount = count
        If Out IsNot Nothing Then Out.Done(count, Not NoCount, cmd)
    End Sub

    Function Exec(st As TSqlStatement) As Flow
        Try
            Return Exec1(st)
        Catch ex As SqliteException
            Throw MapError(ex)
        Catch ex As ConvertError
            Throw New SqlError(ex.Number, ex.Message)
        End Try
    End Function

    Shared Function MapError(ex As SqliteException) As SqlError
        Dim m = ex.Message
        Dim i = m.IndexOf("SQLite Error")
        Dim msg = Regex.Replace(m, "^SQLite Error \d+: '(.*)'\.?$", "$1", RegexOptions.Singleline)
        Dim g = Regex.Match(msg, "^no such table: (?:\w+\.)?(.+)$")
        If g.Success Then Return New SqlError(208, $"Invalid object name '{g.Groups(1).Value}'.")
        g = Regex.Match(msg, "^no such column: (.+)$")
        If g.Success Then Return New SqlError(207, $"Invalid column name '{g.Groups(1).Value.Split("."c).Last()}'.")
        g = Regex.Match(msg, "^ambiguous column name: (.+)$")
        If g.Success Then Return New SqlError(209, $"Ambiguous column name '{g.Groups(1).Value.Split("."c).Last()}'.")
        g = Regex.Match(msg, "^UNIQUE constraint failed: ([^.]+)\.")
        ' Every SQLite UNIQUE failure becomes error 2627 naming a primary key PK_<table>, even for
        ' a UNIQUE constraint or a unique index. SQL Server names the actual constraint and
        ' reports a unique index as error 2601.
        If g.Success Then Return New SqlError(2627, $"Violation of PRIMARY KEY constraint 'PK_{g.Groups(1).Value}'. Cannot insert duplicate key in object 'dbo.{g.Groups(1).Value}'.", 14)
        g = Regex.Match(msg, "^NOT NULL constraint failed: ([^.]+)\.(\w+)")
        If g.Success Then Return New SqlError(515, $"Cannot insert the value NULL into column '{g.Groups(2).Value}', table '{g.Groups(1).Value}'; column does not allow nulls. INSERT fails.")
        If msg.StartsWith("Conversion failed") Then Return New SqlError(If(msg.Contains("date"), 241, 245), msg)
        If msg.StartsWith("Error converting data type") Then Return New SqlError(8114, msg)
        If msg.StartsWith("Divide by zero") Then Return New SqlError(8134, msg)
        If msg.Contains("syntax error") Then Return New SqlError(102, "Incorrect syntax: " & msg, 15)
        Return New SqlError(50000, msg)
    End Function

    Function Exec1(st As TSqlStatement) As Flow
        Dim tx As New Tx(Me, st)
        Select Case True
            Case TypeOf st Is SelectStatement
                RunSelect(CType(st, SelectStatement), tx)
            Case FmtOnly AndAlso TypeOf st IsNot PredicateSetStatement AndAlso TypeOf st IsNot ExecuteStatement
                Return Flow.Normal
            Case TypeOf st Is InsertStatement
                Dim s = CType(st, InsertStatement)
                Dim n = NonQuery(tx.Insert(s), tx)
                Dim t = TryCast(s.InsertSpecification.Target, NamedTableReference)
                If n > 0 AndAlso t IsNot Nothing AndAlso Columns(tx.CatalogOf(t.SchemaObject), t.SchemaObject.BaseIdentifier.Value).Any(Function(c) c.Ident) Then
                    LastIdentity = Scalar("SELECT last_insert_rowid()", Nothing)
                End If
                Done(n, &HC3)
            Case TypeOf st Is UpdateStatement : Done(NonQuery(tx.Update(CType(st, UpdateStatement)), tx), &HC5)
            Case TypeOf st Is DeleteStatement : Done(NonQuery(tx.Delete(CType(st, DeleteStatement)), tx), &HC4)
            Case TypeOf st Is CreateTableStatement : CreateTable(CType(st, CreateTableStatement), tx)
            Case TypeOf st Is ViewStatementBody
                ' CREATE VIEW and ALTER VIEW both land here and simply overwrite the stored text.
                ' So CREATE over an existing view and ALTER of a missing one both succeed, where
                ' SQL Server raises an error.
                Dim v = CType(st, ViewStatementBody)
                Dim cat = tx.CatalogOf(v.SchemaObjectName)
                Dim body = batchText.Substring(v.SelectStatement.StartOffset, v.SelectStatement.FragmentLength)
                Raw($"CREATE TABLE IF NOT EXISTS {Tx.Q(cat)}.__views (name TEXT PRIMARY KEY COLLATE NOCASE, body TEXT)")
                Using c = Cmd($"INSERT OR REPLACE INTO {Tx.Q(cat)}.__views VALUES (@n, @b)", Nothing)
                    c.Parameters.AddWithValue("@n", v.SchemaObjectName.BaseIdentifier.Value)
                    c.Parameters.AddWithValue("@b", body)
                    c.ExecuteNonQuery()
                End Using
                Srv.Views(cat & "." & v.SchemaObjectName.BaseIdentifier.Value) = body
                Srv.SchemaVersion += 1
            Case TypeOf st Is DropObjectsStatement
                Dim d = CType(st, DropObjectsStatement)
                For Each o In d.Objects
                    Dim cat = tx.CatalogOf(o)
                    If TypeOf st Is DropViewStatement Then
                        Dim x As String = Nothing
                        If Not Srv.Views.TryRemove(cat & "." & o.BaseIdentifier.Value, x) AndAlso Not d.IsIfExists Then Throw New SqlError(3701, $"Cannot drop the view '{o.BaseIdentifier.Value}', because it does not exist or you do not have permission.")
                        If x IsNot Nothing Then NonQuery($"DELETE FROM {Tx.Q(cat)}.__views WHERE name = '{o.BaseIdentifier.Value.Replace("'", "''")}'", Nothing)
                    ElseIf TypeOf st Is DropTableStatement Then
                        If Columns(cat, o.BaseIdentifier.Value).Count = 0 Then
                            If d.IsIfExists Then Continue For
                            Throw New SqlError(3701, $"Cannot drop the table '{o.BaseIdentifier.Value}', because it does not exist or you do not have permission.")
                        End If
                        Raw("DROP TABLE " & tx.TableName(o))
                    End If
                Next
                Srv.SchemaVersion += 1
            Case TypeOf st Is TruncateTableStatement
                Dim o = CType(st, TruncateTableStatement).TableName
                ' Deleting the sqlite_sequence row makes numbering restart at 1 even when the
                ' table was created with another IDENTITY seed, whereas SQL Server reseeds to the
                ' declared seed.
                Raw("DELETE FROM " & tx.TableName(o))
                Dim cat = tx.CatalogOf(o)
                If Scalar($"SELECT count(*) FROM {Tx.Q(cat)}.sqlite_master WHERE name = 'sqlite_sequence'", Nothing) > 0 Then
                    NonQuery($"DELETE FROM {Tx.Q(cat)}.sqlite_sequence WHERE name = '{o.BaseIdentifier.Value.Replace("'", "''")}'", Nothing)
                End If
            ' Only the new column definitions are applied, and constraints in the same ALTER TABLE
            ' ... ADD are dropped. A default, key or check added this way at run time therefore
            ' has no effect, unlike in SQL Server. Defaults from schema scripts reach tables only
            ' through the Defaults pre-scan used by ColumnDef.
            Case TypeOf st Is AlterTableAddTableElementStatement
                Dim a = CType(st, AlterTableAddTableElementStatement)
                For Each cd In a.Definition.ColumnDefinitions
                    Raw("ALTER TABLE " & tx.TableName(a.SchemaObjectName) & " ADD COLUMN " & ColumnDef(cd, tx, False, New List(Of String)))
                Next
                Srv.SchemaVersion += 1
            Case TypeOf st Is CreateIndexStatement
                Dim ci = CType(st, CreateIndexStatement)
                Dim cat = tx.CatalogOf(ci.OnName)
                ' Only the column names are used, so sort order, INCLUDE columns and filters are
                ' ignored.
                Raw($"CREATE {If(ci.Unique, "UNIQUE ", "")}INDEX IF NOT EXISTS {If(cat = "temp", "temp", Tx.Q(cat))}.{Tx.Q(ci.OnName.BaseIdentifier.Value & "_" & ci.Name.Value)} ON {Tx.Q(ci.OnName.BaseIdentifier.Value)} (" &
                    String.Join(", ", ci.Columns.Select(Function(c) Tx.Q(c.Column.MultiPartIdentifier.Identifiers.Last().Value))) & ")")
            Case TypeOf st Is DeclareVariableStatement
                For Each d In CType(st, DeclareVariableStatement).Declarations
                    ' Declaring a name a second time overwrites the variable, whereas SQL Server
                    ' rejects a duplicate DECLARE in the same batch with error 134.
                    Vars(d.VariableName.Value.TrimStart("@"c)) = New VarVal With {.Type = tx.TypeText(d.DataType), .Value = DBNull.Value}
                    If d.Value IsNot Nothing Then SetVar(d.VariableName.Value.TrimStart("@"c), Scalar("SELECT " & tx.Expr(d.Value), tx))
                Next
            Case TypeOf st Is SetVariableStatement
                Dim s = CType(st, SetVariableStatement)
                Dim name = s.Variable.Name.TrimStart("@"c)
                Dim e = tx.Expr(s.Expression)
                ' Only += and -= are honored. Other compound assignments such as *= or /= fall
                ' through and act as a plain =, unlike SQL Server.
                Select Case s.AssignmentKind
                    Case AssignmentKind.AddEquals : e = "ts_add(@" & name.ToLowerInvariant() & ", " & e & ")" : tx.Params.Add(name)
                    Case AssignmentKind.SubtractEquals : e = "(@" & name.ToLowerInvariant() & " - " & e & ")" : tx.Params.Add(name)
                End Select
                SetVar(name, Scalar("SELECT " & e, tx))
            Case TypeOf st Is IfStatement
                Dim s = CType(st, IfStatement)
                If Truth(s.Predicate, tx) Then Return Exec(s.ThenStatement)
                If s.ElseStatement IsNot Nothing Then Return Exec(s.ElseStatement)
            Case TypeOf st Is WhileStatement
                Dim s = CType(st, WhileStatement)
                Dim guard = 0
                ' The loop stops silently after 1,000,000 iterations, where SQL Server has no such
                ' cap.
                While Truth(s.Predicate, New Tx(Me, s.Predicate)) AndAlso guard < 1000000
                    guard += 1
                    Dim f = Exec(s.Statement)
                    If f = Flow.Break Then Exit While
                    If f = Flow.Return Then Return f
                End While
            Case TypeOf st Is BeginEndBlockStatement
                For Each s In CType(st, BeginEndBlockStatement).StatementList.Statements
                    Dim f = Exec(s)
                    If f <> Flow.Normal Then Return f
                Next
            Case TypeOf st Is BreakStatement : Return Flow.Break
            Case TypeOf st Is ContinueStatement : Return Flow.Continue
            Case TypeOf st Is ReturnStatement : Return Flow.Return
            Case TypeOf st Is TryCatchStatement
                Dim s = CType(st, TryCatchStatement)
                Try
                    For Each x In s.TryStatements.Statements
                        Dim f = Exec(x)
                        If f <> Flow.Normal Then Return f
                    Next
                Catch ex As SqlError
                    errMsg = ex.Message : errNum = ex.Number
                    For Each x In s.CatchStatements.Statements
                        Dim f = Exec(x)
                        If f <> Flow.Normal Then Return f
                    Next
                End Try
            Case TypeOf st Is BeginTransactionStatement : BeginTran()
            Case TypeOf st Is CommitTransactionStatement : CommitTran()
            Case TypeOf st Is RollbackTransactionStatement
                Dim s = CType(st, RollbackTransactionStatement)
                If s.Name IsNot Nothing AndAlso TranCount > 0 Then
                    Raw("ROLLBACK TO " & Tx.Q(s.Name.Value.ToString()))
                Else
                    RollbackTran()
                End If
            Case TypeOf st Is SaveTransactionStatement
                Raw("SAVEPOINT " & Tx.Q(CType(st, SaveTransactionStatement).Name.Value.ToString()))
            Case TypeOf st Is UseStatement
                Dim old = Catalog
                Catalog = Srv.CatalogName(CType(st, UseStatement).DatabaseName.Value)
                Out?.Env(1, Catalog, old)
            Case TypeOf st Is PredicateSetStatement
                Dim s = CType(st, PredicateSetStatement)
                ' Of the ON/OFF options only NOCOUNT and FMTONLY change anything here. ANSI_NULLS,
                ' QUOTED_IDENTIFIER and the rest are accepted and ignored.
                If s.Options.HasFlag(SetOptions.NoCount) Then NoCount = s.IsOn
                If s.Options.HasFlag(SetOptions.FmtOnly) Then FmtOnly = s.IsOn
            Case TypeOf st Is SetCommandStatement
                For Each g In CType(st, SetCommandStatement).Commands.OfType(Of GeneralSetCommand)()
                    Dim v = tx.Emit(g.Parameter).Trim().Trim("'"c, """"c)
                    Select Case g.CommandType
                        Case GeneralSetCommandType.DateFormat : DateFormat = v.ToLowerInvariant()
                        Case GeneralSetCommandType.Language : SetLanguage(v)
                        Case GeneralSetCommandType.DateFirst : DateFirst = CInt(v)
                    End Select
                Next
            ' These statements are accepted and do nothing. SET ROWCOUNT does not limit rows,
            ' PRINT sends no message and isolation levels change nothing. Explicit identity values
            ' are accepted whatever IDENTITY_INSERT says, where SQL Server rejects them with error
            ' 544 while it is off.
            Case TypeOf st Is SetIdentityInsertStatement, TypeOf st Is SetTransactionIsolationLevelStatement, TypeOf st Is SetRowCountStatement,
                 TypeOf st Is SetTextSizeStatement, TypeOf st Is PrintStatement, TypeOf st Is SetOnOffStatement, TypeOf st Is AlterTableStatement,
                 TypeOf st Is SetStatisticsStatement, TypeOf st Is SetErrorLevelStatement
            Case TypeOf st Is RaiseErrorStatement
                Dim s = CType(st, RaiseErrorStatement)
                Dim sev = CInt(Scalar("SELECT " & tx.Expr(s.SecondParameter), tx))
                Dim msg = Str(Scalar("SELECT " & tx.Expr(s.FirstParameter), tx))
                ' Severity 10 or lower sends nothing to the client, and higher severities are
                ' capped at 18. Substitution arguments are never applied, whereas SQL Server
                ' formats them into the message and delivers low severities as informational
                ' messages.
                If sev > 10 Then Throw New SqlError(50000, msg, CByte(Math.Min(sev, 18)))
            Case TypeOf st Is ThrowStatement
                Dim s = CType(st, ThrowStatement)
                If s.Message Is Nothing Then Throw New SqlError(If(errNum = 0, 50000, errNum), If(errMsg, ""))
                Throw New SqlError(CInt(Scalar("SELECT " & tx.Expr(s.ErrorNumber), tx)), Str(Scalar("SELECT " & tx.Expr(s.Message), tx)))
            Case TypeOf st Is ExecuteStatement : ExecProc(CType(st, ExecuteStatement), tx)
            Case TypeOf st Is InsertBulkStatement
                Dim s = CType(st, InsertBulkStatement)
                BulkTable = tx.TableName(s.To)
                BulkCols = s.ColumnDefinitions.Select(Function(c) c.Column.ColumnIdentifier.Value).ToList()
            Case Else
                Throw New SqlError(102, $"The SQL Server stand-in does not run {st.GetType().Name}.")
        End Select
        Return Flow.Normal
    End Function

    Function Truth(pred As BooleanExpression, tx As Tx) As Boolean
        Return CLng(Scalar("SELECT CASE WHEN " & tx.Expr(pred) & " THEN 1 ELSE 0 END", tx)) = 1
    End Function

    Sub RunSelect(s As SelectStatement, tx As Tx)
        Dim types = tx.ElementTypes(s.QueryExpression)
        Dim sql = tx.SelectSql(s)
        Dim qs = TryCast(s.QueryExpression, QuerySpecification)
        If qs IsNot Nothing AndAlso qs.SelectElements.Any(Function(e) TypeOf e Is SelectSetVariable) Then
            Dim rs0 = Query(sql, tx, types)
            If rs0.Rows.Count > 0 Then
                Dim last = rs0.Rows.Last()
                Dim i = 0
                For Each e In qs.SelectElements
                    SetVar(CType(e, SelectSetVariable).Variable.Name.TrimStart("@"c), Storage(last(i)))
                    i += 1
                Next
            End If
            RowCount = rs0.Rows.Count
            Return
        End If
        Dim rs = Query(sql, tx, types, tx.ElementNames(s.QueryExpression))
        If s.Into IsNot Nothing Then
            Dim name = tx.TableName(s.Into)
            Dim k = 0
            Raw("CREATE TABLE " & name & " (" & String.Join(", ", rs.Cols.Select(Function(c)
                                                                                      k += 1
                                                                                      Dim b = BaseType(c.Type)
                                                                                      Return Tx.Q(If(c.Name = "", "Column" & k, c.Name)) & " " & EncodeType(c.Type) &
                                                                                        If(IsStringType(b) OrElse IsDateType(b) OrElse b = "time", " COLLATE TSQL", "")
                                                                                  End Function)) & ")")
            Srv.SchemaVersion += 1
            InsertRows(name, Nothing, rs.Rows)
            Done(rs.Rows.Count, &HC3)
            Return
        End If
        If FmtOnly Then rs.Rows.Clear()
        Out?.Result(rs)
        Done(rs.Rows.Count, &HC1)
    End Sub

    Public Function InsertRows(table As String, cols As List(Of String), rows As List(Of Object())) As Integer
        If rows.Count = 0 Then Return 0
        Dim n = rows(0).Length
        Using c = Conn.CreateCommand()
            c.CommandText = "INSERT INTO " & table & If(cols Is Nothing, "", " (" & String.Join(", ", cols.Select(Function(x) Tx.Q(x))) & ")") &
                " VALUES (" & String.Join(", ", Enumerable.Range(0, n).Select(Function(i) "@c" & i)) & ")"
            Dim ps = Enumerable.Range(0, n).Select(Function(i) c.Parameters.Add("@c" & i, SqliteType.Text)).ToArray()
            For Each r In rows
                For i = 0 To n - 1
                    ps(i).SqliteType = If(TypeOf r(i) Is Byte(), SqliteType.Blob, SqliteType.Text)
                    ps(i).Value = Storage(r(i))
                    If TypeOf ps(i).Value Is Long Then ps(i).SqliteType = SqliteType.Integer
                    If TypeOf ps(i).Value Is Double Then ps(i).SqliteType = SqliteType.Real
                Next
                c.ExecuteNonQuery()
            Next
        End Using
        Return rows.Count
    End Function

    Public Function BulkInsert(rows As List(Of Object())) As Integer
        If BulkTable Is Nothing Then Throw New SqlError(4022, "Bulk load data was expected but not sent.")
        Try
            Return InsertRows(BulkTable, BulkCols, rows)
        Catch ex As SqliteException
            Throw MapError(ex)
        Finally
            BulkTable = Nothing
        End Try
    End Function

    Sub ExecProc(s As ExecuteStatement, tx As Tx)
        Dim spec = s.ExecuteSpecification
        If TypeOf spec.ExecutableEntity Is ExecutableStringList Then
            ' EXEC of a string runs in the caller's variable scope, so it sees the caller's
            ' variables and leaves its own behind. SQL Server runs dynamic SQL in a scope of its
            ' own.
            Dim parts = CType(spec.ExecutableEntity, ExecutableStringList).Strings.Select(Function(x) Str(Scalar("SELECT " & tx.Expr(x), tx)))
            ExecBatch(String.Concat(parts))
            Return
        End If
        Dim pr = CType(spec.ExecutableEntity, ExecutableProcedureReference)
        Dim name = pr.ProcedureReference.ProcedureReference.Name
        Dim pn = name.BaseIdentifier.Value.ToLowerInvariant()
        ' Only sp_tablecollations_100 and sp_tablecollations_90 are known here, and any other
        ' procedure name gives error 2812.
        If pn = "sp_tablecollations_100" OrElse pn = "sp_tablecollations_90" Then
            Dim arg = CType(pr.Parameters(0).ParameterValue, StringLiteral).Value
            Dim tbl = arg.Split("."c).Last().Trim("["c, "]"c)
            Dim cat = If(tbl.StartsWith("#"), "temp", If(name.DatabaseIdentifier Is Nothing OrElse name.DatabaseIdentifier.Value = "", Catalog, Srv.CatalogName(name.DatabaseIdentifier.Value)))
            Dim rs As New ResultSet()
            rs.Cols.Add(New Col With {.Name = "colid", .Type = "int"})
            rs.Cols.Add(New Col With {.Name = "name", .Type = "nvarchar(128)"})
            rs.Cols.Add(New Col With {.Name = "tds_collation_100", .Type = "varbinary(5)"})
            rs.Cols.Add(New Col With {.Name = "collation_name", .Type = "nvarchar(128)"})
            Dim i = 0
            For Each c In Columns(cat, tbl)
                i += 1
                Dim str = IsStringType(BaseType(c.Type))
                ' Every string column reports the same fixed collation whatever it was declared
                ' with, and other columns get nulls, where SQL Server reports each column's own
                ' collation.
                rs.Rows.Add({CObj(i), c.Name, If(str, CObj(New Byte() {9, 4, &HD0, 0, &H34}), DBNull.Value), If(str, CObj("SQL_Latin1_General_CP1_CI_AS"), DBNull.Value)})
            Next
            Out?.Result(rs)
            Done(rs.Rows.Count, &HC1)
            Return
        End If
        Throw New SqlError(2812, $"Could not find stored procedure '{name.BaseIdentifier.Value}'.")
    End Sub

    ' ---------------------------------------------------------------- tables
    ''' Defaults that a schema script adds with ALTER TABLE ... ADD DEFAULT ... FOR column, by "table.column".
    Public Defaults As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Function ColumnDef(cd As ColumnDefinition, tx As Tx, ident As Boolean, pk As List(Of String), Optional tbl As String = "") As String
        Dim nm = cd.ColumnIdentifier.Value
        If cd.DataType Is Nothing Then Return Tx.Q(nm)
        Dim t = tx.TypeText(cd.DataType), b = BaseType(t)
        Dim sb As New Text.StringBuilder(Tx.Q(nm) & " ")
        sb.Append(If(ident, "INTEGER PRIMARY KEY AUTOINCREMENT", EncodeType(t)))
        For Each c In cd.Constraints
            If TypeOf c Is NullableConstraintDefinition AndAlso Not CType(c, NullableConstraintDefinition).Nullable Then sb.Append(" NOT NULL")
            If TypeOf c Is UniqueConstraintDefinition Then
                If CType(c, UniqueConstraintDefinition).IsPrimaryKey Then pk.Add(nm) Else sb.Append(" UNIQUE")
            End If
        Next
        Dim dflt As String = Nothing
        If cd.DefaultConstraint IsNot Nothing Then
            dflt = tx.Expr(cd.DefaultConstraint.Expression)
        ElseIf Defaults.TryGetValue(tbl & "." & nm, dflt) Then
            Dim st = CType(CType(Parse("SELECT " & dflt), TSqlScript).Batches(0).Statements(0), SelectStatement)
            dflt = New Tx(Me, st).Expr(CType(CType(st.QueryExpression, QuerySpecification).SelectElements(0), SelectScalarExpression).Expression)
        End If
        If dflt IsNot Nothing Then sb.Append(" DEFAULT (").Append(dflt).Append(")")
        If IsStringType(b) OrElse IsDateType(b) OrElse b = "time" OrElse b = "uniqueidentifier" Then sb.Append(" COLLATE TSQL")
        Return sb.ToString()
    End Function

    ''' CREATE TABLE: T-SQL types kept as declared types; IDENTITY as an AUTOINCREMENT key; text and
    ''' dates with the TSQL collation; triggers keep dates, times, bits, decimals and char(n) in their stored form.
    Sub CreateTable(s As CreateTableStatement, tx As Tx)
        Dim name = tx.TableName(s.SchemaObjectName)
        Dim cat = tx.CatalogOf(s.SchemaObjectName)
        Dim tbl = s.SchemaObjectName.BaseIdentifier.Value
        If Columns(cat, tbl).Count > 0 Then Throw New SqlError(2714, $"There is already an object named '{tbl}' in the database.")
        Dim def = s.Definition
        Dim pk As New List(Of String)
        Dim identCol = def.ColumnDefinitions.FirstOrDefault(Function(c) c.IdentityOptions IsNot Nothing)
        Dim parts = def.ColumnDefinitions.Select(Function(c) ColumnDef(c, tx, c Is identCol, pk, tbl)).ToList()
        For Each tc In def.TableConstraints.OfType(Of UniqueConstraintDefinition)()
            Dim cols = tc.Columns.Select(Function(c) c.Column.MultiPartIdentifier.Identifiers.Last().Value).ToList()
            If tc.IsPrimaryKey Then pk.AddRange(cols) Else parts.Add("UNIQUE (" & String.Join(", ", cols.Select(Function(c) Tx.Q(c))) & ")")
        Next
        If pk.Count > 0 AndAlso Not (identCol IsNot Nothing AndAlso pk.Count = 1 AndAlso pk(0).Equals(identCol.ColumnIdentifier.Value, StringComparison.OrdinalIgnoreCase)) Then
            parts.Add(If(identCol Is Nothing, "PRIMARY KEY (", "UNIQUE (") & String.Join(", ", pk.Select(Function(c) Tx.Q(c))) & ")")
        End If
        Raw("CREATE TABLE " & name & " (" & String.Join(", ", parts) & ")")
        Srv.SchemaVersion += 1
        ' Only the seed is used. The IDENTITY increment is ignored and values step by one.
        If identCol IsNot Nothing AndAlso identCol.IdentityOptions.IdentitySeed IsNot Nothing Then
            Dim seed = CLng(Scalar("SELECT " & tx.Expr(identCol.IdentityOptions.IdentitySeed), tx))
            If seed <> 1 Then NonQuery($"INSERT INTO {If(cat = "temp", "temp", Tx.Q(cat))}.sqlite_sequence (name, seq) VALUES ('{tbl.Replace("'", "''")}', {seed - 1})", Nothing)
        End If
        For Each cd In def.ColumnDefinitions
            If cd.DataType Is Nothing Then Continue For
            Dim t = tx.TypeText(cd.DataType), b = BaseType(t)
            Dim fn = If(IsDateType(b), "ts_normdate", If(b = "time", "ts_normtime", If(b = "bit", "ts_normbit", If(b = "decimal" OrElse b = "numeric", "ts_normdec", Nothing))))
            ' char(n) and nchar(n) keep their values padded with blanks to n.
            Dim arg = ""
            If b = "char" OrElse b = "nchar" Then fn = "ts_padchar" : arg = ", " & If(TypeArgs(t), {1})(0)
            If fn Is Nothing Then Continue For
            Dim c = Tx.Q(cd.ColumnIdentifier.Value)
            For Each ev In {"INSERT", "UPDATE OF " & c}
                Dim trg = Tx.Q("__norm_" & tbl & "_" & cd.ColumnIdentifier.Value & "_" & ev.Substring(0, 1))
                Raw($"CREATE {If(cat = "temp", "TEMP TRIGGER " & trg, "TRIGGER " & Tx.Q(cat) & "." & trg)} AFTER {ev} ON {Tx.Q(tbl)} FOR EACH ROW " &
                    $"WHEN NEW.{c} IS NOT NULL AND NEW.{c} IS NOT ({fn}(NEW.{c}{arg}) COLLATE BINARY) BEGIN UPDATE {Tx.Q(tbl)} SET {c} = {fn}({c}{arg}) WHERE rowid = NEW.rowid; END")
            Next
        Next
    End Sub

    ' ---------------------------------------------------------------- transactions and reset
    Public Sub BeginTran()
        If TranCount = 0 Then Raw("BEGIN")
        TranCount += 1
        Out?.Env(8, "tran", Nothing)
    End Sub

    Public Sub CommitTran()
        If TranCount = 0 Then Throw New SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        TranCount -= 1
        If TranCount = 0 Then
            Raw("COMMIT")
            Out?.Env(9, Nothing, "tran")
        End If
    End Sub

    Public Sub RollbackTran()
        If TranCount = 0 Then Throw New SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        TranCount = 0
        Raw("ROLLBACK")
        Out?.Env(10, Nothing, "tran")
    End Sub

    ''' What sp_reset_connection does when a pooled connection is reused.
    Public Sub Reset()
        If TranCount > 0 Then TranCount = 0 : Raw("ROLLBACK")
        Dim temps As New List(Of String)
        Using c = Conn.CreateCommand()
            c.CommandText = "SELECT name FROM temp.sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite_%'"
            Using r = c.ExecuteReader()
                While r.Read() : temps.Add(r.GetString(0)) : End While
            End Using
        End Using
        For Each t In temps
            Raw("DROP TABLE temp." & Tx.Q(t))
        Next
        Vars.Clear()
        NoCount = False : FmtOnly = False : LastIdentity = DBNull.Value : BulkTable = Nothing
        Catalog = LoginCatalog
        SetLanguage(LoginLanguage)
    End Sub
End Class
