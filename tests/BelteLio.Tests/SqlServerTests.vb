Imports System.Data.SqlClient

''' <summary>
''' The SQL Server stand-in (stubs/SqlServer) as the program's SqlClient sees it: each test is one group of
''' translation rules, its cases together, on tables the test makes itself (temporary where it can).
''' </summary>
Public Class SqlServerTests
    Public Sub New()
        Entorno.Preparar()
    End Sub

    Private Shared Function Abrir(Optional catalogo As String = "PRIVAVIA") As SqlConnection
        Dim cn As New SqlConnection(Entorno.Conexion(catalogo))
        cn.Open()
        Return cn
    End Function

    Private Shared Function Valor(cn As SqlConnection, sql As String, ParamArray p() As Object) As Object
        Dim cmd As New SqlCommand(sql, cn)
        For i = 0 To p.Length - 2 Step 2
            cmd.Parameters.AddWithValue(CStr(p(i)), p(i + 1))
        Next
        Return cmd.ExecuteScalar()
    End Function

    Private Shared Function Filas(cn As SqlConnection, sql As String) As Integer
        Return New SqlCommand(sql, cn).ExecuteNonQuery()
    End Function

    Private Shared Function Tabla(cn As SqlConnection, sql As String) As DataTable
        Dim dt As New DataTable
        Call New SqlDataAdapter(sql, cn).Fill(dt)
        Return dt
    End Function

    <Fact>
    Public Sub NombresDeUnaDosYTresPartesVanAlCatalogoQueNombran()
        Using cn = Abrir()
            Try
                Filas(cn, "CREATE TABLE no3001.dbo.PruebaNombres (a int); CREATE TABLE PruebaNombres (a int)
                           INSERT INTO [no3001].[dbo].[PruebaNombres] VALUES (1); INSERT INTO dbo.PruebaNombres VALUES (2)")
                Assert.Equal(2, Valor(cn, "SELECT a FROM PruebaNombres"))
                Assert.Equal(2, Valor(cn, "SELECT a FROM [PRIVAVIA].[dbo].[PruebaNombres]"))
                Assert.Equal(1, Valor(cn, "SELECT a FROM no3001.dbo.PruebaNombres"))
                Assert.Equal(1, Valor(cn, "SELECT x.a FROM no3001..PruebaNombres x"))
                Assert.Equal(3, Valor(cn, "SELECT p.a + n.a FROM PruebaNombres p, no3001.dbo.PruebaNombres n"))
                Filas(cn, "USE no3001")
                Assert.Equal("no3001", cn.Database)
                Assert.Equal(1, Valor(cn, "SELECT a FROM dbo.PruebaNombres"))
            Finally
                Filas(cn, "DROP TABLE no3001.dbo.PruebaNombres; DROP TABLE PRIVAVIA.dbo.PruebaNombres")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub FechasEscritasComoTextoYFuncionesDeFecha()
        Using cn = Abrir()
            Filas(cn, "CREATE TABLE #f (d datetime, t time); INSERT INTO #f VALUES ('13/11/2019 08:30', '07:55')")
            Assert.Equal(New DateTime(2019, 11, 13, 8, 30, 0), Valor(cn, "SELECT d FROM #f"))
            Assert.Equal(New TimeSpan(7, 55, 0), Valor(cn, "SELECT t FROM #f"))
            Assert.Equal(1, Valor(cn, "SELECT COUNT(*) FROM #f WHERE d >= '13/11/2019' AND d < '14/11/2019' AND d BETWEEN @a AND @b", "@a", New DateTime(2019, 11, 1), "@b", "30/11/2019"))
            Assert.Equal("13/11/2019|20191113|08:30:00", Valor(cn, "SELECT CONVERT(varchar(10), d, 103) + '|' + CONVERT(varchar, d, 112) + '|' + CONVERT(varchar(8), d, 108) FROM #f"))
            Assert.Equal(New DateTime(2019, 12, 3, 8, 30, 0), Valor(cn, "SELECT DATEADD(day, 20, d) FROM #f"))
            Assert.Equal("12|1|1|2019|11|13|8", Valor(cn, "SELECT CAST(DATEDIFF(day, '01/11/2019', d) AS varchar) + '|' + CAST(DATEDIFF(month, '31/10/2019', d) AS varchar) + '|' +
                CAST(DATEDIFF(year, '31/12/2018', '01/01/2019') AS varchar) + '|' + CAST(YEAR(d) AS varchar) + '|' + CAST(MONTH(d) AS varchar) + '|' + CAST(DAY(d) AS varchar) + '|' + CAST(DATEPART(hour, d) AS varchar) FROM #f"))
            Assert.Equal(1, Valor(cn, "SELECT COUNT(*) FROM #f WHERE YEAR(d) = '2019' AND MONTH(d) = '11' AND DAY(d) = '13'"))
            Assert.Equal(New DateTime(2020, 6, 5), Valor(cn, "SELECT CONVERT(datetime, '05/06/2020', 103)"))
            Assert.Equal(New DateTime(2020, 5, 6), Valor(cn, "SET DATEFORMAT mdy; SELECT CAST('05/06/2020' AS datetime)"))
            Dim ahora = CDate(Valor(cn, "SELECT GETDATE()"))
            Assert.InRange(ahora, DateTime.Now.AddMinutes(-1), DateTime.Now.AddMinutes(1))
        End Using
    End Sub

    <Fact>
    Public Sub TextoSumaConcatenaYComparaSinMayusculas()
        Using cn = Abrir()
            Assert.Equal("ab|3|5x|2|bcd|3|x x|ÑANDÚ|a|ab|ef|z|3", Valor(cn, "SELECT 'a' + 'b' + '|' + CAST(1 + '2' AS varchar) + '|' + CAST(5 AS varchar(3)) + 'x' + '|' +
                CAST(LEN('ab  ') AS varchar) + '|' + SUBSTRING('abcdef', 2, 3) + '|' + CAST(CHARINDEX('CD', 'abcdef') AS varchar) + '|' + REPLACE('Abc abc', 'ABC', 'x') + '|' +
                UPPER('ñandú') + '|' + LTRIM(RTRIM('  a  ')) + '|' + LEFT('abcdef', 2) + '|' + RIGHT('abcdef', 2) + '|' + ISNULL(NULL, 'z') + '|' + CAST(COALESCE(NULL, NULL, 3) AS varchar)"))
            Assert.IsType(Of DBNull)(Valor(cn, "SELECT 'a' + NULL"))
            Filas(cn, "CREATE TABLE #s (s varchar(20), n int); INSERT INTO #s VALUES ('García', NULL)")
            Assert.Equal(1, Valor(cn, "SELECT COUNT(*) FROM #s WHERE s = 'GARCÍA  ' AND s LIKE 'gar%' AND s LIKE '[fg]arc_a' AND s NOT LIKE '[^g]%'"))
            Assert.Equal(0, Valor(cn, "SELECT ISNULL(n, '') FROM #s"))
        End Using
    End Sub

    <Fact>
    Public Sub TopAgrupacionUnionSubconsultasYCase()
        Using cn = Abrir()
            Filas(cn, "CREATE TABLE #v (g char(1), n int); INSERT INTO #v VALUES ('a', 1), ('a', 2), ('b', 5), ('c', 7)")
            Assert.Equal({7, 5}, Tabla(cn, "SELECT TOP 2 n FROM #v ORDER BY n DESC").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToArray())
            Assert.Equal("a", Valor(cn, "SELECT g FROM #v GROUP BY g HAVING COUNT(*) > 1"))
            Assert.Equal(3, Tabla(cn, "SELECT g FROM #v UNION SELECT 'A'").Rows.Count)
            Assert.Equal(2, Valor(cn, "SELECT COUNT(*) FROM #v v WHERE n IN (SELECT n FROM #v WHERE g = 'a') AND EXISTS (SELECT 1 FROM #v w WHERE w.g = v.g AND w.n > 1)"))
            Assert.Equal("poco,poco,medio,mucho", String.Join(",", Tabla(cn, "SELECT CASE WHEN n > 6 THEN 'mucho' WHEN n > 2 THEN 'medio' ELSE 'poco' END FROM #v ORDER BY n").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
        End Using
    End Sub

    <Fact>
    Public Sub IdentidadYModificacionesConJoin()
        Using cn = Abrir()
            Filas(cn, "CREATE TABLE #p (id int IDENTITY(1,1) PRIMARY KEY, n varchar(10), v int); CREATE TABLE #q (n varchar(10), w int)")
            Assert.Equal(1D, Valor(cn, "INSERT INTO #p (n, v) VALUES ('x', 1); SELECT SCOPE_IDENTITY()"))
            Assert.Equal(2, Filas(cn, "INSERT INTO #p VALUES ('y', 2), ('z', 3)"))
            Assert.Equal(3D, Valor(cn, "SELECT @@IDENTITY"))
            Assert.Equal(2, Filas(cn, "INSERT INTO #q (n, w) SELECT n, v * 10 FROM #p WHERE v > 1"))
            Assert.Equal(2, Filas(cn, "UPDATE p SET p.v = q.w FROM #p p INNER JOIN #q q ON q.n = p.n"))
            Assert.Equal("1,20,30", String.Join(",", Tabla(cn, "SELECT v FROM #p ORDER BY id").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
            Assert.Equal(1, Filas(cn, "DELETE p FROM #p p INNER JOIN #q ON #q.n = p.n WHERE #q.w = 20"))
            Assert.Equal(2, Filas(cn, "SELECT id, n INTO #r FROM #p"))
            Assert.Equal("x,z", String.Join(",", Tabla(cn, "SELECT n FROM #r ORDER BY id").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
        End Using
    End Sub

    <Fact>
    Public Sub LotesConVariablesIfVariosResultadosYParametros()
        Using cn = Abrir()
            Assert.Equal("grande", Valor(cn, "DECLARE @n int = 3; SET @n = @n * 2; IF @n > 5 SELECT 'grande' ELSE SELECT 'pequeño'"))
            Dim ds As New DataSet
            Call New SqlDataAdapter("SET NOCOUNT ON; SELECT 1 AS a; SELECT 'b' AS b, 2 AS c", cn).Fill(ds)
            Assert.Equal(2, ds.Tables.Count)
            Assert.Equal("b", ds.Tables(1).Rows(0)("b"))
            Dim cmd As New SqlCommand("SELECT @s, @i, @l, @f, @d, @b, @t, @y, @z", cn)
            Dim valores As Object() = {"ñ", 7, 8L, 1.25D, 0.5, True, New DateTime(2020, 2, 29, 10, 0, 0), New Byte() {1, 2, 255}, DBNull.Value}
            For i = 0 To valores.Length - 1
                cmd.Parameters.AddWithValue("@" & "silfdbtyz"(i), valores(i))
            Next
            Using r = cmd.ExecuteReader()
                Assert.True(r.Read())
                For i = 0 To valores.Length - 1
                    Assert.Equal(valores(i), r.GetValue(i))
                Next
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ErroresLleganComoSqlExceptionConSuNumero()
        Using cn = Abrir()
            Filas(cn, "CREATE TABLE #k (id int PRIMARY KEY); INSERT INTO #k VALUES (1)")
            For Each caso In {({"SELECT * FROM NoExiste", 208}), ({"SELECT nada FROM #k", 207}), ({"SELECT CONVERT(int, 'abc')", 245}),
                              ({"INSERT INTO #k VALUES (1)", 2627}), ({"SELECT 1 / 0", 8134}), ({"EXEC sp_noexiste", 2812}), ({"SELECT FROM WHERE", 102})}
                Dim ex = Assert.Throws(Of SqlException)(Sub() Valor(cn, CStr(caso(0))))
                Assert.Equal(CInt(caso(1)), ex.Number)
            Next
            Assert.Equal(1, Valor(cn, "SELECT COUNT(*) FROM #k"))
        End Using
    End Sub

    <Fact>
    Public Sub TransaccionesYCopiaMasiva()
        Using cn = Abrir()
            Filas(cn, "CREATE TABLE #m (e int, c nvarchar(10), f date, h time)")
            Dim tr = cn.BeginTransaction()
            Call New SqlCommand("INSERT INTO #m (e) VALUES (1)", cn, tr).ExecuteNonQuery()
            tr.Rollback()
            Assert.Equal(0, Valor(cn, "SELECT COUNT(*) FROM #m"))
            tr = cn.BeginTransaction()
            Call New SqlCommand("INSERT INTO #m (e) VALUES (2)", cn, tr).ExecuteNonQuery()
            tr.Commit()
            Assert.Equal(1, Valor(cn, "SELECT COUNT(*) FROM #m"))
            Dim dt As New DataTable
            dt.Columns.Add("E", GetType(Integer)) : dt.Columns.Add("C") : dt.Columns.Add("F", GetType(DateTime)) : dt.Columns.Add("H", GetType(TimeSpan))
            dt.Rows.Add(3, "uno", New DateTime(2024, 5, 6), New TimeSpan(8, 0, 0))
            dt.Rows.Add(4, DBNull.Value, DBNull.Value, DBNull.Value)
            Using bc As New SqlBulkCopy(cn)
                bc.DestinationTableName = "#m"
                For Each par In {"E:e", "C:c", "F:f", "H:h"}
                    bc.ColumnMappings.Add(par.Split(":"c)(0), par.Split(":"c)(1))
                Next
                bc.WriteToServer(dt)
            End Using
            Dim t = Tabla(cn, "SELECT * FROM #m WHERE e = 3")
            Assert.Equal({CObj(3), "uno", New DateTime(2024, 5, 6), New TimeSpan(8, 0, 0)}, t.Rows(0).ItemArray)
            Assert.Equal(3, Valor(cn, "SELECT COUNT(*) FROM #m"))
        End Using
    End Sub

    <Fact>
    Public Sub ColumnasTienenElTipoDeSuDeclaracion()
        Using cn = Abrir()
            Filas(cn, "CREATE TABLE #c (i int, g bigint, b bit, d decimal(10,2), f float, t datetime, s nvarchar(20), v varbinary(max))")
            Dim tipos = {GetType(Integer), GetType(Long), GetType(Boolean), GetType(Decimal), GetType(Double), GetType(DateTime), GetType(String), GetType(Byte())}
            Assert.Equal(tipos, Tabla(cn, "SELECT * FROM #c").Columns.Cast(Of DataColumn).Select(Function(c) c.DataType).ToArray())
            Filas(cn, "INSERT INTO #c VALUES (1, 2, 1, 3.456, 0.5, '01/02/2020', N'ñ', 0x0102)")
            Dim r = Tabla(cn, "SELECT i, g, b, d, f, t, s, v, SUM(d) OVER () AS sd, COUNT(*) OVER () AS n FROM #c").Rows(0)
            Assert.Equal({CObj(1), 2L, True, 3.46D, 0.5, New DateTime(2020, 2, 1), "ñ", New Byte() {1, 2}, 3.46D, 1}, r.ItemArray)
        End Using
    End Sub

    <Fact>
    Public Sub PivotApplyForXmlPathYOpenrowset()
        Using cn = Abrir()
            Filas(cn, "CREATE TABLE #w (t varchar(5), m int, n int); INSERT INTO #w VALUES ('a', 1, 2), ('a', 1, 3), ('a', 2, 4), ('b', 2, 5)")
            Dim p = Tabla(cn, "SELECT t, [1] AS Mes1, [2] AS Mes2 FROM (SELECT t, m, n FROM #w) s PIVOT (SUM(n) FOR m IN ([1], [2])) pv ORDER BY t")
            Assert.Equal({CObj("a"), 5, 4}, p.Rows(0).ItemArray)
            Assert.Equal({CObj("b"), DBNull.Value, 5}, p.Rows(1).ItemArray)
            Assert.Equal(5, Valor(cn, "WITH d AS (SELECT t, m, n FROM #w), pv AS (SELECT * FROM d PIVOT (SUM(n) FOR m IN ([1], [2])) x) SELECT [1] FROM pv WHERE t = 'a'"))
            Assert.Equal("a:4,b:5", String.Join(",", Tabla(cn, "SELECT DISTINCT x.t, u.mayor FROM #w x OUTER APPLY (SELECT TOP 1 y.n AS mayor FROM #w y WHERE y.t = x.t ORDER BY y.n DESC) u ORDER BY x.t").Rows.Cast(Of DataRow).Select(Function(r) r(0) & ":" & r(1))))
            Assert.Equal("2, 3, 4", Valor(cn, "SELECT STUFF((SELECT ', ' + CAST(n AS varchar) FROM #w WHERE t = 'a' ORDER BY n FOR XML PATH('')), 1, 2, '')"))
            Dim fichero = IO.Path.GetTempFileName()
            IO.File.WriteAllBytes(fichero, {9, 8, 7})
            Assert.Equal(New Byte() {9, 8, 7}, Valor(cn, "SELECT * FROM OPENROWSET(BULK '" & fichero & "', SINGLE_BLOB) AS x"))
            IO.File.Delete(fichero)
        End Using
    End Sub

    <Fact>
    Public Sub UnParametroDeTextoSeComparaConUnNumeroCalculado()
        Using cn = Abrir()
            Filas(cn, "CREATE TABLE #n (d datetime, c nvarchar(10)); INSERT INTO #n VALUES ('15/12/2026', '7')")
            Assert.Equal(1, Valor(cn, "SELECT COUNT(*) FROM #n WHERE YEAR(d) = @a AND @m = MONTH(d) AND c = @c", "@a", "2026", "@m", "12", "@c", "7"))
            Assert.Equal(0, Valor(cn, "SELECT COUNT(*) FROM #n WHERE YEAR(d) <> @a", "@a", "2026"))
            Assert.Equal(1, Valor(cn, "SELECT COUNT(*) FROM #n WHERE DAY(d) < '20' AND c <> '07'"))
            Assert.Equal(1, Valor(cn, "SELECT COUNT(*) FROM #n WHERE SUBSTRING(c + '93', 2, 2) = 93 AND SUBSTRING(c, 1, 1) = CAST(@c AS int)", "@c", "7"))
        End Using
    End Sub

    <Fact>
    Public Sub UnaConversionAFechaSeComparaConTextoComoFecha()
        Using cn = Abrir()
            Filas(cn, "CREATE TABLE #f (d datetime); INSERT INTO #f VALUES ('15/12/2026 13:45')")
            Assert.Equal(1, Valor(cn, "SELECT COUNT(*) FROM #f WHERE CONVERT(DATE, d) >= @desde AND CAST(d AS DATE) <= @hasta", "@desde", "15/12/2026", "@hasta", "15/12/2026"))
            Assert.Equal(0, Valor(cn, "SELECT COUNT(*) FROM #f WHERE CONVERT(DATE, d) < '15/12/2026'"))
        End Using
    End Sub

    <Fact>
    Public Sub CrossApplyDeVariasFilasSobreUnaTablaDeNumeros()
        Using cn = Abrir("no3001")
            Filas(cn, "CREATE TABLE #c (id int, ini date, fin date); INSERT INTO #c VALUES (1, '2024-01-30', '2024-02-02'), (2, '2024-03-01', '2024-03-01')")
            Dim dias = Tabla(cn, "WITH w AS (SELECT c.id, d.dia FROM #c c CROSS APPLY (SELECT c.ini AS inicio) r CROSS APPLY (SELECT DATEADD(DAY, n, r.inicio) AS dia FROM (SELECT TOP (DATEDIFF(DAY, c.ini, c.fin) + 1) ROW_NUMBER() OVER (ORDER BY (SELECT NULL)) - 1 AS n FROM sys.all_objects) AS x WHERE DATEADD(DAY, n, c.ini) >= '2024-01-31') AS d) SELECT id, dia FROM w ORDER BY dia")
            Assert.Equal("1:31,1:1,1:2,2:1", String.Join(",", dias.Rows.Cast(Of DataRow).Select(Function(f) f(0) & ":" & CDate(f(1)).Day)))
            Assert.True(CInt(Valor(cn, "SELECT COUNT(*) FROM sys.all_objects")) > 2000)
        End Using
    End Sub

    <Fact>
    Public Sub UnaSubconsultaOrdenaPorUnaColumnaDeFueraComoConstante()
        Using cn = Abrir()
            Filas(cn, "CREATE TABLE #p (k int, nombre nvarchar(10)); CREATE TABLE #o (k int, v nvarchar(10), t int); INSERT INTO #p VALUES (1, 'uno'); INSERT INTO #o VALUES (1, 'a', 1); INSERT INTO #o VALUES (1, 'b', 2)")
            Assert.Equal("b", Valor(cn, "SELECT (SELECT TOP(1) v FROM #o WHERE k = p.k ORDER BY nombre, t DESC) FROM #p p"))
            Assert.Equal("uno", Valor(cn, "SELECT nombre FROM #p p WHERE (SELECT TOP(1) v FROM #o WHERE k = p.k ORDER BY nombre, t) = 'a'"))
        End Using
    End Sub
End Class
