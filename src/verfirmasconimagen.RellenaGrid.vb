' RellenaGridConImagenes reads the search filters from the form, turns the centre and company
' names into codes, and builds one SQL statement as text. It runs that statement on
' CadenaConexionPrivavia, fills dt4b2q2 and binds it to DataGridView1VFCI. It then lays out the
' columns by position and walks each row to tidy the verifier names and put OK or cancel images
' where no signature image exists. The search values and SQL fragments are kept in shared fields
' (valorCentVF, valoremprVF, CADENA1VF, cadenaCHEK, CADENAUNION, FechaSalida2, FechaSalida3B) that
' are written in a fixed order before the query runs. The DataBindingComplete handler passes each
' binding of the grid on to PonerColumnasBinarias.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms


Partial Public Class verfirmasconimagen
    Inherits System.Windows.Forms.Form


    Private Function RellenaGridConImagenes()


        ' The suffix is chosen first, from the pruebas checkbox alone, so it is set even if the
        ' query further down fails.
        If CheckBoxpruebas.Checked = True Then
            VARPRUEBAS = "_COPIA"
        Else
            VARPRUEBAS = ""
        End If

        ' The Finally block at the end of the method puts the default cursor back whether the
        ' query succeeds or throws.
        Me.Cursor = Cursors.WaitCursor

        ' The parts are cut by position from the picker's Date turned into text, which assumes the
        ' current culture writes it day first as dd/MM/yyyy with two-digit day and month:
        ' positions 1-2 give the day, 4-5 the month and 7-10 the year, and any time part after
        ' position 10 is dropped.
        Dim DIAINI2A As String = Mid(DateTimePicker1VFCI.Value, 1, 2)
        Dim DIAFIN2A As String = Mid(DateTimePicker2VFCI.Value, 1, 2)
        Dim MESINI2A As String = Mid(DateTimePicker1VFCI.Value, 4, 2)
        Dim MESFIN2A As String = Mid(DateTimePicker2VFCI.Value, 4, 2)
        Dim YEARINI2A As String = Mid(DateTimePicker1VFCI.Value, 7, 4)
        Dim YEARFIN2A As String = Mid(DateTimePicker2VFCI.Value, 7, 4)

        ' The raw picker values, time included, are kept in their own fields next to the rebuilt
        ' date strings.
        FiltroAdminData1 = DateTimePicker1VFCI.Value
        FiltroAdminData2 = DateTimePicker2VFCI.Value

        ' These dd/MM/yyyy strings are pasted as quoted literals into every query below as the
        ' inclusive fechainicio range, so both end days are included.
        FechaSalida2 = DIAINI2A & "/" & MESINI2A & "/" & YEARINI2A
        FechaSalida3B = DIAFIN2A & "/" & MESFIN2A & "/" & YEARFIN2A


        Dim cn640q2 As SqlClient.SqlConnection
        Dim cmd640q2 As SqlClient.SqlCommand
        Dim da640q2 As SqlClient.SqlDataAdapter
        Dim i640q2 As Integer
        Dim CADENASUBCLIENTE1 As Object


        ' Turns the centre name shown in the combo into the code compared with the centro column;
        ' text not listed here leaves valorCentVF with the value it already held, so the previous
        ' search's centre is used again.
        Select Case ComboBox5VFCI.Text
            Case "Madrid"
                valorCentVF = "1"
            Case "Guadalajara"
                valorCentVF = "19"
            Case "Malaga"
                valorCentVF = "2"
            Case "Sevilla"
                valorCentVF = "3"

            Case "Barcelona"
                valorCentVF = "8"

            Case "Valencia"

                valorCentVF = "46"

            Case "Bilbao"

                valorCentVF = "48"

        End Select

        ' Same mapping for the company code compared with EMPRESA; the combo text is read again
        ' further down to choose between the ETT checkbox queries and the general query.
        Select Case ComboBox1VFCI.Text
            Case "ETT"
                valoremprVF = "1"
            Case "OUTSOURCING"
                valoremprVF = "3"
            Case "ALDETALLE"
                valoremprVF = "5"
            Case "RIARYS"
                valoremprVF = "6"
            Case "HORECA"
                valoremprVF = "9"

        End Select


        ' Both fragments start empty on each call so filters from an earlier search do not carry
        ' over into this one.
        cadenaCHEK = ""

        CADENA1VF = ""


        ' The client filter is switched on by TextBox11VFCI, and the value sent as @IDCLIENTE also
        ' comes from that box; PDFCliente is taken from TextBox8VFCI instead.
        If TextBox11VFCI.Text <> "" Then

            CADENA1VF = " and fr1.IDCLIENTE = @IDCLIENTE "

            PDFCliente = TextBox8VFCI.Text

        End If

        If ComboBox3VPETT.Text <> "" Then

            ' CADENASUBCLIENTE1 is an Object that starts as Nothing, and VB compares Nothing as
            ' equal to "", so this branch runs on a fresh call; when no subclient is picked it
            ' stays Nothing and & joins it as an empty string.
            If CADENASUBCLIENTE1 = "" Then
                CADENASUBCLIENTE1 = " and fr1.idsubcliente = @IDSUBCLIENTE "

            Else
                CADENASUBCLIENTE1 += " and fr1.idsubcliente = @IDSUBCLIENTE "

            End If

        End If

        ' This repeats the block above, so with a subclient picked the fragment holds the
        ' condition twice; both copies use the same @IDSUBCLIENTE parameter, so the rows matched
        ' are the same as with one copy.
        If ComboBox3VPETT.Text <> "" Then

            If CADENASUBCLIENTE1 = "" Then
                CADENASUBCLIENTE1 = " and fr1.idsubcliente = @IDSUBCLIENTE "

            Else
                CADENASUBCLIENTE1 += " and fr1.idsubcliente = @IDSUBCLIENTE "

            End If

        End If


        '----- SECCION PARA LA APERTURA DE LA CONSULTA QUE AÑADE ESPERADOS

        Dim CADENAESPERADOS1 As String = ""

        'SEGUN SI PULSADO O NO EL CHEQUEO PASAMOS VALOR PARA QUITAR O NO EL UNION ALL -----------------------

        If TextBox1VFCI.Text <> "" Then

            ' The worker filter is added after the client one, so with both boxes filled CADENA1VF
            ' reads " and fr1.IDCLIENTE = @IDCLIENTE  and fr1.IDTRABAJADOR = @IDTRABAJADOR".
            If CADENA1VF = "" Then

                CADENA1VF = " and fr1.IDTRABAJADOR = @IDTRABAJADOR"

            Else
                CADENA1VF += " and fr1.IDTRABAJADOR = @IDTRABAJADOR"

            End If

        End If


        ' This join fragment is spliced only into the query built for CheckBox5VFCI; the general
        ' query always has its own PISOS join with the same IDLABOR range.
        Dim cADENAnoFOTOS As String = ""

        ' With con800 unticked, CheckBox5VFCI results are limited to requests that have a PISOS
        ' row with IDLABOR from '600' up to, but not including, '800'; ticking it drops the join,
        ' so neither the range nor any PISOS match applies.
        If CheckBoxcon800.Checked = False Then

            cADENAnoFOTOS = " inner join privavia.dbo.pisos on fr1.id = pisos.idpeticion  and (PISOS.IDLABOR >='600' and PISOS.IDLABOR < '800')"

        End If

        ' The esperados part is added only to the general query, never to the ETT checkbox
        ' queries. It brings every daily contract in range that has no FIRMAS row at all, with the
        ' signature columns blank. A UNION takes its column names from its first SELECT, so these
        ' aliases do not rename grid columns, but the part must keep the same 20 columns in the
        ' same order.
        If CheckBoxdiassinfirma.Checked = True Then


            CADENAESPERADOS1 = "

