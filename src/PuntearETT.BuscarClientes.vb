' Fills four grids on the PuntearETT form with sub-client summaries for one centre, month and year
' when PictureBox1PETT is clicked. The handler first turns the centre and month combo box texts
' into codes stored in form-level fields (valorCentrpttE, MES). It then builds the date filter
' strings Cadena1ETT and CadenaSPETT, which are spliced into the SQL text, while centre, month and
' year also travel as parameters. The first two queries run on ConexionSYDANIA and split
' qualifying sub-clients by whether a CLIENTESCERRADOS row exists for the period. The third lists
' sub-clients with unverified attendance and the fourth lists invoiced clients, both on
' ConexionPrivavia. The steps run in sequence, so a failed query ends the handler and leaves the
' later grids as they were.
Partial Public Class PuntearETT
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on the UI thread from start to end, so the form stays busy until the last grid is
    ''' filled. Each catch block and the final line set Cursors.Default again, undoing the wait
    ''' cursor set first.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1PETT.Click
        Me.Cursor = Cursors.WaitCursor
        ' Maps the centre name to the code that becomes @centro. For example, "Valencia" gives
        ' "46" and "Guadalajara" gives "19". There is no Case Else, so text not listed here leaves
        ' valorCentrpttE at the value an earlier click set, and every query then runs for that
        ' earlier centre.
        Select Case ComboBox2PETT.Text
            Case "Madrid"
                valorCentrpttE = "1"
            Case "Guadalajara"
                valorCentrpttE = "19"
            Case "Malaga"
                valorCentrpttE = "2"
            Case "Sevilla"
                valorCentrpttE = "3"
            Case "Barcelona"
                valorCentrpttE = "8"
            Case "Valencia"
                valorCentrpttE = "46"
            Case "Bilbao"
                valorCentrpttE = "48"
        End Select
        ' The filter strings are rebuilt from empty on every click, so conditions from a previous
        ' click never pile up on the new ones.
        Cadena1ETT = ""
        CadenaSPETT = ""
        CadenaSINETT = ""
        CadenaCliPTTIE = ""
        ' With the strings just cleared, the first branch runs and Cadena1ETT starts with the year
        ' condition; the Else branch would append instead. Replace doubles each single quote, so a
        ' text such as O'X becomes O''X and stays inside the quoted literal.
        If Cadena1ETT = "" Then
            ' YEAR() returns a number and the year text is compared as a quoted literal, which SQL
            ' Server converts to a number. A non-numeric year text therefore makes the first query
            ' fail, and its catch block reports the error.
            Cadena1ETT = " AND YEAR(fechainicio) = '" & ComboBox5PETT.Text.Replace("'", "''") & "' "
        Else
            Cadena1ETT = Cadena1ETT & " AND YEAR(fechainicio) = '" & ComboBox5PETT.Text.Replace("'", "''") & "'"
        End If
        ' CadenaSPETT carries the same year limit but on prfecha. It is the string spliced into
        ' every presence-count subquery, while Cadena1ETT limits the restauracion rows on
        ' fechainicio.
        If CadenaSPETT = "" Then
            CadenaSPETT = " AND YEAR([prfecha]) = '" & ComboBox5PETT.Text.Replace("'", "''") & "' "
        Else
            CadenaSPETT = CadenaSPETT & " AND YEAR([prfecha]) = '" & ComboBox5PETT.Text.Replace("'", "''") & "'"
        End If
        ' CadenaSINETT filters on fechainicio through the r1 alias and gets the year condition
        ' directly, without the empty check used for the other two strings.
        CadenaSINETT = " AND YEAR([r1.fechainicio]) = '" & ComboBox5PETT.Text.Replace("'", "''") & "' "

        ' Month names are matched as upper-case Spanish text. Each case sets MES to the month
        ' number as text and appends the same MONTH condition to all three strings. Text that
        ' matches no case adds no month filter, so the data spans the whole year, while @mes keeps
        ' the month from a previous click.
        Select Case ComboBox7PETT.Text
            ' Worked example: with year text Y and "ENERO", Cadena1ETT becomes " AND
            ' YEAR(fechainicio) = 'Y'  AND MONTH(fechainicio) = '1'". CadenaSPETT becomes the same
            ' on prfecha, and MES becomes "1".
            Case "ENERO"
                If Cadena1ETT = "" Then
                    Cadena1ETT = " AND MONTH(fechainicio) = '1'"
                    ' In ENERO and FEBRERO, MES is set inside both branches; from MARZO on it is
                    ' set before the If. Either way MES holds the month number once the case ends.
                    MES = "1"
                Else
                    Cadena1ETT = Cadena1ETT & " AND MONTH(fechainicio) = '1'"
                    MES = "1"
                End If
                If CadenaSPETT = "" Then
                    CadenaSPETT = " AND MONTH(prfecha) = '1'"
                Else
                    CadenaSPETT = CadenaSPETT & " AND MONTH(prfecha) = '1'"
                End If

                CadenaSINETT = CadenaSINETT & " AND MONTH(r1.fechainicio) = '1'"

            Case "FEBRERO"
                If Cadena1ETT = "" Then
                    Cadena1ETT = " AND MONTH(fechainicio) = '2'"
                    MES = "2"
                Else
                    Cadena1ETT = Cadena1ETT & " AND MONTH(fechainicio) = '2'"
                    MES = "2"
                End If
                If CadenaSPETT = "" Then
                    CadenaSPETT = " AND MONTH(prfecha) = '2'"
                Else
                    CadenaSPETT = CadenaSPETT & " AND MONTH(prfecha) = '2'"
                End If

                CadenaSINETT = CadenaSINETT & " AND MONTH(r1.fechainicio) = '2'"

            Case "MARZO"
                MES = "3"
                If Cadena1ETT = "" Then
                    Cadena1ETT = " AND MONTH(fechainicio) = '3'"
                Else
                    Cadena1ETT = Cadena1ETT & " AND MONTH(fechainicio) = '3'"
                End If
                If CadenaSPETT = "" Then
                    CadenaSPETT = " AND MONTH(prfecha) = '3'"
                Else
                    CadenaSPETT = CadenaSPETT & " AND MONTH(prfecha) = '3'"
                End If

                CadenaSINETT = CadenaSINETT & " AND MONTH(r1.fechainicio) = '3'"

            Case "ABRIL"
                MES = "4"
                If Cadena1ETT = "" Then
                    Cadena1ETT = " AND MONTH(fechainicio) = '4'"
                Else
                    Cadena1ETT = Cadena1ETT & " AND MONTH(fechainicio) = '4'"
                End If
                If CadenaSPETT = "" Then
                    CadenaSPETT = " AND MONTH(prfecha) = '4'"
                Else
                    CadenaSPETT = CadenaSPETT & " AND MONTH(prfecha) = '4'"
                End If

                CadenaSINETT = CadenaSINETT & " AND MONTH(r1.fechainicio) = '4'"

            Case "MAYO"
                MES = "5"
                If Cadena1ETT = "" Then
                    Cadena1ETT = " AND MONTH(fechainicio) = '5'"
                Else
                    Cadena1ETT = Cadena1ETT & " AND MONTH(fechainicio) = '5'"
                End If
                If CadenaSPETT = "" Then
                    CadenaSPETT = " AND MONTH(prfecha) = '5'"
                Else
                    CadenaSPETT = CadenaSPETT & " AND MONTH(prfecha) = '5'"
                End If

                CadenaSINETT = CadenaSINETT & " AND MONTH(r1.fechainicio) = '5'"

            Case "JUNIO"
                MES = "6"
                If Cadena1ETT = "" Then
                    Cadena1ETT = " AND MONTH(fechainicio) = '6'"
                Else
                    Cadena1ETT = Cadena1ETT & " AND MONTH(fechainicio) = '6'"
                End If
                If CadenaSPETT = "" Then
                    CadenaSPETT = " AND MONTH(prfecha) = '6'"
                Else
                    CadenaSPETT = CadenaSPETT & " AND MONTH(prfecha) = '6'"
                End If

                CadenaSINETT = CadenaSINETT & " AND MONTH(r1.fechainicio) = '6'"

            Case "JULIO"
                MES = "7"
                If Cadena1ETT = "" Then
                    Cadena1ETT = " AND MONTH(fechainicio) = '7'"
                Else
                    Cadena1ETT = Cadena1ETT & " AND MONTH(fechainicio) = '7'"
                End If
                If CadenaSPETT = "" Then
                    CadenaSPETT = " AND MONTH(prfecha) = '7'"
                Else
                    CadenaSPETT = CadenaSPETT & " AND MONTH(prfecha) = '7'"
                End If

                CadenaSINETT = CadenaSINETT & " AND MONTH(r1.fechainicio) = '7'"

            Case "AGOSTO"
                MES = "8"
                If Cadena1ETT = "" Then
                    Cadena1ETT = " AND MONTH(fechainicio) = '8'"
                Else
                    Cadena1ETT = Cadena1ETT & " AND MONTH(fechainicio) = '8'"
                End If
                If CadenaSPETT = "" Then
                    CadenaSPETT = " AND MONTH(prfecha) = '8'"
                Else
                    CadenaSPETT = CadenaSPETT & " AND MONTH(prfecha) = '8'"
                End If

                CadenaSINETT = CadenaSINETT & " AND MONTH(r1.fechainicio) = '8'"

            Case "SEPTIEMBRE"
                MES = "9"
                If Cadena1ETT = "" Then
                    Cadena1ETT = " AND MONTH(fechainicio) = '9'"
                Else
                    Cadena1ETT = Cadena1ETT & " AND MONTH(fechainicio) = '9'"
                End If
                If CadenaSPETT = "" Then
                    CadenaSPETT = " AND MONTH(prfecha) = '9'"
                Else
                    CadenaSPETT = CadenaSPETT & " AND MONTH(prfecha) = '9'"
                End If

                CadenaSINETT = CadenaSINETT & " AND MONTH(r1.fechainicio) = '9'"

            Case "OCTUBRE"
                MES = "10"
                If Cadena1ETT = "" Then
                    Cadena1ETT = " AND MONTH(fechainicio) = '10'"
                Else
                    Cadena1ETT = Cadena1ETT & " AND MONTH(fechainicio) = '10'"
                End If
                If CadenaSPETT = "" Then
                    CadenaSPETT = " AND MONTH(prfecha) = '10'"
                Else
                    CadenaSPETT = CadenaSPETT & " AND MONTH(prfecha) = '10'"
                End If

                CadenaSINETT = CadenaSINETT & " AND MONTH(r1.fechainicio) = '10'"

            Case "NOVIEMBRE"
                MES = "11"
                If Cadena1ETT = "" Then
                    Cadena1ETT = " AND MONTH(fechainicio) = '11'"
                Else
                    Cadena1ETT = Cadena1ETT & " AND MONTH(fechainicio) = '11'"
                End If
                If CadenaSPETT = "" Then
                    CadenaSPETT = " AND MONTH(prfecha) = '11'"
                Else
                    CadenaSPETT = CadenaSPETT & " AND MONTH(prfecha) = '11'"
                End If

                CadenaSINETT = CadenaSINETT & " AND MONTH(r1.fechainicio) = '11'"

            ' The two-digit months follow the same quoted form, so MONTH(...) = '12' compares the
            ' month number with text that SQL Server converts to a number.
            Case "DICIEMBRE"
                MES = "12"
                If Cadena1ETT = "" Then
                    Cadena1ETT = " AND MONTH(fechainicio) = '12'"
                Else
                    Cadena1ETT = Cadena1ETT & " AND MONTH(fechainicio) = '12'"
                End If
                If CadenaSPETT = "" Then
                    CadenaSPETT = " AND MONTH(prfecha) = '12'"
                Else
                    CadenaSPETT = CadenaSPETT & " AND MONTH(prfecha) = '12'"
                End If

                CadenaSINETT = CadenaSINETT & " AND MONTH(r1.fechainicio) = '12'"

        End Select
        ' Open sub-clients for empresa 1 and the chosen centre. They need contracts of type
        ' 'DIARIO DE CONTRATO', not in state C or F, with entry and exit both 'S' or parteok 'S',
        ' and no CLIENTESCERRADOS row for @mes and @anio. ContratosSG counts distinct contracts.
        ' Each PreSYDANIA column counts presen rows of one concept code, filtered on prfecha by
        ' CadenaSPETT. PreSYDANIA1 instead counts distinct contracts with concept 1 or 101. The
        ' excluded client codes and the spliced filter strings repeat in every subquery, so a
        ' change must be made in all of them. The strings are appended after other conditions and
        ' must start with " AND ".
        Dim consultaEYSE As New SqlClient.SqlCommand(" SELECT    distinct     can.IDCLIENTE, can.clnombre, can.IDSUBCLIENTE, 
        can.cclnombre, can.ContratosSG,
		
		(select count(distinct prcontrato) as Pre         
FROM          (select distinct presen.prcontrato from  presen left JOIN 
                         PRIVAVIA.DBO.restauracion ON presen.prcontrato = PRIVAVIA.DBO.restauracion.CONTRATO
						 AND prcentro = PRIVAVIA.DBO.restauracion.CENTRO AND presen.prempresa = PRIVAVIA.DBO.restauracion.empresa      
						 and IDTRABAJADOR = prtrabajador
      
WHERE        (presen.prempresa = CAN.empresa) AND (prcentro = can.CENTRO) AND    
prempresa = '1' AND PRCENTRO = @centro   and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente  
AND (IDCLIENTE <> '199' AND IDCLIENTE <> '402' AND IDCLIENTE <> '520' AND IDCLIENTE <> '1000'  AND IDCLIENTE <> '269') AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (ESTADO IS NULL OR  ESTADO <> 'C' and ESTADO <> 'F')
AND (prconcepto ='1' OR prconcepto ='101')
   " & CadenaSPETT & ") as PresenciasSYDANIA ) as PreSYDANIA1,
  (select count(*) as Pre         
FROM          (select distinct presen.* from  presen left JOIN 
                         PRIVAVIA.DBO.restauracion ON presen.prcontrato = PRIVAVIA.DBO.restauracion.CONTRATO
						 AND prcentro = PRIVAVIA.DBO.restauracion.CENTRO AND presen.prempresa = PRIVAVIA.DBO.restauracion.empresa        
      
WHERE        (presen.prempresa = CAN.empresa) AND (prcentro = can.CENTRO) AND    
prempresa = '1' AND PRCENTRO = @centro  and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente  
AND (IDCLIENTE <> '199' AND IDCLIENTE <> '402' AND IDCLIENTE <> '520' AND IDCLIENTE <> '1000'  AND IDCLIENTE <> '269') AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (ESTADO IS NULL OR  ESTADO <> 'C' and ESTADO <> 'F')
AND prconcepto ='3'
   " & CadenaSPETT & ") as PresenciasSYDANIA ) as PreSYDANIA3,
  (select count(*) as Pre         
FROM          (select distinct presen.* from  presen left JOIN 
                         PRIVAVIA.DBO.restauracion ON presen.prcontrato = PRIVAVIA.DBO.restauracion.CONTRATO
						 AND prcentro = PRIVAVIA.DBO.restauracion.CENTRO AND presen.prempresa = PRIVAVIA.DBO.restauracion.empresa        
      
WHERE        (presen.prempresa = CAN.empresa) AND (prcentro = can.CENTRO) AND    
prempresa = '1' AND PRCENTRO = @centro   and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente  
AND (IDCLIENTE <> '199' AND IDCLIENTE <> '402' AND IDCLIENTE <> '520' AND IDCLIENTE <> '1000'   AND IDCLIENTE <> '269') AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (ESTADO IS NULL OR  ESTADO <> 'C' and ESTADO <> 'F')
AND prconcepto ='14'
   " & CadenaSPETT & ") as PresenciasSYDANIA ) as PreSYDANIA14,
  (select count(*) as Pre         
FROM          (select distinct presen.* from  presen left JOIN 
                         PRIVAVIA.DBO.restauracion ON presen.prcontrato = PRIVAVIA.DBO.restauracion.CONTRATO
						 AND prcentro = PRIVAVIA.DBO.restauracion.CENTRO AND presen.prempresa = PRIVAVIA.DBO.restauracion.empresa        
      
WHERE        (presen.prempresa = CAN.empresa) AND (prcentro = can.CENTRO) AND    
prempresa = '1' AND PRCENTRO = @centro   and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente  
AND (IDCLIENTE <> '199' AND IDCLIENTE <> '402' AND IDCLIENTE <> '520' AND IDCLIENTE <> '1000'  AND IDCLIENTE <> '269') AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (ESTADO IS NULL OR  ESTADO <> 'C' and ESTADO <> 'F')
AND prconcepto ='25'
   " & CadenaSPETT & ") as PresenciasSYDANIA ) as PreSYDANIA25,
  (select count(*) as Pre         
FROM          (select distinct presen.* from  presen left JOIN 
                         PRIVAVIA.DBO.restauracion ON presen.prcontrato = PRIVAVIA.DBO.restauracion.CONTRATO
						 AND prcentro = PRIVAVIA.DBO.restauracion.CENTRO AND presen.prempresa = PRIVAVIA.DBO.restauracion.empresa        
      
WHERE        (presen.prempresa = CAN.empresa) AND (prcentro = can.CENTRO) AND    
prempresa = '1' AND PRCENTRO = @centro   and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente  
AND (IDCLIENTE <> '199' AND IDCLIENTE <> '402' AND IDCLIENTE <> '520'  AND IDCLIENTE <> '1000'  AND IDCLIENTE <> '269') AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (ESTADO IS NULL OR  ESTADO <> 'C' and ESTADO <> 'F')
AND prconcepto ='26'
  " & CadenaSPETT & ") as PresenciasSYDANIA ) as PreSYDANIA26,can.centro,

  (select count(*) as Pre         
FROM          (select distinct presen.* from  presen left JOIN 
                         PRIVAVIA.DBO.restauracion ON presen.prcontrato = PRIVAVIA.DBO.restauracion.CONTRATO
						 AND prcentro = PRIVAVIA.DBO.restauracion.CENTRO AND presen.prempresa = PRIVAVIA.DBO.restauracion.empresa        
      
WHERE        (presen.prempresa = CAN.empresa) AND (prcentro = can.CENTRO) AND    
prempresa = '1' AND PRCENTRO = @centro   and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente  
AND (IDCLIENTE <> '199' AND IDCLIENTE <> '402' AND IDCLIENTE <> '520'  AND IDCLIENTE <> '1000'  AND IDCLIENTE <> '269') AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (ESTADO IS NULL OR  ESTADO <> 'C' and ESTADO <> 'F')
AND prconcepto ='44'
  " & CadenaSPETT & ") as PresenciasSYDANIA ) as PreSYDANIA44


        FROM  (
		
		select 
        PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, clnombre, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
        cclnombre, COUNT(distinct PRIVAVIA.DBO.RESTAURACION.CONTRATO) AS ContratosSG , PRIVAVIA.DBO.RESTAURACION.empresa,PRIVAVIA.DBO.RESTAURACION.CENTRO
        FROM  PRIVAVIA.DBO.RESTAURACION inner join no3001.dbo.clientes on IDCLIENTE = clcodigo and clcentro = centro and clempresa = EMPRESA     
        inner join no3001.dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA   and cclcentrocliente = IDSUBCLIENTE
                         
        WHERE    PRIVAVIA.DBO.RESTAURACION.EMPRESA = '1' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = @centro)   " & Cadena1ETT & "
		AND (IDCLIENTE <> '199' AND IDCLIENTE <> '402' AND IDCLIENTE <> '520'  AND IDCLIENTE <> '1000'  AND IDCLIENTE <> '269') AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (ESTADO IS NULL OR  ESTADO <> 'C' and ESTADO <> 'F')
        and ((OKENTRADA = 'S' and oksalida = 'S') or ((parteok = 'S' )))
        and not EXISTS (select * from PRIVAVIA.DBO.CLIENTESCERRADOS where CCEMPRESA = '1' and CCCENTRO = @centro and IDCLIENTE = CCIDCLIENTE and
        CCIDSUBCLIENTE = IDSUBCLIENTE and ccmes = @mes and ccyear = @anio)
        GROUP BY PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, clnombre, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
        cclnombre, PRIVAVIA.DBO.RESTAURACION.empresa,PRIVAVIA.DBO.RESTAURACION.CENTRO
		
		) as can
        order by clnombre", ConexionSYDANIA)
        ' "" & valorCentrpttE turns a Nothing field into an empty string, so a String value is
        ' always bound. The one @centro value is read by the outer WHERE, every presence subquery
        ' and the NOT EXISTS check.
        consultaEYSE.Parameters.AddWithValue("@centro", "" & valorCentrpttE)
        ' @mes and @anio are read only by the CLIENTESCERRADOS check. The month and year limits on
        ' restauracion and presen come from the spliced strings, which are built from the same two
        ' combo boxes, so both describe one period.
        consultaEYSE.Parameters.AddWithValue("@mes", "" & MES)
        ' The year goes in as the raw combo box text; as a parameter it needs none of the quote
        ' doubling used for the spliced literal.
        consultaEYSE.Parameters.AddWithValue("@anio", ComboBox5PETT.Text)
        ' SqlDataAdapter.Fill opens ConexionSYDANIA if it is closed and closes it again
        ' afterwards, so no explicit Open is needed here.
        Dim dataAdaptereyse As New SqlClient.SqlDataAdapter(consultaEYSE)
        Dim datatableeyse As New DataTable
        ' CommandTimeout is in seconds. The correlated subqueries repeat the same join once per
        ' output row and per concept, so a long run is expected.
        consultaEYSE.CommandTimeout = 1000
        Try
            ' Any SQL or connection error is raised here, before the grid is touched, so the catch
            ' block leaves DataGridPETT1 showing its earlier rows.
            dataAdaptereyse.Fill(datatableeyse)
            DataGridPETT1.Columns.Clear()
            ' The fixed indices below rely on the grid generating one column per DataTable column,
            ' in SELECT order.
            DataGridPETT1.DataSource = datatableeyse
            ' Inserting celda at index 0 moves every query column one place to the right, so each
            ' header index below is the SELECT position plus one. can.centro sits between PreSYDANIA26
            ' and PreSYDANIA44 in the SELECT, so column 11 is centro (hidden) and column 12 is
            ' PreSYDANIA44. Reordering or adding a SELECT column means renumbering these lines.
            DataGridPETT1.Columns.Insert(0, celda)
            DataGridPETT1.Columns(1).HeaderText = "IDC"
            DataGridPETT1.Columns(1).Width = 40
            DataGridPETT1.Columns(2).HeaderText = "Cliente"
            DataGridPETT1.Columns(2).Width = 230
            DataGridPETT1.Columns(3).HeaderText = "IDS"
            DataGridPETT1.Columns(3).Width = 35
            DataGridPETT1.Columns(4).HeaderText = "Subcliente"
            DataGridPETT1.Columns(4).Width = 170
            DataGridPETT1.Columns(5).HeaderText = "PSG"
            DataGridPETT1.Columns(5).Width = 40

            DataGridPETT1.Columns(6).HeaderText = "PTTI1"
            DataGridPETT1.Columns(6).Width = 50
            DataGridPETT1.Columns(7).HeaderText = "PTTI3"
            DataGridPETT1.Columns(7).Width = 50
            DataGridPETT1.Columns(8).HeaderText = "PTTI14"
            DataGridPETT1.Columns(8).Width = 50
            DataGridPETT1.Columns(9).HeaderText = "PTTI25"
            DataGridPETT1.Columns(9).Width = 50
            DataGridPETT1.Columns(10).HeaderText = "PTTI26"
            DataGridPETT1.Columns(10).Width = 50
            ' Index 11 is can.centro. It stays bound, so each row keeps its centre value, but it
            ' is not shown.
            DataGridPETT1.Columns(11).Visible = False
            DataGridPETT1.Columns(12).HeaderText = "PTTI44"
            DataGridPETT1.Columns(12).Width = 50

            ' The bound 12 is the last index: the inserted column plus twelve query columns.
            ' Changing the SELECT changes this bound as well as the header indices.
            For li As Integer = 0 To 12 Step 1
                DataGridPETT1.Columns(li).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            ' The message adds the provider's error text. Clearing the two filter strings and
            ' exiting means the second, third and fourth grids are not refreshed on this click.
            MsgBox("No se ha podido obtener los clientes disponibles" & vbCrLf & ex.Message)
            Me.Cursor = Cursors.Default
            Cadena1ETT = ""
            CadenaSPETT = ""
            Exit Sub
        End Try
        ' Returns the same presence counts as the first query, but only for sub-clients that do
        ' have a CLIENTESCERRADOS row for @mes and @anio. The inner join supplies ccid and EXISTS
        ' repeats the same condition. Since ccid is grouped on, a sub-client with several matching
        ' rows appears once per ccid. Because the other filters match the first query, each
        ' qualifying sub-client lands in exactly one of the two grids.
        Dim consultaEYSEF As New SqlClient.SqlCommand(" SELECT    distinct     can.IDCLIENTE, can.clnombre, can.IDSUBCLIENTE, 
        can.cclnombre, can.ContratosSG,
		
		(select count(distinct prcontrato) as Pre         
FROM          (select distinct presen.prcontrato from  presen left JOIN 
                         PRIVAVIA.DBO.restauracion ON presen.prcontrato = PRIVAVIA.DBO.restauracion.CONTRATO
						 AND prcentro = PRIVAVIA.DBO.restauracion.CENTRO AND presen.prempresa = PRIVAVIA.DBO.restauracion.empresa      
						 and IDTRABAJADOR = prtrabajador
      
WHERE        (presen.prempresa = CAN.empresa) AND (prcentro = can.CENTRO) AND    
prempresa = '1' AND PRCENTRO = @centro   and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente  
AND (IDCLIENTE <> '199' AND IDCLIENTE <> '402' AND IDCLIENTE <> '520' AND IDCLIENTE <> '1000'  AND IDCLIENTE <> '269') AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (ESTADO IS NULL OR  ESTADO <> 'C' and ESTADO <> 'F')
AND (prconcepto ='1' OR prconcepto ='101')
   " & CadenaSPETT & ") as PresenciasSYDANIA ) as PreSYDANIA1,
  (select count(*) as Pre         
FROM          (select distinct presen.* from  presen left JOIN 
                         PRIVAVIA.DBO.restauracion ON presen.prcontrato = PRIVAVIA.DBO.restauracion.CONTRATO
						 AND prcentro = PRIVAVIA.DBO.restauracion.CENTRO AND presen.prempresa = PRIVAVIA.DBO.restauracion.empresa        
      
WHERE        (presen.prempresa = CAN.empresa) AND (prcentro = can.CENTRO) AND    
prempresa = '1' AND PRCENTRO = @centro  and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente  
AND (IDCLIENTE <> '199' AND IDCLIENTE <> '402' AND IDCLIENTE <> '520' AND IDCLIENTE <> '1000'  AND IDCLIENTE <> '269') AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (ESTADO IS NULL OR  ESTADO <> 'C' and ESTADO <> 'F')
AND prconcepto ='3'
   " & CadenaSPETT & ") as PresenciasSYDANIA ) as PreSYDANIA3,
  (select count(*) as Pre         
FROM          (select distinct presen.* from  presen left JOIN 
                         PRIVAVIA.DBO.restauracion ON presen.prcontrato = PRIVAVIA.DBO.restauracion.CONTRATO
						 AND prcentro = PRIVAVIA.DBO.restauracion.CENTRO AND presen.prempresa = PRIVAVIA.DBO.restauracion.empresa        
      
WHERE        (presen.prempresa = CAN.empresa) AND (prcentro = can.CENTRO) AND    
prempresa = '1' AND PRCENTRO = @centro   and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente  
AND (IDCLIENTE <> '199' AND IDCLIENTE <> '402' AND IDCLIENTE <> '520' AND IDCLIENTE <> '1000'  AND IDCLIENTE <> '269') AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (ESTADO IS NULL OR  ESTADO <> 'C' and ESTADO <> 'F')
AND prconcepto ='14'
   " & CadenaSPETT & ") as PresenciasSYDANIA ) as PreSYDANIA14,
  (select count(*) as Pre         
FROM          (select distinct presen.* from  presen left JOIN 
                         PRIVAVIA.DBO.restauracion ON presen.prcontrato = PRIVAVIA.DBO.restauracion.CONTRATO
						 AND prcentro = PRIVAVIA.DBO.restauracion.CENTRO AND presen.prempresa = PRIVAVIA.DBO.restauracion.empresa        
      
WHERE        (presen.prempresa = CAN.empresa) AND (prcentro = can.CENTRO) AND    
prempresa = '1' AND PRCENTRO = @centro   and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente  
AND (IDCLIENTE <> '199' AND IDCLIENTE <> '402' AND IDCLIENTE <> '520' AND IDCLIENTE <> '1000'  AND IDCLIENTE <> '269') AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (ESTADO IS NULL OR  ESTADO <> 'C' and ESTADO <> 'F')
AND prconcepto ='25'
   " & CadenaSPETT & ") as PresenciasSYDANIA ) as PreSYDANIA25,
  (select count(*) as Pre         
FROM          (select distinct presen.* from  presen left JOIN 
                         PRIVAVIA.DBO.restauracion ON presen.prcontrato = PRIVAVIA.DBO.restauracion.CONTRATO
						 AND prcentro = PRIVAVIA.DBO.restauracion.CENTRO AND presen.prempresa = PRIVAVIA.DBO.restauracion.empresa        
      
WHERE        (presen.prempresa = CAN.empresa) AND (prcentro = can.CENTRO) AND    
prempresa = '1' AND PRCENTRO = @centro   and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente  
AND (IDCLIENTE <> '199' AND IDCLIENTE <> '402' AND IDCLIENTE <> '520'  AND IDCLIENTE <> '1000'  AND IDCLIENTE <> '269') AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (ESTADO IS NULL OR  ESTADO <> 'C' and ESTADO <> 'F')
AND prconcepto ='26'
  " & CadenaSPETT & ") as PresenciasSYDANIA ) as PreSYDANIA26,can.centro,can.ccid, (select count(*) as Pre         
FROM          (select distinct presen.* from  presen left JOIN 
                         PRIVAVIA.DBO.restauracion ON presen.prcontrato = PRIVAVIA.DBO.restauracion.CONTRATO
						 AND prcentro = PRIVAVIA.DBO.restauracion.CENTRO AND presen.prempresa = PRIVAVIA.DBO.restauracion.empresa        
      
WHERE        (presen.prempresa = CAN.empresa) AND (prcentro = can.CENTRO) AND    
prempresa = '1' AND PRCENTRO = @centro   and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente  
AND (IDCLIENTE <> '199' AND IDCLIENTE <> '402' AND IDCLIENTE <> '520'  AND IDCLIENTE <> '1000'  AND IDCLIENTE <> '269') AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (ESTADO IS NULL OR  ESTADO <> 'C' and ESTADO <> 'F')
AND prconcepto ='44'
  " & CadenaSPETT & ") as PresenciasSYDANIA ) as PreSYDANIA44


        FROM  (
		
		select 
        PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, clnombre, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
        cclnombre, COUNT(distinct PRIVAVIA.DBO.RESTAURACION.CONTRATO) AS ContratosSG , PRIVAVIA.DBO.RESTAURACION.empresa,PRIVAVIA.DBO.RESTAURACION.CENTRO, ccid
        FROM  PRIVAVIA.DBO.RESTAURACION inner join no3001.dbo.clientes on IDCLIENTE = clcodigo and clcentro = centro and clempresa = EMPRESA     
        inner join no3001.dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA   and cclcentrocliente = IDSUBCLIENTE
        inner join PRIVAVIA.DBO.CLIENTESCERRADOS on CCEMPRESA = '1' and CCCENTRO = @centro and IDCLIENTE = CCIDCLIENTE and
        CCIDSUBCLIENTE = IDSUBCLIENTE and ccmes = @mes and ccyear = @anio                 
        WHERE    PRIVAVIA.DBO.RESTAURACION.EMPRESA = '1' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = @centro)   " & Cadena1ETT & "
		AND (IDCLIENTE <> '199' AND IDCLIENTE <> '402' AND IDCLIENTE <> '520'  AND IDCLIENTE <> '1000'  AND IDCLIENTE <> '269') AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (ESTADO IS NULL OR  ESTADO <> 'C' and ESTADO <> 'F')
        and ((OKENTRADA = 'S' and oksalida = 'S') or ((parteok = 'S' )))
        and  EXISTS (select * from PRIVAVIA.DBO.CLIENTESCERRADOS where CCEMPRESA = '1' and CCCENTRO = @centro and IDCLIENTE = CCIDCLIENTE and
        CCIDSUBCLIENTE = IDSUBCLIENTE and ccmes = @mes and ccyear = @anio)
        GROUP BY PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, clnombre, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
        cclnombre, PRIVAVIA.DBO.RESTAURACION.empresa,PRIVAVIA.DBO.RESTAURACION.CENTRO, ccid
		
		) as can
        order by clnombre", ConexionSYDANIA)
        ' The same three parameters as the first query, now read by the CLIENTESCERRADOS join, the
        ' EXISTS check and the subqueries.
        consultaEYSEF.Parameters.AddWithValue("@centro", "" & valorCentrpttE)
        consultaEYSEF.Parameters.AddWithValue("@mes", "" & MES)
        consultaEYSEF.Parameters.AddWithValue("@anio", ComboBox5PETT.Text)
        Dim dataAdaptereyseF As New SqlClient.SqlDataAdapter(consultaEYSEF)
        Dim datatableeyseF As New DataTable
        consultaEYSEF.CommandTimeout = 1000
        Try
            ' A failure here comes after DataGridPETT1 was already refilled from this click, so
            ' the two grids can show different periods until the next successful click.
            dataAdaptereyseF.Fill(datatableeyseF)
            ' As with the first grid, clearing removes the celdaff column inserted by the previous
            ' click before the new binding adds its columns.
            DataGridViewpisfac1.Columns.Clear()
            DataGridViewpisfac1.DataSource = datatableeyseF
            ' Same one-place shift as the first grid, but this SELECT also returns can.ccid after
            ' can.centro. Columns 11 (centro) and 12 (ccid) are hidden and PreSYDANIA44 lands at 13.
            DataGridViewpisfac1.Columns.Insert(0, celdaff)
            DataGridViewpisfac1.Columns(1).HeaderText = "IDC"
            DataGridViewpisfac1.Columns(1).Width = 40
            DataGridViewpisfac1.Columns(2).HeaderText = "Cliente"
            DataGridViewpisfac1.Columns(2).Width = 230
            DataGridViewpisfac1.Columns(3).HeaderText = "IDS"
            DataGridViewpisfac1.Columns(3).Width = 35
            DataGridViewpisfac1.Columns(4).HeaderText = "Subcliente"
            DataGridViewpisfac1.Columns(4).Width = 170
            DataGridViewpisfac1.Columns(5).HeaderText = "PSG"
            DataGridViewpisfac1.Columns(5).Width = 40

            DataGridViewpisfac1.Columns(6).HeaderText = "PTTI1"
            DataGridViewpisfac1.Columns(6).Width = 50
            DataGridViewpisfac1.Columns(7).HeaderText = "PTTI3"
            DataGridViewpisfac1.Columns(7).Width = 50
            DataGridViewpisfac1.Columns(8).HeaderText = "PTTI14"
            DataGridViewpisfac1.Columns(8).Width = 50
            DataGridViewpisfac1.Columns(9).HeaderText = "PTTI25"
            DataGridViewpisfac1.Columns(9).Width = 50
            DataGridViewpisfac1.Columns(10).HeaderText = "PTTI26"
            DataGridViewpisfac1.Columns(10).Width = 50
            ' Index 11 is centro and 12 is ccid. Both stay bound on each row but are hidden.
            DataGridViewpisfac1.Columns(11).Visible = False
            DataGridViewpisfac1.Columns(12).Visible = False
            DataGridViewpisfac1.Columns(13).HeaderText = "PTTI44"
            DataGridViewpisfac1.Columns(13).Width = 50
            ' The bound 13 covers the inserted column plus thirteen query columns, one more than
            ' the first grid because of ccid.
            For li As Integer = 0 To 13 Step 1
                DataGridViewpisfac1.Columns(li).HeaderCell.Style.BackColor = Color.Orange
            Next

        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes disponibles" & vbCrLf & ex.Message)
            Me.Cursor = Cursors.Default
            ' Only Cadena1ETT and CadenaSPETT are reset. MES and valorCentrpttE keep this click's
            ' values until the next click overwrites them.
            Cadena1ETT = ""
            CadenaSPETT = ""
            Exit Sub
        End Try

        ' Sub-clients with attendance still to verify: entry or exit marked 'N' and parteok 'N'.
        ' It runs on ConexionPrivavia against an unqualified restauracion and takes only
        ' Cadena1ETT. It does not check CLIENTESCERRADOS and uses neither @mes nor @anio. No
        ' column is inserted in this grid, so the header indices match the SELECT positions
        ' directly.
        Dim ConsultaCPSTI As New SqlClient.SqlCommand("select distinct     centro,IDCLIENTE, CLIENTE, IDSUBCLIENTE, SUBCLIENTE, COUNT(distinct CONTRATO) AS ContratosSG from restauracion 
        where  TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (ESTADO IS NULL OR  ESTADO <> 'C' and ESTADO <> 'F') AND CENTRO = @centro
        AND (IDCLIENTE <> '199' AND IDCLIENTE <> '402' AND IDCLIENTE <> '520' AND IDCLIENTE <> '268' AND IDCLIENTE <> '1000') and (OKENTRADA = 'N' or oksalida = 'N')
        and EMPRESA = '1' and ((OKENTRADA = 'N' or oksalida = 'N') AND (parteok = 'N' )) " & Cadena1ETT & "
        group by centro,IDCLIENTE, CLIENTE, IDSUBCLIENTE, SUBCLIENTE
        order by CLIENTE, SUBCLIENTE", ConexionPrivavia)
        ' Only @centro is bound here; the period limit comes only from Cadena1ETT on fechainicio.
        ' This query excludes IDCLIENTE 199, 402, 520, 268 and 1000, so a change to the list in
        ' the first two queries does not carry over to it.
        ConsultaCPSTI.Parameters.AddWithValue("@centro", "" & valorCentrpttE)
        Dim dataAdapterCPSi As New SqlClient.SqlDataAdapter(ConsultaCPSTI)
        Dim datatableCPSi As New DataTable
        ConsultaCPSTI.CommandTimeout = 1000
        Try
            ' Because centro is the first SELECT column, the headers here start at index 0,
            ' whereas the first two grids start at 1.
            dataAdapterCPSi.Fill(datatableCPSi)
            DataGridPETT2.Columns.Clear()
            DataGridPETT2.DataSource = datatableCPSi
            DataGridPETT2.Columns(0).HeaderText = "Centro"
            DataGridPETT2.Columns(0).Width = 50
            DataGridPETT2.Columns(1).HeaderText = "IDC"
            DataGridPETT2.Columns(1).Width = 40
            DataGridPETT2.Columns(2).HeaderText = "Cliente"
            DataGridPETT2.Columns(2).Width = 230
            DataGridPETT2.Columns(3).HeaderText = "IDS"
            DataGridPETT2.Columns(3).Width = 35
            DataGridPETT2.Columns(4).HeaderText = "Subcliente"
            DataGridPETT2.Columns(4).Width = 170
            DataGridPETT2.Columns(5).HeaderText = "PSG"
            DataGridPETT2.Columns(5).Width = 40
            ' The bound 5 is the last of the six SELECT columns: centro, IDCLIENTE, CLIENTE,
            ' IDSUBCLIENTE, SUBCLIENTE and ContratosSG.
            For li As Integer = 0 To 5 Step 1
                DataGridPETT2.Columns(li).HeaderCell.Style.BackColor = Color.Orange
            Next

        Catch ex As Exception
            ' Reaching this point means the first two grids were already refreshed; only the third
            ' and fourth are left unchanged.
            MsgBox("No se ha podido obtener los clientes con presencias pendientes de verificar" & vbCrLf & ex.Message)
            Me.Cursor = Cursors.Default
            Cadena1ETT = ""
            CadenaSPETT = ""

            Exit Sub
        End Try

        'Consulta de clientes facturados SYDANIA
        Dim ConsultaCPSTIF1 As New SqlClient.SqlCommand("select distinct     CCFCENTRO,CCFIDCLIENTE, clnombre, CCFIDSUBCLIENTE       
        from CLIENTESFACTURADOS inner join no3001.dbo.clientes on CCFIDCLIENTE = clcodigo and clcentro = CCFcentro        
        and clempresa = CCFEMPRESA            where  CCFMES = @mes AND CCFYEAR = @anio AND CCFEMPRESA = 1
        group by CCFCENTRO,CCFIDCLIENTE, clnombre, CCFIDSUBCLIENTE          order by clnombre, CCFIDSUBCLIENTE", ConexionPrivavia)
        ' This query has no centre condition. It returns CLIENTESFACTURADOS rows of empresa 1 for
        ' the chosen month and year from every centre, joined to clientes on code, centre and
        ' company, so changing only the centre leaves this grid the same.
        ConsultaCPSTIF1.Parameters.AddWithValue("@mes", "" & MES)
        ConsultaCPSTIF1.Parameters.AddWithValue("@anio", ComboBox5PETT.Text)
        Dim dataAdapterCPSTIF1 As New SqlClient.SqlDataAdapter(ConsultaCPSTIF1)
        Dim datatableCPSTIF1 As New DataTable
        ConsultaCPSTIF1.CommandTimeout = 1000
        Try
            ' Four columns come back: centre, client code, client name and sub-client code. No
            ' sub-client name is selected, so only indices 0 to 3 exist.
            dataAdapterCPSTIF1.Fill(datatableCPSTIF1)
            DataGridView1facE.Columns.Clear()
            DataGridView1facE.DataSource = datatableCPSTIF1
            DataGridView1facE.Columns(0).HeaderText = "Centro"
            DataGridView1facE.Columns(0).Width = 50
            DataGridView1facE.Columns(1).HeaderText = "IDC"
            DataGridView1facE.Columns(1).Width = 40
            DataGridView1facE.Columns(2).HeaderText = "Cliente"
            DataGridView1facE.Columns(2).Width = 230
            DataGridView1facE.Columns(3).HeaderText = "IDS"
            DataGridView1facE.Columns(3).Width = 35

            ' The bound 3 is the last of the four SELECT columns.
            For li As Integer = 0 To 3 Step 1
                DataGridView1facE.Columns(li).HeaderCell.Style.BackColor = Color.Orange
            Next

        Catch ex As Exception
            ' This is the last query, so a failure here leaves the first three grids already
            ' showing this click's results.
            MsgBox("No se ha podido obtener los clientes facturados" & vbCrLf & ex.Message)
            Me.Cursor = Cursors.Default
            Cadena1ETT = ""
            CadenaSPETT = ""

            Exit Sub
        End Try

        ' Reached only when all four fills succeed; each failure path restores the cursor before
        ' its own Exit Sub.
        Me.Cursor = Cursors.Default
    End Sub


End Class
