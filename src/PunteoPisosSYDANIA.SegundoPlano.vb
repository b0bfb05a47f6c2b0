' Fills three grids with per-client and per-subclient counts for one company, branch, year and
' month, all chosen in combo boxes. The background worker's DoWork handler moves itself onto the
' form's thread, turns the combo text into company and centre codes and into SQL filter fragments,
' and then runs three queries in turn, binding each result to its own grid. The codes and filter
' strings are form-level fields, so they are emptied at the end and on each failure path. A
' failing query shows a message and skips the queries after it, leaving those grids with their
' earlier contents.
Imports System
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Sql
Imports System.Drawing
Partial Public Class PunteoPisosSYDANIA
    Inherits System.Windows.Forms.Form

    Private Sub wrk_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles wrk.DoWork

        ' DoWork runs on a pool thread, and the work below reads and rebinds the form's controls, so
        ' it is run on the form's own thread.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(Sub() wrk_DoWork(sender, e)))
            ' Invoke waits until the re-entered call finishes on the UI thread. Exiting here stops
            ' the pool-thread call from running the whole body a second time.
            Exit Sub
        End If

        ' The wait cursor is set back to default on every exit path below, both in each catch
        ' block and at the end.
        Me.Cursor = Cursors.WaitCursor

        ' Maps the company name in the combo to the code spliced into all three queries. Text
        ' matching none of these cases leaves valorEmpresptti at the value from an earlier run,
        ' because it is a form-level field.
        Select Case ComboBox3emp.Text

            Case "OUTSOURCING"
                valorEmpresptti = "3"

            Case "ALDETALLE"
                valorEmpresptti = "5"

            Case "RIARYS"
                valorEmpresptti = "6"

            Case "HORECA"
                valorEmpresptti = "9"
        End Select

        ' Maps the branch name to the centre code used by the first and third queries. As with the
        ' company, unmatched text keeps the previous value.
        Select Case ComboBox2del.Text

            Case "Madrid"
                valorCentrptt = "1"
            Case "Malaga"
                valorCentrptt = "2"
            Case "Sevilla"
                valorCentrptt = "3"
            Case "Barcelona"
                valorCentrptt = "8"
            Case "Valencia"
                valorCentrptt = "46"
            Case "Bilbao"
                valorCentrptt = "48"

        End Select


        ' The fragments are emptied before building, so conditions from an earlier run cannot pile
        ' up in the shared fields.
        Cadena1 = ""
        CadenaSP = ""
        CadenaSIN = ""
        CadenaCliPTTI = ""


        ' Cadena1 filters RESTAURACION by fechainicio and CadenaSP filters servpresencias by
        ' sprfecha. The year reaches both through @ano, which each command binds separately below.
        If Cadena1 = "" Then
            Cadena1 = " AND YEAR(fechainicio) = @ano "
        Else
            Cadena1 = Cadena1 & " AND YEAR(fechainicio) = @ano"
        End If

        If CadenaSP = "" Then
            CadenaSP = " AND YEAR([sprfecha]) = @ano "
        Else
            CadenaSP = CadenaSP & " AND YEAR([sprfecha]) = @ano"
        End If

        ' CadenaSIN holds the same year and month filter against alias r, but it puts the year
        ' text straight into the string instead of binding @ano.
        CadenaSIN = " AND YEAR([r.fechainicio]) = '" & ComboBox5ano.Text & "' "


        ' Turns the Spanish month name into its number, stores it in MES and appends a MONTH()
        ' test to each fragment. For example, MARZO sets MES to "3" and adds AND
        ' MONTH(fechainicio) = '3', which SQL Server compares as an integer. Text matching no
        ' month adds no month filter, so the queries cover the whole year, and MES keeps its
        ' previous value.
        Select Case ComboBox7mes.Text

            Case "ENERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '1'"
                    MES = "1"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '1'"
                    MES = "1"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '1'"

                Else
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '1'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '1'"

            Case "FEBRERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '2'"
                    MES = "2"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '2'"
                    MES = "2"
                End If
                If CadenaSP = "" Then

                    CadenaSP = " AND MONTH(sprfecha) = '2'"
                Else

                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '2'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '2'"


            Case "MARZO"
                MES = "3"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '3'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '3'"
                End If

                If CadenaSP = "" Then

                    CadenaSP = " AND MONTH(sprfecha) = '3'"
                Else

                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '3'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '3'"

            Case "ABRIL"
                MES = "4"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '4'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '4'"
                End If

                If CadenaSP = "" Then

                    CadenaSP = " AND MONTH(sprfecha) = '4'"
                Else

                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '4'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '4'"

            Case "MAYO"
                MES = "5"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '5'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '5'"
                End If

                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '5'"
                Else
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '5'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '5'"

            Case "JUNIO"
                MES = "6"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '6'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '6'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '6'"
                Else
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '6'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '6'"

            Case "JULIO"
                MES = "7"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '7'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '7'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '7'"
                Else
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '7'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '7'"

            Case "AGOSTO"

                MES = "8"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '8'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '8'"
                End If

                If CadenaSP = "" Then

                    CadenaSP = " AND MONTH(sprfecha) = '8'"
                Else

                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '8'"
                End If


                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '8'"

            Case "SEPTIEMBRE"
                MES = "9"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '9'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '9'"
                End If
                If CadenaSP = "" Then

                    CadenaSP = " AND MONTH(sprfecha) = '9'"
                Else

                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '9'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '9'"

            Case "OCTUBRE"
                MES = "10"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '10'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '10'"
                End If
                If CadenaSP = "" Then

                    CadenaSP = " AND MONTH(sprfecha) = '10'"
                Else

                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '10'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '10'"

            Case "NOVIEMBRE"
                MES = "11"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '11'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '11'"
                End If

                If CadenaSP = "" Then

                    CadenaSP = " AND MONTH(sprfecha) = '11'"
                Else

                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '11'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '11'"
            Case "DICIEMBRE"
                MES = "12"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '12'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '12'"
                End If
                If CadenaSP = "" Then

                    CadenaSP = " AND MONTH(sprfecha) = '12'"
                Else

                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '12'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '12'"

        End Select


        If valorEmpresptti = "1" Then
            CadenaCliPTTI = ""
        Else

        End If



        ' One row per client and subclient. PresenciasSG counts reconciled jobs with labour 600 to
        ' 799, or labour 800, 804 or 814 with at least one room. Jobs with ESTADO 'C' or 'F' are
        ' excluded. Only ucentr rows with no end date (utffinal) and a matching category count.
        ' PreSYDANIA counts distinct attendance rows excluding concepts 12 and 1931, Pre31 counts
        ' concept 1931, and PreFES counts concept 12. All three attendance counts are limited by
        ' CadenaSP to the chosen year and month. The database holding client and subclient names
        ' is picked by ModoSG.
        Dim ComandoLineas As New SqlClient.SqlCommand(" SELECT    distinct     can.IDCLIENTE, can.clnombre, can.IDSUBCLIENTE, 
        can.cclnombre, can.presenciasSG,(select count(*) as Pre         
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and PRIVAVIA.DBO.restauracion.CONTRATO = sprcontrato
						 and PRIVAVIA.DBO.restauracion.LINEA = sprlinea and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO        
      
WHERE        (servpresencias.sprempresa = can.empresa) AND (servpresencias.sprcentroservcontra = can.CENTRO) AND    
sprempresa = '" & valorEmpresptti & "' AND (sprcentroservcontra = can.centro)          and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente      
 and (sprconcepto <> '12' and sprconcepto <> '1931') " & CadenaSP & ") as PresenciasSYDANIA ) as PreSYDANIA ,(SELECT   count(*) as pretti
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO
						 where  PRIVAVIA.DBO.restauracion.empresa='" & valorEmpresptti & "'  and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
						and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente
						 and (sprconcepto = '1931' )" & CadenaSP & ") as dt ) as Pre31 , (SELECT   count(*) as pretti
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO
						 where  PRIVAVIA.DBO.restauracion.empresa='" & valorEmpresptti & "' and 
						 PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
						and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente
						 and (sprconcepto = '12' )" & CadenaSP & ") as dt) as PreFES



        FROM  (select 
        PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, clnombre, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
        cclnombre, COUNT(*) AS PresenciasSG , PRIVAVIA.DBO.RESTAURACION.empresa,PRIVAVIA.DBO.RESTAURACION.CENTRO,
        PRIVAVIA.DBO.RESTAURACION.CONTRASERV
        FROM  PRIVAVIA.DBO.RESTAURACION INNER JOIN
                         PRIVAVIA.DBO.PISOS ON RESTAURACION.ID = PISOS.IDPETICION 
						 INNER JOIN
        ucentr ON PRIVAVIA.DBO.RESTAURACION.EMPRESA = ucentr.utempresa AND PRIVAVIA.DBO.RESTAURACION.CENTRO = ucentr.utcentro AND PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = ucentr.utcliente AND 
        PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE = ucentr.utcencli AND PRIVAVIA.DBO.PISOS.IDLABOR = ucentr.utunitario  inner join no3" & ModoSG & ".dbo.clientes on IDCLIENTE = clcodigo and clcentro = centro and clempresa = EMPRESA     
        inner join no3" & ModoSG & ".dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA   and cclcentrocliente = IDSUBCLIENTE
        WHERE   ((PRIVAVIA.DBO.PISOS.IDLABOR >= '600' AND PRIVAVIA.DBO.PISOS.IDLABOR < '800') OR 
        ((PRIVAVIA.DBO.PISOS.IDLABOR = '804' or PRIVAVIA.DBO.PISOS.IDLABOR = '800' or PRIVAVIA.DBO.PISOS.IDLABOR = '814') AND 
        PRIVAVIA.DBO.PISOS.HABITACIONES >= '1')) 
                         and PRIVAVIA.DBO.PISOS.conciliado = 'S' and [utffinal] is null and  IDCATEGORIA = utcategoria
        and PRIVAVIA.DBO.RESTAURACION.EMPRESA = '" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "')
        and (ESTADO is null or  (ESTADO <> 'C' and ESTADO <> 'F')) " & Cadena1 & "
        GROUP BY PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, clnombre, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
        cclnombre, PRIVAVIA.DBO.RESTAURACION.empresa,PRIVAVIA.DBO.RESTAURACION.CENTRO,PRIVAVIA.DBO.RESTAURACION.CONTRASERV,[utfinicio] 
        having  [utfinicio] >= MAX([utfinicio])) as can
        order by can.clnombre ", ConexionSYDANIA)
        ' ComandoLineas uses @ano inside every CadenaSP copy and inside Cadena1, and this one
        ' parameter serves all of them. The combo text is sent as a string, and SQL Server
        ' converts it to compare it with YEAR().
        ComandoLineas.Parameters.AddWithValue("@ano", ComboBox5ano.Text)

        ' Fill opens and closes ConexionSYDANIA itself if the connection is closed, so no explicit
        ' Open is needed here.
        Dim da3 As New SqlDataAdapter(ComandoLineas)
        Dim dt3 As New DataTable

        ' The nested per-row subqueries can be slow, so the timeout is raised to 100 seconds from
        ' the default.
        ComandoLineas.CommandTimeout = 100
        Try
            da3.Fill(dt3)
            ' Clearing the columns first removes the celda column inserted on an earlier run.
            ' Without this, the grid would gain one more celda column per run and the fixed
            ' indexes below would fall on the wrong columns.
            DataGridView1sinbl.Columns.Clear()
            DataGridView1sinbl.DataSource = dt3
            ' Inserting celda at index 0 moves the data columns to indexes 1 to 8. The headers
            ' below assume the SELECT order: IDCLIENTE, clnombre, IDSUBCLIENTE, cclnombre,
            ' presenciasSG, PreSYDANIA, Pre31, PreFES.
            DataGridView1sinbl.Columns.Insert(0, celda)
            DataGridView1sinbl.Columns(1).HeaderText = "IDC"
            DataGridView1sinbl.Columns(1).Width = 40
            DataGridView1sinbl.Columns(2).HeaderText = "Cliente"
            DataGridView1sinbl.Columns(2).Width = 230
            DataGridView1sinbl.Columns(3).HeaderText = "IDS"
            DataGridView1sinbl.Columns(3).Width = 35
            DataGridView1sinbl.Columns(4).HeaderText = "Subcliente"
            DataGridView1sinbl.Columns(4).Width = 170
            DataGridView1sinbl.Columns(5).HeaderText = "PSG"
            DataGridView1sinbl.Columns(5).Width = 60

            DataGridView1sinbl.Columns(6).HeaderText = "PTTI"
            DataGridView1sinbl.Columns(6).Width = 60

            DataGridView1sinbl.Columns(7).HeaderText = "P31"
            DataGridView1sinbl.Columns(7).Width = 50

            DataGridView1sinbl.Columns(8).HeaderText = "PFES"
            DataGridView1sinbl.Columns(8).Width = 50

            ' Covers all nine columns, including the inserted celda column at index 0.
            For m As Integer = 0 To 8
                DataGridView1sinbl.Columns(m).HeaderCell.Style.BackColor = Color.Orange
            Next

        Catch ex As Exception
            ' The fragments are emptied so the next run starts clean. Exiting here also skips both
            ' later queries, so their grids keep what they showed before.
            MsgBox("No se ha podido obtener los clientes disponibles", vbCritical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            CadenaSP = ""
            Exit Sub
        End Try

        ' Unreconciled jobs (CONCILIADO 'N') with labour 600 to 799, counted per client and
        ' subclient, excluding ESTADO 'C' and 'F'. Because AND binds tighter than OR, a row
        ' matches in one of two ways: it belongs to the chosen company, or it is an EMPRESA '1'
        ' row whose ZONA starts with the company code. Both branches repeat Cadena1 so that the
        ' year and month apply to each. This query has no branch filter and runs on
        ' ConexionPrivavia with the default timeout.
        Dim Comandosinc As New SqlClient.SqlCommand("SELECT        RESTAURACION.IDCLIENTE, clnombre, RESTAURACION.IDSUBCLIENTE, cclnombre, COUNT(pisos.IDPETICION) as presenciasSG
FROM            PISOS INNER JOIN
                         RESTAURACION ON PISOS.IDPETICION = RESTAURACION.ID
 inner join no3" & ModoSG & ".dbo.clientes on IDCLIENTE = clcodigo and clcentro = centro and clempresa = EMPRESA     
        inner join no3" & ModoSG & ".dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA   and cclcentrocliente = IDSUBCLIENTE
WHERE        ((PISOS.CONCILIADO = N'N')  AND RESTAURACION.EMPRESA = '" & valorEmpresptti & "'" & Cadena1 & "
and ((PRIVAVIA.DBO.PISOS.IDLABOR >= '600' AND PRIVAVIA.DBO.PISOS.IDLABOR < '800') 
and (ESTADO is null or  ESTADO <> 'C' and ESTADO <> 'F'))
or ( (PISOS.idlabor > '599' and PISOS.idlabor < '800')) And SUBSTRING(ZONA,1,1) = '" & valorEmpresptti & "' 
AND (PISOS.CONCILIADO = N'N')  AND EMPRESA = '1' and (ESTADO is null or  ESTADO <> 'C' and ESTADO <> 'F') " & Cadena1 & ")
group by RESTAURACION.IDCLIENTE, clnombre, RESTAURACION.IDSUBCLIENTE, cclnombre", ConexionPrivavia)
        ' Cadena1 appears twice in this command, once in each OR branch. The single @ano parameter
        ' supplies the year to both.
        Comandosinc.Parameters.AddWithValue("@ano", ComboBox5ano.Text)

        ' This adapter uses ConexionPrivavia, so its command keeps the default timeout, unlike the
        ' two ConexionSYDANIA commands.
        Dim da4 As New SqlDataAdapter(Comandosinc)
        Dim dt4 As New DataTable

        Try
            da4.Fill(dt4)
            ' No extra column is inserted into this grid, so the indexes below map directly to the
            ' SELECT order: client, name, subclient, name, count.
            DataGridView2sinc.Columns.Clear()
            DataGridView2sinc.DataSource = dt4

            DataGridView2sinc.Columns(0).HeaderText = "IDCLI"
            DataGridView2sinc.Columns(0).Width = 40
            DataGridView2sinc.Columns(1).HeaderText = "Cliente"
            DataGridView2sinc.Columns(1).Width = 230
            DataGridView2sinc.Columns(2).HeaderText = "IDSUB"
            DataGridView2sinc.Columns(2).Width = 40
            DataGridView2sinc.Columns(3).HeaderText = "Subcliente"
            DataGridView2sinc.Columns(3).Width = 170
            DataGridView2sinc.Columns(4).HeaderText = "PSC"
            DataGridView2sinc.Columns(4).Width = 60

            ' Colours the header of each of the five bound columns.
            For w As Integer = 0 To 4
                DataGridView2sinc.Columns(w).HeaderCell.Style.BackColor = Color.Orange
            Next

        Catch ex As Exception
            ' Same recovery as the first query. The third grid is not refreshed when this query
            ' fails.
            MsgBox("No se ha podido obtener los clientes disponibles", vbCritical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            CadenaSP = ""
            Exit Sub
        End Try

        ' Counts, per client and subclient, the 'DIARIO DE CONTRATO' requests of the chosen
        ' company and centre that have no PISOS row at all. The NOT EXISTS test does this per
        ' request ID, and the ESTADO test drops rows marked 'C' or 'F' while keeping null ones.
        ' Cadena1 limits the requests to the chosen year and month, and the client and subclient
        ' names come from the database picked by ModoSG.
        Dim Comandosina As New SqlClient.SqlCommand("SELECT r.idcliente,clnombre, r.IDSUBCLIENTE, cclnombre,COUNT (*) as cant FROM   PRIVAVIA.DBO.RESTAURACION AS R 
        inner join no3" & ModoSG & ".dbo.clientes on IDCLIENTE = clcodigo and clcentro = centro and clempresa = EMPRESA     
        inner join no3" & ModoSG & ".dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE

        WHERE  R.EMPRESA= '" & valorEmpresptti & "' AND R.TIPOCONTRATO = 'DIARIO DE CONTRATO'
        and R.CENTRO = '" & valorCentrptt & "' " & Cadena1 & "
        and (r.ESTADO is null or  (r.ESTADO <> 'C' and r.ESTADO <> 'F'))
        AND not exists (SELECT *  FROM PRIVAVIA.DBO.PISOS WHERE PISOS.IDPETICION = R.ID)
        group by r.idcliente,clnombre, r.IDSUBCLIENTE, cclnombre
        order by clnombre", ConexionSYDANIA)
        ' Cadena1 refers to @ano, so this command needs its own binding of the year. Parameters
        ' are not shared between commands.
        Comandosina.Parameters.AddWithValue("@ano", ComboBox5ano.Text)
        Dim da5 As New SqlDataAdapter(Comandosina)
        Dim dt5 As New DataTable

        ' Matches the 100 second timeout of the first query, which also runs on ConexionSYDANIA.
        Comandosina.CommandTimeout = 100
        Try
            da5.Fill(dt5)
            ' This grid also has no extra column, so columns 0 to 4 follow the SELECT: client,
            ' name, subclient, name and the request count.
            DataGridView3sina.Columns.Clear()
            DataGridView3sina.DataSource = dt5

            DataGridView3sina.Columns(0).HeaderText = "IDCLI"
            DataGridView3sina.Columns(0).Width = 40
            DataGridView3sina.Columns(1).HeaderText = "Cliente"
            DataGridView3sina.Columns(1).Width = 230
            DataGridView3sina.Columns(2).HeaderText = "IDSUB"
            DataGridView3sina.Columns(2).Width = 40
            DataGridView3sina.Columns(3).HeaderText = "Subcliente"
            DataGridView3sina.Columns(3).Width = 170
            DataGridView3sina.Columns(4).HeaderText = "PSA"
            DataGridView3sina.Columns(4).Width = 60

            For v As Integer = 0 To 4
                DataGridView3sina.Columns(v).HeaderCell.Style.BackColor = Color.Orange
            Next

        Catch ex As Exception
            ' On failure the first two grids keep the results already bound in this run. Only the
            ' filter fields and the cursor are reset.
            MsgBox("No se ha podido obtener los clientes disponibles", vbCritical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            CadenaSP = ""
            Exit Sub

        End Try

        ' All three fragments are emptied after a successful run, so later code reading these form
        ' fields sees empty filters rather than this run's year and month.
        Cadena1 = ""
        CadenaSP = ""
        CadenaSIN = ""
        Me.Cursor = Cursors.Default
    End Sub


End Class