union all

SELECT
    fr1.fechainicio,
    fr1.idcliente,
    fr1.cliente,
    fr1.subcliente,
    fr1.idtrabajador,
    fr1.trabajador,
    fr1.categoria,
    CAST(NULL AS time) AS HORAENTRADA2,
    -- Campos de firma forzados en blanco
    ''                    AS FIRMA_ENTRADA,
    CAST(NULL AS datetime) AS fechaent,          -- <-- NULL en vez de ''
    CAST(NULL AS time)     AS HORAREAL_ENTRADA,   -- <-- NULL en vez de ''
    CAST(NULL AS time) AS HORASALIDA2,
    ''                    AS FIRMA_SALIDA,
    CAST(NULL AS datetime) AS fechasal,           -- <-- NULL en vez de ''
    CAST(NULL AS time)     AS HORAREAL_SALIDA,
     CAST(NULL AS decimal) AS HORAS2,
    '' AS VerificadoENT,
    '' AS VerificadoSAL,
    '' AS PROCEDENCIAE,
    '' AS PROCEDENCIAS

from Restauracion as fr1  
                    Where ((fr1.fechainicio >= '" & FechaSalida2 & "' AND  fr1.fechainicio <= '" & FechaSalida3B & "') 
                    and fr1.TIPOCONTRATO = 'DIARIO DE CONTRATO' AND ( fr1.ESTADO <> 'C' and fr1.ESTADO <> 'F' OR fr1.ESTADO IS NULL) AND fr1.EMPRESA = '" & valoremprVF & "' 
			        and fr1.centro = '" & valorCentVF & "'  " & CADENA1VF & " " & CADENASUBCLIENTE1 & ")
                    AND NOT EXISTS ( SELECT 1 FROM FIRMAS AS f WHERE f.IDPEDIDO = fr1.ID ) "


        End If

        ' Entry signed and exit not (OKENTRADA 'S', OKSALIDA 'N'). The first SELECT takes requests
        ' with a stored signature image and labels the entry 'El trabajador'. The second takes
        ' those with FIRMA null and PROCEDENCIA 'WEB' and gives the EMPLEADO name of the user who
        ' recorded the entry. GROUP BY on the request columns plus id folds the FIRMAS join back
        ' to one row per request.
        If CheckBox1VFCI.Checked = True Then


            cadenaCHEK = "select 	fechainicio,idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,
