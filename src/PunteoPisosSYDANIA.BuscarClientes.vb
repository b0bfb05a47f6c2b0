' Fills four grids for the chosen company, delegation, year and month, one query after another on
' one button click. The two combo box selections are first turned into codes held in
' valorEmpresptti and valorCentrptt. The year and month choices become SQL filter fragments held
' in Cadena1, CadenaSP and MES. The four command texts are then built by string concatenation from
' those fields, each sharing a single @ano parameter bound to the year combo text. Each step runs
' only if the one before it succeeded, because every catch block shows a message and exits. The
' filter fragments are reset on every exit path, so the next click starts from empty fragments.
Imports System.Data.SqlClient
Partial Public Class PunteoPisosSYDANIA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Everything here runs synchronously on the UI thread, four SqlDataAdapter.Fill calls in a
    ''' row, so the form stays busy until all four return, one fails, or a timeout is reached.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1bs.Click
        ' Each exit path, meaning each of the four catch blocks and the normal end, resets the
        ' cursor to the default before leaving.
        Me.Cursor = Cursors.WaitCursor
        ' With no Case Else, company text that is not in this list leaves valorEmpresptti with
        ' whatever value an earlier run left. All four queries concatenate that value into their
        ' text.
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

        ' This maps the delegation text to the centre code compared against RESTAURACION.CENTRO
        ' and CCCENTRO, for example "Valencia" gives "46". Unmatched text keeps the previous
        ' valorCentrptt because there is no Case Else.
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
        ' The fragments are emptied before the year filter is built, so the If checks below always
        ' take their empty branch. After them, Cadena1 is " AND YEAR(fechainicio) = @ano " and
        ' CadenaSP is " AND YEAR([sprfecha]) = @ano ".
        Cadena1 = ""
        CadenaSP = ""
        CadenaSIN = ""
        CadenaCliPTTI = ""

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
        CadenaSIN = " AND YEAR([r.fechainicio]) = '" & ComboBox5ano.Text & "' "

        ' Each month name sets MES to its number and appends a MONTH test to each fragment. For
        ' example, "MARZO" sets MES = "3" and leaves Cadena1 = " AND YEAR(fechainicio) = @ano  AND
        ' MONTH(fechainicio) = '3'". If the text matches no month, the fragments filter by year
        ' only and MES keeps its earlier value.
        Select Case ComboBox7mes.Text
            Case "ENERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '1'"
                    ' MES is concatenated into the ccmes comparisons of the first two queries, so
                    ' it decides which CLIENTESCERRADOS rows exclude or include a client.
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
        End If


        '     PONGO LA CONSULTA 1 DONDE CLIENTES DISPONIBLES

        Dim ComandoSQL1 = New SqlCommand(" SELECT    distinct     can.IDCLIENTE, can.clnombre, can.IDSUBCLIENTE, 
        can.cclnombre, can.presenciasSG,(select count(*) as Pre         
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and PRIVAVIA.DBO.restauracion.CONTRATO = sprcontrato
						 and PRIVAVIA.DBO.restauracion.LINEA = sprlinea and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO        
      
WHERE        (servpresencias.sprempresa = can.empresa) AND (servpresencias.sprcentroservcontra = can.CENTRO) AND    
sprempresa = '" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "') AND (sprcentroservcontra = can.centro)          and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente      
 and (sprconcepto <> '12' and sprconcepto <> '1931') " & CadenaSP & ") as PresenciasSYDANIA ) as PreSYDANIA ,(SELECT   count(*) as pretti
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO
						 where  PRIVAVIA.DBO.restauracion.empresa='" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "')
                         and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
						and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente
						 and (sprconcepto = '1931' )" & CadenaSP & ") as dt ) as Pre31 , (SELECT   count(*) as pretti
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO
						 where  PRIVAVIA.DBO.restauracion.empresa='" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "') and 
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
        inner join no3" & ModoSG & ".dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA   
        and cclcentrocliente = IDSUBCLIENTE
        WHERE   ((PRIVAVIA.DBO.PISOS.IDLABOR >= '600' AND PRIVAVIA.DBO.PISOS.IDLABOR < '800') OR 
        ((PRIVAVIA.DBO.PISOS.IDLABOR = '804' or PRIVAVIA.DBO.PISOS.IDLABOR = '800' or PRIVAVIA.DBO.PISOS.IDLABOR = '814') 
        AND PRIVAVIA.DBO.PISOS.HABITACIONES >= '1')) 
                         and PRIVAVIA.DBO.PISOS.conciliado = 'S' and [utffinal] is null --and  IDCATEGORIA = utcategoria
        and PRIVAVIA.DBO.RESTAURACION.EMPRESA = '" & valorEmpresptti & "' AND 
        (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "') and (ESTADO is null or  (ESTADO <> 'C' and ESTADO <> 'F')) 
        " & Cadena1 & "
        and not EXISTS (select * from PRIVAVIA.DBO.CLIENTESCERRADOS where CCEMPRESA = '" & valorEmpresptti & "' 
        and CCCENTRO = '" & valorCentrptt & "' 
         and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = CCIDCLIENTE and
        CCIDSUBCLIENTE = PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE and ccmes = '" & MES & "' and ccyear = @ano)
        GROUP BY PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, clnombre, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
        cclnombre, PRIVAVIA.DBO.RESTAURACION.empresa,PRIVAVIA.DBO.RESTAURACION.CENTRO,
        PRIVAVIA.DBO.RESTAURACION.CONTRASERV
        --,[utfinicio] 
        --having  [utfinicio] >= MAX([utfinicio])
        ) as can
        order by can.clnombre ", ConexionSYDANIA)
        ' The first query groups RESTAURACION rows joined to PISOS by client, subclient, company,
        ' centre and CONTRASERV. Only PISOS rows with conciliado 'S' and the listed IDLABOR and
        ' HABITACIONES conditions count, ucentr rows must have a null utffinal, and ESTADO must be
        ' null or other than 'C' and 'F'. NOT EXISTS drops any pair that has a CLIENTESCERRADOS
        ' row for this company, centre, MES and year. Three correlated subqueries then count
        ' distinct servpresencias rows per group. This single binding serves every @ano inside
        ' Cadena1, CadenaSP and the closed-client check.
        ComandoSQL1.Parameters.AddWithValue("@ano", ComboBox5ano.Text)
        ' The names in clientes and cencli come from a database whose name is "no3" followed by
        ' ModoSG. A pair with no row there is dropped by the inner joins, not shown with a blank
        ' name.
        Dim Adaptador = New SqlDataAdapter(ComandoSQL1)
        Dim Tabla = New DataTable
        ' CommandTimeout is in seconds, so 10000 lets a slow query block the form for close to
        ' three hours before Fill throws.
        ComandoSQL1.CommandTimeout = 10000
        Try
            Adaptador.Fill(Tabla)
            ' Clearing the columns also removes the celda column from the previous run.
            ' Columns.Insert throws if the column object already belongs to a grid, so without
            ' this a second click would fail.
            DataGridView1sinbl.Columns.Clear()
            ' Binding a new DataTable regenerates the data columns in SELECT order, which the
            ' index-based header setup below relies on.
            DataGridView1sinbl.DataSource = Tabla
            ' The column inserted at 0 shifts the data columns by one. Indexes 1 to 8 are
            ' therefore IDCLIENTE, clnombre, IDSUBCLIENTE, cclnombre, presenciasSG, PreSYDANIA, Pre31
            ' and PreFES, so changing the SELECT list means changing these indexes.
            DataGridView1sinbl.Columns.Insert(0, celda)

            DataGridView1sinbl.Columns(1).HeaderText = "IDC"
            DataGridView1sinbl.Columns(1).Width = 40
            DataGridView1sinbl.Columns(2).HeaderText = "Cliente"
            DataGridView1sinbl.Columns(2).Width = 230
            ' PreSYDANIA counts presences with any sprconcepto other than '12' and '1931', and its
            ' join also matches CONTRATO and LINEA. Pre31 and PreFES count only '1931' and '12',
            ' and they join on CONTRASERV and CENTRO alone.
            DataGridView1sinbl.Columns(3).HeaderText = "IDS"
            DataGridView1sinbl.Columns(3).Width = 35
            DataGridView1sinbl.Columns(4).HeaderText = "Subcliente"
            DataGridView1sinbl.Columns(4).Width = 170
            ' PSG shows presenciasSG, the COUNT(*) of joined RESTAURACION and PISOS rows in the
            ' group. PTTI shows PreSYDANIA.
            DataGridView1sinbl.Columns(5).HeaderText = "PSG"
            DataGridView1sinbl.Columns(5).Width = 60
            DataGridView1sinbl.Columns(6).HeaderText = "PTTI"
            DataGridView1sinbl.Columns(6).Width = 60
            DataGridView1sinbl.Columns(7).HeaderText = "P31"
            DataGridView1sinbl.Columns(7).Width = 50
            DataGridView1sinbl.Columns(8).HeaderText = "PFES"
            DataGridView1sinbl.Columns(8).Width = 50

            ' The bound grid has nine columns here, the inserted column plus eight data columns,
            ' so 0 to 8 colours every header.
            For i = 0 To 8
                DataGridView1sinbl.Columns(i).HeaderCell.Style.BackColor = System.Drawing.Color.Orange
            Next

        Catch ex As Exception
            ' Failure stops the whole chain. Cadena1 and CadenaSP are cleared and the sub exits,
            ' so the other three grids keep whatever they showed before this click.
            MsgBox("No se ha podido obtener los clientes disponibles", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            CadenaSP = ""
            Exit Sub
        End Try

        '    PONGO LA CONSULTA 2 DONDE CLIENTES BLOQUEADOS
        dtLimpia = DataGridView4bloq.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If
        Dim ComandoSQL2 = New SqlCommand(" SELECT    distinct     can.IDCLIENTE, can.clnombre, can.IDSUBCLIENTE, 
        can.cclnombre, can.presenciasSG,(select count(*) as Pre         
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and PRIVAVIA.DBO.restauracion.CONTRATO = sprcontrato
						 and PRIVAVIA.DBO.restauracion.LINEA = sprlinea and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO        
      
WHERE        (servpresencias.sprempresa = can.empresa) AND (servpresencias.sprcentroservcontra = can.CENTRO) AND    
sprempresa = '" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "') AND (sprcentroservcontra = can.centro)          and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente      
 and (sprconcepto <> '12' and sprconcepto <> '1931') " & CadenaSP & ") as PresenciasSYDANIA ) as PreSYDANIA ,(SELECT   count(*) as pretti
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO
						 where  PRIVAVIA.DBO.restauracion.empresa='" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "')
                         and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
						and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente
						 and (sprconcepto = '1931' )" & CadenaSP & ") as dt ) as Pre31 , (SELECT   count(*) as pretti
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO
						 where  PRIVAVIA.DBO.restauracion.empresa='" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "') and 
						 PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
						and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente
						 and (sprconcepto = '12' )" & CadenaSP & ") as dt) as PreFES,ccid



        FROM  (select 
        PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, clnombre, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
        cclnombre, COUNT(*) AS PresenciasSG , PRIVAVIA.DBO.RESTAURACION.empresa,PRIVAVIA.DBO.RESTAURACION.CENTRO,
        PRIVAVIA.DBO.RESTAURACION.CONTRASERV,ccid
        FROM  PRIVAVIA.DBO.RESTAURACION INNER JOIN
                         PRIVAVIA.DBO.PISOS ON RESTAURACION.ID = PISOS.IDPETICION 
						 INNER JOIN
        ucentr ON PRIVAVIA.DBO.RESTAURACION.EMPRESA = ucentr.utempresa AND PRIVAVIA.DBO.RESTAURACION.CENTRO = ucentr.utcentro AND PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = ucentr.utcliente AND 
        PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE = ucentr.utcencli AND PRIVAVIA.DBO.PISOS.IDLABOR = ucentr.utunitario  inner join no3" & ModoSG & ".dbo.clientes on IDCLIENTE = clcodigo and clcentro = centro and clempresa = EMPRESA     
        inner join no3" & ModoSG & ".dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA   and cclcentrocliente = IDSUBCLIENTE
                         inner join PRIVAVIA.DBO.CLIENTESCERRADOS on CCEMPRESA = '" & valorEmpresptti & "' and CCCENTRO = '" & valorCentrptt & "' and IDCLIENTE = CCIDCLIENTE and
        CCIDSUBCLIENTE = IDSUBCLIENTE and ccmes = '" & MES & "' and ccyear = @ano        
        WHERE   ((PRIVAVIA.DBO.PISOS.IDLABOR >= '600' AND PRIVAVIA.DBO.PISOS.IDLABOR < '800') OR 
        ((PRIVAVIA.DBO.PISOS.IDLABOR = '804' or PRIVAVIA.DBO.PISOS.IDLABOR = '800' or PRIVAVIA.DBO.PISOS.IDLABOR = '814') AND PRIVAVIA.DBO.PISOS.HABITACIONES >= '1')) 
                         and PRIVAVIA.DBO.PISOS.conciliado = 'S' and [utffinal] is null --and  IDCATEGORIA = utcategoria
        and PRIVAVIA.DBO.RESTAURACION.EMPRESA = '" & valorEmpresptti & "'   and (ESTADO is null or  (ESTADO <> 'C' and ESTADO <> 'F'))
        AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "') " & Cadena1 & "
         and EXISTS (select * from PRIVAVIA.DBO.CLIENTESCERRADOS where CCEMPRESA = '" & valorEmpresptti & "' and CCCENTRO = '" & valorCentrptt & "' 
         and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = CCIDCLIENTE and
        CCIDSUBCLIENTE = PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE and ccmes = '" & MES & "' and ccyear = @ano)
        GROUP BY PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, clnombre, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
        cclnombre, PRIVAVIA.DBO.RESTAURACION.empresa,PRIVAVIA.DBO.RESTAURACION.CENTRO,PRIVAVIA.DBO.RESTAURACION.CONTRASERV,ccid) as can
        order by can.clnombre ", ConexionSYDANIA)
        ' The second query repeats the first, except that it keeps only pairs that do have a
        ' CLIENTESCERRADOS row for this company, centre, MES and year, through both an inner join
        ' and EXISTS. It also carries ccid through the select and GROUP BY. Because of the join, a
        ' pair with several matching closed rows appears once per ccid, and each row's
        ' PresenciasSG counts only that ccid's group.
        ComandoSQL2.Parameters.AddWithValue("@ano", ComboBox5ano.Text)
        Dim Adaptador2 = New SqlDataAdapter(ComandoSQL2)
        Dim Tabla2 = New DataTable
        ComandoSQL2.CommandTimeout = 10000
        Try
            Adaptador2.Fill(Tabla2)
            DataGridView4bloq.Columns.Clear()
            DataGridView4bloq.DataSource = Tabla2
            ' As in the first grid, inserting celdafb at 0 shifts the data columns by one. ccid
            ' therefore lands at index 9.
            DataGridView4bloq.Columns.Insert(0, celdafb)

            DataGridView4bloq.Columns(1).HeaderText = "IDC"
            DataGridView4bloq.Columns(1).Width = 40
            DataGridView4bloq.Columns(2).HeaderText = "Cliente"
            DataGridView4bloq.Columns(2).Width = 230
            DataGridView4bloq.Columns(3).HeaderText = "IDS"
            DataGridView4bloq.Columns(3).Width = 35
            DataGridView4bloq.Columns(4).HeaderText = "Subcliente"
            DataGridView4bloq.Columns(4).Width = 170
            DataGridView4bloq.Columns(5).HeaderText = "PSG"
            DataGridView4bloq.Columns(5).Width = 60
            DataGridView4bloq.Columns(6).HeaderText = "PTTI"
            DataGridView4bloq.Columns(6).Width = 60
            DataGridView4bloq.Columns(7).HeaderText = "P31"
            DataGridView4bloq.Columns(7).Width = 50
            DataGridView4bloq.Columns(8).HeaderText = "PFES"
            DataGridView4bloq.Columns(8).Width = 50
            ' ccid is hidden, not removed, so it stays in the grid's columns and row data while
            ' taking no screen space. The header colouring loop below stops at 8 and does not
            ' reach it.
            DataGridView4bloq.Columns(9).Visible = False

            For i = 0 To 8
                DataGridView4bloq.Columns(i).HeaderCell.Style.BackColor = System.Drawing.Color.Orange
            Next

        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes bloqueados", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            CadenaSP = ""
            Exit Sub
        End Try


        '     PONGO LA CONSULTA 3 DONDE CLIENTES SIN CONCILIAR

        Dim ComandoSQL3 = New SqlCommand("SELECT        RESTAURACION.IDCLIENTE, clnombre, RESTAURACION.IDSUBCLIENTE, cclnombre, COUNT(pisos.IDPETICION) as presenciasSG
FROM            PISOS INNER JOIN
                         RESTAURACION ON PISOS.IDPETICION = RESTAURACION.ID   inner join no3" & AsignacionVariables.ModoSG & ".dbo.clientes on IDCLIENTE = clcodigo and clcentro = centro and clempresa = EMPRESA     
        inner join no3" & AsignacionVariables.ModoSG & ".dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA   and cclcentrocliente = IDSUBCLIENTE
WHERE        ((PISOS.CONCILIADO = N'N') AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "')) AND RESTAURACION.EMPRESA = '" & valorEmpresptti & "'" & Cadena1 & "
and ((PRIVAVIA.DBO.PISOS.IDLABOR >= '600' AND PRIVAVIA.DBO.PISOS.IDLABOR < '800') 
and (ESTADO is null or  (ESTADO <> 'C' and ESTADO <> 'F')))
or ( (PISOS.idlabor > '599' and PISOS.idlabor < '800') And SUBSTRING(ZONA,1,1) = '" & valorEmpresptti & "' 
AND (PISOS.CONCILIADO = N'N')  AND EMPRESA = '1' and (ESTADO is null or  (ESTADO <> 'C' and ESTADO <> 'F')) " & Cadena1 & ")
group by RESTAURACION.IDCLIENTE,clnombre, RESTAURACION.IDSUBCLIENTE, cclnombre order by clnombre", ConexionPrivavia)
        ' This command runs on ConexionPrivavia, unlike the others, which use ConexionSYDANIA. Its
        ' text embeds Cadena1 twice, and both occurrences use this single @ano binding.
        ComandoSQL3.Parameters.AddWithValue("@ano", ComboBox5ano.Text)
        ' The third query lists unreconciled PISOS entries (CONCILIADO 'N') counted per client and
        ' subclient. Because AND binds tighter than OR, its WHERE has two branches. The first
        ' needs this centre and company, Cadena1, IDLABOR from '600' up to but not including
        ' '800', and a null ESTADO or one other than 'C' and 'F'. The second needs EMPRESA '1' and
        ' ZONA starting with the selected company code, plus its own Cadena1 copy and ESTADO test,
        ' and it does not filter by centre.
        Dim Adaptador3 = New SqlDataAdapter(ComandoSQL3)
        Dim Tabla3 = New DataTable
        ' This timeout is 1000 seconds, a tenth of what the other three commands allow.
        ComandoSQL3.CommandTimeout = 1000
        Try
            Adaptador3.Fill(Tabla3)
            ' Clearing the columns before rebinding drops the previous result's columns. No column
            ' is inserted in this grid, so the indexes below map straight onto the five SELECT
            ' columns.
            DataGridView2sinc.Columns.Clear()
            DataGridView2sinc.DataSource = Tabla3
            DataGridView2sinc.Columns(0).HeaderText = "IDCLI"
            DataGridView2sinc.Columns(0).Width = 40
            DataGridView2sinc.Columns(1).HeaderText = "Cliente"
            DataGridView2sinc.Columns(1).Width = 230
            DataGridView2sinc.Columns(2).HeaderText = "IDSUB"
            DataGridView2sinc.Columns(2).Width = 40
            DataGridView2sinc.Columns(3).HeaderText = "Subcliente"
            DataGridView2sinc.Columns(3).Width = 170
            ' PSC shows presenciasSG, which here is COUNT(pisos.IDPETICION) for the group.
            DataGridView2sinc.Columns(4).HeaderText = "PSC"
            DataGridView2sinc.Columns(4).Width = 60

            For i = 0 To 4
                DataGridView2sinc.Columns(i).HeaderCell.Style.BackColor = System.Drawing.Color.Orange
            Next

        Catch ex As Exception
            ' A failure here leaves the fourth grid untouched and skips the final reset, so only
            ' Cadena1 and CadenaSP are cleared on this path.
            MsgBox("No se ha podido obtener los clientes disponibles", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            CadenaSP = ""
            Exit Sub
        End Try



        '     PONGO LA CONSULTA 4 DONDE CLIENTES SIN ASIGNAR
        Dim ComandoSQL4 = New SqlCommand("SELECT r.idcliente,clnombre, r.IDSUBCLIENTE, cclnombre,COUNT (*) as cant FROM   PRIVAVIA.DBO.RESTAURACION AS R
          inner join no3" & AsignacionVariables.ModoSG & ".dbo.clientes on IDCLIENTE = clcodigo and clcentro = centro and clempresa = EMPRESA     
        inner join no3" & AsignacionVariables.ModoSG & ".dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA   and cclcentrocliente = IDSUBCLIENTE 

        WHERE  R.EMPRESA= '" & valorEmpresptti & "' AND R.TIPOCONTRATO = 'DIARIO DE CONTRATO'
         and (r.ESTADO is null or  (r.ESTADO <> 'C' and r.ESTADO <> 'F'))
        and R.CENTRO = '" & valorCentrptt & "' " & Cadena1 & "

        AND r.id not in  (SELECT idpeticion  FROM PRIVAVIA.DBO.PISOS WHERE PISOS.IDPETICION = R.ID)
        group by r.idcliente,clnombre, r.IDSUBCLIENTE, cclnombre
        order by clnombre", ConexionSYDANIA)
        ' The fourth query counts RESTAURACION rows per client and subclient where TIPOCONTRATO is
        ' 'DIARIO DE CONTRATO', ESTADO is null or other than 'C' and 'F', the company and centre
        ' match, and Cadena1 holds. The correlated NOT IN drops any row whose id has a PISOS row
        ' with that IDPETICION. A row with no PISOS entry at all is therefore counted, but a row
        ' with PISOS entries is never counted.
        ComandoSQL4.Parameters.AddWithValue("@ano", ComboBox5ano.Text)
        Dim Adaptador4 = New SqlDataAdapter(ComandoSQL4)
        Dim Tabla4 = New DataTable
        ' The same 10000-second timeout as the first two commands.
        ComandoSQL4.CommandTimeout = 10000
        Try
            Adaptador4.Fill(Tabla4)
            DataGridView3sina.Columns.Clear()
            DataGridView3sina.DataSource = Tabla4
            DataGridView3sina.Columns(0).HeaderText = "IDCLI"
            DataGridView3sina.Columns(0).Width = 40
            DataGridView3sina.Columns(1).HeaderText = "Cliente"
            DataGridView3sina.Columns(1).Width = 230
            DataGridView3sina.Columns(2).HeaderText = "IDSUB"
            DataGridView3sina.Columns(2).Width = 40
            DataGridView3sina.Columns(3).HeaderText = "Subcliente"
            DataGridView3sina.Columns(3).Width = 170
            ' PSA shows cant, the COUNT(*) of such RESTAURACION rows for the pair. The loop below
            ' colours all five headers because this grid has no inserted column.
            DataGridView3sina.Columns(4).HeaderText = "PSA"
            DataGridView3sina.Columns(4).Width = 60

            For i = 0 To 4
                DataGridView3sina.Columns(i).HeaderCell.Style.BackColor = System.Drawing.Color.Orange
            Next

        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes disponibles", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            CadenaSP = ""
            Exit Sub
        End Try
        ' Only the three filter fragments are reset here. MES, valorEmpresptti and valorCentrptt
        ' keep this run's values until the next click overwrites them in the Select Case blocks
        ' above.
        Cadena1 = ""
        CadenaSP = ""
        CadenaSIN = ""
        Me.Cursor = Cursors.Default
    End Sub
End Class
