' Rewrites one parsed T-SQL statement as SQLite SQL. The constructor records every fragment that
' needs a rewrite by its first token index. EmitRange then copies the tokens one by one, handing
' each recorded fragment to Rule instead, and the rewrite methods call Emit again on their parts.
' The statement entry points (SelectSql, Insert, Update, Delete, Expr) add the WITH and FROM
' handling. TypeOf_ infers types from literals, variables and the column scope, and those types
' choose the rewritten operators and casts.
Imports System.Text
Imports Microsoft.SqlServer.TransactSql.ScriptDom

''' Turns one parsed T-SQL statement into SQLite SQL: the original tokens are copied, and the nodes
''' whose meaning differs (names, functions, TOP, "+", PIVOT, APPLY ...) are rewritten.
Public Class Tx
    Public Ses As Session
    Public Params As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Public Extra As New Dictionary(Of String, Object)
    ReadOnly toks As IList(Of TSqlParserToken)
    ReadOnly starts As New Dictionary(Of Integer, List(Of TSqlFragment))
    ReadOnly active As New HashSet(Of TSqlFragment)
    ReadOnly ctes As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    ReadOnly applies As New Dictionary(Of String, QuerySpecification)(StringComparer.OrdinalIgnoreCase)
    ' CROSS APPLY subqueries that give many rows: joined in as their FROM, their columns read as their expressions.
    ReadOnly laterals As New Dictionary(Of String, QuerySpecification)(StringComparer.OrdinalIgnoreCase)
    ReadOnly root As TSqlFragment
    Dim scope As Dictionary(Of String, Dictionary(Of String, String))
    Shared uniq As Integer

    Private Class Collector
        Inherits TSqlFragmentVisitor
        ReadOnly t As Tx
        Sub New(t As Tx)
            Me.t = t
        End Sub
        Public Overrides Sub Visit(node As TSqlFragment)
            If node.FirstTokenIndex >= 0 AndAlso Tx.Needs(node) Then
                Dim l As List(Of TSqlFragment) = Nothing
                If Not t.starts.TryGetValue(node.FirstTokenIndex, l) Then l = New List(Of TSqlFragment) : t.starts(node.FirstTokenIndex) = l
                l.Add(node)
            End If
        End Sub
    End Class

    Sub New(ses As Session, root As TSqlFragment)
        Me.Ses = ses : Me.root = root
        toks = root.ScriptTokenStream
        root.Accept(New Collector(Me))
    End Sub

    Shared Function Needs(n As TSqlFragment) As Boolean
        If TypeOf n Is BinaryExpression Then
            Dim k = CType(n, BinaryExpression).BinaryExpressionType
            Return k = BinaryExpressionType.Add OrElse k = BinaryExpressionType.Subtract OrElse k = BinaryExpressionType.Divide
        End If
        If TypeOf n Is UnqualifiedJoin Then Return CType(n, UnqualifiedJoin).UnqualifiedJoinType <> UnqualifiedJoinType.CrossJoin
        If TypeOf n Is BooleanComparisonExpression Then
            Dim c = CType(n, BooleanComparisonExpression)
            Return TypeOf c.FirstExpression Is VariableReference OrElse TypeOf c.SecondExpression Is VariableReference OrElse
                (TypeOf c.FirstExpression Is StringLiteral Xor TypeOf c.SecondExpression Is StringLiteral) OrElse
                TypeOf c.FirstExpression Is FunctionCall OrElse TypeOf c.SecondExpression Is FunctionCall OrElse Operador(c) <> Operador(c, True)
        End If
        Return TypeOf n Is NamedTableReference OrElse TypeOf n Is ColumnReferenceExpression OrElse TypeOf n Is FunctionCall OrElse
            TypeOf n Is LeftFunctionCall OrElse TypeOf n Is RightFunctionCall OrElse TypeOf n Is ConvertCall OrElse TypeOf n Is CastCall OrElse
            TypeOf n Is TryConvertCall OrElse TypeOf n Is TryCastCall OrElse TypeOf n Is IIfCall OrElse TypeOf n Is ParameterlessCall OrElse
            TypeOf n Is QuerySpecification OrElse TypeOf n Is BinaryQueryExpression OrElse TypeOf n Is SelectScalarExpression OrElse
            TypeOf n Is PivotedTableReference OrElse TypeOf n Is QualifiedJoin OrElse TypeOf n Is InlineDerivedTable OrElse
            (TypeOf n Is QueryDerivedTable AndAlso CType(n, QueryDerivedTable).Columns.Count > 0) OrElse TypeOf n Is BulkOpenRowset OrElse TypeOf n Is GlobalVariableExpression
    End Function

    ''' The comparison's operator as written, or, joined, without the blanks SQL Server allows inside it (FECHAINICIO < = @hasta).
    Shared Function Operador(c As BooleanComparisonExpression, Optional unido As Boolean = False) As String
        Dim t = c.ScriptTokenStream
        Dim a = c.FirstExpression.LastTokenIndex + 1, b = c.SecondExpression.FirstTokenIndex - 1
        Return String.Concat(Enumerable.Range(a, b - a + 1).Select(Function(i) t(i)).Where(Function(x) Not unido OrElse Not {TSqlTokenType.WhiteSpace, TSqlTokenType.SingleLineComment, TSqlTokenType.MultilineComment}.Contains(x.TokenType)).Select(Function(x) x.Text)).Trim()
    End Function

    Public Shared Function Q(name As String) As String
        Return "[" & name.Replace("]", "") & "]"
    End Function

    ' ---------------------------------------------------------------- emission
    Public Function Emit(f As TSqlFragment) As String
        If f Is Nothing Then Return ""
        Return EmitRange(f.FirstTokenIndex, f.LastTokenIndex)
    End Function

    Function EmitRange(a As Integer, b As Integer) As String
        Dim sb As New StringBuilder()
        Dim i = a
        While i <= b
            Dim r As TSqlFragment = Nothing
            Dim l As List(Of TSqlFragment) = Nothing
            If starts.TryGetValue(i, l) Then r = l.FirstOrDefault(Function(x) Not active.Contains(x) AndAlso x.LastTokenIndex <= b)
            If r IsNot Nothing Then
                active.Add(r)
                sb.Append(" ").Append(Rule(r)).Append(" ")
                active.Remove(r)
                i = r.LastTokenIndex + 1
                Continue While
            End If
            Dim t = toks(i)
            Select Case t.TokenType
                Case TSqlTokenType.WhiteSpace, TSqlTokenType.SingleLineComment, TSqlTokenType.MultilineComment, TSqlTokenType.Semicolon
                    sb.Append(" ")
                Case TSqlTokenType.QuotedIdentifier
                    sb.Append(Q(t.Text.Substring(1, t.Text.Length - 2).Replace("]]", "]").Replace("""""", """")))
                Case TSqlTokenType.UnicodeStringLiteral
                    sb.Append(t.Text.Substring(1))
                Case TSqlTokenType.Variable
                    sb.Append(Var(t.Text))
                Case TSqlTokenType.HexLiteral
                    Dim h = t.Text.Substring(2)
                    sb.Append("X'").Append(If(h.Length Mod 2 = 1, "0", "")).Append(h).Append("'")
                Case TSqlTokenType.Money
                    sb.Append(t.Text.TrimStart("$"c))
                Case TSqlTokenType.Collate
                    ' Any collation named after COLLATE is dropped, and the single TSQL collation
                    ' is used instead of it.
                    sb.Append(" COLLATE TSQL ")
                    i += 1
                    While i <= b AndAlso (toks(i).TokenType = TSqlTokenType.WhiteSpace OrElse toks(i).TokenType = TSqlTokenType.Identifier)
                        Dim wasId = toks(i).TokenType = TSqlTokenType.Identifier
                        i += 1
                        If wasId Then Exit While
                    End While
                    Continue While
                Case Else
                    sb.Append(t.Text)
            End Select
            i += 1
        End While
        Return sb.ToString()
    End Function

    Function Var(text As String) As String
        Dim n = text.ToLowerInvariant()
        If n.StartsWith("@@") Then
            Select Case n
                Case "@@identity" : n = "__identity"
                Case "@@rowcount" : n = "__rowcount"
                Case "@@trancount" : n = "__trancount"
                ' @@ERROR is always 0, @@SPID always 51 and @@FETCH_STATUS always -1. SQL Server
                ' returns the last statement's error number, the session id and the real fetch
                ' status.
                Case "@@error" : Return "0"
                Case "@@spid" : Return "51"
                Case "@@fetch_status" : Return "-1"
                Case "@@version" : Return "'Microsoft SQL Server (SQLite stand-in)'"
                Case "@@servername" : Return "'LOCALHOST'"
                Case "@@language" : Return "'" & Ses.LanguageName & "'"
                Case "@@datefirst" : Return Ses.DateFirst.ToString()
                Case Else : Throw New SqlError(137, $"Must declare the scalar variable ""{text}"".")
            End Select
        Else
            n = n.Substring(1)
        End If
        Params.Add(n)
        Return "@" & n
    End Function

    Function Rule(f As TSqlFragment) As String
        Select Case True
            Case TypeOf f Is NamedTableReference : Return TableRef(CType(f, NamedTableReference))
            Case TypeOf f Is ColumnReferenceExpression : Return ColumnRef(CType(f, ColumnReferenceExpression))
            Case TypeOf f Is QuerySpecification : Return Query(CType(f, QuerySpecification))
            Case TypeOf f Is BinaryQueryExpression : Return Compound(CType(f, BinaryQueryExpression))
            Case TypeOf f Is SelectScalarExpression
                Dim s = CType(f, SelectScalarExpression)
                Dim name = If(s.ColumnName IsNot Nothing, s.ColumnName.Value, Nothing)
                ' A column of an APPLY subquery is read as its expression, under its own name.
                Dim c = TryCast(s.Expression, ColumnReferenceExpression)
                If name Is Nothing AndAlso c IsNot Nothing AndAlso c.MultiPartIdentifier IsNot Nothing AndAlso c.MultiPartIdentifier.Count >= 2 AndAlso
                    (applies.ContainsKey(c.MultiPartIdentifier(0).Value) OrElse laterals.ContainsKey(c.MultiPartIdentifier(0).Value)) Then name = ElementName(s)
                Return Emit(s.Expression) & If(name IsNot Nothing, " AS " & Q(name), "")
            Case TypeOf f Is BinaryExpression : Return Plus(CType(f, BinaryExpression))
            Case TypeOf f Is BooleanComparisonExpression : Return Comparison(CType(f, BooleanComparisonExpression))
            Case TypeOf f Is PivotedTableReference : Return Pivot(CType(f, PivotedTableReference))
            Case TypeOf f Is UnqualifiedJoin : Return Apply(CType(f, UnqualifiedJoin))
            Case TypeOf f Is InlineDerivedTable
                Dim t = CType(f, InlineDerivedTable)
                Return "(" & String.Join(" UNION ALL ", t.RowValues.Select(Function(r) "SELECT " & String.Join(", ", r.ColumnValues.Select(
                    Function(v, k) Emit(v) & If(k < t.Columns.Count, " AS " & Q(t.Columns(k).Value), ""))))) & ") AS " & Q(t.Alias.Value)
            Case TypeOf f Is QueryDerivedTable
                Dim t = CType(f, QueryDerivedTable)
                Dim inner = Emit(t.QueryExpression)
                Dim names = Ses.ProbeColumns(inner, Me)
                Return "(SELECT " & String.Join(", ", names.Select(Function(n, k) Q(n) & " AS " & Q(t.Columns(k).Value))) & " FROM (" & inner & ")) AS " & Q(t.Alias.Value)
            Case TypeOf f Is QualifiedJoin
                Dim j = CType(f, QualifiedJoin)
                Dim kw = If(j.QualifiedJoinType = QualifiedJoinType.LeftOuter, "LEFT JOIN", If(j.QualifiedJoinType = QualifiedJoinType.RightOuter, "RIGHT JOIN", If(j.QualifiedJoinType = QualifiedJoinType.FullOuter, "FULL JOIN", "INNER JOIN")))
                Dim second = Emit(j.SecondTableReference)
                If TypeOf j.SecondTableReference Is JoinTableReference Then second = "(" & second & ")"
                Return Emit(j.FirstTableReference) & " " & kw & " " & second & " ON " & Emit(j.SearchCondition)
            Case TypeOf f Is BulkOpenRowset : Return OpenRowset(CType(f, BulkOpenRowset))
            Case TypeOf f Is GlobalVariableExpression : Return Var(CType(f, GlobalVariableExpression).Name)
            Case Else : Return Func(CType(f, ScalarExpression))
        End Select
    End Function

    ' ---------------------------------------------------------------- names
    ''' The SQLite name of a table: "CATALOG"."table", temp."#t", or a CTE's bare name.
    Public Function TableName(s As SchemaObjectName) As String
        Dim baseName = s.BaseIdentifier.Value
        If baseName.StartsWith("#") Then Return "temp." & Q(baseName)
        If s.DatabaseIdentifier Is Nothing AndAlso s.SchemaIdentifier Is Nothing AndAlso ctes.Contains(baseName) Then Return Q(baseName)
        Return Q(CatalogOf(s)) & "." & Q(baseName)
    End Function

    Function CatalogOf(s As SchemaObjectName) As String
        If s.BaseIdentifier.Value.StartsWith("#") Then Return "temp"
        Dim db = If(s.DatabaseIdentifier Is Nothing OrElse s.DatabaseIdentifier.Value = "", Ses.Catalog, s.DatabaseIdentifier.Value)
        Return Ses.Srv.CatalogName(db)
    End Function

    Function TableRef(t As NamedTableReference) As String
        Dim s = t.SchemaObject
        Dim aliasName = If(t.Alias IsNot Nothing, t.Alias.Value, Nothing)
        If s.SchemaIdentifier IsNot Nothing AndAlso s.SchemaIdentifier.Value.Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase) Then
            Dim c = Q(CatalogOf(s))
            ' TABLE_SCHEMA is always 'dbo' and only tables are listed, whereas SQL Server also
            ' lists views and reports their real schemas.
            Dim tables = $"SELECT '{CatalogOf(s)}' AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, m.name COLLATE TSQL AS TABLE_NAME, 'BASE TABLE' AS TABLE_TYPE FROM {c}.sqlite_master m WHERE m.type = 'table' AND m.name NOT LIKE 'sqlite!_%' ESCAPE '!' AND m.name NOT LIKE '!_!_%' ESCAPE '!'"
            ' Every INFORMATION_SCHEMA view other than COLUMNS, such as VIEWS or ROUTINES, gives
            ' this table list here, unlike SQL Server.
            Dim body = If(s.BaseIdentifier.Value.Equals("COLUMNS", StringComparison.OrdinalIgnoreCase),
                $"SELECT t.TABLE_CATALOG, t.TABLE_SCHEMA, t.TABLE_NAME, p.name COLLATE TSQL AS COLUMN_NAME, p.cid + 1 AS ORDINAL_POSITION, CASE WHEN p.type = 'INTEGER' THEN 'int' WHEN instr(p.type, '_') > 0 THEN substr(p.type, 1, instr(p.type, '_') - 1) ELSE lower(p.type) END AS DATA_TYPE, CASE WHEN p.[notnull] THEN 'NO' ELSE 'YES' END AS IS_NULLABLE FROM ({tables}) t JOIN pragma_table_info(t.TABLE_NAME, '{CatalogOf(s)}') p",
                tables)
            Return "(" & body & ") AS " & Q(If(aliasName, s.BaseIdentifier.Value))
        End If
        If s.SchemaIdentifier IsNot Nothing AndAlso s.SchemaIdentifier.Value.Equals("sys", StringComparison.OrdinalIgnoreCase) AndAlso s.BaseIdentifier.Value.Equals("all_objects", StringComparison.OrdinalIgnoreCase) Then
            ' The catalog's tables, then the system objects that a new SQL Server database lists (some 2,000).
            Dim body = $"SELECT m.rowid AS object_id, m.name COLLATE TSQL AS name, 'U' AS type FROM {Q(CatalogOf(s))}.sqlite_master m WHERE m.type = 'table' UNION ALL " &
                "SELECT * FROM (WITH RECURSIVE o(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM o WHERE i < 2000) SELECT -i, 'sys_object_' || i, 'S' FROM o)"
            Return "(" & body & ") AS " & Q(If(aliasName, s.BaseIdentifier.Value))
        End If
        If Not s.BaseIdentifier.Value.StartsWith("#") AndAlso Not (s.DatabaseIdentifier Is Nothing AndAlso ctes.Contains(s.BaseIdentifier.Value)) Then
            Dim cat = CatalogOf(s)
            Dim view = Ses.Srv.ViewText(cat, s.BaseIdentifier.Value)
            If view IsNot Nothing Then Return "(" & Ses.TranslateView(cat, view, Me) & ") AS " & Q(If(aliasName, s.BaseIdentifier.Value))
        End If
        Return TableName(s) & If(aliasName IsNot Nothing, " AS " & Q(aliasName), "")
    End Function

    Function ColumnRef(c As ColumnReferenceExpression) As String
        If c.ColumnType = ColumnType.Wildcard Then Return "*"
        If c.MultiPartIdentifier Is Nothing Then Return EmitRange(c.FirstTokenIndex, c.LastTokenIndex)
        Dim ids = c.MultiPartIdentifier.Identifiers
        If ids.Count >= 2 AndAlso applies.ContainsKey(ids(0).Value) Then
            Return "(" & Query(applies(ids(0).Value), ids.Last().Value) & ")"
        End If
        If ids.Count = 2 AndAlso laterals.ContainsKey(ids(0).Value) Then
            Dim el = laterals(ids(0).Value).SelectElements.OfType(Of SelectScalarExpression)().FirstOrDefault(Function(e) String.Equals(ElementName(e), ids(1).Value, StringComparison.OrdinalIgnoreCase))
            If el Is Nothing Then Throw New SqlError(207, $"Invalid column name '{ids(1).Value}'.")
            Return "(" & Emit(el.Expression) & ")"
        End If
        If ids.Count = 1 Then Return Q(ids(0).Value)
        If ids.Count >= 4 Then Return Q(Ses.Srv.CatalogName(ids(ids.Count - 4).Value)) & "." & Q(ids(ids.Count - 2).Value) & "." & Q(ids.Last().Value)
        Return Q(ids(ids.Count - 2).Value) & "." & Q(ids.Last().Value)
    End Function

    ' ---------------------------------------------------------------- queries
    ' The CTEs emitted so far, so that a PIVOT over a CTE can probe its columns.
    Dim withSoFar As String = ""

    Public Function WithClause(w As WithCtesAndXmlNamespaces) As String
        If w Is Nothing Then Return ""
        For Each c In w.CommonTableExpressions
            ctes.Add(c.ExpressionName.Value)
        Next
        Dim parts As New List(Of String)
        For Each c In w.CommonTableExpressions
            parts.Add(Q(c.ExpressionName.Value) & If(c.Columns.Count > 0, "(" & String.Join(", ", c.Columns.Select(Function(x) Q(x.Value))) & ")", "") &
                " AS (" & Emit(c.QueryExpression) & ")")
            withSoFar = "WITH RECURSIVE " & String.Join(", ", parts) & " "
        Next
        Return withSoFar
    End Function

    Sub RegisterApplies(tr As TableReference)
        If TypeOf tr Is UnqualifiedJoin Then
            Dim u = CType(tr, UnqualifiedJoin)
            RegisterApplies(u.FirstTableReference)
            If u.UnqualifiedJoinType <> UnqualifiedJoinType.CrossJoin AndAlso TypeOf u.SecondTableReference Is QueryDerivedTable Then
                Dim d = CType(u.SecondTableReference, QueryDerivedTable)
                Dim q = TryCast(d.QueryExpression, QuerySpecification)
                Dim agg = New String() {"count", "sum", "max", "min", "avg"}
                Dim top = If(q Is Nothing OrElse q.TopRowFilter Is Nothing, Nothing, q.TopRowFilter.Expression)
                While TypeOf top Is ParenthesisExpression
                    top = CType(top, ParenthesisExpression).Expression
                End While
                Dim oneRow = q IsNot Nothing AndAlso ((TypeOf top Is IntegerLiteral AndAlso CType(top, IntegerLiteral).Value = "1") OrElse (q.GroupByClause Is Nothing AndAlso q.SelectElements.All(
                    Function(e) TypeOf e Is SelectScalarExpression AndAlso TypeOf CType(e, SelectScalarExpression).Expression Is FunctionCall AndAlso
                        agg.Contains(CType(CType(e, SelectScalarExpression).Expression, FunctionCall).FunctionName.Value.ToLowerInvariant()))))
                If q IsNot Nothing AndAlso q.FromClause Is Nothing Then oneRow = True
                If Not oneRow AndAlso q IsNot Nothing AndAlso u.UnqualifiedJoinType = UnqualifiedJoinType.CrossApply AndAlso q.TopRowFilter Is Nothing AndAlso
                    q.GroupByClause Is Nothing AndAlso q.UniqueRowFilter <> UniqueRowFilter.Distinct AndAlso q.FromClause.TableReferences.Count = 1 Then
                    laterals(d.Alias.Value) = q
                    RegisterApplies(q.FromClause.TableReferences(0))
                    Exit Sub
                End If
                If Not oneRow Then Throw New SqlError(102, "The SQL Server stand-in runs CROSS/OUTER APPLY only over a subquery that gives one row (TOP 1 or aggregates) or a CROSS APPLY over one table.")
                applies(d.Alias.Value) = q
            Else
                RegisterApplies(u.SecondTableReference)
            End If
        ElseIf TypeOf tr Is QualifiedJoin Then
            RegisterApplies(CType(tr, QualifiedJoin).FirstTableReference)
            RegisterApplies(CType(tr, QualifiedJoin).SecondTableReference)
        ElseIf TypeOf tr Is JoinParenthesisTableReference Then
            RegisterApplies(CType(tr, JoinParenthesisTableReference).Join)
        End If
    End Sub

    Public Function From(f As FromClause) As String
        If f Is Nothing Then Return ""
        For Each tr In f.TableReferences
            RegisterApplies(tr)
        Next
        Return " FROM " & String.Join(", ", f.TableReferences.Select(Function(x) Emit(x)))
    End Function

    ''' A SELECT; only: the one column of an APPLY subquery that a column reference reads.
    ''' numbered: the TOP is left to the caller, and each row gets its number in that column instead.
    Public Function Query(q As QuerySpecification, Optional only As String = Nothing, Optional numbered As String = Nothing) As String
        Dim fromText = From(q.FromClause)
        Dim sb As New StringBuilder("SELECT ")
        If q.UniqueRowFilter = UniqueRowFilter.Distinct Then sb.Append("DISTINCT ")
        Dim orderText = OrderBy(q)
        If only IsNot Nothing Then
            Dim el = q.SelectElements.OfType(Of SelectScalarExpression)().FirstOrDefault(Function(e) String.Equals(ElementName(e), only, StringComparison.OrdinalIgnoreCase))
            If el Is Nothing Then Throw New SqlError(207, $"Invalid column name '{only}'.")
            sb.Append(Emit(el.Expression))
        ElseIf TypeOf q.ForClause Is XmlForClause Then
            Dim el = CType(q.SelectElements(0), SelectScalarExpression)
            sb.Append("group_concat(").Append(Emit(el.Expression)).Append(", ''")
            If q.OrderByClause IsNot Nothing Then sb.Append(" ").Append(orderText)
            sb.Append(")")
            orderText = ""
        Else
            sb.Append(String.Join(", ", q.SelectElements.Select(Function(e) If(TypeOf e Is SelectSetVariable, Emit(CType(e, SelectSetVariable).Expression), Emit(e)))))
        End If
        If numbered IsNot Nothing Then sb.Append(", ROW_NUMBER() OVER () AS ").Append(Tx.Q(numbered))
        sb.Append(fromText)
        If q.WhereClause IsNot Nothing Then sb.Append(" ").Append(Emit(q.WhereClause))
        If q.GroupByClause IsNot Nothing Then
            sb.Append(" GROUP BY ").Append(String.Join(", ", q.GroupByClause.GroupingSpecifications.Select(Function(g) Emit(g))))
        End If
        If q.HavingClause IsNot Nothing Then sb.Append(" ").Append(Emit(q.HavingClause))
        sb.Append(" ").Append(orderText)
        If numbered Is Nothing Then sb.Append(Limit(q.TopRowFilter, q.OffsetClause))
        If only IsNot Nothing AndAlso q.TopRowFilter Is Nothing Then sb.Append(" LIMIT 1")
        Return sb.ToString()
    End Function

    ''' The ORDER BY of a SELECT. An item naming, unqualified, a column of none of its own tables but of another table of
    ''' the statement is an outer reference of a correlated subquery, the same for every row: SQL Server accepts it, SQLite
    ''' cannot resolve it there, so it is left out.
    Function OrderBy(q As QuerySpecification) As String
        Dim o = q.OrderByClause
        If o Is Nothing OrElse q.FromClause Is Nothing OrElse Not q.FromClause.TableReferences.All(Function(t) TypeOf t Is NamedTableReference) Then Return Emit(o)
        Dim own As New HashSet(Of String)(q.SelectElements.OfType(Of SelectScalarExpression)().Select(Function(e) ElementName(e)), StringComparer.OrdinalIgnoreCase)
        For Each t As NamedTableReference In q.FromClause.TableReferences
            Dim cols As List(Of Col)
            Try
                cols = Ses.Columns(CatalogOf(t.SchemaObject), t.SchemaObject.BaseIdentifier.Value)
            Catch ex As Exception
                Return Emit(o)
            End Try
            If cols.Count = 0 Then Return Emit(o)
            own.UnionWith(cols.Select(Function(c) c.Name))
        Next
        If scope Is Nothing Then BuildScope()
        Dim outer = Function(x As ExpressionWithSortOrder)
                        Dim c = TryCast(x.Expression, ColumnReferenceExpression)
                        If c Is Nothing OrElse c.MultiPartIdentifier Is Nothing OrElse c.MultiPartIdentifier.Count <> 1 Then Return False
                        Dim n = c.MultiPartIdentifier.Identifiers(0).Value
                        Return Not own.Contains(n) AndAlso scope.Values.Any(Function(m) m.ContainsKey(n))
                    End Function
        Dim kept = o.OrderByElements.Where(Function(x) Not outer(x)).ToList()
        If kept.Count = o.OrderByElements.Count Then Return Emit(o)
        Return If(kept.Count = 0, "", "ORDER BY " & String.Join(", ", kept.Select(Function(x) Emit(x))))
    End Function

    Function Limit(top As TopRowFilter, off As OffsetClause) As String
        ' TOP ... PERCENT adds no LIMIT here, so every row is returned, whereas SQL Server returns
        ' that share of the rows.
        If top IsNot Nothing AndAlso Not top.Percent Then Return " LIMIT " & Emit(top.Expression)
        If off IsNot Nothing Then Return " LIMIT " & If(off.FetchExpression Is Nothing, "-1", Emit(off.FetchExpression)) & " OFFSET " & Emit(off.OffsetExpression)
        Return ""
    End Function

    Shared Function ElementName(e As SelectScalarExpression) As String
        If e.ColumnName IsNot Nothing Then Return e.ColumnName.Value
        If TypeOf e.Expression Is ColumnReferenceExpression AndAlso CType(e.Expression, ColumnReferenceExpression).MultiPartIdentifier IsNot Nothing Then
            Return CType(e.Expression, ColumnReferenceExpression).MultiPartIdentifier.Identifiers.Last().Value
        End If
        Return ""
    End Function

    Function Compound(b As BinaryQueryExpression) As String
        Dim op = CompoundOp(b.BinaryQueryExpressionType)
        Dim sb As New StringBuilder(Member(b.FirstQueryExpression))
        sb.Append(" ").Append(op).Append(If(b.All, " ALL ", " ")).Append(Member(b.SecondQueryExpression))
        sb.Append(" ").Append(Emit(b.OrderByClause)).Append(Limit(Nothing, b.OffsetClause))
        Return sb.ToString()
    End Function

    Shared Function CompoundOp(k As BinaryQueryExpressionType) As String
        Return If(k = BinaryQueryExpressionType.Union, "UNION", If(k = BinaryQueryExpressionType.Except, "EXCEPT", "INTERSECT"))
    End Function

    Function Member(q As QueryExpression) As String
        Dim inner = q
        While TypeOf inner Is QueryParenthesisExpression
            inner = CType(inner, QueryParenthesisExpression).QueryExpression
        End While
        Dim needWrap = TypeOf q Is QueryParenthesisExpression OrElse inner.OrderByClause IsNot Nothing OrElse
            (TypeOf inner Is QuerySpecification AndAlso CType(inner, QuerySpecification).TopRowFilter IsNot Nothing)
        If TypeOf inner Is BinaryQueryExpression AndAlso Not TypeOf q Is QueryParenthesisExpression Then needWrap = False
        Return If(needWrap, "SELECT * FROM (" & Emit(inner) & ")", Emit(inner))
    End Function

    Function Pivot(p As PivotedTableReference) As String
        Dim src = Emit(p.TableReference)
        Dim agg = p.AggregateFunctionIdentifier.Identifiers.Last().Value
        Dim valCol = p.ValueColumns(0).MultiPartIdentifier.Identifiers.Last().Value
        Dim pivCol = p.PivotColumn.MultiPartIdentifier.Identifiers.Last().Value
        Dim cols = Ses.ProbeColumns(withSoFar & "SELECT * FROM " & src, Me)
        Dim group = cols.Where(Function(c) Not c.Equals(valCol, StringComparison.OrdinalIgnoreCase) AndAlso Not c.Equals(pivCol, StringComparison.OrdinalIgnoreCase)).Select(Function(c) Q(c)).ToList()
        Dim items = p.InColumns.Select(Function(v)
                                           Dim lit = "'" & v.Value.Replace("'", "''") & "'"
                                           Dim n As Long
                                           Dim cond = Q(pivCol) & " = " & lit
                                           If Long.TryParse(v.Value, n) Then cond = "(" & cond & " OR " & Q(pivCol) & " = " & n & ")"
                                           Return agg & "(CASE WHEN " & cond & " THEN " & Q(valCol) & " END) AS " & Q(v.Value)
                                       End Function)
        Return "(SELECT " & String.Join(", ", group.Concat(items)) & " FROM " & src &
            If(group.Count > 0, " GROUP BY " & String.Join(", ", group), "") & ") AS " & Q(p.Alias.Value)
    End Function

    Function Apply(u As UnqualifiedJoin) As String
        Dim first = Emit(u.FirstTableReference)
        ' APPLY over a table-valued function is rejected here; SQL Server accepts it.
        If Not TypeOf u.SecondTableReference Is QueryDerivedTable Then Throw New SqlError(102, "APPLY is only supported with a subquery.")
        Dim d = CType(u.SecondTableReference, QueryDerivedTable)
        If u.UnqualifiedJoinType = UnqualifiedJoinType.OuterApply Then Return first
        Dim q = CType(d.QueryExpression, QuerySpecification)
        If laterals.ContainsKey(d.Alias.Value) Then
            ' Many rows per outer row: the subquery's table joins in with its WHERE as the join condition. A derived
            ' table there whose TOP reads the outer row (a numbers table: TOP (n) ROW_NUMBER() ... FROM sys.all_objects)
            ' numbers its rows, and the join keeps those up to n.
            Dim src = q.FromClause.TableReferences(0)
            Dim cond = If(q.WhereClause Is Nothing, "1", Emit(q.WhereClause.SearchCondition))
            Dim dt = TryCast(src, QueryDerivedTable)
            Dim dq = If(dt Is Nothing, Nothing, TryCast(dt.QueryExpression, QuerySpecification))
            If dq IsNot Nothing AndAlso dq.TopRowFilter IsNot Nothing AndAlso Not dq.TopRowFilter.Percent AndAlso dq.OrderByClause Is Nothing AndAlso dt.Columns.Count = 0 Then
                Return first & " INNER JOIN (" & Query(dq, numbered:="__top") & ") AS " & Tx.Q(dt.Alias.Value) & " ON " & Tx.Q(dt.Alias.Value) & ".[__top] <= (" & Emit(dq.TopRowFilter.Expression) & ") AND (" & cond & ")"
            End If
            Return first & " INNER JOIN " & Emit(src) & " ON " & cond
        End If
        uniq += 1
        Return first & " INNER JOIN (SELECT 1) AS ""__ap" & uniq & """ ON EXISTS (" & Query(q) & ")"
    End Function

    Function OpenRowset(o As BulkOpenRowset) As String
        Dim path = CType(o.DataFiles(0), StringLiteral).Value
        ' A Windows or share path (\\host\dir\file) is read as the program under Mono (MONO_IOMAP) wrote it.
        If Not IO.File.Exists(path) AndAlso IO.Path.DirectorySeparatorChar = "/"c Then path = path.Replace("\"c, "/"c)
        If Not IO.File.Exists(path) Then Throw New SqlError(4860, $"Cannot bulk load. The file ""{path}"" does not exist or you don't have file access rights.")
        Dim key = "__file" & Extra.Count
        Extra(key) = IO.File.ReadAllBytes(path)
        Params.Add(key)
        Return "(SELECT @" & key & " AS ""BulkColumn"") AS " & Q(If(o.Alias IsNot Nothing, o.Alias.Value, "BulkColumn"))
    End Function

    ' ---------------------------------------------------------------- expressions
    Function Plus(b As BinaryExpression) As String
        Dim x = Emit(b.FirstExpression), y = Emit(b.SecondExpression)
        Dim ta = BaseType(TypeOf_(b.FirstExpression)), tb = BaseType(TypeOf_(b.SecondExpression))
        If b.BinaryExpressionType = BinaryExpressionType.Divide Then Return "ts_div(" & x & ", " & y & ")"
        If b.BinaryExpressionType = BinaryExpressionType.Subtract Then
            If IsDateType(ta) AndAlso Not IsDateType(tb) Then Return "ts_dateminus(" & x & ", " & y & ")"
            If IsDateType(ta) AndAlso IsDateType(tb) Then Return "(julianday(" & x & ") - julianday(" & y & "))"
            Return "(" & x & " - " & y & ")"
        End If
        ' datetime + datetime adds the second as days since 1900-01-01 (its julianday 2415020.5), as SQL Server does.
        If IsDateType(ta) AndAlso IsDateType(tb) Then Return "ts_dateplus(" & x & ", julianday(" & y & ") - 2415020.5)"
        If IsDateType(ta) AndAlso Not IsDateType(tb) Then Return "ts_dateplus(" & x & ", " & y & ")"
        If IsDateType(tb) AndAlso Not IsDateType(ta) Then Return "ts_dateplus(" & y & ", " & x & ")"
        If IsNumType(ta) AndAlso IsNumType(tb) Then Return "(" & x & " + " & y & ")"
        If IsStringType(ta) AndAlso IsStringType(tb) Then Return "(" & x & " || " & y & ")"
        Return "ts_add(" & x & ", " & y & ")"
    End Function

    Function TypeText(d As DataTypeReference) As String
        Return EmitRange(d.FirstTokenIndex, d.LastTokenIndex).Replace(" ", "").Replace("""", "").Replace("[", "").Replace("]", "").ToLowerInvariant()
    End Function

    Function Lit(s As String) As String
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    Function Args(ps As IEnumerable(Of ScalarExpression)) As String
        Return String.Join(", ", ps.Select(Function(p) Emit(p)))
    End Function

    Shared ReadOnly Direct As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "count", "sum", "max", "min", "avg", "abs", "coalesce", "nullif", "row_number", "rank", "dense_rank", "ntile", "lag", "lead",
        "first_value", "last_value", "char", "sign", "exp", "log", "pi", "cume_dist", "percent_rank"}
    Shared ReadOnly Mapped As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"len", "ts_len"}, {"datalength", "ts_datalength"}, {"upper", "ts_upper"}, {"lower", "ts_lower"}, {"reverse", "ts_reverse"},
        {"space", "ts_space"}, {"floor", "ts_floor"}, {"ceiling", "ts_ceiling"}, {"sqrt", "ts_sqrt"}, {"square", "ts_square"},
        {"power", "ts_power"}, {"isnumeric", "ts_isnumeric"}, {"isdate", "ts_isdate"}, {"substring", "ts_substring"},
        {"replace", "ts_replace"}, {"replicate", "ts_replicate"}, {"stuff", "ts_stuff"}, {"eomonth", "ts_eomonth"},
        {"datefromparts", "ts_datefromparts"}, {"newid", "ts_newid"}, {"object_id", "ts_objectid"}, {"db_name", "ts_dbname"},
        {"patindex", "ts_patindex"}, {"ltrim", "ltrim"}, {"rtrim", "rtrim"}, {"trim", "trim"}, {"unicode", "unicode"}, {"ascii", "unicode"}}

    Function Func(e As ScalarExpression) As String
        Select Case True
            Case TypeOf e Is LeftFunctionCall
                Return "ts_left(" & Args(CType(e, LeftFunctionCall).Parameters) & ")"
            Case TypeOf e Is RightFunctionCall
                Return "ts_right(" & Args(CType(e, RightFunctionCall).Parameters) & ")"
            Case TypeOf e Is ConvertCall
                Dim c = CType(e, ConvertCall)
                Return FechaTSQL(c.DataType, "ts_convert(" & Lit(TypeText(c.DataType)) & ", " & Emit(c.Parameter) & ", " & If(c.Style Is Nothing, "NULL", Emit(c.Style)) & ", " & SrcType(c.Parameter) & ")")
            Case TypeOf e Is TryConvertCall
                Dim c = CType(e, TryConvertCall)
                Return "ts_tryconvert(" & Lit(TypeText(c.DataType)) & ", " & Emit(c.Parameter) & ", " & If(c.Style Is Nothing, "NULL", Emit(c.Style)) & ", " & SrcType(c.Parameter) & ")"
            Case TypeOf e Is CastCall
                Dim c = CType(e, CastCall)
                Return FechaTSQL(c.DataType, "ts_convert(" & Lit(TypeText(c.DataType)) & ", " & Emit(c.Parameter) & ", NULL, " & SrcType(c.Parameter) & ")")
            Case TypeOf e Is TryCastCall
                Dim c = CType(e, TryCastCall)
                Return "ts_tryconvert(" & Lit(TypeText(c.DataType)) & ", " & Emit(c.Parameter) & ", NULL, " & SrcType(c.Parameter) & ")"
            Case TypeOf e Is IIfCall
                Dim c = CType(e, IIfCall)
                Return "(CASE WHEN " & Emit(c.Predicate) & " THEN " & Emit(c.ThenExpression) & " ELSE " & Emit(c.ElseExpression) & " END)"
            Case TypeOf e Is ParameterlessCall
                Dim k = CType(e, ParameterlessCall).ParameterlessCallType
                ' CURRENT_USER, SESSION_USER, SYSTEM_USER and USER all give 'dbo' here, whatever
                ' the login.
                Return If(k = ParameterlessCallType.CurrentTimestamp, "ts_now()", "'dbo'")
        End Select
        Dim f = CType(e, FunctionCall)
        Dim name = f.FunctionName.Value.ToLowerInvariant()
        Dim ps = f.Parameters
        If f.CallTarget IsNot Nothing OrElse Direct.Contains(name) Then Return EmitRange(f.FirstTokenIndex, f.LastTokenIndex)
        Dim part = Function() Lit(Emit(ps(0)).Trim().Trim(""""c))
        Dim s As String
        Select Case name
            Case "getdate", "sysdatetime", "current_timestamp" : s = "ts_now()"
            Case "getutcdate", "sysutcdatetime" : s = "ts_utcnow()"
            Case "isnull"
                Dim second = Emit(ps(1)), t1 = TypeOf_(ps(0)), b1 = BaseType(t1)
                If t1 IsNot Nothing AndAlso Not IsStringType(b1) AndAlso TypeOf ps(1) Is StringLiteral Then second = "ts_convert(" & Lit(t1) & ", " & second & ", NULL, NULL)"
                s = "ifnull(" & Emit(ps(0)) & ", " & second & ")"
            ' CAST gives the int the INTEGER affinity, so YEAR(d) = '2023' compares as numbers, as in SQL Server.
            Case "year", "month", "day" : s = "CAST(ts_datepart('" & name & "', " & Emit(ps(0)) & ") AS INTEGER)"
            Case "dateadd" : s = "ts_dateadd(" & part() & ", " & Emit(ps(1)) & ", " & Emit(ps(2)) & ")"
            Case "datediff", "datediff_big" : s = "ts_datediff(" & part() & ", " & Emit(ps(1)) & ", " & Emit(ps(2)) & ")"
            Case "datepart" : s = "ts_datepart(" & part() & ", " & Emit(ps(1)) & ")"
            Case "datename" : s = "ts_datename(" & part() & ", " & Emit(ps(1)) & ")"
            Case "charindex" : s = "ts_charindex(" & Emit(ps(0)) & ", " & Emit(ps(1)) & ", " & If(ps.Count > 2, Emit(ps(2)), "NULL") & ")"
            Case "str" : s = "ts_str(" & Emit(ps(0)) & ", " & If(ps.Count > 1, Emit(ps(1)), "NULL") & ", " & If(ps.Count > 2, Emit(ps(2)), "NULL") & ")"
            Case "format" : s = "ts_format(" & Emit(ps(0)) & ", " & Emit(ps(1)) & ", " & If(ps.Count > 2, Emit(ps(2)), "NULL") & ")"
            Case "round" : s = "ts_round(" & Emit(ps(0)) & ", " & Emit(ps(1)) & ", " & If(ps.Count > 2, Emit(ps(2)), "NULL") & ")"
            Case "concat" : s = "ts_concat(" & Args(ps) & ")"
            Case "timefromparts" : s = "ts_timefromparts(" & Args(ps) & If(ps.Count < 5, String.Concat(Enumerable.Repeat(", NULL", 5 - ps.Count)), "") & ")"
            Case "string_agg" : s = "group_concat(" & Args(ps) & ")"
            Case "count_big" : s = "count(" & Args(ps) & ")"
            Case "scope_identity", "ident_current" : Params.Add("__identity") : s = "@__identity"
            ' These give fixed names. SQL Server returns the login and user, and HOST_NAME and
            ' APP_NAME return what the client sent at login.
            Case "user_name", "suser_name", "suser_sname", "system_user", "current_user" : s = "'dbo'"
            Case "host_name", "app_name" : s = "'localhost'"
            Case "error_message" : Params.Add("__errmsg") : s = "@__errmsg"
            Case "error_number" : Params.Add("__errnum") : s = "@__errnum"
            Case Else
                ' Any built-in function not handled above is refused with error 195, even where
                ' SQL Server provides it.
                If Not Mapped.ContainsKey(name) Then Throw New SqlError(195, $"'{f.FunctionName.Value}' is not a recognized built-in function name.")
                s = Mapped(name) & "(" & Args(ps) & ")"
        End Select
        If IsStringType(BaseType(TypeOf_(e))) Then s = "(" & s & " COLLATE TSQL)"
        Return s
    End Function

    Function SrcType(e As ScalarExpression) As String
        Dim t = TypeOf_(e)
        Return If(t Is Nothing, "NULL", Lit(t))
    End Function

    ' ---------------------------------------------------------------- types
    ''' The T-SQL type of an expression where it can be told without running it (Nothing otherwise).
    ''' <summary>
    ''' Text (a parameter, a literal or a string function) compared with a computed number (YEAR(x) = @anno,
    ''' DAY(x) < '10', SUBSTRING(zona,1,1) = 3): SQL Server converts the text to the number, SQLite compares text and
    ''' number as unequal, so the text is cast. A column needs no cast: its affinity converts the text.
    ''' </summary>
    ''' A CONVERT or CAST to a date type compares as a date with text (CONVERT(DATE, x) <= @hasta), as a date column does.
    Function FechaTSQL(t As DataTypeReference, s As String) As String
        Return If(IsDateType(BaseType(TypeText(t))), "(" & s & " COLLATE TSQL)", s)
    End Function

    Function Comparison(c As BooleanComparisonExpression) As String
        Dim a = Emit(c.FirstExpression), b = Emit(c.SecondExpression)
        Dim texto = Function(e As ScalarExpression) TypeOf e Is VariableReference OrElse TypeOf e Is StringLiteral OrElse
            (TypeOf e Is FunctionCall AndAlso IsStringType(BaseType(If(TypeOf_(e), ""))))
        Dim numero = Function(e As ScalarExpression) Not TypeOf e Is ColumnReferenceExpression AndAlso Not texto(e) AndAlso IsNumType(BaseType(If(TypeOf_(e), "")))
        If texto(c.SecondExpression) AndAlso numero(c.FirstExpression) Then b = "CAST(" & b & " AS NUMERIC)"
        If texto(c.FirstExpression) AndAlso numero(c.SecondExpression) Then a = "CAST(" & a & " AS NUMERIC)"
        ' Text compared with a date column is read as a date, so SQLite's numeric affinity does not turn a 'yyyymmdd' into a number.
        Dim fecha = Function(e As ScalarExpression) IsDateType(BaseType(If(TypeOf_(e), "")))
        If texto(c.SecondExpression) AndAlso fecha(c.FirstExpression) Then b = "ts_normdate(" & b & ")"
        If texto(c.FirstExpression) AndAlso fecha(c.SecondExpression) Then a = "ts_normdate(" & a & ")"
        Return a & " " & Operador(c, True) & " " & b
    End Function

    Public Function TypeOf_(e As ScalarExpression) As String
        Select Case True
            Case e Is Nothing : Return Nothing
            ' Any literal of ten or more digits is typed bigint. In SQL Server, 1000000000 is
            ' still an int, and a literal beyond the int range is typed decimal.
            Case TypeOf e Is IntegerLiteral : Return If(CType(e, IntegerLiteral).Value.Length > 9, "bigint", "int")
            Case TypeOf e Is NumericLiteral
                Dim v = CType(e, NumericLiteral).Value
                Dim dot = v.IndexOf("."c)
                ' The precision is always 38. SQL Server derives it from the digits written, so
                ' 1.5 is numeric(2,1).
                Return $"decimal(38,{If(dot < 0, 0, v.Length - dot - 1)})"
            Case TypeOf e Is RealLiteral : Return "float"
            Case TypeOf e Is MoneyLiteral : Return "money"
            ' N'...' literals are typed varchar here, whereas SQL Server types them nvarchar.
            Case TypeOf e Is StringLiteral : Return "varchar"
            Case TypeOf e Is BinaryLiteral : Return "varbinary"
            Case TypeOf e Is ParenthesisExpression : Return TypeOf_(CType(e, ParenthesisExpression).Expression)
            Case TypeOf e Is UnaryExpression : Return TypeOf_(CType(e, UnaryExpression).Expression)
            Case TypeOf e Is VariableReference : Return Ses.VarType(CType(e, VariableReference).Name.Substring(1))
            ' Every global variable other than @@IDENTITY is typed int here, including @@VERSION
            ' and @@SERVERNAME, which SQL Server types nvarchar.
            Case TypeOf e Is GlobalVariableExpression : Return If(CType(e, GlobalVariableExpression).Name.ToLowerInvariant() = "@@identity", "numeric(38,0)", "int")
            Case TypeOf e Is ColumnReferenceExpression : Return ColumnType_(CType(e, ColumnReferenceExpression))
            Case TypeOf e Is ConvertCall : Return TypeText(CType(e, ConvertCall).DataType)
            Case TypeOf e Is CastCall : Return TypeText(CType(e, CastCall).DataType)
            Case TypeOf e Is TryConvertCall : Return TypeText(CType(e, TryConvertCall).DataType)
            Case TypeOf e Is TryCastCall : Return TypeText(CType(e, TryCastCall).DataType)
            Case TypeOf e Is LeftFunctionCall, TypeOf e Is RightFunctionCall : Return "varchar"
            Case TypeOf e Is ParameterlessCall : Return If(CType(e, ParameterlessCall).ParameterlessCallType = ParameterlessCallType.CurrentTimestamp, "datetime", "nvarchar")
            Case TypeOf e Is IIfCall : Return If(TypeOf_(CType(e, IIfCall).ThenExpression), TypeOf_(CType(e, IIfCall).ElseExpression))
            Case TypeOf e Is CoalesceExpression : Return CType(e, CoalesceExpression).Expressions.Select(Function(x) TypeOf_(x)).FirstOrDefault(Function(x) x IsNot Nothing)
            Case TypeOf e Is NullIfExpression : Return TypeOf_(CType(e, NullIfExpression).FirstExpression)
            Case TypeOf e Is SearchedCaseExpression
                Dim c = CType(e, SearchedCaseExpression)
                Return c.WhenClauses.Select(Function(w) TypeOf_(w.ThenExpression)).Concat({TypeOf_(c.ElseExpression)}).FirstOrDefault(Function(x) x IsNot Nothing)
            Case TypeOf e Is SimpleCaseExpression
                Dim c = CType(e, SimpleCaseExpression)
                Return c.WhenClauses.Select(Function(w) TypeOf_(w.ThenExpression)).Concat({TypeOf_(c.ElseExpression)}).FirstOrDefault(Function(x) x IsNot Nothing)
            Case TypeOf e Is ScalarSubquery
                Dim q = CType(e, ScalarSubquery).QueryExpression
                While TypeOf q Is QueryParenthesisExpression : q = CType(q, QueryParenthesisExpression).QueryExpression : End While
                If TypeOf q Is QuerySpecification AndAlso CType(q, QuerySpecification).ForClause Is Nothing Then
                    Dim el = TryCast(CType(q, QuerySpecification).SelectElements(0), SelectScalarExpression)
                    If el IsNot Nothing Then Return TypeOf_(el.Expression)
                End If
                Return If(TypeOf q Is QuerySpecification, "nvarchar", Nothing)
            Case TypeOf e Is BinaryExpression
                Dim b = CType(e, BinaryExpression)
                Dim ta = TypeOf_(b.FirstExpression), tb = TypeOf_(b.SecondExpression)
                Dim ba = BaseType(ta), bb = BaseType(tb)
                If IsDateType(ba) AndAlso b.BinaryExpressionType <> BinaryExpressionType.Subtract Then Return ta
                If IsDateType(ba) Then Return If(IsDateType(bb), "float", ta)
                If IsDateType(bb) Then Return tb
                If IsStringType(ba) AndAlso IsStringType(bb) Then Return If(b.BinaryExpressionType = BinaryExpressionType.Add, "varchar", Nothing)
                If ta Is Nothing OrElse tb Is Nothing Then Return If(IsNumType(ba), ta, If(IsNumType(bb), tb, Nothing))
                If ba = "float" OrElse bb = "float" OrElse ba = "real" OrElse bb = "real" Then Return "float"
                Dim dec = Function(x As String) x = "decimal" OrElse x = "numeric" OrElse x.Contains("money")
                If dec(ba) OrElse dec(bb) Then
                    Dim sc = Function(t As String, x As String) If(x.Contains("money"), 4, If(dec(x), If(TypeArgs(t), {0, 0})(1), 0))
                    Dim sa = sc(ta, ba), sb = sc(tb, bb)
                    Select Case b.BinaryExpressionType
                        Case BinaryExpressionType.Multiply : Return $"decimal(38,{Math.Min(sa + sb, 18)})"
                        Case BinaryExpressionType.Divide : Return $"decimal(38,{Math.Max(6, sa)})"
                        Case Else : Return $"decimal(38,{Math.Max(sa, sb)})"
                    End Select
                End If
                If ba = "bigint" OrElse bb = "bigint" Then Return "bigint"
                Return If(IsStringType(ba), tb, ta)
            Case TypeOf e Is FunctionCall
                Dim f = CType(e, FunctionCall)
                Dim p0 = If(f.Parameters.Count > 0, f.Parameters(0), Nothing)
                Select Case f.FunctionName.Value.ToLowerInvariant()
                    Case "count", "len", "charindex", "datediff", "datepart", "year", "month", "day", "isnumeric", "isdate", "patindex", "datalength", "unicode", "ascii", "sign", "error_number"
                        Return "int"
                    Case "count_big", "row_number", "rank", "dense_rank", "ntile", "datediff_big" : Return "bigint"
                    Case "sum"
                        Dim t = TypeOf_(p0), bt = BaseType(t)
                        If bt = "decimal" OrElse bt = "numeric" Then Return "decimal(38," & If(TypeArgs(t), {0, 0})(1) & ")"
                        If bt = "tinyint" OrElse bt = "smallint" OrElse bt = "bit" Then Return "int"
                        Return t
                    Case "avg"
                        Dim t = TypeOf_(p0), bt = BaseType(t)
                        If bt = "decimal" OrElse bt = "numeric" Then Return "decimal(38," & Math.Max(6, If(TypeArgs(t), {0, 0})(1)) & ")"
                        Return t
                    Case "max", "min", "abs", "round", "floor", "ceiling", "isnull", "lag", "lead", "first_value", "last_value", "power"
                        Return TypeOf_(p0)
                    Case "getdate", "getutcdate", "sysdatetime", "eomonth", "datefromparts" : Return "datetime"
                    Case "dateadd" : Dim t = TypeOf_(f.Parameters(2)) : Return If(IsDateType(BaseType(t)), t, "datetime")
                    Case "timefromparts" : Return "time"
                    Case "newid" : Return "uniqueidentifier"
                    Case "sqrt", "square", "exp", "log", "pi" : Return "float"
                    Case "scope_identity", "ident_current" : Return "numeric(38,0)"
                    Case "object_id" : Return "int"
                    Case "coalesce", "nullif" : Return TypeOf_(p0)
                    Case "substring", "replace", "ltrim", "rtrim", "trim", "upper", "lower", "stuff", "replicate", "reverse"
                        Dim t = TypeOf_(p0)
                        Return If(t IsNot Nothing AndAlso BaseType(t).StartsWith("n"), "nvarchar", "varchar")
                    Case "str", "space", "char", "datename", "db_name", "user_name", "suser_sname", "host_name", "error_message", "string_agg" : Return "varchar"
                    Case "format", "concat" : Return "nvarchar"
                End Select
        End Select
        Return Nothing
    End Function

    Function ColumnType_(c As ColumnReferenceExpression) As String
        If c.MultiPartIdentifier Is Nothing OrElse c.ColumnType = ColumnType.Wildcard Then Return Nothing
        If scope Is Nothing Then BuildScope()
        Dim ids = c.MultiPartIdentifier.Identifiers
        Dim col = ids.Last().Value
        Dim cols As Dictionary(Of String, String) = Nothing
        Dim t As String = Nothing
        If ids.Count >= 2 Then
            If scope.TryGetValue(ids(ids.Count - 2).Value, cols) AndAlso cols.TryGetValue(col, t) Then Return t
            Return Nothing
        End If
        For Each m In scope.Values
            If m.TryGetValue(col, t) Then Return t
        Next
        Return Nothing
    End Function

    Private Class ScopeCollector
        Inherits TSqlFragmentVisitor
        Public Named As New List(Of NamedTableReference), Derived As New List(Of QueryDerivedTable), Ctes As New List(Of CommonTableExpression)
        Public Overrides Sub Visit(n As NamedTableReference)
            Named.Add(n)
        End Sub
        Public Overrides Sub Visit(n As QueryDerivedTable)
            Derived.Add(n)
        End Sub
        Public Overrides Sub Visit(n As CommonTableExpression)
            Ctes.Add(n)
        End Sub
    End Class

    ''' Alias -> (column -> type) for every table, derived table and CTE the statement names.
    Sub BuildScope()
        scope = New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
        Dim sc As New ScopeCollector()
        root.Accept(sc)
        For Each n In sc.Named
            Dim key = If(n.Alias IsNot Nothing, n.Alias.Value, n.SchemaObject.BaseIdentifier.Value)
            If scope.ContainsKey(key) Then Continue For
            Try
                If n.SchemaObject.DatabaseIdentifier Is Nothing AndAlso ctes.Contains(n.SchemaObject.BaseIdentifier.Value) Then Continue For
                Dim cat = CatalogOf(n.SchemaObject)
                Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For Each ci In Ses.Columns(cat, n.SchemaObject.BaseIdentifier.Value)
                    d(ci.Name) = ci.Type
                Next
                scope(key) = d
            Catch ex As SqlError
            End Try
        Next
        Dim addQuery = Sub(key As String, q As QueryExpression)
                           While TypeOf q Is BinaryQueryExpression : q = CType(q, BinaryQueryExpression).FirstQueryExpression : End While
                           While TypeOf q Is QueryParenthesisExpression : q = CType(q, QueryParenthesisExpression).QueryExpression : End While
                           If TypeOf q IsNot QuerySpecification OrElse key Is Nothing Then Return
                           Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                           scope(key) = d
                           For Each el In CType(q, QuerySpecification).SelectElements.OfType(Of SelectScalarExpression)()
                               Dim nm = ElementName(el)
                               If nm <> "" AndAlso Not d.ContainsKey(nm) Then d(nm) = TypeOf_(el.Expression)
                           Next
                       End Sub
        For Each c In sc.Ctes
            addQuery(c.ExpressionName.Value, c.QueryExpression)
        Next
        For Each d In sc.Derived
            addQuery(d.Alias?.Value, d.QueryExpression)
        Next
    End Sub

    ''' Types of a query's columns in order, where told by its select list (Nothing when it has a *).
    Public Function ElementTypes(q As QueryExpression) As List(Of String)
        While TypeOf q Is BinaryQueryExpression : q = CType(q, BinaryQueryExpression).FirstQueryExpression : End While
        While TypeOf q Is QueryParenthesisExpression : q = CType(q, QueryParenthesisExpression).QueryExpression : End While
        Dim qs = TryCast(q, QuerySpecification)
        If qs Is Nothing OrElse qs.SelectElements.Any(Function(e) TypeOf e Is SelectStarExpression) Then Return Nothing
        If TypeOf qs.ForClause Is XmlForClause Then Return New List(Of String) From {"nvarchar(max)"}
        Return qs.SelectElements.Select(Function(e) If(TypeOf e Is SelectScalarExpression, TypeOf_(CType(e, SelectScalarExpression).Expression), TypeOf_(CType(e, SelectSetVariable).Expression))).ToList()
    End Function

    ''' Column names as SQL Server gives them: alias, column name, or none for an expression.
    Public Function ElementNames(q As QueryExpression) As List(Of String)
        While TypeOf q Is BinaryQueryExpression : q = CType(q, BinaryQueryExpression).FirstQueryExpression : End While
        While TypeOf q Is QueryParenthesisExpression : q = CType(q, QueryParenthesisExpression).QueryExpression : End While
        Dim qs = TryCast(q, QuerySpecification)
        If qs Is Nothing OrElse qs.ForClause IsNot Nothing OrElse Not qs.SelectElements.All(Function(e) TypeOf e Is SelectScalarExpression) Then Return Nothing
        Return qs.SelectElements.Select(Function(e) ElementName(CType(e, SelectScalarExpression))).ToList()
    End Function

    ' ---------------------------------------------------------------- statements
    Public Function SelectSql(s As SelectStatement) As String
        Return WithClause(s.WithCtesAndXmlNamespaces) & Emit(s.QueryExpression)
    End Function

    Public Function Insert(s As InsertStatement) As String
        Dim sp = s.InsertSpecification
        Dim w = WithClause(s.WithCtesAndXmlNamespaces)
        Dim t = CType(sp.Target, NamedTableReference)
        Dim sb As New StringBuilder(w & "INSERT INTO " & TableName(t.SchemaObject))
        If sp.Columns.Count > 0 Then
            sb.Append(" (").Append(String.Join(", ", sp.Columns.Select(Function(c) Q(c.MultiPartIdentifier.Identifiers.Last().Value)))).Append(")")
        Else
            Dim cols = Ses.Columns(CatalogOf(t.SchemaObject), t.SchemaObject.BaseIdentifier.Value)
            If cols.Any(Function(c) c.Ident) Then sb.Append(" (").Append(String.Join(", ", cols.Where(Function(c) Not c.Ident).Select(Function(c) Q(c.Name)))).Append(")")
        End If
        Select Case True
            Case TypeOf sp.InsertSource Is ValuesInsertSource
                Dim v = CType(sp.InsertSource, ValuesInsertSource)
                If v.IsDefaultValues Then
                    sb.Append(" DEFAULT VALUES")
                Else
                    sb.Append(" VALUES ").Append(String.Join(", ", v.RowValues.Select(Function(r) "(" & Args(r.ColumnValues) & ")")))
                End If
            Case TypeOf sp.InsertSource Is SelectInsertSource
                sb.Append(" ").Append(Emit(CType(sp.InsertSource, SelectInsertSource).Select))
            Case Else
                ' INSERT ... EXEC and any other insert source are refused; SQL Server runs them.
                Throw New SqlError(102, "INSERT ... EXEC is not supported.")
        End Select
        Return sb.ToString()
    End Function

    Function FindRef(tr As TableReference, name As SchemaObjectName) As NamedTableReference
        Select Case True
            Case TypeOf tr Is NamedTableReference
                Dim n = CType(tr, NamedTableReference)
                Dim b = name.BaseIdentifier.Value
                If n.Alias IsNot Nothing Then Return If(name.SchemaIdentifier Is Nothing AndAlso n.Alias.Value.Equals(b, StringComparison.OrdinalIgnoreCase), n, Nothing)
                Return If(n.SchemaObject.BaseIdentifier.Value.Equals(b, StringComparison.OrdinalIgnoreCase), n, Nothing)
            Case TypeOf tr Is QualifiedJoin
                Dim j = CType(tr, QualifiedJoin)
                Return If(FindRef(j.FirstTableReference, name), FindRef(j.SecondTableReference, name))
            Case TypeOf tr Is UnqualifiedJoin
                Dim j = CType(tr, UnqualifiedJoin)
                Return If(FindRef(j.FirstTableReference, name), FindRef(j.SecondTableReference, name))
            Case TypeOf tr Is JoinParenthesisTableReference
                Return FindRef(CType(tr, JoinParenthesisTableReference).Join, name)
        End Select
        Return Nothing
    End Function

    Function FindRef(f As FromClause, name As SchemaObjectName) As NamedTableReference
        For Each tr In f.TableReferences
            Dim r = FindRef(tr, name)
            If r IsNot Nothing Then Return r
        Next
        Return Nothing
    End Function

    Function SetValue(c As AssignmentSetClause, colRef As String) As String
        Dim v = Emit(c.NewValue)
        Select Case c.AssignmentKind
            Case AssignmentKind.AddEquals : Return "ts_add(" & colRef & ", " & v & ")"
            Case AssignmentKind.SubtractEquals : Return "(" & colRef & " - " & v & ")"
            Case AssignmentKind.MultiplyEquals : Return "(" & colRef & " * " & v & ")"
            Case AssignmentKind.DivideEquals : Return "(" & colRef & " / " & v & ")"
        End Select
        Return v
    End Function

    Public Function Update(s As UpdateStatement) As String
        Dim sp = s.UpdateSpecification
        Dim w = WithClause(s.WithCtesAndXmlNamespaces)
        Dim target = CType(sp.Target, NamedTableReference).SchemaObject
        Dim sets = sp.SetClauses.OfType(Of AssignmentSetClause)().ToList()
        ' Only SET column = value is accepted. SQL Server also allows SET @var = ... and the
        ' .WRITE and method-call forms.
        If sets.Count <> sp.SetClauses.Count OrElse sets.Any(Function(c) c.Column Is Nothing) Then Throw New SqlError(102, "Only column assignments are supported in UPDATE.")
        Dim colName = Function(c As AssignmentSetClause) c.Column.MultiPartIdentifier.Identifiers.Last().Value
        Dim m = If(sp.FromClause Is Nothing, Nothing, FindRef(sp.FromClause, target))
        If m Is Nothing Then
            Dim fromText = From(sp.FromClause)
            Return w & "UPDATE " & TableName(target) & " SET " & String.Join(", ", sets.Select(Function(c) Q(colName(c)) & " = " & SetValue(c, Q(colName(c))))) &
                fromText & " " & Emit(sp.WhereClause)
        End If
        Dim aliasName = If(m.Alias IsNot Nothing, m.Alias.Value, m.SchemaObject.BaseIdentifier.Value)
        Dim fromText2 = From(sp.FromClause)
        Dim i = 0
        Dim inner = "SELECT " & Q(aliasName) & ".rowid AS ""__rid""" & String.Concat(sets.Select(Function(c)
                                                                                                    i += 1
                                                                                                    Return ", " & SetValue(c, Q(aliasName) & "." & Q(colName(c))) & " AS ""__v" & i & """"
                                                                                                End Function)) & fromText2 & " " & Emit(sp.WhereClause)
        i = 0
        Return w & "UPDATE " & TableName(m.SchemaObject) & " AS ""__t"" SET " & String.Join(", ", sets.Select(Function(c)
                                                                                                                 i += 1
                                                                                                                 Return Q(colName(c)) & " = ""__s"".""__v" & i & """"
                                                                                                             End Function)) &
            " FROM (" & inner & ") AS ""__s"" WHERE ""__t"".rowid = ""__s"".""__rid"""
    End Function

    Public Function Delete(s As DeleteStatement) As String
        Dim sp = s.DeleteSpecification
        Dim w = WithClause(s.WithCtesAndXmlNamespaces)
        Dim target = CType(sp.Target, NamedTableReference).SchemaObject
        If sp.FromClause Is Nothing Then Return w & "DELETE FROM " & TableName(target) & " " & Emit(sp.WhereClause) & Limit(sp.TopRowFilter, Nothing)
        Dim m = FindRef(sp.FromClause, target)
        If m Is Nothing Then
            Return w & "DELETE FROM " & TableName(target) & " WHERE rowid IN (SELECT " & Q(target.BaseIdentifier.Value) & ".rowid" & From(sp.FromClause) & ", " & TableName(target) & " " & Emit(sp.WhereClause) & ")"
        End If
        Dim aliasName = If(m.Alias IsNot Nothing, m.Alias.Value, m.SchemaObject.BaseIdentifier.Value)
        Return w & "DELETE FROM " & TableName(m.SchemaObject) & " WHERE rowid IN (SELECT " & Q(aliasName) & ".rowid" & From(sp.FromClause) & " " & Emit(sp.WhereClause) & ")"
    End Function

    ''' A scalar expression or search condition on its own.
    Public Function Expr(e As TSqlFragment) As String
        Return Emit(e)
    End Function
End Class
