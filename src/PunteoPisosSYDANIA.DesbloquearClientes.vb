' Unblocks one client that was closed for a month, then reloads the form's two client lists. The
' handler requires exactly one checked row in the blocked-clients grid and reads that row's ccid,
' IDCLIENTE and IDSUBCLIENTE. It then resets that client's restauracion rows from controlparte '3'
' to '2' and deletes its CLIENTESCERRADOS record by ccid. Finally it re-runs two queries: open
' clients fill DataGridView1sinbl and closed clients fill DataGridView4Bloq. The queries take
' their scope from form state (valorEmpresptti, valorCentrptt, MES, ComboBox5ano.Text, ModoSG and
' the extra filter text in Cadena1 and CadenaSP), and each step runs only if the one before it
' succeeded.
Imports System.Security.Cryptography
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports System.Net.Http
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml

Partial Public Class PunteoPisosSYDANIA
    Inherits System.Windows.Forms.Form

    'Desbloquea los clientes
    Private Sub PictureBox4PREP_Click(sender As Object, e As EventArgs) Handles PictureBox4PREP.Click
        ' Ending the grid's edit commits any pending checkbox change, so the Selfb values read below
        ' include the last click.
        DataGridView4Bloq.EndEdit()
        ' Focus moves to another control so that the grid is not left with a cell in edit mode
        ' while its rows are read.
        PictureBox1bs.Select()
        ' Every exit below, including the early ones, sets the cursor back to Default before
        ' leaving.
        Me.Cursor = Cursors.WaitCursor

        ' contador counts the checked rows. A checkbox cell that was never touched holds Nothing,
        ' which converts to False and is not counted.
        Dim contador As Integer = 0
        For Each fila As DataGridViewRow In DataGridView4Bloq.Rows
            Dim casilla As Boolean = fila.Cells("Selfb").Value
            If casilla Then
                contador = contador + 1
            End If
        Next
        ' These are untyped Object variables filled from the single checked row. They are
        ' converted to strings only when bound as SQL parameters.
        Dim IDC
        Dim IDS
        Dim ccid

        ' Exactly one checked row is required. With zero or with two or more (for example three),
        ' a message is shown and nothing in the database is changed.
        If contador = 0 Then
            MsgBox("Selecciona algun cliente")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If contador > 1 Then
            MsgBox("Solo de uno en uno")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Exactly one row is checked at this point, so this loop assigns the three values once.
        ' ccid comes from the hidden column that the blocked-clients query adds.
        For Each FILA As DataGridViewRow In DataGridView4Bloq.Rows
            Dim casilla As Boolean = FILA.Cells("Selfb").Value
            If casilla Then
                ccid = FILA.Cells("ccid").Value
                IDC = FILA.Cells("IDCLIENTE").Value
                IDS = FILA.Cells("IDSUBCLIENTE").Value
            End If
        Next

        ' Only rows still at controlparte '3' move to '2', so a second run for the same client
        ' updates nothing. Whatever filter text Cadena1 holds is spliced into the WHERE clause and
        ' narrows the update as well.
        Dim act = "update restauracion
                                    set controlparte ='2'
                                    FROM restauracion 
                                    where idcliente = @idcliente " & Cadena1 & " and empresa = @empresa and  idsubcliente = @idsubcliente and
                                    CENTRO = @centro AND CONTROLPARTE = '3'"
        ' The update uses ConexionPrivavia with the unqualified table name. The delete and both
        ' SELECTs below use ConexionSYDANIA with PRIVAVIA.DBO-qualified names.
        Dim act1 As SqlCommand = New SqlCommand(act, ConexionPrivavia)
        act1.Parameters.AddWithValue("@idcliente", Convert.ToString(IDC))
        act1.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresptti))
        act1.Parameters.AddWithValue("@idsubcliente", Convert.ToString(IDS))
        act1.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrptt))
        ' The UPDATE is executed through a data adapter's Fill. It returns no result set, so dta
        ' receives no rows.
        Dim act2 As SqlDataAdapter = New SqlDataAdapter(act1)
        Dim dta As DataTable = New DataTable
        Try
            ' A failure here stops before the closure record is deleted.
            act2.Fill(dta)
            Dim num31 As Integer = dta.Rows.Count
        Catch ex As Exception
            MsgBox("algo ha fallado actualizando presencias en beltelio" & vbNewLine & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' The closure record is removed once the reports are back at '2'; if that fails, the method
        ' stops and the lists are not refreshed.
        Dim cadenaorigen = "delete from PRIVAVIA.DBO.CLIENTESCERRADOS where ccid = @ccid"
        ' The delete is keyed on ccid alone and is executed through Fill in the same way as the
        ' update.
        Dim comandoOrigen As SqlCommand = New SqlCommand(cadenaorigen, ConexionSYDANIA)
        comandoOrigen.Parameters.AddWithValue("@ccid", Convert.ToString(ccid))
        Dim dataAdapterOrigen As SqlDataAdapter = New SqlDataAdapter(comandoOrigen)
        Dim dataTableOrigen As DataTable = New DataTable
        Try
            dataAdapterOrigen.Fill(dataTableOrigen)
        Catch ex As Exception
            MsgBox("ERROR AL DESBLOQUEAR EL CLIENTE" & vbNewLine & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Open clients for the month: NOT EXISTS drops any client with a CLIENTESCERRADOS row for
        ' @mes and @ano. PreSYDANIA counts attendances outside concepts 12 and 1931, Pre31 counts
        ' concept 1931 and PreFES concept 12. DISTINCT servpresencias.* stops one attendance from
        ' counting twice when it joins several restauracion rows. CONTRASERV is grouped, so a
        ' client with two contract services shows as two rows.
        Dim cadenaDt = " SELECT    distinct     can.IDCLIENTE, can.clnombre, can.IDSUBCLIENTE, 
        can.cclnombre, can.presenciasSG,(select count(*) as Pre         
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and PRIVAVIA.DBO.restauracion.CONTRATO = sprcontrato
						 and PRIVAVIA.DBO.restauracion.LINEA = sprlinea and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO        
      
WHERE        (servpresencias.sprempresa = can.empresa) AND (servpresencias.sprcentroservcontra = can.CENTRO) AND    
sprempresa = @empresa AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = @centro) AND (sprcentroservcontra = can.centro)          and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente      
 and (sprconcepto <> '12' and sprconcepto <> '1931') " & CadenaSP & ") as PresenciasSYDANIA ) as PreSYDANIA ,(SELECT   count(*) as pretti
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO
						 where  PRIVAVIA.DBO.restauracion.empresa=@empresa AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = @centro)
                         and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
						and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente
						 and (sprconcepto = '1931' )" & CadenaSP & ") as dt ) as Pre31 , (SELECT   count(*) as pretti
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO
						 where  PRIVAVIA.DBO.restauracion.empresa=@empresa AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = @centro) and 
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
        WHERE   ((PRIVAVIA.DBO.PISOS.IDLABOR >= '600' AND PRIVAVIA.DBO.PISOS.IDLABOR < '800') OR ((PRIVAVIA.DBO.PISOS.IDLABOR = '804' or PRIVAVIA.DBO.PISOS.IDLABOR = '800' or PRIVAVIA.DBO.PISOS.IDLABOR = '814') AND PRIVAVIA.DBO.PISOS.HABITACIONES >= '1')) 
                         and PRIVAVIA.DBO.PISOS.conciliado = 'S' and [utffinal] is null --and  IDCATEGORIA = utcategoria
        and PRIVAVIA.DBO.RESTAURACION.EMPRESA = @empresa AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = @centro)" & Cadena1 & "
         and not EXISTS (select * from PRIVAVIA.DBO.CLIENTESCERRADOS where CCEMPRESA = @empresa and CCCENTRO = @centro 
         and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = CCIDCLIENTE and
        CCIDSUBCLIENTE = PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE and ccmes = @mes and ccyear = @ano)
        GROUP BY PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, clnombre, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
        cclnombre, PRIVAVIA.DBO.RESTAURACION.empresa,PRIVAVIA.DBO.RESTAURACION.CENTRO,PRIVAVIA.DBO.RESTAURACION.CONTRASERV
        --,[utfinicio] 
        --having  [utfinicio] >= MAX([utfinicio])
        ) as can
        order by can.clnombre "
        ' The two correlated count subqueries run once per client row, and CommandTimeout is
        ' raised to 1000 seconds for them. @ano is passed straight from the year combo's text.
        Dim CMDDt = New SqlCommand(cadenaDt, ConexionSYDANIA)
        CMDDt.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresptti))
        CMDDt.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrptt))
        CMDDt.Parameters.AddWithValue("@mes", Convert.ToString(MES))
        CMDDt.Parameters.AddWithValue("@ano", ComboBox5ano.Text)
        Dim AdaptadorDt = New SqlDataAdapter(CMDDt)
        Dim DtDt = New DataTable
        CMDDt.CommandTimeout = 1000
        Try
            AdaptadorDt.Fill(DtDt)

            DataGridView1sinbl.Columns.Clear()
            DataGridView1sinbl.DataSource = DtDt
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

            ' This colors headers 0 through 8, which is the checkbox column plus all eight query
            ' columns of this grid.
            Dim cvc As Integer = 0
            Do
                DataGridView1sinbl.Columns(cvc).HeaderCell.Style.BackColor = Color.Orange
                cvc = cvc + 1
            Loop Until cvc = 9
        Catch ex As Exception
            ' By this point the update and delete have already run, so only the list refresh
            ' failed. Cadena1 and CadenaSP are emptied, so queries built later carry no extra
            ' filter.
            MsgBox("No se ha podido obtener los clientes disponibles", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            CadenaSP = ""
            Exit Sub
        End Try

        ' dtLimpia takes the blocked grid's current table, and clearing its rows empties the grid
        ' before the reload. If the grid was never bound, DataSource is Nothing and the clear is
        ' skipped.
        dtLimpia = DataGridView4Bloq.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If


        ' This is the same query as above with the closure test inverted: it inner-joins
        ' CLIENTESCERRADOS for @mes and @ano and uses EXISTS, so only closed clients appear. ccid
        ' is added to the select and the grouping so each row carries the key that the delete
        ' above uses. A client with more than one matching closure row for the month shows once
        ' per ccid.
        Dim cadenaDt1 = " SELECT    distinct     can.IDCLIENTE, can.clnombre, can.IDSUBCLIENTE, 
        can.cclnombre, can.presenciasSG,(select count(*) as Pre         
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and PRIVAVIA.DBO.restauracion.CONTRATO = sprcontrato
						 and PRIVAVIA.DBO.restauracion.LINEA = sprlinea and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO        
      
WHERE        (servpresencias.sprempresa = can.empresa) AND (servpresencias.sprcentroservcontra = can.CENTRO) AND    
sprempresa = @empresa AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = @centro) AND (sprcentroservcontra = can.centro)          and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente      
 and (sprconcepto <> '12' and sprconcepto <> '1931') " & CadenaSP & ") as PresenciasSYDANIA ) as PreSYDANIA ,(SELECT   count(*) as pretti
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO
						 where  PRIVAVIA.DBO.restauracion.empresa=@empresa AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = @centro)
                         and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
						and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente
						 and (sprconcepto = '1931' )" & CadenaSP & ") as dt ) as Pre31 , (SELECT   count(*) as pretti
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO
						 where  PRIVAVIA.DBO.restauracion.empresa=@empresa AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = @centro) and 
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
                         inner join PRIVAVIA.DBO.CLIENTESCERRADOS on CCEMPRESA = @empresa and CCCENTRO = @centro and IDCLIENTE = CCIDCLIENTE and
        CCIDSUBCLIENTE = IDSUBCLIENTE and ccmes = @mes and ccyear = @ano        
        WHERE   ((PRIVAVIA.DBO.PISOS.IDLABOR >= '600' AND PRIVAVIA.DBO.PISOS.IDLABOR < '800') OR ((PRIVAVIA.DBO.PISOS.IDLABOR = '804' or PRIVAVIA.DBO.PISOS.IDLABOR = '800' or PRIVAVIA.DBO.PISOS.IDLABOR = '814') AND PRIVAVIA.DBO.PISOS.HABITACIONES >= '1')) 
                         and PRIVAVIA.DBO.PISOS.conciliado = 'S' and [utffinal] is null 
        and PRIVAVIA.DBO.RESTAURACION.EMPRESA = @empresa AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = @centro)" & Cadena1 & "
         and EXISTS (select * from PRIVAVIA.DBO.CLIENTESCERRADOS where CCEMPRESA = @empresa and CCCENTRO = @centro 
         and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = CCIDCLIENTE and
        CCIDSUBCLIENTE = PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE and ccmes = @mes and ccyear = @ano)
        GROUP BY PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, clnombre, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
        cclnombre, PRIVAVIA.DBO.RESTAURACION.empresa,PRIVAVIA.DBO.RESTAURACION.CENTRO,PRIVAVIA.DBO.RESTAURACION.CONTRASERV,ccid) as can
        order by can.clnombre "
        ' The parameters are bound from the same form state as the open-clients query, so both
        ' lists cover the same empresa, centro, month and year.
        Dim CMDDt1 = New SqlCommand(cadenaDt1, ConexionSYDANIA)
        CMDDt1.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresptti))
        CMDDt1.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrptt))
        CMDDt1.Parameters.AddWithValue("@mes", Convert.ToString(MES))
        CMDDt1.Parameters.AddWithValue("@ano", ComboBox5ano.Text)
        Dim AdaptadorDt1 = New SqlDataAdapter(CMDDt1)
        Dim DtDt1 = New DataTable
        CMDDt1.CommandTimeout = 1000
        Try
            AdaptadorDt1.Fill(DtDt1)

            ' The layout is the same as the open-clients grid, plus column 9 (ccid), which is
            ' hidden but still readable by name through Cells("ccid") when a row is unblocked.
            DataGridView4Bloq.Columns.Clear()
            DataGridView4Bloq.DataSource = DtDt1
            DataGridView4Bloq.Columns.Insert(0, celdafb)
            DataGridView4Bloq.Columns(1).HeaderText = "IDC"
            DataGridView4Bloq.Columns(1).Width = 40
            DataGridView4Bloq.Columns(2).HeaderText = "Cliente"
            DataGridView4Bloq.Columns(2).Width = 230
            DataGridView4Bloq.Columns(3).HeaderText = "IDS"
            DataGridView4Bloq.Columns(3).Width = 35
            DataGridView4Bloq.Columns(4).HeaderText = "Subcliente"
            DataGridView4Bloq.Columns(4).Width = 170
            DataGridView4Bloq.Columns(5).HeaderText = "PSG"
            DataGridView4Bloq.Columns(5).Width = 60
            DataGridView4Bloq.Columns(6).HeaderText = "PTTI"
            DataGridView4Bloq.Columns(6).Width = 60
            DataGridView4Bloq.Columns(7).HeaderText = "P31"
            DataGridView4Bloq.Columns(7).Width = 50
            DataGridView4Bloq.Columns(8).HeaderText = "PFES"
            DataGridView4Bloq.Columns(8).Width = 50
            DataGridView4Bloq.Columns(9).Visible = False


            ' The loop stops before index 9, so the hidden ccid header is not colored.
            Dim cvc As Integer = 0
            Do
                DataGridView4Bloq.Columns(cvc).HeaderCell.Style.BackColor = Color.Orange
                cvc = cvc + 1
            Loop Until cvc = 9
        Catch ex As Exception
            ' Unlike the open-clients failure, this message appends the exception text. As there,
            ' the filter strings are emptied.
            MsgBox("No se ha podido obtener los clientes bloqueados" & vbNewLine & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            CadenaSP = ""
            Exit Sub
        End Try

        ' On success Cadena1 and CadenaSP keep their values, unlike on the failure paths.
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Clicking PictureBox1 runs no code.
    ''' </summary>
    Private Sub PictureBox1_Click_1(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub
End Class
