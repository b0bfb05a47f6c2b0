' Creates request rows (peticion) and matching assignment rows (asignaciones) in the no3 database,
' one pair for each worker row a source query returns, from two form buttons. Each handler loads
' its worker list through ConexionPrivavia into a DataTable. For each row it then looks up a risk
' text, takes MAX(ptccodigo)+1 as the request number, inserts the peticion, reads the worker's
' trcodigo, sets trfijodiscontinuo to 'S' and inserts an asignacion carrying the same number. No
' transaction wraps these steps, so writes already made stay in place when a later step fails, and
' the first failure shows a message and ends the whole run. Database names are built by
' concatenating ModoSG into the SQL text.
Imports System.Data
Imports System.Data.SqlClient
Public Class HacerPeticionesFD
    ''' <summary>
    ''' The source lists are read through ConexionPrivavia, and the lookups and writes go through
    ''' ConexionSYDANIA. Neither connection is opened here because SqlDataAdapter.Fill opens a closed
    ''' connection and closes it again after each call.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlClient.SqlConnection(CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlClient.SqlConnection(CadenaConexionPrivavia)
    ''' <summary>
    ''' Takes RESTAURACION rows inside a fixed start-date window, for company '1', without the two
    ''' listed contract types or states 'F'/'C', with no idpeticionn4 and with trfijodiscontinuo 'N'
    ''' or null, joined to category, salary and centre data. Each row becomes one peticion and one
    ''' asignacion. The per-row update sets trfijodiscontinuo to 'S', so a worker handled here fails
    ''' the source filter on any later run.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'las de Restauroración que REPOSICIÓN
        Dim sSql As New SqlClient.SqlCommand(
           "select distinct  idtrabajador,CENTRO,IDCLIENTE,IDSUBCLIENTE,IDCATEGORIA, FECHAINICIO, 
HORAENTRADA2, HORASALIDA2,cacno,dccgrutar,horas2
,ftcatesalario,dccriesgolab, caocupa, SALON,GRUPO,PROYECTO
from RESTAURACION
INNER JOIN no3" & ModoSG & ".dbo. catego ON IDCATEGORIA = cacodigo
inner join [no3" & ModoSG & "].[dbo].[datcatcon] on IDCATEGORIA = dcccategoria
inner join [no3" & ModoSG & "].[dbo].[fcentr] on ftcategoria=cacodigo
inner join  [no3" & ModoSG & "].[dbo].trabajador on trtrabajador = IDTRABAJADOR
where (FECHAINICIO >= '1/4/2022' and FECHAINICIO <= '4/4/2022')
and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')
AND EMPRESA = '1' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
and (idpeticionn4 = 0 or idpeticionn4 is null)
and (trfijodiscontinuo = 'N' or trfijodiscontinuo is null) and
cacodigo = IDCATEGORIA and [ftempresa] = '1'
                            and [ftcentro] = centro and [ftcliente] = idcliente
                            and [ftcencli] = idsubcliente", ConexionPrivavia)




        ' Fill loads every source row into memory before the loop starts, so the loop's lookups
        ' and writes on ConexionSYDANIA never interleave with reading this result.
        Dim da As New SqlClient.SqlDataAdapter(sSql)
        Dim ds As New DataTable
        Dim contar As Integer
        Try
            da.Fill(ds)
        Catch ex As Exception
            MsgBox("No se ha podido obtener el ID de peticion", MsgBoxStyle.Critical) 'mensaje y salir
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' contar starts at the row count and drops before it is shown, so the label shows the rows
        ' left after the current one; with 3 rows it reads 2, then 1, then 0.
        contar = ds.Rows.Count
        For i As Integer = 0 To ds.Rows.Count - 1
            contar = contar - 1
            Label1.Text = contar
            ' Convert.ToString turns a DBNull column into "", so null salon, grupo or proyecto
            ' values fall out of the CCC tests below as empty.
            Dim centro As String = Convert.ToString(ds.Rows(i)("centro"))
            Dim idcliente As String = Convert.ToString(ds.Rows(i)("IDCLIENTE"))
            Dim idsubcliente As String = Convert.ToString(ds.Rows(i)("IDSUBCLIENTE"))
            Dim idcategoria As String = Convert.ToString(ds.Rows(i)("IDCATEGORIA"))
            Dim FECHAINICIO As String = Convert.ToString(ds.Rows(i)("FECHAINICIO"))
            Dim HORAENTRADA2 As String = Convert.ToString(ds.Rows(i)("HORAENTRADA2"))
            Dim HORASALIDA2 As String = Convert.ToString(ds.Rows(i)("HORASALIDA2"))
            Dim cacno As String = Convert.ToString(ds.Rows(i)("cacno"))
            Dim dccgrutar As String = Convert.ToString(ds.Rows(i)("dccgrutar"))
            Dim horas2 As String = Convert.ToString(ds.Rows(i)("horas2"))
            Dim idtrabajador As String = Convert.ToString(ds.Rows(i)("idtrabajador"))
            Dim salon As String = Convert.ToString(ds.Rows(i)("salon"))
            Dim grupo As String = Convert.ToString(ds.Rows(i)("grupo"))
            Dim proyecto As String = Convert.ToString(ds.Rows(i)("proyecto"))
            Dim ftcatesalario As String = Convert.ToString(ds.Rows(i)("ftcatesalario"))
            Dim caocupa As String = Convert.ToString(ds.Rows(i)("caocupa"))
            Dim dccriesgolab As String = Convert.ToString(ds.Rows(i)("dccriesgolab"))


            ' The category's risk text is looked up through ConexionSYDANIA. riesgolab is named
            ' with the no3 prefix, while datcatcon and catego resolve in that connection's default
            ' database. With no ORDER BY, TOP 1 returns whichever matching row the server yields
            ' first.
            Dim sSqlR As New SqlClient.SqlCommand(
          "select top 1 ritexto
            FROM [no3" & ModoSG & "].[dbo].[riesgolab]
            inner join [dbo].[datcatcon] on [ricodigo] = dccriesgolab
            inner join catego on cacodigo = dcccategoria
            where cacodigo = @idcategoria", ConexionSYDANIA)
            sSqlR.Parameters.AddWithValue("@idcategoria", idcategoria)
            Dim daR As New SqlClient.SqlDataAdapter(sSqlR)
            Dim dsR As New DataTable
            Try
                daR.Fill(dsR)
            Catch ex As Exception
                MsgBox("No se ha podido obtener el ID de riesgo", MsgBoxStyle.Critical) 'mensaje y salir
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim riesgolab As Object
            ' When the category has no risk row, an empty text is written to ptctxtriesgo instead
            ' of stopping the run.
            If dsR.Rows.Count > 0 Then
                riesgolab = Convert.ToString(dsR.Rows(0)("ritexto"))
            Else
                riesgolab = ""
            End If


            ' CAT goes into ptcfuncion. It is built before the colons in the times are replaced
            ' further down, so it keeps the original time text, e.g. entry "08:00" and exit
            ' "14:00" give "<first 10 chars of FECHAINICIO> de 08:00 hasta 14:00".
            Dim CAT As String = Mid(FECHAINICIO, 1, 10) & " de " & Trim(HORAENTRADA2) & " hasta " & Trim(HORASALIDA2)
            ' CCC joins the non-empty trimmed salon, grupo and proyecto values with " / " and is
            ' written as ptctxtsupuesto. For example, "S1", "" and "P2" give "S1 / P2", and three
            ' empty values give "".
            Dim CCC As String = ""
            If Trim(salon) <> "" Then
                CCC = Trim(salon)
            End If
            If Trim(grupo) <> "" Then
                If CCC <> "" Then
                    CCC = CCC & " / " & Trim(grupo)
                Else
                    CCC = Trim(grupo)
                End If
            End If
            If Trim(proyecto) <> "" Then
                If CCC <> "" Then
                    CCC = CCC & " / " & Trim(proyecto)
                Else
                    CCC = Trim(proyecto)
                End If
            End If
            ' The request number is read again for every row, after the previous row's insert, so
            ' each row gets the next free number, e.g. a stored maximum of 57 gives 58, then 59
            ' for the next row.
            Dim sSql2 As New SqlClient.SqlCommand(
           " SELECT MAX(ptccodigo) ptccodigo FROM peticion", ConexionSYDANIA)

            Dim da2 As New SqlClient.SqlDataAdapter(sSql2)
            Dim ds2 As New DataTable
            Try
                da2.Fill(ds2)
            Catch ex As Exception
                MsgBox("No se ha podido obtener el ID de peticion", MsgBoxStyle.Critical) 'mensaje y salir
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            Dim numpeticion As Integer = 0
            ' Assigning the converted text to an Integer depends on VB's implicit string-to-number
            ' conversion.
            numpeticion = Convert.ToString(ds2.Rows(0)("ptccodigo"))

            numpeticion = numpeticion + 1

            'correspondientes a Los operarios que Renuevan su contrato

            Dim sSqlP As New SqlClient.SqlCommand(
            " Insert into no3" & ModoSG & ".dbo.peticion (
ptcempresa,ptccentro,ptccodigo,ptccliente,ptccencli,ptcnumtrabajadores,ptcfechapeticion,ptcfechaini,ptcfechafinpeticion,ptcfechafinprev,ptcfechafinreal,
ptcvendedor,ptccatepuesto,ptccatesalario,ptccodsupuesto,ptctxtsupuesto,ptccodriesgo,ptctxtriesgo,
ptcfuncion,ptcproteccion,ptcinstalacion,ptccualificacion,ptcclauscliente,ptcclaustrabajador,ptcformacionprl,ptcturno,ptcvestuariomaterial,ptchorlun,ptchormar,
ptchormie,ptchorjue,ptchorvie,ptchorsab,ptchordom,
ptchordes1,ptchorhas1,ptchordes2,ptchorhas2,ptcgrutar,ptctipcon,ptccno,ptctipcot,ptcocupacion,ptcoferta,ptcestado,ptcasignaciones,ptresponsable,ptcobservaciones,
ptccausacierre,ptseledadmin,ptseledadmax,ptselsexo,ptselestado,ptselcarnet,ptselvehiculopropio,ptselpoblacion,ptselprovincia,ptselpais,ptselareafun,ptselsector,
ptselpuestopri,ptselpuestosec,ptselnivelexpe,ptselnivelestudios,ptseltitulo,ptselexareafun,ptselexsector,ptselexpuesto,ptselididioma,ptselidhabla,ptselidescribe,
ptselidtraduce,ptselidlee,ptbilingue,ptnativo,ptselididioma1,ptselidhabla1,ptselidescribe1,ptselidlee1,ptselidtraduce1,ptbilingue1,ptnativo1,
ptcnomclpide,ptcnomclautoriza,ptobs,
ptcfechapempleo,ptcestadopempleo,ptctitulo,ptcdescripcionpuesto,ptcvacantes,ptcsector,ptchorario,ptcpoblacion,ptcprovincia,ptcpuestoweb,ptcrequisitostc,
ptcusuenviatc,ptcobservacionesepi,ptcescse,ptctipsal) 
VALUES 
(1,@centro,@numpeticion,@idcliente,@idsubcliente,1,@fechapeticion,@fechainicio,
NULL,@fechainicio,NULL,0001,@idcategoria,@catesalario,22,@supuesto,@codriesgo,@riesgo,
@funcion,'','','','','','','',NULL,NULL,NULL,NULL,@param1,NULL,NULL,NULL,
@param2,@param3,NULL,NULL,@grutar,75,@cno,'D',@ocupacion,NULL,'P', 'P',NULL,'',NULL,NULL,
NULL,'','','','','','','','','','','','',NULL,NULL,'','','',
NULL,-1,-1,-1,-1,NULL,NULL,NULL,-1,-1,-1,-1,NULL,NULL,'SOLICITA SG',NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,
NULL,NULL ,NULL,'H')", ConexionSYDANIA)
            ' Parameter-to-column map: @fechainicio fills both ptcfechaini and ptcfechafinprev,
            ' @supuesto goes to ptctxtsupuesto, @codriesgo/@riesgo to ptccodriesgo/ptctxtriesgo,
            ' @funcion to ptcfuncion. The rest are fixed in the SQL, among them one worker,
            ' ptccodsupuesto 22, ptctipcon 75, ptcestado 'P' and ptctipsal 'H'.
            sSqlP.Parameters.AddWithValue("@centro", centro)
            sSqlP.Parameters.AddWithValue("@numpeticion", numpeticion)
            sSqlP.Parameters.AddWithValue("@idcliente", idcliente)
            sSqlP.Parameters.AddWithValue("@idsubcliente", idsubcliente)
            ' The request date is sent as text formatted in the client machine's culture, so the
            ' server has to convert that text to the column's type.
            sSqlP.Parameters.AddWithValue("@fechapeticion", CStr(Date.Now()))
            sSqlP.Parameters.AddWithValue("@fechainicio", FECHAINICIO)
            sSqlP.Parameters.AddWithValue("@idcategoria", idcategoria)
            sSqlP.Parameters.AddWithValue("@catesalario", ftcatesalario)
            sSqlP.Parameters.AddWithValue("@supuesto", CCC)
            sSqlP.Parameters.AddWithValue("@codriesgo", dccriesgolab)
            sSqlP.Parameters.AddWithValue("@riesgo", riesgolab)
            sSqlP.Parameters.AddWithValue("@funcion", CAT)
            sSqlP.Parameters.AddWithValue("@grutar", dccgrutar)
            sSqlP.Parameters.AddWithValue("@cno", cacno)
            sSqlP.Parameters.AddWithValue("@ocupacion", caocupa)


            ' The adapter holds a reference to sSqlP, so the @param1..@param3 values added after
            ' this line are still sent, as long as they are added before Fill.
            Dim daP As New SqlClient.SqlDataAdapter(sSqlP)
            Dim dsP As New DataTable

            ' @param1 fills ptchorjue. Replace starting at position 1 keeps the whole string and
            ' swaps every comma, e.g. "7,5" becomes "7.5".
            horas2 = Replace(horas2, ",", ".", 1)
            sSqlP.Parameters.AddWithValue("@param1", horas2)
            ' @param2 and @param3 fill ptchordes1 and ptchorhas1. Colons become dots, e.g. "08:30"
            ' becomes "08.30".
            HORAENTRADA2 = Replace(HORAENTRADA2, ":", ".", 1)
            sSqlP.Parameters.AddWithValue("@param2", HORAENTRADA2)
            HORASALIDA2 = Replace(HORASALIDA2, ":", ".", 1)
            sSqlP.Parameters.AddWithValue("@param3", HORASALIDA2)

            ' An INSERT run through Fill returns no result set, so dsP stays empty. The row is
            ' still written, and a failure shows the server's message.
            Try
                daP.Fill(dsP)  'añadimos la petición en NET4
            Catch ex As Exception
                MsgBox("No se ha podido añadir la petición en Net4" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try


            ' trcodigo is read before the update below, filtered to company '1'. The result is
            ' used only for the asignacion's asgcandidato.
            Dim sSqlT As New SqlClient.SqlCommand(
"select trtrabajador, trcodigo from no3" & ModoSG & ".dbo.trabajador WHERE trtrabajador = @idtrabajador AND trempresa = '1'", ConexionSYDANIA)
            sSqlT.Parameters.AddWithValue("@idtrabajador", idtrabajador)

            Dim daT As New SqlClient.SqlDataAdapter(sSqlT)
            Dim dsT As New DataTable
            Try
                daT.Fill(dsT)
            Catch ex As Exception
                MsgBox("No se ha podido obtener el ID del TRABAJAJOR", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try


            'actualizamos trfijodiscontinuo a 'S'
            Dim sSqlT2 As New SqlClient.SqlCommand(
"update no3" & ModoSG & ".dbo.trabajador set trfijodiscontinuo = 'S' 
            WHERE trtrabajador = @idtrabajador AND trempresa = '1'", ConexionSYDANIA)
            sSqlT2.Parameters.AddWithValue("@idtrabajador", idtrabajador)
            Dim datT2 As New SqlClient.SqlDataAdapter(sSqlT2)
            Dim dstT2 As New DataTable

            Try
                ' The UPDATE is run through Fill, like the insert above. Its failure message is
                ' the same text as the lookup's, so the two cases look the same to the user.
                datT2.Fill(dstT2)
            Catch ex As Exception
                MsgBox("No se ha podido obtener el ID del TRABAJAJOR", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub

            End Try

            ' Rows(0) throws if the worker has no trabajador row with trempresa '1'. The source
            ' query joins trabajador on the worker id only.
            Dim codTrab As String = Convert.ToString(dsT.Rows(0)("trcodigo"))
            'asignamos
            Dim sSqlA As New SqlClient.SqlCommand(
            "Insert into no3" & ModoSG & ".dbo.asignaciones (
asgempresa,asgcentro,asgpeticion,asgcandidato,asgtrabajador,asgcandicodigope,asgestado,asgcausarechazo,asgorigen,asgfechaestado,asgorden) 
VALUES (1,@centro,@numpeticion,@codTrab,@idtrabajador,NULL,'A' ,NULL,'MAN' ,'31/03/2022',NULL )", ConexionSYDANIA)
            ' The asignacion links this worker to the request just inserted through the same
            ' numpeticion. asgcandidato holds trcodigo, asgtrabajador holds the worker id, the
            ' state is 'A' and the origin 'MAN'. asgfechaestado is a fixed literal in the SQL
            ' rather than the current date.
            sSqlA.Parameters.AddWithValue("@centro", centro)
            sSqlA.Parameters.AddWithValue("@numpeticion", numpeticion)
            sSqlA.Parameters.AddWithValue("@codTrab", codTrab)
            sSqlA.Parameters.AddWithValue("@idtrabajador", idtrabajador)

            Dim daA As New SqlClient.SqlDataAdapter(sSqlA)
            Dim dsA As New DataTable

            Try
                daA.Fill(dsA) 'hace el insert del lote 
            Catch ex As Exception
                MsgBox("No se ha podido añadir la asignacion", MsgBoxStyle.Critical) 'mensaje y salir
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

        Next
        ' "Fin" appears only after every row has been processed. Any failure leaves through Exit
        ' Sub first, so a run without this message stopped partway.
        MsgBox("Fin")

    End Sub

    ''' <summary>
    ''' Builds its rows from trabajadoresFD. centro '1', idcliente '3', the start time, the hours
    ''' and horas2 are constants written into the SELECT, so the loop reads them like columns.
    ''' Categories 18, 818, 14, 32, 82 and 732 map to idsubcliente '2', and all other categories map
    ''' to '3'. The two halves are joined with UNION, so a worker matching both halves comes
    ''' back once and gets one request. Both halves leave out workers already in
    ''' asignaciones.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Both halves keep only trabajadoresFD rows with pasados = 0 whose worker has a company
        ' '1' trabajador row. The first half also drops workers returned by the RESTAURACION
        ' subquery. The constant columns carry the same names as Button1's source columns, so the
        ' loop body can reuse Button1's steps.
        Dim sSql As New SqlClient.SqlCommand(
            "select distinct  fdidtrabajador,'1' as centro, '3' as idcliente, case ifcategoria 
when '18' then '2' 
when '818' then '2'
when '14' then '2'
when '32' then '2'
when '82' then '2'
when '732' then '2'
else  '3'
end as idsubcliente, ifcategoria, '31/3/2022' AS FECHAINICIO,'08.00' AS HORAENTRADA2, 
'09.00' AS HORASALIDA2,cacno,[fdcodigoriesgo] AS dccgrutar,'1' AS horas2,[fdnivelsalarial],[fdcodigoriesgo],fdocupacion,pasados
from   trabajadoresFD 
INNER JOIN no3" & ModoSG & ".dbo. catego ON ifcategoria = cacodigo
where  pasados = 0 and fdidtrabajador not in (select asgtrabajador from no3" & ModoSG & ".dbo.asignaciones)
and fdidtrabajador in (select trtrabajador from no3" & ModoSG & ".dbo.trabajador where trempresa = '1')
and fdIDTRABAJADOR not in (select distinct  idtrabajador
from RESTAURACION
INNER JOIN no3" & ModoSG & ".dbo. catego ON IDCATEGORIA = cacodigo
inner join [no3" & ModoSG & "].[dbo].[datcatcon] on IDCATEGORIA = dcccategoria
inner join  trabajadoresFD on fdidtrabajador = IDTRABAJADOR
where (FECHAINICIO >= '1/3/2022' and FECHAINICIO <= '3/3/2022')
and TIPOCONTRATO = 'DIARIO DE CONTRATO' 
AND EMPRESA = '1' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
and IDTRABAJADOR not in (select  idtrabajador from RESTAURACION
inner join  trabajadoresFD on fdidtrabajador = IDTRABAJADOR
and FECHAINICIO = '31/3/2022'
and TIPOCONTRATO = 'DIARIO DE CONTRATO'
AND EMPRESA = '1' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL))

union all
select distinct  idtrabajador
from RESTAURACION
INNER JOIN no3" & ModoSG & ".dbo. catego ON IDCATEGORIA = cacodigo
inner join [no3" & ModoSG & "].[dbo].[datcatcon] on IDCATEGORIA = dcccategoria
inner join  trabajadoresFD on fdidtrabajador = IDTRABAJADOR
where FECHAINICIO = '31/3/2022' and pasados = 0
and TIPOCONTRATO = 'DIARIO DE CONTRATO' 
AND EMPRESA = '1' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL))
union
select distinct  fdidtrabajador,'1' as centro, '3' as idcliente, case ifcategoria 
when '18' then '2' 
when '818' then '2'
when '14' then '2'
when '32' then '2'
when '82' then '2'
when '732' then '2'
else  '3'
end as idsubcliente, ifcategoria, '31/3/2022' AS FECHAINICIO,'08.00' AS HORAENTRADA2, 
'09.00' AS HORASALIDA2,cacno,[fdcodigoriesgo] AS dccgrutar,'1' AS horas2,[fdnivelsalarial],[fdcodigoriesgo],fdocupacion,pasados
from   trabajadoresFD 
INNER JOIN no3" & ModoSG & ".dbo. catego ON ifcategoria = cacodigo
where fdidtrabajador not in (select asgtrabajador from no3" & ModoSG & ".dbo.asignaciones) and pasados = 0
and fdidtrabajador in (select trtrabajador from no3" & ModoSG & ".dbo.trabajador where trempresa = '1')", ConexionPrivavia)
        ' The whole candidate list is loaded before any insert. Asignaciones written during this
        ' run therefore do not shrink the list already in memory.
        Dim da As New SqlClient.SqlDataAdapter(sSql)
        Dim ds As New DataTable
        Try
            da.Fill(ds)
        Catch ex As Exception
            MsgBox("No se ha podido obtener el ID de peticion", MsgBoxStyle.Critical) 'mensaje y salir
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        For i As Integer = 0 To ds.Rows.Count - 1
            Dim centro As String = Convert.ToString(ds.Rows(i)("centro"))
            Dim idcliente As String = Convert.ToString(ds.Rows(i)("IDCLIENTE"))
            Dim idsubcliente As String = Convert.ToString(ds.Rows(i)("IDSUBCLIENTE"))
            ' The category comes from ifcategoria, not IDCATEGORIA as in Button1, and it feeds
            ' both the risk lookup and ptccatepuesto.
            Dim idcategoria As String = Convert.ToString(ds.Rows(i)("ifcategoria"))
            Dim FECHAINICIO As String = Convert.ToString(ds.Rows(i)("FECHAINICIO"))
            Dim HORAENTRADA2 As String = Convert.ToString(ds.Rows(i)("HORAENTRADA2"))
            Dim HORASALIDA2 As String = Convert.ToString(ds.Rows(i)("HORASALIDA2"))
            Dim cacno As String = Convert.ToString(ds.Rows(i)("cacno"))
            ' dccgrutar is fdcodigoriesgo under another name, so @grutar and @codriesgo receive
            ' the same value for every row.
            Dim dccgrutar As String = Convert.ToString(ds.Rows(i)("dccgrutar"))
            Dim horas2 As String = Convert.ToString(ds.Rows(i)("horas2"))
            Dim idtrabajador As String = Convert.ToString(ds.Rows(i)("fdidtrabajador"))
            Dim fdnivelsalarial As String = Convert.ToString(ds.Rows(i)("fdnivelsalarial"))
            Dim fdocupacion As String = Convert.ToString(ds.Rows(i)("fdocupacion"))
            Dim fdcodigoriesgo As String = Convert.ToString(ds.Rows(i)("fdcodigoriesgo"))
            ' This is the same risk-text lookup as Button1, keyed here by ifcategoria; a category
            ' with no match gives an empty risk text.
            Dim sSqlR As New SqlClient.SqlCommand(
          "select top 1 ritexto
            FROM [no3" & ModoSG & "].[dbo].[riesgolab]
            inner join [dbo].[datcatcon] on [ricodigo] = dccriesgolab
            inner join catego on cacodigo = dcccategoria
            where cacodigo = @idcategoria", ConexionSYDANIA)
            sSqlR.Parameters.AddWithValue("@idcategoria", idcategoria)
            Dim daR As New SqlClient.SqlDataAdapter(sSqlR)
            Dim dsR As New DataTable
            Try
                daR.Fill(dsR)
            Catch ex As Exception
                MsgBox("No se ha podido obtener el ID de riesgo", MsgBoxStyle.Critical) 'mensaje y salir
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            Dim riesgolab As Object


            If dsR.Rows.Count > 0 Then
                riesgolab = Convert.ToString(dsR.Rows(0)("ritexto"))
            Else
                riesgolab = ""
            End If

            Dim inst As String


            ' inst is the only non-empty part, because CCC and otro stay "". cualificacion
            ' therefore always equals this sentence, and it is written to ptctxtsupuesto, while
            ' ptccualificacion receives '' from the SQL.
            inst = "Realizarán las funciones según la petición del cliente para las instalaciones, estando el cometido en su categoría profesional"


            Dim CCC As String = ""

            Dim otro As String = ""

            ' Mid returns the whole text when FECHAINICIO is shorter than 10 characters, so the
            ' constant passes through unchanged. CAT reads "<FECHAINICIO> de 08.00 hasta 09.00".
            Dim CAT As String = Mid(FECHAINICIO, 1, 10) & " de " & Trim(HORAENTRADA2) & " hasta " & Trim(HORASALIDA2)

            Dim cualificacion As String = ""
            If Trim(inst) <> "" Then
                cualificacion = Trim(inst)
            End If
            If Trim(CCC) <> "" Then
                If cualificacion <> "" Then
                    cualificacion = cualificacion & " / " & Trim(CCC)
                Else
                    cualificacion = Trim(CCC)
                End If
            End If
            If Trim(otro) <> "" Then
                If cualificacion <> "" Then
                    cualificacion = cualificacion & " / " & Trim(otro)
                Else
                    cualificacion = Trim(otro)
                End If
            End If

            ' As in Button1, the number is re-read after each insert, so consecutive rows get
            ' consecutive request numbers.
            Dim sSql2 As New SqlClient.SqlCommand(
           " SELECT MAX(ptccodigo) ptccodigo FROM peticion", ConexionSYDANIA)

            Dim da2 As New SqlClient.SqlDataAdapter(sSql2)
            Dim ds2 As New DataTable
            Try
                da2.Fill(ds2)
            Catch ex As Exception
                MsgBox("No se ha podido obtener el ID de peticion", MsgBoxStyle.Critical) 'mensaje y salir
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            Dim numpeticion As Integer = 0
            numpeticion = Convert.ToString(ds2.Rows(0)("ptccodigo"))

            numpeticion = numpeticion + 1


            'insertamos la petición

            Dim sSqlP As New SqlClient.SqlCommand(
            " Insert into no3" & ModoSG & ".dbo.peticion (
ptcempresa,ptccentro,ptccodigo,ptccliente,ptccencli,ptcnumtrabajadores,ptcfechapeticion,ptcfechaini,ptcfechafinpeticion,ptcfechafinprev,ptcfechafinreal,
ptcvendedor,ptccatepuesto,ptccatesalario,ptccodsupuesto,ptctxtsupuesto,ptccodriesgo,ptctxtriesgo,
ptcfuncion,ptcproteccion,ptcinstalacion,ptccualificacion,ptcclauscliente,ptcclaustrabajador,ptcformacionprl,ptcturno,ptcvestuariomaterial,ptchorlun,ptchormar,
ptchormie,ptchorjue,ptchorvie,ptchorsab,ptchordom,
ptchordes1,ptchorhas1,ptchordes2,ptchorhas2,ptcgrutar,ptctipcon,ptccno,ptctipcot,ptcocupacion,ptcoferta,ptcestado,ptcasignaciones,ptresponsable,ptcobservaciones,
ptccausacierre,ptseledadmin,ptseledadmax,ptselsexo,ptselestado,ptselcarnet,ptselvehiculopropio,ptselpoblacion,ptselprovincia,ptselpais,ptselareafun,ptselsector,
ptselpuestopri,ptselpuestosec,ptselnivelexpe,ptselnivelestudios,ptseltitulo,ptselexareafun,ptselexsector,ptselexpuesto,ptselididioma,ptselidhabla,ptselidescribe,
ptselidtraduce,ptselidlee,ptbilingue,ptnativo,ptselididioma1,ptselidhabla1,ptselidescribe1,ptselidlee1,ptselidtraduce1,ptbilingue1,ptnativo1,
ptcnomclpide,ptcnomclautoriza,ptobs,
ptcfechapempleo,ptcestadopempleo,ptctitulo,ptcdescripcionpuesto,ptcvacantes,ptcsector,ptchorario,ptcpoblacion,ptcprovincia,ptcpuestoweb,ptcrequisitostc,
ptcusuenviatc,ptcobservacionesepi,ptcescse,ptctipsal) 
VALUES 
(1,@centro,@numpeticion,@idcliente,@idsubcliente,1,@fechapeticion,@fechainicio,
NULL,@fechainicio,NULL,0001,@idcategoria,@catesalario,22,@supuesto,@codriesgo,@riesgo,
@funcion,'','','','','','','',NULL,NULL,NULL,NULL,@param1,NULL,NULL,NULL,
@param2,@param3,NULL,NULL,@grutar,75,@cno,'D',@ocupacion,NULL,'P', 'P',NULL,'',NULL,NULL,
NULL,'','','','','','','','','','','','',NULL,NULL,'','','',
NULL,-1,-1,-1,-1,NULL,NULL,NULL,-1,-1,-1,-1,NULL,NULL,'SOLICITA SG',NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,
NULL,NULL ,NULL,'H')", ConexionSYDANIA)
            sSqlP.Parameters.AddWithValue("@centro", centro)
            sSqlP.Parameters.AddWithValue("@numpeticion", numpeticion)
            sSqlP.Parameters.AddWithValue("@idcliente", idcliente)
            sSqlP.Parameters.AddWithValue("@idsubcliente", idsubcliente)
            sSqlP.Parameters.AddWithValue("@fechapeticion", CStr(Date.Now()))
            sSqlP.Parameters.AddWithValue("@fechainicio", FECHAINICIO)
            sSqlP.Parameters.AddWithValue("@idcategoria", idcategoria)
            ' The salary level, risk code and occupation come from the trabajadoresFD columns, not
            ' from the category tables Button1 joins.
            sSqlP.Parameters.AddWithValue("@catesalario", fdnivelsalarial)
            sSqlP.Parameters.AddWithValue("@supuesto", cualificacion)
            sSqlP.Parameters.AddWithValue("@codriesgo", fdcodigoriesgo)
            sSqlP.Parameters.AddWithValue("@riesgo", riesgolab)
            sSqlP.Parameters.AddWithValue("@funcion", CAT)
            sSqlP.Parameters.AddWithValue("@grutar", dccgrutar)
            sSqlP.Parameters.AddWithValue("@cno", cacno)
            sSqlP.Parameters.AddWithValue("@ocupacion", fdocupacion)


            Dim daP As New SqlClient.SqlDataAdapter(sSqlP)
            Dim dsP As New DataTable


            ' With the constant inputs these replacements change nothing: "1", "08.00" and "09.00"
            ' contain no comma or colon.
            horas2 = Replace(horas2, ",", ".", 1)


            sSqlP.Parameters.AddWithValue("@param1", horas2)
            HORAENTRADA2 = Replace(HORAENTRADA2, ":", ".", 1)
            sSqlP.Parameters.AddWithValue("@param2", HORAENTRADA2)
            HORASALIDA2 = Replace(HORASALIDA2, ":", ".", 1)
            sSqlP.Parameters.AddWithValue("@param3", HORASALIDA2)

            Try

                daP.Fill(dsP)  'añadimos la petición en NET4
            Catch ex As Exception
                MsgBox("No se ha podido añadir la petición en Net4" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' The source query already requires a company '1' trabajador row, so this lookup finds
            ' one unless that row was removed after the list was loaded.
            Dim sSqlT As New SqlClient.SqlCommand(
"select trtrabajador, trcodigo from no3" & ModoSG & ".dbo.trabajador WHERE trtrabajador = @idtrabajador AND trempresa = '1'", ConexionSYDANIA)
            sSqlT.Parameters.AddWithValue("@idtrabajador", idtrabajador)

            Dim daT As New SqlClient.SqlDataAdapter(sSqlT)
            Dim dsT As New DataTable
            Try
                daT.Fill(dsT)
            Catch ex As Exception
                MsgBox("No se ha podido obtener el ID del TRABAJAJOR", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try


            'actualizamos trfijodiscontinuo a 'S'
            Dim sSqlT2 As New SqlClient.SqlCommand(
"update no3" & ModoSG & ".dbo.trabajador set trfijodiscontinuo = 'S' 
            WHERE trtrabajador = @idtrabajador AND trempresa = '1'", ConexionSYDANIA)
            sSqlT2.Parameters.AddWithValue("@idtrabajador", idtrabajador)
            Dim datT2 As New SqlClient.SqlDataAdapter(sSqlT2)
            Dim dstT2 As New DataTable

            Try
                ' This button's source query does not check trfijodiscontinuo, so setting it here
                ' does not keep the worker out of a later run. Only the asignaciones check in the
                ' source query does that.
                datT2.Fill(dstT2)
            Catch ex As Exception
                MsgBox("No se ha podido obtener el ID del TRABAJAJOR", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub

            End Try


            ' Rows(0) needs a trabajador row with trempresa '1'. The source query keeps only
            ' workers that have one.
            Dim codTrab As String = Convert.ToString(dsT.Rows(0)("trcodigo"))
            'asignamos
            Dim sSqlA As New SqlClient.SqlCommand(
            "Insert into no3" & ModoSG & ".dbo.asignaciones (
asgempresa,asgcentro,asgpeticion,asgcandidato,asgtrabajador,asgcandicodigope,asgestado,asgcausarechazo,asgorigen,asgfechaestado,asgorden) 
VALUES (1,@centro,@numpeticion,@codTrab,@idtrabajador,NULL,'A' ,NULL,'MAN' ,'31/03/2022',NULL )", ConexionSYDANIA)
            ' This writes the same asignacion shape as Button1. A worker inserted here is then in
            ' asignaciones, which keeps them out of both halves of this button's source query on
            ' later runs.
            sSqlA.Parameters.AddWithValue("@centro", centro)
            sSqlA.Parameters.AddWithValue("@numpeticion", numpeticion)
            sSqlA.Parameters.AddWithValue("@codTrab", codTrab)
            sSqlA.Parameters.AddWithValue("@idtrabajador", idtrabajador)

            Dim daA As New SqlClient.SqlDataAdapter(sSqlA)
            Dim dsA As New DataTable

            Try
                daA.Fill(dsA) 'hace el insert del lote 
            Catch ex As Exception
                MsgBox("No se ha podido añadir la asignacion", MsgBoxStyle.Critical) 'mensaje y salir
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

        Next
        ' Reached only when no step failed for any row. An empty source list shows "Fin" straight
        ' away.
        MsgBox("Fin")


    End Sub

End Class