(select top 1 FIRMA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) as FIRMA,
(select max(FECHA)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as fechaent,
(select max(HORAREAL)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as HORAREAL,
HORASALIDA2,
(select top 1 FIRMA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID) as FIRMASAL,
(select max(fecha)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as fechasal,
(select max(HORAREAL)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as HORAREALS,HORAS2,'El trabajador' AS VerificadoENT,'' AS VerificadoSAL, 
isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAE,isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAS
                    from FIRMAS INNER JOIN  
                    Restauracion as fr1  ON FIRMAS.IDPEDIDO = fr1.ID 
			where  EMPRESA = '" & valoremprVF & "' and (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "')
			 and centro = '" & valorCentVF & "' " & CADENA1VF & " " & CADENASUBCLIENTE1 & "
			 and OKENTRADA= 'S' and OKSALIDA = 'N'
			 AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
			 and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FIRMA IS not NULL
             GROUP BY idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,HORASALIDA2,fechainicio,id,HORAS2
            
union all

select 	fechainicio,fr1.idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,
(select top 1 FIRMA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) as FIRMA,
(select max(FECHA)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as fechaent,
(select max(HORAREAL)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as HORAREAL,
HORASALIDA2,
(select top 1 FIRMA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID) as FIRMASAL,
(select max(fecha)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as fechasal,
(select max(HORAREAL)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as HORAREALS,HORAS2,
(select top 1 NombreCompleto from EMPLEADO LEFT JOIN FIRMAS ON FIRMAS.USUARIO = EMPLEADO.Id where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) as VerificadoENT,'' AS VerificadoSAL, 
isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAE,isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAS
                    from FIRMAS INNER JOIN  
                    Restauracion as fr1  ON FIRMAS.IDPEDIDO = fr1.ID 
                    LEFT JOIN EMPLEADO ON FIRMAS.USUARIO = EMPLEADO.Id
			where  fr1.EMPRESA = '" & valoremprVF & "' and (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "')
			 and fr1.centro = '" & valorCentVF & "' " & CADENA1VF & " " & CADENASUBCLIENTE1 & "
			 and OKENTRADA= 'S' and OKSALIDA = 'N'
			 AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
			 and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FIRMA IS NULL and PROCEDENCIA = 'WEB'
             GROUP BY fr1.idcliente,fr1.cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,HORASALIDA2,fechainicio,fr1.id,HORAS2
            order by fechainicio,CLIENTE,subcliente,trabajador, HORAENTRADA2"


        End If

        '-------------------------MODIFICACIÓN CADENA PARA CARGAR DATOS DE TODAS LAS FIRMAS COMPLETAS ENT/SAL.

        If CheckBox4VFCI.Checked = True Then



            ' Both sides signed (OKENTRADA and OKSALIDA 'S'), split the same way into an image
            ' part and a WEB part. Each checkbox assigns cadenaCHEK outright, so when several are
            ' ticked the last one in code order wins: CheckBox5VFCI over CheckBox4VFCI over
            ' CheckBox1VFCI.
            cadenaCHEK = "select 	fechainicio,idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,
(select top 1 FIRMA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) as FIRMA,
(select max(FECHA)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as fechaent,
(select max(HORAREAL)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as HORAREAL,
HORASALIDA2, (select top 1 FIRMA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID) as FIRMASAL,
(select max(fecha)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as fechasal,
(select max(HORAREAL)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as HORAREALS,HORAS2,'El trabajador' AS VerificadoENT,'El trabajador' AS VerificadoSAL, 
isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAE,isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAS
                    from FIRMAS INNER JOIN  
                    Restauracion as fr1  ON FIRMAS.IDPEDIDO = fr1.ID 
			where  EMPRESA = '" & valoremprVF & "' and (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "')
			 and centro = '" & valorCentVF & "' " & CADENA1VF & " " & CADENASUBCLIENTE1 & "
			 and OKENTRADA= 'S' and OKSALIDA = 'S'
			 AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
			 and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FIRMA IS not NULL
             GROUP BY idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,HORASALIDA2,fechainicio,id,HORAS2
                      
union all

select 	fechainicio,fr1.idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,
(select top 1 FIRMA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) as FIRMA,
(select max(FECHA)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as fechaent,
(select max(HORAREAL)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as HORAREAL,
HORASALIDA2, (select top 1 FIRMA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID) as FIRMASAL,
(select max(fecha)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as fechasal,
(select max(HORAREAL)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as HORAREALS,HORAS2,
(select top 1 NombreCompleto from EMPLEADO LEFT JOIN FIRMAS ON FIRMAS.USUARIO = EMPLEADO.Id where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) as VerificadoENT,
(select top 1 NombreCompleto from EMPLEADO LEFT JOIN FIRMAS ON FIRMAS.USUARIO = EMPLEADO.Id where tipo = 'Salida' and [IDPEDIDO] = fr1.ID) AS VerificadoSAL, 
isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAE,isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAS
                    from FIRMAS INNER JOIN  
                    Restauracion as fr1  ON FIRMAS.IDPEDIDO = fr1.ID 
                    LEFT JOIN EMPLEADO ON FIRMAS.USUARIO = EMPLEADO.Id
			where  fr1.EMPRESA = '" & valoremprVF & "' and (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "')
			 and fr1.centro = '" & valorCentVF & "' " & CADENA1VF & " " & CADENASUBCLIENTE1 & "
			 and OKENTRADA= 'S' and OKSALIDA = 'S'
			 AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
			 and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FIRMA IS NULL and PROCEDENCIA = 'WEB'
             GROUP BY fr1.idcliente,fr1.cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,HORASALIDA2,fechainicio,fr1.id,HORAS2
            order by fechainicio,CLIENTE,subcliente,trabajador, HORAENTRADA2"


        End If

        ' Union of five sets: requests with neither side signed (read from Restauracion alone, so
        ' no FIRMAS row is needed), entry-only with an image, entry-only from WEB, both signed
        ' where the image part also requires a non-null first signature for each side, and both
        ' signed from WEB. In that last part, isnull turns a missing verifier name into 'El
        ' trabajador'. The cADENAnoFOTOS join is spliced into every part.
        If CheckBox5VFCI.Checked = True Then


            cadenaCHEK = "select 	fechainicio,idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,
(select top 1 FIRMA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) as FIRMA,
(select max(FECHA)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as fechaent,
(select max(HORAREAL)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as HORAREAL,
HORASALIDA2,
(select top 1 FIRMA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID) as FIRMASAL,
(select max(fecha)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as fechasal,
(select max(HORAREAL)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as HORAREALS,HORAS2,'' AS VerificadoENT,'' AS VerificadoSAL,
isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAE,isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAS
                    from   Restauracion as fr1  " & cADENAnoFOTOS & "
					--ON FIRMAS.IDPEDIDO = fr1.ID 
			where  EMPRESA = '" & valoremprVF & "' and (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "')
			 and centro = '" & valorCentVF & "' " & CADENA1VF & " " & CADENASUBCLIENTE1 & "
			 and OKENTRADA= 'N' and OKSALIDA = 'N'
			 AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
			 and TIPOCONTRATO = 'DIARIO DE CONTRATO'
             GROUP BY fechainicio,idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,HORASALIDA2,id,HORAS2
UNION ALL

select 	fechainicio,idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,
(select top 1 FIRMA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) as FIRMA,
(select max(FECHA)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as fechaent,
(select max(HORAREAL)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as HORAREAL,
HORASALIDA2,
(select top 1 FIRMA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID) as FIRMASAL,
(select max(fecha)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as fechasal,
(select max(HORAREAL)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as HORAREALS,HORAS2,'El trabajador' AS VerificadoENT,'' AS VerificadoSAL, 
isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAE,isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAS
                    from FIRMAS INNER JOIN  
                    Restauracion as fr1  ON FIRMAS.IDPEDIDO = fr1.ID " & cADENAnoFOTOS & "
			where  EMPRESA = '" & valoremprVF & "' and (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "')
			 and centro = '" & valorCentVF & "' " & CADENA1VF & " " & CADENASUBCLIENTE1 & "
			 and OKENTRADA= 'S' and OKSALIDA = 'N'
			 AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
			 and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FIRMA IS not NULL
             GROUP BY idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,HORASALIDA2,fechainicio,id,HORAS2
            
union all

select 	fechainicio,fr1.idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,
(select top 1 FIRMA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) as FIRMA,
(select max(FECHA)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as fechaent,
(select max(HORAREAL)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as HORAREAL,
HORASALIDA2,
(select top 1 FIRMA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID) as FIRMASAL,
(select max(fecha)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as fechasal,
(select max(HORAREAL)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as HORAREALS,HORAS2,
(select top 1 NombreCompleto from EMPLEADO LEFT JOIN FIRMAS ON FIRMAS.USUARIO = EMPLEADO.Id where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) as VerificadoENT,'' AS VerificadoSAL, 
isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAE,isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAS
                    from FIRMAS INNER JOIN  
                    Restauracion as fr1  ON FIRMAS.IDPEDIDO = fr1.ID 
                    LEFT JOIN EMPLEADO ON FIRMAS.USUARIO = EMPLEADO.Id " & cADENAnoFOTOS & "
			where  fr1.EMPRESA = '" & valoremprVF & "' and (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "')
			 and fr1.centro = '" & valorCentVF & "' " & CADENA1VF & " " & CADENASUBCLIENTE1 & "
			 and OKENTRADA= 'S' and OKSALIDA = 'N'
			 AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
			 and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FIRMA IS NULL and PROCEDENCIA = 'WEB'
             GROUP BY fr1.idcliente,fr1.cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,HORASALIDA2,fechainicio,fr1.id,HORAS2

union all

select 	fechainicio,idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,
(select top 1 FIRMA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) as FIRMA,
(select max(FECHA)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as fechaent,
(select max(HORAREAL)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as HORAREAL,
HORASALIDA2, (select top 1 FIRMA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID) as FIRMASAL,
(select max(fecha)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID) as fechasal,
(select max(HORAREAL)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as HORAREALS,HORAS2,'El trabajador' AS VerificadoENT,'El trabajador' AS VerificadoSAL, 
isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAE,isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAS
                    from FIRMAS INNER JOIN  
                    Restauracion as fr1  ON FIRMAS.IDPEDIDO = fr1.ID " & cADENAnoFOTOS & "
			where  EMPRESA = '" & valoremprVF & "' and (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "')
			 and centro = '" & valorCentVF & "' " & CADENA1VF & " " & CADENASUBCLIENTE1 & "
			 and OKENTRADA= 'S' and OKSALIDA = 'S'
			 AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
			 and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FIRMA IS not NULL
             and (select top 1 FIRMA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) is not null
			 and (select top 1 FIRMA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID) is not null
             GROUP BY idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,HORASALIDA2,fechainicio,id,HORAS2
                      
union all

select 	fechainicio,fr1.idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,
(select top 1 FIRMA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) as FIRMA,
(select max(FECHA)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as fechaent,
(select max(HORAREAL)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as HORAREAL,
HORASALIDA2, (select top 1 FIRMA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID) as FIRMASAL,
(select max(fecha)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as fechasal,
(select max(HORAREAL)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as HORAREALS,HORAS2,
isnull((select top 1 NombreCompleto from EMPLEADO LEFT JOIN FIRMAS ON FIRMAS.USUARIO = EMPLEADO.Id where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID and PROCEDENCIA = 'WEB'),'El trabajador') as VerificadoENT,
isnull((select top 1 NombreCompleto from EMPLEADO LEFT JOIN FIRMAS ON FIRMAS.USUARIO = EMPLEADO.Id where tipo = 'Salida' and [IDPEDIDO] = fr1.ID and PROCEDENCIA = 'WEB'),'El trabajador') AS VerificadoSAL, 
isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAE,isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAS
                    from FIRMAS INNER JOIN  
                    Restauracion as fr1  ON FIRMAS.IDPEDIDO = fr1.ID 
                    LEFT JOIN EMPLEADO ON FIRMAS.USUARIO = EMPLEADO.Id " & cADENAnoFOTOS & "
			where  fr1.EMPRESA = '" & valoremprVF & "' and (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "')
			 and fr1.centro = '" & valorCentVF & "' " & CADENA1VF & " " & CADENASUBCLIENTE1 & "
			 and OKENTRADA= 'S' and OKSALIDA = 'S'
			 AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
			 and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FIRMA IS NULL and PROCEDENCIA = 'WEB'
             GROUP BY fr1.idcliente,fr1.cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,HORASALIDA2,fechainicio,fr1.id,HORAS2
            order by fechainicio,CLIENTE,subcliente,trabajador, HORAENTRADA2"


        End If

        ' cadenaCHEK is used only for ETT. Every other company jumps past this Select and gets the
        ' general query below, whatever checkboxes are ticked. ETT with no query checkbox ticked
        ' also gets the general query.
        CADENAUNION = ""

        Select Case ComboBox1VFCI.Text
            Case "ETT"
                valoremprVF = "1"
                CADENAUNION = cadenaCHEK
                If CADENAUNION <> "" Then GoTo SALTA1K
            Case "OUTSOURCING"

            Case "ALDETALLE"

            Case "RIARYS"

            Case "HORECA"

        End Select

        ' General query: each request yields one FIRMAS row, the highest IDFIRMA among its
        ' 'Entrada' rows that pass the filters, so several entry signatures still give one line.
        ' The first SELECT keeps rows with an image and the second keeps WEB rows without one. The
        ' lines starting with -- inside the string are SQL comments, so the filters pasted into
        ' them have no effect; the company and centre that apply come two lines later.
        ' CADENAESPERADOS1 comes before the single ORDER BY, which sorts the whole union.
        CADENAUNION = "select 	fechainicio,idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,
(select top 1 FIRMA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) as FIRMA,
(select max(FECHA)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as fechaent,
(select max(HORAREAL)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as HORAREAL,
HORASALIDA2, (select top 1 FIRMA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID) as FIRMASAL,
(select max(fecha)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as fechasal,
(select max(HORAREAL)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as HORAREALS,HORAS2,
(select top 1 NombreCompleto from EMPLEADO LEFT JOIN FIRMAS ON FIRMAS.USUARIO = EMPLEADO.Id where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) as VerificadoENT,
(select top 1 NombreCompleto from EMPLEADO LEFT JOIN FIRMAS ON FIRMAS.USUARIO = EMPLEADO.Id where tipo = 'Salida' and [IDPEDIDO] = fr1.ID) AS VerificadoSAL,
isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAE,isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAS
                    from FIRMAS INNER JOIN  
                    Restauracion as fr1  ON FIRMAS.IDPEDIDO = fr1.ID where idfirma in (SELECT a.IDFIRMA FROM  
        			(SELECT mAX(IDFIRMA) AS IDFIRMA,FIRMAS.IDPEDIDO, Restauracion.HORAENTRADA2,  Restauracion.HORASALIDA2,
        		    Restauracion.FECHAINICIO FROM FIRMAS INNER JOIN  Restauracion ON FIRMAS.IDPEDIDO = Restauracion.ID inner join [PRIVAVIA].[dbo].PISOS on id=idpeticion
                    Where (Restauracion.fechainicio >= '" & FechaSalida2 & "' AND  Restauracion.fechainicio <= '" & FechaSalida3B & "') 
                    --and not exists (select * from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = ID) and empresa = '" & valoremprVF & "' and centro = '" & valorCentVF & "' 
                    and (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "') and (PISOS.IDLABOR >='600' and PISOS.IDLABOR < '800')
			 and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND ( ESTADO <> 'C' and ESTADO <> 'F' OR ESTADO IS NULL) AND EMPRESA = '" & valoremprVF & "' 
			 and centro = '" & valorCentVF & "'  " & CADENA1VF & " " & CADENASUBCLIENTE1 & " and tipo = 'Entrada' AND FIRMA IS not NULL 
        		    GROUP BY FIRMAS.IDPEDIDO, Restauracion.HORAENTRADA2,  Restauracion.HORASALIDA2, FIRMAS.TIPO, Restauracion.FECHAINICIO) a)

union all

select 	fechainicio,idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA2,
(select top 1 FIRMA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) as FIRMA,
(select max(FECHA)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as fechaent,
(select max(HORAREAL)  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID)  as HORAREAL,
HORASALIDA2, (select top 1 FIRMA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID) as FIRMASAL,
(select max(fecha)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as fechasal,
(select max(HORAREAL)  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID)  as HORAREALS,HORAS2,
(select top 1 NombreCompleto from EMPLEADO LEFT JOIN FIRMAS ON FIRMAS.USUARIO = EMPLEADO.Id where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID) as VerificadoENT,
(select top 1 NombreCompleto from EMPLEADO LEFT JOIN FIRMAS ON FIRMAS.USUARIO = EMPLEADO.Id where tipo = 'Salida' and [IDPEDIDO] = fr1.ID) AS VerificadoSAL,
isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Entrada' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAE,isnull((select top 1 PROCEDENCIA  from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = fr1.ID),'') as PROCEDENCIAS
                    from FIRMAS INNER JOIN  
                    Restauracion as fr1  ON FIRMAS.IDPEDIDO = fr1.ID where idfirma in (SELECT a.IDFIRMA FROM  
        			(SELECT mAX(IDFIRMA) AS IDFIRMA,FIRMAS.IDPEDIDO, Restauracion.HORAENTRADA2,  Restauracion.HORASALIDA2,
        		    Restauracion.FECHAINICIO FROM FIRMAS INNER JOIN  Restauracion ON FIRMAS.IDPEDIDO = Restauracion.ID inner join [PRIVAVIA].[dbo].PISOS on id=idpeticion
                    Where (Restauracion.fechainicio >= '" & FechaSalida2 & "' AND  Restauracion.fechainicio <= '" & FechaSalida3B & "') 
                    --and not exists (select * from FIRMAS where tipo = 'Salida' and [IDPEDIDO] = ID) and empresa = '" & valoremprVF & "' and centro = '" & valorCentVF & "' 
                    and (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "') and (PISOS.IDLABOR >='600' and PISOS.IDLABOR < '800')
			 and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND ( ESTADO <> 'C' and ESTADO <> 'F' OR ESTADO IS NULL) AND EMPRESA = '" & valoremprVF & "' 
			 and centro = '" & valorCentVF & "'  " & CADENA1VF & " " & CADENASUBCLIENTE1 & " and tipo = 'Entrada' AND FIRMA IS NULL and PROCEDENCIA = 'WEB'
        		    GROUP BY FIRMAS.IDPEDIDO, Restauracion.HORAENTRADA2,  Restauracion.HORASALIDA2, FIRMAS.TIPO, Restauracion.FECHAINICIO) a)
             " & CADENAESPERADOS1 & "

        			order by fechainicio,CLIENTE,subcliente,trabajador, HORAENTRADA2"

' Both paths meet here with CADENAUNION holding the whole statement.
SALTA1K:

        ' The connection is created outside the Try and opened inside it, so the Finally can close
        ' it even when Open throws.
        cn640q2 = New SqlClient.SqlConnection(CadenaConexionPrivavia)
        Try
        cn640q2.Open()
        ' Dates, company and centre are already literals in the statement text; only client,
        ' worker and subclient go as parameters.
        cmd640q2 = New SqlCommand(CADENAUNION, cn640q2)
        ' All three parameters are added on every call whether or not the text refers to them; SQL
        ' Server accepts parameters that the statement does not use.
        cmd640q2.Parameters.AddWithValue("@IDCLIENTE", TextBox11VFCI.Text)
        cmd640q2.Parameters.AddWithValue("@IDTRABAJADOR", TextBox1VFCI.Text)
        ' Joining "" first turns a Nothing SelectedValue (no subclient picked) into an empty
        ' string, so the parameter always has a value.
        cmd640q2.Parameters.AddWithValue("@IDSUBCLIENTE", "" & ComboBox3VPETT.SelectedValue)
        da640q2 = New SqlDataAdapter(cmd640q2)
        ' When the grid is still bound to the table this method filled last time, clearing its
        ' rows first stops Fill from adding the new results to the old ones, because Fill adds
        ' rows to a table it is given.
        dtLimpia2 = DataGridView1VFCI.DataSource

        If Not dtLimpia2 Is Nothing Then
            dtLimpia2.Rows.Clear()
        End If

        DataGridView1VFCI.Refresh()

        ' The table's column names come from the first SELECT of the union, and they are the names
        ' the row loop below looks up (FIRMA, FIRMASAL, VerificadoENT, PROCEDENCIAE and the rest).
        da640q2.Fill(dt4b2q2)

        i640q2 = dt4b2q2.Rows.Count

        ' Label11 shows the table's row count; Label10 at the end shows the grid's RowCount, which
        ' also counts the new-row line when the grid allows adding rows.
        Label11.Text = i640q2

        ' Emptied once the statement has run; the next call builds it again from the text boxes.
        CADENA1VF = ""

        ' From here on, columns are addressed by position, so they must follow the query's order:
        ' 0 fechainicio, 1 idcliente, 2 cliente, 3 subcliente, 4 idtrabajador, 5 trabajador, 6
        ' categoria, 7 HORAENTRADA2, 8 FIRMA, 9 fechaent, 10 HORAREAL, 11 HORASALIDA2, 12
        ' FIRMASAL, 13 fechasal, 14 HORAREALS, 15 HORAS2, 16-17 the verifiers, 18-19 the origins.
        ' Adding or reordering a SELECT column shifts every index below.
        DataGridView1VFCI.DataSource = dt4b2q2

        DataGridView1VFCI.Columns(0).HeaderText = "Fecha"
        DataGridView1VFCI.Columns(0).Width = 80
        DataGridView1VFCI.Columns(1).HeaderText = "Cod"
        DataGridView1VFCI.Columns(1).Width = 40
        DataGridView1VFCI.Columns(2).HeaderText = "Cliente"
        DataGridView1VFCI.Columns(2).Width = 200
        DataGridView1VFCI.Columns(3).HeaderText = "Subcliente"
        DataGridView1VFCI.Columns(3).Width = 200
        DataGridView1VFCI.Columns(4).HeaderText = "SYDANIA"
        DataGridView1VFCI.Columns(4).Width = 40

        DataGridView1VFCI.Columns(5).HeaderText = "Trabajador"
        DataGridView1VFCI.Columns(5).Width = 200
        DataGridView1VFCI.Columns(6).HeaderText = "Categoria"
        DataGridView1VFCI.Columns(6).Width = 100
        DataGridView1VFCI.Columns(7).HeaderText = "Entrada"
        DataGridView1VFCI.Columns(7).Width = 50

        DataGridView1VFCI.Columns(8).HeaderText = "FIREnt"
        DataGridView1VFCI.Columns(8).Width = 50

        ' Column 9 is fechaent; for the entry only the HReal time in column 10 is shown.
        DataGridView1VFCI.Columns(9).Visible = False


        DataGridView1VFCI.Columns(10).HeaderText = "HReal"
        DataGridView1VFCI.Columns(10).Width = 50
        DataGridView1VFCI.Columns(11).HeaderText = "Salida"
        DataGridView1VFCI.Columns(11).Width = 50
        DataGridView1VFCI.Columns(12).HeaderText = "FIRSal"
        DataGridView1VFCI.Columns(12).Width = 50


        ' Column 13 is fechasal, hidden like fechaent; the exit time is shown in column 14.
        DataGridView1VFCI.Columns(13).Visible = False


        DataGridView1VFCI.Columns(14).HeaderText = "HReal"
        DataGridView1VFCI.Columns(14).Width = 50
        DataGridView1VFCI.Columns(15).HeaderText = "Horas"
        DataGridView1VFCI.Columns(15).Width = 40

        DataGridView1VFCI.Columns(16).HeaderText = "Entrada verificada"
        DataGridView1VFCI.Columns(16).Width = 120

        DataGridView1VFCI.Columns(17).HeaderText = "Salida verificada"
        DataGridView1VFCI.Columns(17).Width = 120

        ' The two origin columns are hidden but are still read by name in the row loop below.
        DataGridView1VFCI.Columns(18).Visible = False
        DataGridView1VFCI.Columns(19).Visible = False

        ' RowTemplate affects only rows created after this line; the rows already bound are
        ' resized in the loop further down.
        DataGridView1VFCI.RowTemplate.Height = 50

        ' If either signature column is not a DataGridViewImageColumn, the CType throws and the
        ' empty Catch ignores it, so that column keeps its layout and the method carries on.
        Try
            CType(DataGridView1VFCI.Columns("FIRMA"), DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Stretch
            CType(DataGridView1VFCI.Columns("FIRMAsal"), DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Stretch
        Catch ex As Exception

        End Try


                        ' Each grid row has its two verifier cells tidied first and then gets
                        ' images for missing signatures; the tidying has to come first because the
                        ' image step compares those cells with "", which would fail on a DBNull
                        ' value.
                        For j As Integer = 0 To DataGridView1VFCI.RowCount - 1


                            ' cuantos is only incremented here and is never reset by this method,
                            ' so it grows by the row count on every call.
                            cuantos += 1


                            ' A verifier name is kept, trimmed, only when PROCEDENCIAE is "Web";
                            ' otherwise the cell ends up either "El trabajador" or empty. For
                            ' example, an entry from any other origin that holds an employee's
                            ' name is blanked, while the same row holding "El trabajador" keeps
                            ' it. And evaluates both sides, so PROCEDENCIAE is trimmed even when
                            ' the verifier is DBNull; the queries return '' there rather than
                            ' NULL.
                            If DataGridView1VFCI.Rows(j).Cells("VerificadoENT").Value IsNot DBNull.Value And Trim(DataGridView1VFCI.Rows(j).Cells("PROCEDENCIAE").Value) = "Web" Then
                                DataGridView1VFCI.Rows(j).Cells("VerificadoENT").Value = Trim(DataGridView1VFCI.Rows(j).Cells("VerificadoENT").Value)
                            Else
                                If DataGridView1VFCI.Rows(j).Cells("VerificadoENT").Value Is DBNull.Value Then
                                    DataGridView1VFCI.Rows(j).Cells("VerificadoENT").Value = ""
                                End If

                                If Trim(DataGridView1VFCI.Rows(j).Cells("VerificadoENT").Value) <> "El trabajador" Then
                                    DataGridView1VFCI.Rows(j).Cells("VerificadoENT").Value = ""
                                Else
                                    DataGridView1VFCI.Rows(j).Cells("VerificadoENT").Value = Trim(DataGridView1VFCI.Rows(j).Cells("VerificadoENT").Value)
                                End If


                            End If


                            ' Same rules for the exit side, keyed on PROCEDENCIAS.
                            If DataGridView1VFCI.Rows(j).Cells("VerificadoSAL").Value IsNot DBNull.Value And Trim(DataGridView1VFCI.Rows(j).Cells("PROCEDENCIAS").Value) = "Web" Then
                                DataGridView1VFCI.Rows(j).Cells("VerificadoSAL").Value = Trim(DataGridView1VFCI.Rows(j).Cells("VerificadoSAL").Value)
                            Else
                                If DataGridView1VFCI.Rows(j).Cells("VerificadoSAL").Value Is DBNull.Value Then
                                    DataGridView1VFCI.Rows(j).Cells("VerificadoSAL").Value = ""
                                End If

                                If Trim(DataGridView1VFCI.Rows(j).Cells("VerificadoSAL").Value) <> "El trabajador" Then
                                    DataGridView1VFCI.Rows(j).Cells("VerificadoSAL").Value = ""
                                Else
                                    DataGridView1VFCI.Rows(j).Cells("VerificadoSAL").Value = Trim(DataGridView1VFCI.Rows(j).Cells("VerificadoSAL").Value)
                                End If


                            End If


                            ' Light blue marks cells that still hold a person's name after
                            ' tidying, so "El trabajador" and empty cells keep the default colour.
                            If DataGridView1VFCI.Rows(j).Cells("VerificadoENT").Value <> "" And Trim(DataGridView1VFCI.Rows(j).Cells("VerificadoENT").Value) <> "El trabajador" Then
                                DataGridView1VFCI.Rows(j).Cells("VerificadoENT").Style.BackColor = System.Drawing.Color.LightBlue
                            End If

                            If DataGridView1VFCI.Rows(j).Cells("VerificadoSAL").Value <> "" And Trim(DataGridView1VFCI.Rows(j).Cells("VerificadoSAL").Value) <> "El trabajador" Then
                                DataGridView1VFCI.Rows(j).Cells("VerificadoSAL").Style.BackColor = System.Drawing.Color.LightBlue
                            End If


                            ' Both values are read before this row is changed, so the checks below
                            ' test what came from the query and not the images written into the
                            ' row.
                            Dim FIRMASAL As Object = DataGridView1VFCI.Rows(j).Cells("firmasal").Value

                            Dim FIRMA As Object = DataGridView1VFCI.Rows(j).Cells("firma").Value


                            ' No signature image: an OK image when the entry has a verifier or
                            ' reads "El trabajador"; otherwise a cancel image, with HORAENTRADA2
                            ' and HORAS2 shown as 0. Rows with stored signature bytes keep them as
                            ' they are.
                            If FIRMA Is DBNull.Value Then
                                If DataGridView1VFCI.Rows(j).Cells("VerificadoENT").Value <> "" Then
                                    DataGridView1VFCI.Rows(j).Cells("firma").Value = My.Resources.OKB
                                Else

                                    DataGridView1VFCI.Rows(j).Cells("firma").Value = My.Resources.cancelarB
                                    DataGridView1VFCI.Rows(j).Cells("HORAENTRADA2").Value = "0"
                                    DataGridView1VFCI.Rows(j).Cells("HORAS2").Value = "0"
                                End If


                            End If


                            ' Same for the exit; HORAS2 is set to 0 when either side has neither
                            ' an image nor a verifier.
                            If FIRMASAL Is DBNull.Value Then
                                If DataGridView1VFCI.Rows(j).Cells("VerificadoSAL").Value <> "" Then
                                    DataGridView1VFCI.Rows(j).Cells("firmasal").Value = My.Resources.OKB
                                Else
                                    DataGridView1VFCI.Rows(j).Cells("firmasal").Value = My.Resources.cancelarB
                                    DataGridView1VFCI.Rows(j).Cells("HORASALIDA2").Value = "0"
                                    DataGridView1VFCI.Rows(j).Cells("HORAS2").Value = "0"
                                End If


                            End If


                        Next


        ' Needed because the RowTemplate height set above does not apply to rows that already
        ' existed when it was set.
        For Each filita60q2 As DataGridViewRow In DataGridView1VFCI.Rows

            filita60q2.Height = 50

        Next

        DataGridView1VFCI.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1VFCI.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Label10.Text = DataGridView1VFCI.RowCount

        ' The connection opened for Fill stays open through all the grid formatting and is closed
        ' here, even when a step above throws.
        Finally
            cn640q2.Close()

            ' Reset here so the wait cursor from the start of the method is cleared on failure as
            ' well as on success.
            Me.Cursor = Cursors.Default
        End Try

    End Function


    ''' <summary>
    ''' The signature columns (FIRMA, FIRMASAL) that Mono's DataGridView leaves out, put back.
    ''' </summary>
    Private Sub DataGridView1VFCI_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView1VFCI.DataBindingComplete
        ' Runs on every binding of the grid, including the one caused when RellenaGridConImagenes
        ' assigns dt4b2q2 as its DataSource.
        PonerColumnasBinarias(sender, e)
    End Sub
End Class
