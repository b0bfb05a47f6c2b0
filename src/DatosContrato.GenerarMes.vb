Imports System.Data
Imports System.Data.SqlClient
Imports System.Deployment.Application
Imports System.Drawing.Color
Imports System.Drawing.Printing
Imports System.Runtime.CompilerServices
Imports System.Windows
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Partial Public Class DatosContrato
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole month generation in one pass. Any failed query, refused check or overlap ends
    ''' the handler with the cursor reset, and days inserted before that point stay in the table.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4DC.Click
        ' ResTipoContrato and valorEmpresaDC hold whatever the shared state has at click time. The
        ' same handler reloads both from the contract row further down, so a second click tests
        ' the values loaded by the first.
        If AsignacionVariables.ResTipoContrato = "FIJO/DISCONTINUO" And AsignacionVariables.valorEmpresaDC = "1" Then
            MsgBox("Este botón es solo para indefinidos", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        Dim varfechadesdemes As Object
        Dim varfechahastames As Object
        ' Both strings are built from MES and ANNO as they stand before the combo boxes overwrite
        ' them further down, so this first month calculation follows the previous selection.
        varfechadesdemes = "01/" & MES & "/" & ANNO
        varfechahastames = "01/" & MES & "/" & ANNO
        If varfechadesdemes < varfechahastames Then varfechadesdemes = varfechahastames
        'calculamos el dia que es ultimo mes para saber cuando es el ultimo dia del mes
        Dim udmes As DateTime
        ' Day 0 of the next month is the last day of this one. Example: MES "2", ANNO "2024" gives
        ' 29/02/2024. For December, Month+1 is 13 and DateSerial rolls over to January of the next
        ' year, so the last day is still 31/12.
        udmes = DateSerial(Year(CDate(varfechadesdemes)), Month(CDate(varfechadesdemes)) + 1, 0)
        Dim udmes2 As DateTime
        ' Mid takes the "01" at the start of the string, so udmes2 is the first day of the next
        ' month. For February 2024 that is 01/03/2024, which is later than 29/02/2024, so the
        ' following test keeps udmes.
        udmes2 = DateSerial(Year(CDate(varfechadesdemes)), Month(CDate(varfechadesdemes)) + 1, Mid(varfechadesdemes, 1, 2))
        'miramos cual es el dia menor si mes y mes+1 o dia del mes
        If udmes2 < udmes Then udmes = udmes2
        varfechahastames = udmes
        'calculamos la cantidad de dias del mes y el minimo de varfechadesdemes año
        AsignacionVariables.DiasSemanal = DateDiff("d", varfechadesdemes, varfechahastames, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
        'damos formato

        fechiC = DateTimePicker1DC.Value
        fechsC = DateTimePicker1DC.Value

        ' varfechahastames holds a DateTime here. Mid turns it into text with the current culture,
        ' so a day-first culture gives "29/02/2024 0:00:00" and valorfin "29".
        Dim valorfin = Mid(varfechahastames, 1, 2)
        ' Positions 4-5 and 7-10 assume the date text has the form "dd/MM/yyyy". Example:
        ' "15/02/2024" gives month "02" and year "2024".
        Dim vfinmes = Mid(fechsC, 4, 2)
        Dim vfinano = Mid(fechsC, 7, 4)
        AsignacionVariables.FechainicioDC2 = ""
        ' Concatenates year, month and day into a number. Example: "2024" & "02" & "29" gives
        ' 20240229.
        Dim fechasfindeanyo As Integer = vfinano & vfinmes & valorfin

        ' Last day of the computed month placed on the picker's month and year, for example
        ' "29/02/2024".
        AsignacionVariables.FechainicioDC2 = valorfin & "/" & vfinmes & "/" & vfinano
        Dim valorini = Mid(varfechadesdemes, 1, 2)
        Dim vinimes = Mid(fechiC, 4, 2)
        Dim vinianyo = Mid(fechiC, 7, 4)

        AsignacionVariables.FechainicioDC = ""
        ' First day of the picker's month, for example "01/02/2024". It is replaced again before
        ' the day loop, so here it only serves the contract-range test.
        AsignacionVariables.FechainicioDC = valorini & "/" & vinimes & "/" & vinianyo
        ''chekeo de las fechas si coinciden con el contrato
        AsignacionVariables.HorasDia = TextBox2DC.Text
        Dim FECHAS As Date = DateTimePicker1DC.Value
        Dim ahora As Date = Date.Now 'aqui tenemos la hora para luego incluirla en la insercion 
        'el dia 1 no se si is es dia 1 o 7 o cual  y chekeamos si las fechas coinciden con el contrato
        Dim variadomessalto As Integer = 1
        ' Only this first day of the picker's month is tested against fechi2 and fechs2. The other
        ' days are compared only with fechs2, inside the loop.
        If AsignacionVariables.FechainicioDC < fechi2 Or AsignacionVariables.FechainicioDC > fechs2 Then
            ' Rejecting here happens before any database access, so nothing is written for a month
            ' that starts outside the contract.
            MsgBox("Fecha no incluida en al contrato")
            Cursor = Cursors.Default
            Exit Sub
        Else
            AsignacionVariables.Can = 1 ' poner esto o no hace nada
        End If

        Try
            ' Share of the daily hours relative to Canthoras, scaled by Varinicial. Example: 4
            ' hours, Varinicial 100, Canthoras 40 gives 10. Any exception in the conversion or
            ' arithmetic leaves the value at 0.
            porcentaje1 = ((AsignacionVariables.HorasDia * Varinicial) / Canthoras)
            ' Two decimals, for example 10.5 becomes "10.50". The value is later written to
            ' PARCIALIDAD through @param2.
            porcentaje1 = Format(porcentaje1, "0.00")
        Catch ex As Exception
            porcentaje1 = 0
        End Try


        ' Each insert takes MAX(ID)+1 itself under lock; result only counts the days.
        Dim cmsi As New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
        Dim dasi As New SqlDataAdapter(cmsi)
        Dim dtsi As New DataTable
        Try
            dasi.Fill(dtsi)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' result starts at the current highest ID and grows by one per loop pass, whether the day
        ' was inserted or skipped.
        Dim result As Integer = Convert.ToString(dtsi.Rows(0).Item("ID"))
        'si hay ID todo correcto
        result = result + 1
        ' Cadena1 is emptied first, so the next If always takes its first branch and every month
        ' case appends to the year filter. Example: " AND YEAR(fechainicio)='2024'  AND
        ' MONTH(fechainicio)='2'".
        AsignacionVariables.Cadena1 = ""
        ' ANNO switches to the selected year here, and MES switches to the month number inside the
        ' Select below. The day loop and the grid filter both use these new values.
        ANNO = ComboBox5DC.SelectedItem
        If AsignacionVariables.Cadena1 = "" Then
            AsignacionVariables.Cadena1 = " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "' "
        Else
            AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 + " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "'"

        End If

        ' Maps the Spanish month name to its number. An item that matches no case leaves MES
        ' unchanged and adds no month filter to Cadena1.
        Select Case ComboBox7DC.SelectedItem
            Case "ENERO"
                If AsignacionVariables.Cadena1 = "" Then
                    AsignacionVariables.Cadena1 = " AND MONTH(fechainicio)='1'"
                    MES = "1"
                Else
                    AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 + " AND MONTH(fechainicio)='1'"
                    MES = "1"
                End If
            Case "FEBRERO"
                If AsignacionVariables.Cadena1 = "" Then
                    AsignacionVariables.Cadena1 = " AND MONTH(fechainicio)='2'"
                    MES = "2"
                Else
                    AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 + " AND MONTH(fechainicio)='2'"
                    MES = "2"
                End If
            Case "MARZO"
                MES = "3"
                If AsignacionVariables.Cadena1 = "" Then
                    AsignacionVariables.Cadena1 = " AND MONTH(fechainicio)='3'"
                Else
                    AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 + " AND MONTH(fechainicio)='3'"
                End If
            Case "ABRIL"
                MES = "4"
                If AsignacionVariables.Cadena1 = "" Then
                    AsignacionVariables.Cadena1 = " AND MONTH(fechainicio)='4'"
                Else
                    AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 + " AND MONTH(fechainicio)='4'"
                End If
            Case "MAYO"
                MES = "5"
                If AsignacionVariables.Cadena1 = "" Then
                    AsignacionVariables.Cadena1 = " AND MONTH(fechainicio)='5'"
                Else
                    AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 + " AND MONTH(fechainicio)='5'"
                End If
            Case "JUNIO"
                MES = "6"
                If AsignacionVariables.Cadena1 = "" Then
                    AsignacionVariables.Cadena1 = " AND MONTH(fechainicio)='6'"
                Else
                    AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 + " AND MONTH(fechainicio)='6'"
                End If
            Case "JULIO"
                MES = "7"
                If AsignacionVariables.Cadena1 = "" Then
                    AsignacionVariables.Cadena1 = " AND MONTH(fechainicio)='7'"
                Else
                    AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 + " AND MONTH(fechainicio)='7'"
                End If
            Case "AGOSTO"
                MES = "8"
                If AsignacionVariables.Cadena1 = "" Then
                    AsignacionVariables.Cadena1 = " AND MONTH(fechainicio)='8'"
                Else
                    AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 + " AND MONTH(fechainicio)='8'"
                End If
            Case "SEPTIEMBRE"
                MES = "9"
                If AsignacionVariables.Cadena1 = "" Then
                    AsignacionVariables.Cadena1 = " AND MONTH(fechainicio)='9'"
                Else
                    AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 + " AND MONTH(fechainicio)='9'"
                End If
            Case "OCTUBRE"
                MES = "10"
                If AsignacionVariables.Cadena1 = "" Then
                    AsignacionVariables.Cadena1 = " AND MONTH(fechainicio)='10'"
                Else
                    AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 + " AND MONTH(fechainicio)='10'"
                End If
            Case "NOVIEMBRE"
                MES = "11"
                If AsignacionVariables.Cadena1 = "" Then
                    AsignacionVariables.Cadena1 = " AND MONTH(fechainicio)='11'"
                Else
                    AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 + " AND MONTH(fechainicio)='11'"
                End If
            Case "DICIEMBRE"
                MES = "12"
                If AsignacionVariables.Cadena1 = "" Then
                    AsignacionVariables.Cadena1 = " AND MONTH(fechainicio)='12'"
                Else
                    AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 + " AND MONTH(fechainicio)='12'"
                End If
        End Select

        ' Loads the contract rows for this NEXO, leaving out daily records, 'PRESENCIA SIN' rows
        ' and rows in state F or C. Only the first returned row is read below.
        Dim cmsdias As New SqlCommand("select ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, HORAENTRADA2, HORASALIDA2, RECIBIDOPOR, 
             IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
             MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO, departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO,LETRACONTRATO
             ,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO,DNI, IDDPTO, PROYECTO,SERVICIOOETT,HABITAOHORAS,idpadre,SERVICIOOETT,HABITAOHORAS,linea,contraserv,zona,zona2
             from  Restauracion where NEXO = @nexo and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN') 
              AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
        cmsdias.Parameters.AddWithValue("@nexo", TextoParametro(AsignacionVariables.NEXODC))

        Dim dasdias As New SqlDataAdapter(cmsdias)
        Dim dtsdias As New DataTable
        Try
            dasdias.Fill(dtsdias)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' These shared fields are what the insert further down writes on every generated day, so
        ' each day copies client, category, worker and coding from this one contract row.
        AsignacionVariables.ResIDPadreDC = Convert.ToString(dtsdias.Rows(0).Item("IDPADRE"))
        AsignacionVariables.CliDC = Convert.ToString(dtsdias.Rows(0).Item("IDCLIENTE"))
        AsignacionVariables.Cli2DC = Convert.ToString(dtsdias.Rows(0).Item("IDSUBCLIENTE"))
        AsignacionVariables.CATDC = Convert.ToString(dtsdias.Rows(0).Item("IDCATEGORIA"))
        AsignacionVariables.CliEDC = Convert.ToString(dtsdias.Rows(0).Item("CLIENTE"))
        AsignacionVariables.CLIE2DC = Convert.ToString(dtsdias.Rows(0).Item("SUBCLIENTE"))
        AsignacionVariables.CATEDC = Convert.ToString(dtsdias.Rows(0).Item("CATEGORIA"))

        AsignacionVariables.PedidoPor = Convert.ToString(dtsdias.Rows(0).Item("pedidopor"))
        AsignacionVariables.Observa = Convert.ToString(dtsdias.Rows(0).Item("observaciones"))

        AsignacionVariables.ResTipoContrato = Convert.ToString(dtsdias.Rows(0).Item("TIPOCONTRATO"))
        AsignacionVariables.valorEmpresaDC = Convert.ToString(dtsdias.Rows(0).Item("EMPRESA"))
        AsignacionVariables.valorCentroDC = Convert.ToString(dtsdias.Rows(0).Item("CENTRO"))
        AsignacionVariables.HorasContrato = Convert.ToString(dtsdias.Rows(0).Item("HORASCONTRATO"))
        AsignacionVariables.Dpto = Convert.ToString(dtsdias.Rows(0).Item("departamento"))
        AsignacionVariables.ResTrabajadorTTIDC = Convert.ToString(dtsdias.Rows(0).Item("IDTRABAJADOR"))
        AsignacionVariables.ResTrabajadorDC = Convert.ToString(dtsdias.Rows(0).Item("TRABAJADOR"))

        AsignacionVariables.cpd = Convert.ToString(dtsdias.Rows(0).Item("CPD"))
        AsignacionVariables.VarLineaDC = Convert.ToString(dtsdias.Rows(0).Item("linea"))
        AsignacionVariables.VarContraServDC = Convert.ToString(dtsdias.Rows(0).Item("contraserv"))

        ' NEXODC is replaced by the value stored in the row. The final grid query trims it before
        ' use.
        AsignacionVariables.NEXODC = Convert.ToString(dtsdias.Rows(0).Item("NEXO"))
        ' These contract-row dates and times are read here; the overlap test uses the day and the
        ' MaskedTextBox times that the insert stores. Mid keeps the first ten characters of the date
        ' text, which is "29/02/2024" when the culture puts the day first.
        Dim FECHAaFIN As String = Mid(Convert.ToString(dtsdias.Rows(0).Item("FECHAFIN")), 1, 10)
        Dim FECHAaINICIO As String = Mid(Convert.ToString(dtsdias.Rows(0).Item("fechainicio")), 1, 10)
        Dim HORAaENTRADA As String = Trim(Convert.ToString(dtsdias.Rows(0).Item("horaentrada")))
        Dim HORAaSALIDA As String = Trim(Convert.ToString(dtsdias.Rows(0).Item("horasalida")))
        letra = Convert.ToString(dtsdias.Rows(0).Item("LETRACONTRATO"))
        AsignacionVariables.NOVOFACTURAR = Convert.ToString(dtsdias.Rows(0).Item("NOVOFACTURAR"))
        AsignacionVariables.NOVOFUNCIONES = Convert.ToString(dtsdias.Rows(0).Item("NOVOFUNCIONES"))
        AsignacionVariables.NOVOSERVICIO = Convert.ToString(dtsdias.Rows(0).Item("NOVOSERVICIO"))
        AsignacionVariables.DNI = Convert.ToString(dtsdias.Rows(0).Item("DNI"))
        AsignacionVariables.NOVODIMENSION = Convert.ToString(dtsdias.Rows(0).Item("NOVODIMENSION"))
        AsignacionVariables.NOVOSALON = Convert.ToString(dtsdias.Rows(0).Item("NOVOSALON"))
        AsignacionVariables.NOVOEVENTO = Convert.ToString(dtsdias.Rows(0).Item("NOVOEVENTO"))
        AsignacionVariables.VarIDDPTO = Convert.ToString(dtsdias.Rows(0).Item("IDDPTO"))
        AsignacionVariables.VarProyecto = Convert.ToString(dtsdias.Rows(0).Item("PROYECTO"))
        AsignacionVariables.VarServicioOEtt = Convert.ToString(dtsdias.Rows(0).Item("SERVICIOOETT"))
        AsignacionVariables.VarHabitaoHoras = Convert.ToString(dtsdias.Rows(0).Item("HABITAOHORAS"))
        ' Zone fields are carried over only for company "1". Other companies insert empty zone
        ' values.
        If AsignacionVariables.valorEmpresaDC = "1" Then
            AsignacionVariables.VarZona = Convert.ToString(dtsdias.Rows(0).Item("zona"))
            AsignacionVariables.Varzonafax = Convert.ToString(dtsdias.Rows(0).Item("zona2"))
        Else
            AsignacionVariables.VarZona = ""
            AsignacionVariables.Varzonafax = ""
        End If

        ' DiasSemanal here is still the inclusive count computed from the previous MES and ANNO.
        If AsignacionVariables.DiasSemanal > 40 Then MsgBox("No se puede tantos dias") : Cursor = Cursors.Default : Exit Sub

        'recorremos el mes entero haciendo una presencia por dia
        AsignacionVariables.FechainicioDC = "1/" & MES & "/" & ANNO
        ' Number of passes, for example 29 for February 2024 and 31 for March.
        AsignacionVariables.DiasSemanal = Date.DaysInMonth(CInt(ANNO), CInt(MES))
        ' The day count and the start date set just above both use the values the combo boxes
        ' wrote into MES and ANNO. Each pass either inserts one day
        ' or jumps to saltar, and both paths advance the date, the ID and the hours total.
        For j = 1 To AsignacionVariables.DiasSemanal
            ' Days after the contract end fechs2 are not generated. With an end of 20/02/2024, the
            ' loop stops on its 21st pass.
            If CDate(AsignacionVariables.FechainicioDC) > fechs2 Then Exit For
            'chekeamos que no tenga mas presencias ese dia 
            Dim cmscheck As New SqlCommand("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras,cliente FROM Restauracion WHERE 
                                        idtrabajador = @idtrabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) AND
                                        (tipocontrato = 'DIARIO DE CONTRATO' ) and EMPRESA = @empresa and centro = @centro and
                                         ((FECHAINICIO = @fechainicio))
                                        group by idtrabajador, FECHAINICIO,cliente", ConexionPrivavia)
            cmscheck.Parameters.AddWithValue("@idtrabajador", TextoParametro(AsignacionVariables.ResTrabajadorTTIDC))
            cmscheck.Parameters.AddWithValue("@empresa", TextoParametro(AsignacionVariables.valorEmpresaDC))
            cmscheck.Parameters.AddWithValue("@centro", TextoParametro(AsignacionVariables.valorCentroDC))
            cmscheck.Parameters.AddWithValue("@fechainicio", TextoParametro(AsignacionVariables.FechainicioDC))
            Dim dascheck As New SqlDataAdapter(cmscheck)
            Dim dtscheck As New DataTable
            Try
                dascheck.Fill(dtscheck)
            Catch ex As Exception
                MsgBox("No se ha podido comprobar si tiene mas presencias este dia", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim resultadoMasPresencias As Double
            Dim dialogo As MsgBoxResult
            If dtscheck.Rows.Count > 0 Then
                ' Compute adds totalhoras across every returned client row, so the figure is the
                ' worker's whole day. The message, however, names only the first client.
                resultadoMasPresencias = Convert.ToDouble(dtscheck.Compute("SUM(totalhoras)", ""))
                dialogo = MsgBox("EL TRABAJADOR " & AsignacionVariables.ResTrabajadorDC & " YA TIENE UNA PETICION ASIGNADA EL DIA " & Mid(Convert.ToString(dtscheck.Rows(0).Item("FECHAINICIO")), 1, 10) & " EN " & Trim(Convert.ToString(dtscheck.Rows(0).Item("CLIENTE"))) & " CON " & resultadoMasPresencias & " HORAS", MsgBoxStyle.YesNo, "¿SE LA ASIGNAMOS TAMBIEN?")
                ' Answering No skips only this day. The date and ID still advance at saltar.
                If dialogo = MsgBoxResult.No Then GoTo saltar
                resultadoMasPresencias = resultadoMasPresencias + Convert.ToDouble(TextBox2DC.Text)
                ' The comparison with "8" is numeric because VB converts the string to Double.
                ' Example: 6 hours already booked plus 4 typed gives 10, which is refused unless
                ' the client ID is "531" or access is "5" or "10". The hours of every client group
                ' for that day are counted.
                If resultadoMasPresencias > "8" And AsignacionVariables.CliDC <> "531" And (AsignacionVariables.VarAcceso <> "5" And AsignacionVariables.VarAcceso <> "10") Then MsgBox("NO TIENES AUTORIZACION PARA METER ESTA PRESENCIA (supera las 8 horas)", MsgBoxStyle.Critical) : GoTo saltar
            End If

            ' Fetches the worker's existing daily records on this date. Each one is then tested
            ' for a time overlap with the hours typed in the masked boxes.
            Dim cmsn As New SqlCommand("SELECT * FROM restauracion
         WHERE  EMPRESA = @empresa AND CENTRO = @centro  
         AND fechainicio = @fechainicio and TIPOCONTRATO = 'DIARIO DE CONTRATO' 
         AND IDTRABAJADOR = @idtrabajador
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
            cmsn.Parameters.AddWithValue("@empresa", TextoParametro(AsignacionVariables.valorEmpresaDC))
            cmsn.Parameters.AddWithValue("@centro", TextoParametro(AsignacionVariables.valorCentroDC))
            cmsn.Parameters.AddWithValue("@fechainicio", TextoParametro(AsignacionVariables.FechainicioDC))
            cmsn.Parameters.AddWithValue("@idtrabajador", TextoParametro(AsignacionVariables.ResTrabajadorTTIDC))
            Dim dasn As New SqlDataAdapter(cmsn)
            Dim dtsn As New DataTable
            Try
                dasn.Fill(dtsn)
            Catch ex As Exception
                MsgBox("Error al ver las presencias del dia")
                Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim Nv As Integer
            Dim Vl As Integer
            Nv = dtsn.Rows.Count
            Vl = Nv - 1
            ' With no existing records Vl is -1, and the loop body never runs.
            For i = 0 To Vl
                Dim FECHAbFIN As String = Mid(Convert.ToString(dtsn.Rows(i).Item("FECHAFIN")), 1, 10)
                Dim FECHAbINICIO As String = Mid(Convert.ToString(dtsn.Rows(i).Item("fechainicio")), 1, 10)
                Dim HORAbENTRADA As String = Trim(Convert.ToString(dtsn.Rows(i).Item("horaentrada")))
                Dim HORAbSALIDA As String = Trim(Convert.ToString(dtsn.Rows(i).Item("horasalida")))
                ' Tests three things: whether the new start plus one minute lies inside the
                ' existing span, whether the new end minus one minute does, and whether the
                ' existing start plus one minute lies inside the new span. The one-minute shifts
                ' let touching shifts pass. Example: existing 08:00-12:00 and new 12:00-16:00 give
                ' 12:01, 15:59 and 08:01, none of which falls inside the other span, so no rows
                ' are returned.
                Dim cmscheck4 As New SqlCommand("select * from RESTAURACION where 
            ((dateadd(MINUTE, +1,  (CONVERT(DATETIME, @fechainicio) + CONVERT(DATETIME, @horaentrada))) 
            BETWEEN (CONVERT(DATETIME, @inicioexistente) + CONVERT(DATETIME, @entradaexistente) )
            AND ( CONVERT(DATETIME, @finexistente) + CONVERT(DATETIME, @salidaexistente) ) ) OR  
            (dateadd(MINUTE, -1, ( CONVERT(DATETIME, @fechafin) + CONVERT(DATETIME, @horasalida) )) 
            BETWEEN (CONVERT(DATETIME, @inicioexistente) + CONVERT(DATETIME, @entradaexistente) )
            AND ( CONVERT(DATETIME, @finexistente) + CONVERT(DATETIME, @salidaexistente) )) OR
            (dateadd(MINUTE, +1, ( CONVERT(DATETIME, @inicioexistente) + CONVERT(DATETIME, @entradaexistente) ))
            BETWEEN (CONVERT(DATETIME, @fechainicio) + CONVERT(DATETIME, @horaentrada) )
            AND ( CONVERT(DATETIME, @fechafin) + CONVERT(DATETIME, @horasalida) )))
            and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO = @fechainicio AND IDTRABAJADOR = @idtrabajador
            AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                cmscheck4.Parameters.AddWithValue("@fechainicio", TextoParametro(AsignacionVariables.FechainicioDC))
                cmscheck4.Parameters.AddWithValue("@horaentrada", TextoParametro(MaskedTextBox1DC.Text))
                cmscheck4.Parameters.AddWithValue("@inicioexistente", TextoParametro(FECHAbINICIO))
                cmscheck4.Parameters.AddWithValue("@entradaexistente", TextoParametro(HORAbENTRADA))
                cmscheck4.Parameters.AddWithValue("@finexistente", TextoParametro(FECHAbFIN))
                cmscheck4.Parameters.AddWithValue("@salidaexistente", TextoParametro(HORAbSALIDA))
                cmscheck4.Parameters.AddWithValue("@fechafin", TextoParametro(AsignacionVariables.FechainicioDC))
                cmscheck4.Parameters.AddWithValue("@horasalida", TextoParametro(MaskedTextBox2DC.Text))
                cmscheck4.Parameters.AddWithValue("@idtrabajador", TextoParametro(AsignacionVariables.ResTrabajadorTTIDC))
                Dim dascheck4 As New SqlDataAdapter(cmscheck4)
                Dim dtscheck4 As New DataTable
                Dim SC As Integer
                Try
                    dascheck4.Fill(dtscheck4)
                Catch ex As Exception
                    MsgBox("Error al verificar solapamientos")
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                SC = dtscheck4.Rows.Count
                ' An overlap ends the whole run unless access is "10". The NONONORES dialog is
                ' shown and the remaining days are not generated.
                If SC > 0 And AsignacionVariables.VarAcceso <> "10" Then
                    NONONORES.ShowDialog()
                    Cursor = Cursors.Default : Exit Sub
                End If
            Next
            ' Access "10" skips the invoiced-period check. Its month and year come from the day
            ' being inserted.
            If AsignacionVariables.VarAcceso <> "10" Then
                'CONTROL DE CLIENTES CERRADOS (periodos ya facturados)
                Dim mesC As Integer = Month(CDate(AsignacionVariables.FechainicioDC))
                Dim yearC As Integer = Year(CDate(AsignacionVariables.FechainicioDC))
                Dim cmsanno3 As New SqlCommand("SELECT DISTINCT  ccIDCLIENTE  FROM CLIENTESCERRADOS
                        where  ccEMPRESA = @empresa AND ccCENTRO = @centro and 
                        ccidcliente = @idcliente and ccidsubcliente = @idsubcliente 
                        AND ccmes = @mes AND ccyear = @year", ConexionPrivavia)
                cmsanno3.Parameters.AddWithValue("@empresa", TextoParametro(AsignacionVariables.valorEmpresaDC))
                cmsanno3.Parameters.AddWithValue("@centro", TextoParametro(AsignacionVariables.valorCentroDC))
                cmsanno3.Parameters.AddWithValue("@idcliente", TextoParametro(AsignacionVariables.CliDC))
                cmsanno3.Parameters.AddWithValue("@idsubcliente", TextoParametro(AsignacionVariables.Cli2DC))
                cmsanno3.Parameters.AddWithValue("@mes", TextoParametro(mesC))
                cmsanno3.Parameters.AddWithValue("@year", TextoParametro(yearC))
                Dim dt3 As New DataTable
                Dim da3 As New SqlDataAdapter(cmsanno3)
                Try
                    da3.Fill(dt3)
                    ' Any closed row for this client, subclient, month and year stops the
                    ' generation of every remaining day.
                    If dt3.Rows.Count > 0 Then
                        MsgBox("Este contrato tiene presencias de un periodo de tiempo ya facturado, tienes que hacerlo una a una", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default : Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox("No se ha podido verificar si esta facturada", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
            End If
            ' An aggregate SELECT without GROUP BY returns exactly one row, so each call inserts
            ' one record, with ID 1 on an empty table. FECHAFIN repeats the start date, the second
            ' entry and exit times repeat the first pair, and CONFIRMADO, RESUELTA, MODIFICADA and
            ' CONTABILIZADA are set to 'S', 'S', 'N' and 'S'.
            Dim cms As New SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
                IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
                MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO,departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO, HORAENTRADA2, 
                HORASALIDA2,horas2,LETRACONTRATO,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO,DNI, IDDPTO, 
                PROYECTO,SERVICIOOETT,HABITAOHORAS,PARCIALIDAD,linea,contraserv,zona,version,zona2,contrato) 
                SELECT ISNULL(MAX(ID), 0) + 1,@fechainicio,@fechainicio,@fecharecepcion,@horaentrada,
                @horasalida,@recibidopor,
                @idcliente,@idsubcliente,@idcategoria,@cliente,@subcliente,@categoria,@salon,@grupo,
                @pedidopor,@observaciones,'S' ,'S','N','S',@idpadre,'DIARIO DE CONTRATO',
                @param1,@empresa,@centro,@horascontrato,@departamento,@idtrabajador
                ,@trabajador,@cpd,@nexo,@horaentrada,
                @horasalida, @param1, @letra,@novofacturar,@novofunciones,@novoservicio,@novodimension,
                @novosalon,@novoevento,@dni,@iddpto,@proyecto,@servicioott,
                @habitaohoras,@param2,@linea,@contraserv,@zona,@version,@zona2,@contrato FROM Restauracion WITH (UPDLOCK, HOLDLOCK)", ConexionPrivavia)
            cms.Parameters.AddWithValue("@id", TextoParametro(result))
            cms.Parameters.AddWithValue("@fechainicio", TextoParametro(AsignacionVariables.FechainicioDC))
            cms.Parameters.AddWithValue("@fecharecepcion", TextoParametro(ahora))
            cms.Parameters.AddWithValue("@horaentrada", TextoParametro(MaskedTextBox1DC.Text))
            cms.Parameters.AddWithValue("@horasalida", TextoParametro(MaskedTextBox2DC.Text))
            cms.Parameters.AddWithValue("@recibidopor", TextoParametro(AsignacionVariables.NOMBREACCESO))
            cms.Parameters.AddWithValue("@idcliente", TextoParametro(AsignacionVariables.CliDC))
            cms.Parameters.AddWithValue("@idsubcliente", TextoParametro(AsignacionVariables.Cli2DC))
            cms.Parameters.AddWithValue("@idcategoria", TextoParametro(AsignacionVariables.CATDC))
            cms.Parameters.AddWithValue("@cliente", TextoParametro(AsignacionVariables.CliEDC))
            cms.Parameters.AddWithValue("@subcliente", TextoParametro(AsignacionVariables.CLIE2DC))
            cms.Parameters.AddWithValue("@categoria", TextoParametro(AsignacionVariables.CATEDC))
            cms.Parameters.AddWithValue("@salon", TextoParametro(TextBox3DC.Text))
            cms.Parameters.AddWithValue("@grupo", TextoParametro(TextBox1DC.Text))
            cms.Parameters.AddWithValue("@pedidopor", TextoParametro(AsignacionVariables.PedidoPor))
            cms.Parameters.AddWithValue("@observaciones", TextoParametro(AsignacionVariables.Observa))
            cms.Parameters.AddWithValue("@idpadre", TextoParametro(AsignacionVariables.ResIDPadreDC))
            cms.Parameters.AddWithValue("@empresa", TextoParametro(AsignacionVariables.valorEmpresaDC))
            cms.Parameters.AddWithValue("@centro", TextoParametro(AsignacionVariables.valorCentroDC))
            cms.Parameters.AddWithValue("@horascontrato", TextoParametro(AsignacionVariables.HorasContrato))
            cms.Parameters.AddWithValue("@departamento", TextoParametro(AsignacionVariables.Dpto))
            cms.Parameters.AddWithValue("@idtrabajador", TextoParametro(AsignacionVariables.ResTrabajadorTTIDC))
            cms.Parameters.AddWithValue("@trabajador", TextoParametro(AsignacionVariables.ResTrabajadorDC))
            cms.Parameters.AddWithValue("@cpd", TextoParametro(AsignacionVariables.cpd))
            cms.Parameters.AddWithValue("@nexo", TextoParametro(AsignacionVariables.NEXODC))
            cms.Parameters.AddWithValue("@letra", TextoParametro(letra))
            cms.Parameters.AddWithValue("@novofacturar", TextoParametro(AsignacionVariables.NOVOFACTURAR))
            cms.Parameters.AddWithValue("@novofunciones", TextoParametro(AsignacionVariables.NOVOFUNCIONES))
            cms.Parameters.AddWithValue("@novoservicio", TextoParametro(AsignacionVariables.NOVOSERVICIO))
            cms.Parameters.AddWithValue("@novodimension", TextoParametro(AsignacionVariables.NOVODIMENSION))
            cms.Parameters.AddWithValue("@novosalon", TextoParametro(AsignacionVariables.NOVOSALON))
            cms.Parameters.AddWithValue("@novoevento", TextoParametro(AsignacionVariables.NOVOEVENTO))
            cms.Parameters.AddWithValue("@dni", TextoParametro(AsignacionVariables.DNI))
            cms.Parameters.AddWithValue("@iddpto", TextoParametro(AsignacionVariables.VarIDDPTO))
            cms.Parameters.AddWithValue("@proyecto", TextoParametro(Trim(TextBoxpDC.Text)))
            cms.Parameters.AddWithValue("@servicioott", TextoParametro(AsignacionVariables.VarServicioOEtt))
            cms.Parameters.AddWithValue("@habitaohoras", TextoParametro(AsignacionVariables.VarHabitaoHoras))
            cms.Parameters.AddWithValue("@linea", TextoParametro(AsignacionVariables.VarLineaDC))
            cms.Parameters.AddWithValue("@contraserv", TextoParametro(AsignacionVariables.VarContraServDC))
            cms.Parameters.AddWithValue("@zona", TextoParametro(AsignacionVariables.VarZona))
            cms.Parameters.AddWithValue("@version", TextoParametro(AsignacionVariables.VERSIONsgt))
            cms.Parameters.AddWithValue("@zona2", TextoParametro(AsignacionVariables.Varzonafax))
            cms.Parameters.AddWithValue("@contrato", TextoParametro(AsignacionVariables.ContratoDC))
            Dim da As New SqlDataAdapter(cms)
            Dim dt As New DataTable
            ' Unlike the other values, @param1 and @param2 skip TextoParametro, so AddWithValue
            ' takes its SQL type from the runtime type of HorasDia and porcentaje1.
            cms.Parameters.AddWithValue("@param1", AsignacionVariables.HorasDia)
            cms.Parameters.AddWithValue("@param2", porcentaje1)
            Try
                ' Fill is used only to execute the INSERT. No rows come back into dt.
                da.Fill(dt)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            ' The typed hours are added only for days that were inserted.
            todoaslashoras = todoaslashoras + (TextBox2DC.Text)
saltar:
            ' Parses the current day and stores the next one zero-padded. Example: "1/2/2024"
            ' becomes "02/02/2024".
            Dim fechaC As DateTime = DateTime.Parse(AsignacionVariables.FechainicioDC)
            AsignacionVariables.FechainicioDC = fechaC.AddDays(1).ToString("dd/MM/yyyy")
            result = result + 1
        Next
        ' The label shows the hours summed for the days actually inserted in this run.
        Label6.Text = todoaslashoras

        ' Cadena1 narrows the list to the selected year and month, because the text from the combo
        ' boxes is appended directly to the SQL.
        Dim CMSDt As New SqlCommand("Select cliente, subcliente,FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,proyecto,id, nexo,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, idpadre,contrato,observaciones
                                    FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO')
                                     AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)" & AsignacionVariables.Cadena1 & "   
                                    order by FECHAINICIO", ConexionPrivavia)
        CMSDt.Parameters.AddWithValue("@nexo", TextoParametro(Trim(AsignacionVariables.NEXODC)))
        Dim DaDt As New SqlDataAdapter(CMSDt)
        Dim DtDt As New DataTable
        Try
            DaDt.Fill(DtDt)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ' The column indexes below follow the order of the SELECT list, so adding or moving a
        ' selected column shifts every header and width.
        DataGridView1DC.DataSource = DtDt
        DataGridView1DC.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1DC.Columns(0).HeaderText = "Cliente"
        DataGridView1DC.Columns(0).Width = 260
        DataGridView1DC.Columns(1).HeaderText = "Subcliente"
        DataGridView1DC.Columns(1).Width = 210
        DataGridView1DC.Columns(2).HeaderText = "Fecha"
        DataGridView1DC.Columns(2).Width = 75
        DataGridView1DC.Columns(3).HeaderText = "Entrada"
        DataGridView1DC.Columns(3).Width = 55
        DataGridView1DC.Columns(4).HeaderText = "Salida"
        DataGridView1DC.Columns(4).Width = 55
        DataGridView1DC.Columns(5).HeaderText = "Horas"
        DataGridView1DC.Columns(5).Width = 50
        DataGridView1DC.Columns(6).HeaderText = "Ubicación"
        DataGridView1DC.Columns(6).Width = 150
        DataGridView1DC.Columns(7).HeaderText = "Grupo"
        DataGridView1DC.Columns(7).Width = 150
        DataGridView1DC.Columns(8).HeaderText = "Proyecto"
        DataGridView1DC.Columns(8).Width = 100
        ' Indexes 9 to 18 are id, nexo, the six NOVO fields, idpadre and contrato. They stay in
        ' the data source but are hidden from view.
        DataGridView1DC.Columns(9).Visible = False
        DataGridView1DC.Columns(10).Visible = False
        DataGridView1DC.Columns(11).Visible = False
        DataGridView1DC.Columns(12).Visible = False
        DataGridView1DC.Columns(13).Visible = False
        DataGridView1DC.Columns(14).Visible = False
        DataGridView1DC.Columns(15).Visible = False
        DataGridView1DC.Columns(16).Visible = False
        DataGridView1DC.Columns(17).Visible = False
        DataGridView1DC.Columns(18).Visible = False
        DataGridView1DC.Columns(19).HeaderText = "Observación interna"
        DataGridView1DC.Columns(19).Width = 150
        ' Orange header cells mark each visible column: 0 to 8 and the internal observation
        ' column.
        DataGridView1DC.Columns(19).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(2).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(3).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(4).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(5).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(6).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(7).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(8).HeaderCell.Style.BackColor = Color.Orange
        Cursor = Cursors.Default
        ' Focus returns to the date picker for the next entry.
        DateTimePicker1DC.Select()
    End Sub

    'texto que se habria pegado en la consulta, vacio si no hay valor
    Private Shared Function TextoParametro(valor As Object) As String
        ' Nothing becomes an empty string, and any other value goes through CStr. Because the
        ' result is always a String, AddWithValue sends every such parameter as text, and SQL
        ' Server converts it when comparing with date or numeric columns.
        If valor Is Nothing Then Return ""
        Return CStr(valor)
    End Function

End Class
