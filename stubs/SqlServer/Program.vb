' A stand-in for Microsoft SQL Server, for running and testing BelteLio where SQL Server is not to be had:
' it answers Mono's System.Data.SqlClient over TDS on 127.0.0.1 and runs each T-SQL batch, parsed with
' Microsoft.SqlServer.TransactSql.ScriptDom, on SQLite files (one per catalog) through Microsoft.Data.Sqlite.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.SqlServer.TransactSql.ScriptDom

Module Program
    ''' Catalogs of test mode get the schema of their normal-mode catalog.
    ReadOnly SameSchema As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"PRIVAVIAPRUEBAS", "PRIVAVIA"}, {"no3100", "no3001"}}

    Function Main(args As String()) As Integer
        Text.Encoding.RegisterProvider(Text.CodePagesEncodingProvider.Instance)
        Dim port = 1433, data = "data", schema As String = Nothing, seed As String = Nothing
        For i = 0 To args.Length - 2
            Select Case args(i)
                Case "--port" : port = CInt(args(i + 1))
                Case "--data" : data = args(i + 1)
                Case "--schema" : schema = args(i + 1)
                Case "--sql" : seed = args(i + 1)
                ' --until-stdin-closes 1: ends with the process that started it (the tests), when its input closes.
                Case "--until-stdin-closes" : Call New Threading.Thread(Sub()
                                                                          Console.In.ReadToEnd()
                                                                          Environment.Exit(0)
                                                                      End Sub) With {.IsBackground = True}.Start()
            End Select
        Next
        Dim srv As New Server(data)
        If srv.Files.Count = 0 AndAlso schema IsNot Nothing Then LoadSchema(srv, schema)
        LoadViews(srv)
        ' --sql runs one batch in PRIVAVIA before serving (the start script adds the first user with it).
        If seed IsNot Nothing Then
            Dim ses As New Session(srv, Nothing) With {.Catalog = "PRIVAVIA"}
            ses.ExecBatch(seed)
            ses.Conn.Dispose()
        End If
        Dim l As New TcpListener(IPAddress.Loopback, port)
        l.Start()
        Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1:{port}, data in {Path.GetFullPath(data)}, catalogs: {String.Join(", ", srv.Files.Keys)}")
        Do
            Dim c = l.AcceptTcpClient()
            Dim t As New Threading.Thread(Sub() Call New TdsConn(c, srv).Run()) With {.IsBackground = True}
            t.Start()
        Loop
    End Function

    ''' Creates one catalog per *.sql file of the schema folder (named after the file) and runs the script in it.
    Sub LoadSchema(srv As Server, dir As String)
        Dim scripts = Directory.GetFiles(dir, "*.sql").ToDictionary(Function(f) Path.GetFileNameWithoutExtension(f), Function(f) f, StringComparer.OrdinalIgnoreCase)
        For Each kv In SameSchema
            If Not scripts.ContainsKey(kv.Key) AndAlso scripts.ContainsKey(kv.Value) Then scripts(kv.Key) = scripts(kv.Value)
        Next
        For Each k In scripts.Keys
            srv.AddCatalog(k)
        Next
        Dim ses As New Session(srv, Nothing)
        For Each kv In scripts
            ses.Raw($"PRAGMA {Tx.Q(kv.Key)}.journal_mode = WAL")
            ses.Catalog = kv.Key
            Dim text = File.ReadAllText(kv.Value)
            Dim frag As TSqlFragment
            Try
                frag = Session.Parse(text)
            Catch ex As SqlError
                Console.Error.WriteLine($"schema {kv.Value}: {ex.Message}")
                Continue For
            End Try
            Dim bad = 0
            ses.Defaults.Clear()
            For Each a In CType(frag, TSqlScript).Batches.SelectMany(Function(b) b.Statements).OfType(Of AlterTableAddTableElementStatement)()
                For Each dc In a.Definition.TableConstraints.OfType(Of DefaultConstraintDefinition)()
                    ses.Defaults(a.SchemaObjectName.BaseIdentifier.Value & "." & dc.Column.Value) = text.Substring(dc.Expression.StartOffset, dc.Expression.FragmentLength)
                Next
            Next
            For Each b In CType(frag, TSqlScript).Batches
                For Each st In b.Statements
                    If TypeOf st Is UseStatement Then Continue For
                    Try
                        ses.ExecBatch(text.Substring(st.StartOffset, st.FragmentLength))
                    Catch ex As Exception
                        bad += 1
                        If bad <= 20 Then Console.Error.WriteLine($"schema {kv.Key}: {ex.Message}")
                    End Try
                Next
            Next
            Console.WriteLine($"catalog {kv.Key}: loaded {Path.GetFileName(kv.Value)}" & If(bad > 0, $", {bad} statements skipped", ""))
        Next
        ses.Conn.Dispose()
    End Sub

    Sub LoadViews(srv As Server)
        Dim ses As New Session(srv, Nothing)
        For Each cat In srv.Files.Keys
            Using c = ses.Conn.CreateCommand()
                c.CommandText = $"SELECT name, body FROM {Tx.Q(cat)}.__views"
                Try
                    Using r = c.ExecuteReader()
                        While r.Read()
                            srv.Views(cat & "." & r.GetString(0)) = r.GetString(1)
                        End While
                    End Using
                Catch ex As Microsoft.Data.Sqlite.SqliteException
                End Try
            End Using
        Next
        ses.Conn.Dispose()
    End Sub
End Module
