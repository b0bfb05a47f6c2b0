' Links open restaurant bookings to payroll contracts and writes the booked schedules back onto
' those contracts. The PictureBox4RESADM click reads a date range, a centre and an optional client
' from the form. It selects matching bookings without a contract from Restauracion over
' CadenaConexionPrivavia. For each booking it looks up a contract over CadenaConexionSYDANIA: in
' cpd joined to contra when EMPRESA is "1", and in contraxref otherwise. A found contract is
' stamped on the booking, its ctclausulas is rebuilt from the daily bookings that share the nexo,
' and ctobra may be set; both connections are closed in a Finally block.
Imports System.Data.SqlClient


Partial Public Class RestAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each booking is committed on its own, with no transaction around the loop. An Exit Sub part
    ''' way through therefore leaves the bookings and contracts handled so far already updated.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4RESADM.Click
        ' The loop starts at Cont, which is 0. Cont is incremented on every pass, but a For loop
        ' evaluates its start only once, so the increment never changes which rows are visited.
        Dim Cont As Integer = 0

        ' Mid on a Date converts it to a string in the current culture. Positions 1-2, 4-5 and
        ' 7-10 assume a dd/MM/yyyy layout, so "dd/MM/yyyy hh:mm:ss" becomes "dd/MM/yyyy". The
        ' result is sent as text in @fechaini.
        Dim dia4 As String = Mid(DateTimePicker3RESADM.Value, 1, 2)
        Dim mes4 As String = Mid(DateTimePicker3RESADM.Value, 4, 2)
        Dim ano4 As String = Mid(DateTimePicker3RESADM.Value, 7, 4)

        FechaSalida3 = dia4 & "/" & mes4 & "/" & ano4

        ' The end picker is cut the same way into FechaSalida4. The query treats it as an
        ' inclusive upper bound on FECHAINICIO.
        Dim dia5 As String = Mid(DateTimePicker4RESADM.Value, 1, 2)
        Dim mes5 As String = Mid(DateTimePicker4RESADM.Value, 4, 2)
        Dim ano5 As String = Mid(DateTimePicker4RESADM.Value, 7, 4)


        FechaSalida4 = dia5 & "/" & mes5 & "/" & ano5

        Dim selected = ComboBox1RESADM.SelectedItem

        ' Maps the selected city name to a centre code for @centro. With no selection or an
        ' unlisted name, the Case Else sends "1".
        Select Case selected
            Case "Madrid"
                valorCentro = "1"
            Case "Guadalajara"
                valorCentro = "19"
            Case "Malaga"
                valorCentro = "2"
            Case "Sevilla"
                valorCentro = "3"
            Case "Barcelona"
                valorCentro = "8"
            Case "Bilbao"
                valorCentro = "48"
            Case "Valencia"
                valorCentro = "46"
            Case Else
                valorCentro = "1"
        End Select


        Dim filtroCliente As String = ""
        ' The filter text is fixed and is appended only when TextBox8RESADM has text. The client
        ' value itself is always passed as the @idcliente parameter.
        If TextBox8RESADM.Text <> "" Then
            If filtroCliente = "" Then
                filtroCliente = " AND IDCLIENTE = @idcliente"
            End If
        End If


        ' Lets the form repaint before the blocking database calls.
        Application.DoEvents()

        'BBDD GSS
        Dim ConexionGSS As New SqlConnection(CadenaConexionSYDANIA)
        ' This connection is opened only to check that the server answers, then closed. The
        ' contract work later uses ConexionFinal on the same connection string.
        ConexionGSS.Open()
        If ConexionGSS.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Exit Sub
        End If
        ConexionGSS.Close()
        'TABLA RESTAURACION
        Dim ConexionRES As New SqlConnection(CadenaConexionPrivavia)
        ConexionRES.Open()


        ' Keeps bookings in the date range whose ESTADO is null or not C/F and whose contrato is
        ' null, '0' or blank after trimming. They must match @empresa and @centro and must not be
        ' of type DIARIO DE CONTRATO or PRESENCIA SIN.
        Dim ComandoSelectRES As New SqlCommand("SELECT IDCATEGORIA,IDCLIENTE, IDSUBCLIENTE,FECHAINICIO,FECHAFIN,EMPRESA,CENTRO,HORAENTRADA,HORASALIDA,IDTRABAJADOR ,   
        ID,nexo,idpeticionn4                                   
        FROM Restauracion                              
        WHERE (FECHAINICIO >=  @fechaini AND FECHAINICIO <= @fechafin)      
        AND ( ESTADO is null or ( ESTADO <> 'C' and ESTADO <> 'F' ))                    
        and (contrato is null or (TRIM(contrato) = '0'  or trim(contrato) = '') )       
        And (EMPRESA = @empresa  AND CENTRO = @centro)                                   
        AND (tipocontrato <> 'DIARIO DE CONTRATO'  and tipocontrato <> 'PRESENCIA SIN') " & filtroCliente, ConexionRES)
        ComandoSelectRES.Parameters.AddWithValue("@fechaini", FechaSalida3)
        ComandoSelectRES.Parameters.AddWithValue("@fechafin", FechaSalida4)
        ' A Nothing valorEmpresa is sent as an empty string. The loop overwrites valorEmpresa with
        ' each row's EMPRESA, so the next click filters by the last processed row's company.
        ComandoSelectRES.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        ComandoSelectRES.Parameters.AddWithValue("@centro", valorCentro)
        If filtroCliente <> "" Then
            ComandoSelectRES.Parameters.AddWithValue("@idcliente", TextBox8RESADM.Text)
        End If

        Dim dTableRES As New DataTable()
        Dim sqlDataAdapterRES As New SqlDataAdapter(ComandoSelectRES)
        sqlDataAdapterRES.Fill(dTableRES)

        Dim NumeroDTableRESY As Integer = dTableRES.Rows.Count

        'Conexion y datatable final de rest azul
        Dim ConexionFinal As New SqlConnection(CadenaConexionSYDANIA)
        ConexionFinal.Open()
        Try
        ' ConexionRES was opened above. An Exit Sub here still runs the Finally block, which
        ' closes both connections.
        If ConexionRES.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Exit Sub
        End If

        Dim Grabadas As Integer = 0
        Dim Source As Integer = dTableRES.Rows.Count

        For i As Integer = Cont To dTableRES.Rows.Count - 1
            Application.DoEvents()

            Dim IdTrabajador As String = Convert.ToString(dTableRES.Rows(i)("IDTRABAJADOR"))
            ' The first 10 characters of the culture-formatted FECHAINICIO and FECHAFIN give the
            ' date text. The contract queries compare this text for equality with the contract's
            ' start and expected end dates.
            Dim FechainiSQLGSS As String = Mid(Convert.ToString(dTableRES.Rows(i)("FECHAINICIO")), 1, 10)
            Dim FechaFinSQLGSS As String = Mid(Convert.ToString(dTableRES.Rows(i)("FECHAFIN")), 1, 10)
            Dim Peticion As String = Convert.ToString(dTableRES.Rows(i)("idpeticionn4"))

            Dim HORAENTRADARES As String = Convert.ToString(dTableRES.Rows(i)("HORAENTRADA"))
            ' HORAENTRADA is split at positions 1-2 and 4-5, which assumes an "hh:mm" layout.
            Dim HL As String = Mid(HORAENTRADARES, 1, 2)
            Dim Hc As String = Mid(HORAENTRADARES, 4, 2)

            ' Converts quarter-hour minutes to hundredths of an hour, so "08:30" gives "08.50" and
            ' "09:45" gives "09.75". Any other minutes, such as "00" or "10", are kept as they
            ' are.
            Select Case Hc
                Case Is = "15"
                    Hc = "25"
                Case Is = "30"
                    Hc = "50"
                Case Is = "45"
                    Hc = "75"
            End Select

            Dim horarioInicioGSS As String = HL & "." & Hc

            Dim HORASALIDARES As String = Convert.ToString(dTableRES.Rows(i)("HORASALIDA"))
            ' The exit time is joined with its minutes unchanged, so "17:45" gives "17.45".
            Dim HSL As String = Mid(HORASALIDARES, 1, 2)
            Dim HSc As String = Mid(HORASALIDARES, 4, 2)

            Dim horarioFinGSS As String = HSL & "." & HSc


            Dim Cliente As String = Convert.ToString(dTableRES.Rows(i)("IDCLIENTE"))
            Dim Subcliente As String = Convert.ToString(dTableRES.Rows(i)("IDSUBCLIENTE"))
            Dim Empresa As String = Convert.ToString(dTableRES.Rows(i)("EMPRESA"))
            valorEmpresa = Convert.ToString(dTableRES.Rows(i)("EMPRESA"))
            Dim Centro As String = Convert.ToString(dTableRES.Rows(i)("CENTRO"))
            Dim Categoria As String = Convert.ToString(dTableRES.Rows(i)("IDCATEGORIA"))
            Dim Idnnegro As String = Convert.ToString(dTableRES.Rows(i)("ID"))
            ' ELNexo selects both the bookings the UPDATE stamps and the daily bookings whose
            ' times become the contract's clause text.
            ELNexo = Convert.ToString(dTableRES.Rows(i)("NEXO"))
            Dim ELcontrato As String = ""
            Dim ELcpd As String = ""
            Dim ELtipo As String = ""
            ' Both branches set cuenta2 to the number of matching contract rows. Only the first
            ' row's values are used.
            Dim cuenta2

            ' For company "1", the contract must match the booking's dates, client, subclient,
            ' request (idpeticionn4), worker, company, centre and category. The query returns the
            ' contract number, the cpd code and the contract type.
            If Empresa = "1" Then
                Dim SqlConta As String
                SqlConta = "SELECT contra.ctcontrato,cpd.cpdcodigo,cttipcon FROM cpd INNER JOIN
            contra ON cpd.cpdcodigo = contra.ctcpd AND cpd.cpdempresa = contra.ctempresa AND cpd.cpdcentro = contra.ctcentro
            WHERE (cpd.cpdfechaini = @fechaini and cpd.cpdfechafinprev = @fechafin) and cpdcliente=@cliente 
            and cpdcencli = @subcliente and cpdpeticion = @peticion 
            and cttrabajador = @trabajador and cpdempresa= @empresa and cpdcentro=@centro 
            AND cpdcatepuesto =@categoria"

                Dim SqlcommandContra As New SqlCommand(SqlConta, ConexionFinal)
                SqlcommandContra.Parameters.AddWithValue("@fechaini", FechainiSQLGSS)
                SqlcommandContra.Parameters.AddWithValue("@fechafin", FechaFinSQLGSS)
                SqlcommandContra.Parameters.AddWithValue("@cliente", Cliente)
                SqlcommandContra.Parameters.AddWithValue("@subcliente", Subcliente)
                SqlcommandContra.Parameters.AddWithValue("@peticion", Peticion)
                SqlcommandContra.Parameters.AddWithValue("@trabajador", IdTrabajador)
                SqlcommandContra.Parameters.AddWithValue("@empresa", Empresa)
                SqlcommandContra.Parameters.AddWithValue("@centro", Centro)
                SqlcommandContra.Parameters.AddWithValue("@categoria", Categoria)
                Dim DtableContra As New DataTable
                Dim dadapterContra As New SqlDataAdapter(SqlcommandContra)
                dadapterContra.Fill(DtableContra)
                cuenta2 = DtableContra.Rows.Count
                If DtableContra.Rows.Count > 0 Then
                    ELcontrato = Convert.ToString(DtableContra.Rows(0)("ctcontrato"))
                    ELcpd = Convert.ToString(DtableContra.Rows(0)("cpdcodigo"))
                    ELtipo = Convert.ToString(DtableContra.Rows(0)("cttipcon"))
                End If
            Else
                ' For other companies, contraxref is matched without a request filter. ELcpd and
                ' ELtipo are set to "0", so the later supuesto lookup searches type "0".
                Dim SqlConta As String
                SqlConta = "SELECT contraxref.cxcontrato FROM 
            contraxref 
            WHERE (cxfechaini = @fechaini and cxfechafinprev = @fechafin) 
            and cxcliente=@cliente and cxcencli = @subcliente 
            and cxtrabajador = @trabajador and cxempresa= @empresa and cxcentrocontrato=@centro 
            AND cxcatepuesto =@categoria"

                Dim SqlcommandContra As New SqlCommand(SqlConta, ConexionFinal)
                SqlcommandContra.Parameters.AddWithValue("@fechaini", FechainiSQLGSS)
                SqlcommandContra.Parameters.AddWithValue("@fechafin", FechaFinSQLGSS)
                SqlcommandContra.Parameters.AddWithValue("@cliente", Cliente)
                SqlcommandContra.Parameters.AddWithValue("@subcliente", Subcliente)
                SqlcommandContra.Parameters.AddWithValue("@trabajador", IdTrabajador)
                SqlcommandContra.Parameters.AddWithValue("@empresa", Empresa)
                SqlcommandContra.Parameters.AddWithValue("@centro", Centro)
                SqlcommandContra.Parameters.AddWithValue("@categoria", Categoria)
                Dim DtableContra As New DataTable
                Dim dadapterContra As New SqlDataAdapter(SqlcommandContra)
                dadapterContra.Fill(DtableContra)
                cuenta2 = DtableContra.Rows.Count
                If DtableContra.Rows.Count > 0 Then
                    ELcontrato = Convert.ToString(DtableContra.Rows(0)("cxcontrato"))
                    ELcpd = "0"
                    ELtipo = "0"
                End If
            End If


            'GRABAMOS
            If cuenta2 > 0 Then
                ' Stamps every open booking with this nexo whose OKTRABAJADOR is null: CPD,
                ' contract, CONTABILIZADA 'S', the user name and the time as a culture-formatted
                ' string. Fill runs the UPDATE, and the table stays empty because no rows come
                ' back.
                Dim ComandoUpdate As New SqlCommand("UPDATE Restauracion
                                    SET CPD = @cpd, CONTRATO = @contrato, CONTABILIZADA ='S', BOTON = @boton, FECHABOTON = @fechaboton
                                    FROM Restauracion 
                                    WHERE nexo = @nexo and ( ESTADO is null or ( ESTADO <> 'C' and ESTADO <> 'F')) 
                                    AND OKTRABAJADOR IS NULL", ConexionRES)
                ComandoUpdate.Parameters.AddWithValue("@cpd", ELcpd)
                ComandoUpdate.Parameters.AddWithValue("@contrato", ELcontrato)
                ComandoUpdate.Parameters.AddWithValue("@boton", If(NOMBREACCESO, ""))
                ComandoUpdate.Parameters.AddWithValue("@fechaboton", CStr(Date.Now))
                ComandoUpdate.Parameters.AddWithValue("@nexo", CStr(ELNexo))
                Dim dtableCamarero As New DataTable()
                Dim sqlDataAdapterCamarero As New SqlDataAdapter(ComandoUpdate)
                sqlDataAdapterCamarero.Fill(dtableCamarero)
                ' Counts bookings for which a contract row was found, not the rows the UPDATE
                ' changed.
                Grabadas = Grabadas + 1
                Me.Cursor = Cursors.WaitCursor
                ' Builds one line per open DIARIO DE CONTRATO booking with this nexo, such as
                ' "<weekday> 3/7/<year> Horario de 08:00 a 16:00". The weekday name comes from the
                ' server's language setting, and the lines are ordered by date and then entry
                ' time.
                Dim COmandoTablaAzul As New SqlCommand("SELECT  rtrim(cast(DATENAME(dw,FECHAINICIO) as nchar)) + ' '+  rtrim(cast(DATEPART(day,FECHAINICIO) as nchar)) + '/'+  rtrim(cast(DATEPART(month,FECHAINICIO) as nchar))
            + '/'+  rtrim(cast(DATEPART(year,FECHAINICIO) as nchar)) + ' Horario de '+  rtrim(cast(HORAENTRADA as nchar)) + ' a '+  rtrim(cast(HORASALIDA as nchar)) as ELtext, 
                contrato, empresa,centro
            FROM  restauracion 
            WHERE NEXO = @nexo and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) 
            order by FECHAINICIO,HORAENTRADA", ConexionRES)
                COmandoTablaAzul.Parameters.AddWithValue("@nexo", Trim(ELNexo))

                Dim sqlDataAdapter2 As New SqlDataAdapter(COmandoTablaAzul)
                Dim dtable2 As New DataTable()

                Try
                    sqlDataAdapter2.Fill(dtable2)

                Catch ex As Exception
                    MsgBox("No se ha podido localizar las presencias", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                Dim horarios As String = ""

                ' Joins the lines with ", " into a single clause string.
                For i2 As Integer = 0 To dtable2.Rows.Count - 1
                    If horarios = "" Then
                        horarios = Convert.ToString(dtable2.Rows(i2)("ELtext"))
                    Else
                        horarios = horarios & ", " & Convert.ToString(dtable2.Rows(i2)("ELtext"))

                    End If
                Next
                ' With no daily rows the run stops. Bookings already stamped, including this one,
                ' stay updated.
                If dtable2.Rows.Count = 0 Then
                    MsgBox("No se ha podido localizar las presencias", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                ' The first daily row's empresa and centro, not the booking's own, address the
                ' contract in contra.
                Dim ELempresa As String = Convert.ToString(dtable2.Rows(0)("empresa"))
                Dim ElCentro As String = Convert.ToString(dtable2.Rows(0)("centro"))

                ' This is reached only when cuenta2 > 0. It catches a matched row whose contract
                ' column is empty, because Convert.ToString turns DBNull into an empty string.
                If ELcontrato = "" Then
                    MsgBox("No se ha podido encontrar el contrato", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                ' Replaces ctclausulas with the whole schedule text; it does not append to it.
                Dim comandoContrato As New SqlCommand("update contra set ctclausulas = @clausulas from contra
                                        where  CtEMPRESA = @empresa AND CtCENTRO = @centro AND CTCONTRATO = @contrato", ConexionFinal)
                comandoContrato.Parameters.AddWithValue("@clausulas", Trim(horarios))
                comandoContrato.Parameters.AddWithValue("@empresa", ELempresa)
                comandoContrato.Parameters.AddWithValue("@centro", ElCentro)
                comandoContrato.Parameters.AddWithValue("@contrato", ELcontrato)
                Dim sqlDataAdaptercontrato As New SqlDataAdapter(comandoContrato)
                Dim dtableContrato As New DataTable()
                Try
                    sqlDataAdaptercontrato.Fill(dtableContrato)

                Catch ex As Exception
                    MsgBox("No se ha podido actualizar los horarios en el contrato", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' The database name is built from "no3" followed by ModoSG. The supuesto text is
                ' chosen by the contract type found above.
                Dim ComandoSupues As New SqlCommand("SELECT [sutexto] FROM [no3" & ModoSG & "].[dbo].[supuesto]
                                        where  sutipcon = @tipcon", ConexionFinal)
                ComandoSupues.Parameters.AddWithValue("@tipcon", ELtipo)
                Dim SqldataSupues As New SqlDataAdapter(ComandoSupues)
                Dim DtableSupues As New DataTable()

                Try
                    SqldataSupues.Fill(DtableSupues)

                Catch ex As Exception
                    MsgBox("No se ha podido encontrar supuesto", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' Project, salon and group are taken from the first non-daily booking carrying
                ' this contract, ordered by date and entry time.
                Dim ComandoUbicacion As New SqlCommand("SELECT  salon,grupo,proyecto
            FROM  restauracion 
            WHERE EMPRESA = @empresa AND CENTRO = @centro AND CONTRATO = @contrato and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')
            order by FECHAINICIO,HORAENTRADA", ConexionRES)
                ComandoUbicacion.Parameters.AddWithValue("@empresa", ELempresa)
                ComandoUbicacion.Parameters.AddWithValue("@centro", ElCentro)
                ComandoUbicacion.Parameters.AddWithValue("@contrato", ELcontrato)
                Dim sqlDataAdapter3 As New SqlDataAdapter(ComandoUbicacion)
                Dim dtable3 As New DataTable()

                Try
                    sqlDataAdapter3.Fill(dtable3)
                Catch ex As Exception
                    MsgBox("No se ha podido localizar la ubicacion y el grupo", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' ctobra is only written when a supuesto text exists for the contract type and a
                ' booking carries the contract; otherwise it keeps its previous value.
                If DtableSupues.Rows.Count > 0 AndAlso dtable3.Rows.Count > 0 Then
                    Dim ELTexto As String = Trim(Convert.ToString(DtableSupues.Rows(0)("sutexto")))
                    ' ctobra becomes sutexto, proyecto, salon and grupo, each trimmed and joined
                    ' by single spaces.
                    ELTexto = ELTexto & " " & Trim(Convert.ToString(dtable3.Rows(0)("proyecto"))) & " " & Trim(Convert.ToString(dtable3.Rows(0)("salon"))) & " " & Trim(Convert.ToString(dtable3.Rows(0)("grupo")))

                    Dim comandoContrato2 As New SqlCommand("update contra set ctobra = @obra from contra
                                        where  CtEMPRESA = @empresa AND CtCENTRO = @centro AND CTCONTRATO = @contrato", ConexionFinal)
                    comandoContrato2.Parameters.AddWithValue("@obra", Trim(ELTexto))
                    comandoContrato2.Parameters.AddWithValue("@empresa", ELempresa)
                    comandoContrato2.Parameters.AddWithValue("@centro", ElCentro)
                    comandoContrato2.Parameters.AddWithValue("@contrato", ELcontrato)
                    Dim sqlDataAdaptercontrato2 As New SqlDataAdapter(comandoContrato2)
                    Dim dtableContrato2 As New DataTable()
                    Try
                        sqlDataAdaptercontrato2.Fill(dtableContrato2)

                    Catch ex As Exception
                        MsgBox("No se ha podido actualizar los horarios en el contrato", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                End If

                Me.Cursor = Cursors.Default


            End If
            Cont = Cont + 1
        Next

        ' Closing twice is harmless, because SqlConnection.Close on a closed connection does
        ' nothing. The Finally block closes it again.
        ConexionRES.Close()

        Me.Cursor = Cursors.Default
        ' Reports how many bookings found a contract.
        MsgBox(Grabadas & " PETICIONES ACTUALIZADAS CORRECTAMENTE")
        Label12.Text = ""
        Finally
            ' Runs on every exit from the Try, including each Exit Sub and any unhandled
            ' exception.
            ConexionRES.Close()
            ConexionFinal.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Splits Resfechaini by the same dd/MM/yyyy positions into USUARIOTXT. It then only shows a
    ''' "No operativo" message and does no database work.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        Dim dia1 As String = Mid(Resfechaini, 1, 2)
        Dim mes1 As String = Mid(Resfechaini, 4, 2)
        Dim ano1 As String = Mid(Resfechaini, 7, 4)
        USUARIOTXT = ""
        USUARIOTXT = dia1 & "/" & mes1 & "/" & ano1
        MsgBox("No operativo", vbCritical)

    End Sub
End Class
