' Turns practice rows of the course grid into worker copies, requests and assignments, then
' reloads the grid. A first pass over DataGridView2ncul only counts rows whose worker has no
' company 4 record. A second pass writes: it copies a missing worker from company 1 into company
' 4, inserts one request (or one per Monday for course type "5"), stores the request number in the
' course detail, and inserts an assignment. The handler then builds a filtered query from the
' form's controls, rebinds the grid and styles its columns by index. The busy flag and the nested
' Finally blocks close the per-row connection and clear that flag on every way out.
Imports System.Data.SqlClient

Partial Public Class ListadoCursos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set for the length of a run. The handler calls DoEvents, which can deliver a second click
    ''' while the first is still working through the grid; that click sees True and returns at once
    ''' instead of processing the same rows twice.
    ''' </summary>
    Private enProcesoPictureBox4 As Boolean = False


    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        If enProcesoPictureBox4 Then Exit Sub
        ' Raised before the Try whose Finally clears it, so every exit after this point, including
        ' each Exit Sub and any exception, resets it.
        enProcesoPictureBox4 = True
        Try

        ' contadorpend counts first-pass rows whose worker still needs copying into company 4.
        ' contadorproces counts rows the second pass gets through. Both labels go back to 0 before
        ' counting starts.
        Dim contadorpend As Integer = 0
        Dim contadorproces As Integer = 0
        Labelpend.Text = "0"
        Labelproces.Text = "0"
        Dim trabajadorespend As String = ""

        Dim porcentaje As Decimal
        ' The first pass only reads. It applies the same row filter as the second pass, so
        ' Labelpend shows the pending total before anything is written.
        For Each row As DataGridViewRow In DataGridView2ncul.Rows
            ' Takes the first ten characters of the course start and converts that text to a Date
            ' under the current culture. For example, "15/03/2024 00:00:00" becomes 15 March 2024
            ' when the culture reads the day first.
            Dim date1 As Date = Mid(row.Cells("CUFECHAINICIO").Value, 1, 10)
            ' A row qualifies when three things hold: its course starts on or after 1 January
            ' 2024, it has no request yet (DCEIDPETICION "0"), and it has a practice part
            ' (CUPRACTICA "S"). The literal "1/1/2024" reads the same whether day or month comes
            ' first.
            If date1 >= "1/1/2024" And row.Cells("DCEIDPETICION").Value = "0" And row.Cells("CUPRACTICA").Value = "S" Then
                Dim trabajador As Object = row.Cells("trnumss").Value
                ' Rows without a trnumss are not counted, which matches the skip in the second
                ' pass.
                If trabajador <> "" Then
                    Cursor = Cursors.WaitCursor
                    ' Each qualifying row opens its own connection for this one lookup and closes
                    ' it straight after the Fill.
                    Dim ConexionSYDANIA2 As New SqlConnection(CadenaConexionSYDANIA)
                    ConexionSYDANIA2.Open()
                    ' Looks for a company 4 worker with this row's trnumss. An empty result means
                    ' the second pass will copy the worker.
                    Dim comand6 As New SqlCommand("SELECT TRNUMSS FROM dbo.Trabajador WHERE trnumss = @trnumss and trempresa = '4'", ConexionSYDANIA2)
                    comand6.Parameters.AddWithValue("@trnumss", trabajador)

                    Dim da6 As New SqlDataAdapter(comand6)
                    Dim dt6 As New DataTable
                    da6.Fill(dt6)
                    ConexionSYDANIA2.Close()

                    If dt6.Rows.Count = 0 Then
                        contadorpend = contadorpend + 1
                    End If

                    ' valorAsignar only records whether trtrabajador is DBNull. When it is, the
                    ' row's trtrabajador and trcodigo are appended to trabajadorespend, each
                    ' preceded by ", ".
                    Dim valorAsignar As String
                    If row.Cells("trtrabajador").Value Is DBNull.Value Then
                        valorAsignar = "" ' O el valor predeterminado que desees asignar
                    Else
                        valorAsignar = "1" ' Cambia esto por el valor que desees asignar si no es DBNull.Value
                    End If

                    If valorAsignar = "" Then trabajadorespend = trabajadorespend & ", " & row.Cells("trtrabajador").Value & ", " & row.Cells("trcodigo").Value

                End If

            End If

        Next
        porcentaje = contadorpend * 6
        ' Shows the pending count. DoEvents lets the label repaint before the slower second pass
        ' begins.
        Labelpend.Text = contadorpend
        My.Application.DoEvents()
        ' Declared outside the loop so each row's Finally can close whichever connection that row
        ' opened. A row that skips before opening one leaves the variable pointing at an earlier
        ' connection that is already closed, and closing it again has no effect.
        Dim ConexionPeticion As SqlConnection = Nothing
        For Each row As DataGridViewRow In DataGridView2ncul.Rows
            ' This Try/Finally wraps a single row. The connection is closed whether the row ends
            ' normally, through Continue For, through Exit Sub or through an exception.
            Try
            ' Same conversion and filter as the first pass. Here, though, every matching row with
            ' a trnumss gets a request, whether or not its worker needed copying.
            Dim date1 As Date = Mid(row.Cells("CUFECHAINICIO").Value, 1, 10)
            If date1 >= "1/1/2024" And row.Cells("DCEIDPETICION").Value = "0" And row.Cells("CUPRACTICA").Value = "S" Then
                Dim trabajador As Object = row.Cells("trnumss").Value
                ' An empty trnumss skips the whole row: no copy, no progress count and no
                ' request creation.
                If trabajador = "" Then
                    Continue For
                Else
                    ' The wait cursor is put back to Default by hand before each Exit Sub and
                    ' again at the end, because no Finally restores it.
                    Cursor = Cursors.WaitCursor
                    ConexionPeticion = New SqlConnection(CadenaConexionSYDANIA)
                    ConexionPeticion.Open()
                    ' Same company 4 lookup as the first pass, but this connection stays open for
                    ' the rest of the row. That lets da6 be refilled after the copy and lets the
                    ' request statements reuse it.
                    Dim comand6 As New SqlCommand("SELECT TRNUMSS FROM dbo.Trabajador WHERE trnumss = @trnumss and trempresa = '4'", ConexionPeticion)
                    comand6.Parameters.AddWithValue("@trnumss", trabajador)

                    Dim da6 As New SqlDataAdapter(comand6)
                    Dim dt6 As New DataTable
                    da6.Fill(dt6)

                    ' Only a worker missing from company 4 is copied. A worker who already exists
                    ' there goes straight to request creation.
                    If dt6.Rows.Count = 0 Then
                        ' If the connection is not open, the run stops with a message. Both
                        ' Finally blocks still run, closing the connection and clearing the busy
                        ' flag.
                        If ConexionPeticion.State = ConnectionState.Open Then

                            ''MOIREMOS LA TABLA EN BUSCAR DEL TRABAJADOR GUARDAR EN NET2030


                        Else
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End If

                        ' The new worker's numbers are each column's own maximum within company 4
                        ' plus one, computed independently. With maxima 120 and 340 the copy gets
                        ' trtrabajador 121 and trcodigo 341.
                        Dim comand22 As New SqlCommand("SELECT MAX(trtrabajador) as trtrabajador3,max(trcodigo) as trcodigo3 FROM trabajador where trempresa = '4'", ConexionPeticion)
                        Dim da22 As New SqlDataAdapter(comand22)
                        Dim dt22 As New DataTable
                        da22.Fill(dt22)
                        ' While company 4 has no workers MAX returns NULL, and the count starts from 0.
                        Dim numerotrabajador As Integer = If(IsDBNull(dt22.Rows(0)("trtrabajador3")), "0", Convert.ToString(dt22.Rows(0)("trtrabajador3")))
                        ' The text from the MAX query is converted to Integer on assignment and
                        ' then incremented. An empty company 4 therefore hands out 1 for both
                        ' numbers.
                        numerotrabajador = numerotrabajador + 1
                        Dim numerocodigo As Integer = If(IsDBNull(dt22.Rows(0)("trcodigo3")), "0", Convert.ToString(dt22.Rows(0)("trcodigo3")))
                        numerocodigo = numerocodigo + 1

                        ' Copies the company 1 worker with the same trnumss into company 4. Only
                        ' trempresa, trtrabajador and trcodigo are replaced; every other column is
                        ' taken as it is. The NOT EXISTS guard inserts nothing when company 4
                        ' already holds that trnumss, and a trnumss absent from company 1 also
                        ' inserts nothing. The two new numbers are concatenated into the text,
                        ' while trnumss travels as a parameter.
                        Dim comand7 As New SqlCommand("INSERT INTO [no3001].[dbo].[trabajador] ([trempresa]
      ,[trtrabajador]
      ,[TRCODIGO]
      ,[trapellido1]
      ,[trapellido2]
      ,[trnombre]
      ,[trnombrecompleto]
      ,[trsigla]
      ,[trcalle]
      ,[trnumero]
      ,[trpuerta]
      ,[trpoblacion]
      ,[trmunicipio]
      ,[trcodpostal]
      ,[trprovincia]
      ,[trtelefono]
      ,[trnif]
      ,[trfechanac]
      ,[trlugarnacimiento]
      ,[trrepresen]
      ,[trnumss]
      ,[trcno]
      ,[trbanco]
      ,[tragencia]
      ,[trdg]
      ,[trcuenta]
      ,[trsexo]
      ,[trestado]
      ,[trnumhijos]
      ,[trnacionalidad]
      ,[trnumpermiso]
      ,[trpermisocon]
      ,[trvehiculopropio]
      ,[trnivformativo]
      ,[trtacademico]
      ,[trestudios]
      ,[tredadrepre]
      ,[trdnirepre]
      ,[trcalidad]
      ,[trtipoident]
      ,[trdiscapacidad]
      ,[trsitfam]
      ,[trnifconyuge]
      ,[trceutameli]
      ,[trporcendiscap]
      ,[trmujersubrepr]
      ,[trexclsocial]
      ,[trtelefmovil]
      ,[tremail]
      ,[trirpf]
      ,[trcentro]
      ,[trtipoidentrepre]
      ,[trtipoidenconyuge]
      ,[trfoto]
      ,[trvencinfmed]
      ,[tractualizairpf]
      ,[trfecha]
      ,[trcurricu]
      
      ,[trobserva]
      ,[trpais]
      ,[trseleccion]
      ,[tralerta]
      ,[trautor]
      ,[trareafun]
      ,[trdocanexo]
      ,[trentrevista]
      ,[trentrevistapor]
      ,[trentrevistafecha]
      ,[trentrevistainforme]
      ,[trinforporacion]
      ,[trnivelexpe]
      ,[trorigen]
      ,[trpretensiones]
      ,[trpruebaaptitud]
      ,[trpruebaperso]
      ,[trpruebavalora]
      ,[trpuestopri]
      ,[trpuestosec]
      ,[trreferencias]
      ,[trrevisado]
      ,[trsector]
      ,[trsitua]
      ,[trcarnetA]
      ,[trcarnetB]
      ,[trcarnetC]
      ,[trcarnetD]
      ,[trcarnetE]
      ,[trcarnetBTP]
      ,[trplanta]
      ,[trportal]
      ,[trescalera]
      ,[trbloque]
      ,[trtipovehiculo]
      ,[trjcompleta]
      ,[trjpmanana]
      ,[trjptarde]
      ,[trjpnoche]
      ,[trjimanana]
      ,[trjitarde]
      ,[trjinoche]
      ,[trjturno]
      ,[trjdias]
      ,[trjfines]
      ,[trjfestivos]
      ,[trparado]
      ,[trcobraparo]
      ,[trfechafinparo]
      ,[trfechafintra]
      ,[trfijodiscontinuo]
      ,[trkmdes]
      ,[trultrevmed]
      ,[trproxrevmed]
      ,[trcarpetanomina]
      ,[trfechaultmodif]
      ,[trempultcontra]
      ,[trexentodesempleoagraria]
      ,[trbonifxprestacion]
      ,[trfechafinbonifxprestacion]
      ,[trnumtarjeta]
      ,[trtipominus]
      ,[trporcminus]
      ,[trfechainiminus]
      ,[trfechafinminus]
      ,[troficinemminus]
      ,[trobsminus]
      ,[trsubvencion]
      ,[trestructura]
      ,[trcedidoinem]
      ,[trprestdesempleo]
      ,[trcolocado]
      ,[trsitlaboral]
      ,[trobservaweb]
      ,[triban]
      ,[trswift]
      ,[traccofertaswebpriv]
      ,[trbsngjuvenil]
      ,[traceptafirmadigital]
      ,[tridexterno]
      ,[trobservainterna]
      ,[trbloqueado]
      ,[trfirmadigitalavanzada]
      ,[trfirmalopd]
      ,[trtransferencia]
      ,[trfechafinestudios]
      ,[trfevalidez]
      ,[trcursopreventor]
      ,[trcursopresencial]
      ,[trtarjetanfc]
      ,[tridepreselec]
      ,[tropcionpuesto]
      ,[trultimaempresa]
      ,[vespant]
      ,[veszap]
      ,[vespaj]
      ,[veschabla]
      ,[vescambla]
      ,[veschaneg]
      ,[vescamneg]
      ,[vesguante]
      ,[vespantcoci]
      ,[vesgorcoci]
      ,[vesbata]
      ,[veschacoci]
      ,[dlunes]
      ,[dmartes]
      ,[dmiercoles]
      ,[djueves]
      ,[dviernes]
      ,[dsabado]
      ,[ddomingo]
      ,[dtodos]
      ,[exphotel]
      ,[expresi]
      ,[exphosp]
      ,[expcat]
      ,[exprest]
      ,[expcole]
      ,[dptofrio]
      ,[dptoentre]
      ,[dptosalsa]
      ,[dptopastel]
      ,[dptomenu]
      ,[dptocarta]
      ,[dptopin]
      ,[dptocamman]
      ,[dptocamtar]
      ,[dptocob]
      ,[dptolen]
      ,[dptonoble]
      ,[dptooffice]
      ,[dptomar]
      ,[dptoplata]
      ,[ValoracionEstrellas]
      ,[trdni]
      ,[trdni2]
      ,[trfotoSS]
      ,[trmanana]
      ,[trtarde]
      ,[trnoche]
      ,[preg1]
      ,[preg2]
      ,[preg3]
      ,[preg4]
      ,[preg5]
      ,[preg6]
      ,[preg7]
      ,[preg8]
      ,[preg9]
      ,[preg10]
      ,[preg11]
      ,[preg12]
      ,[tralimentos]
      ,[trbloqueolpd]
      ,[travisolegal]
      ,[trreservado]
      ,[trllamado]
      ,[trusuarioreservado]
      ,[trfechareserva]
      ,[trobservadecartado]
      ,[trplataformaorigen]
      ,[tremailverificado]
      ,[tridtalentclue]
      ,[trtextocv]
      ,[traceptacionfd]
      ,[imgbanco]
      ,[Entrevista2]
      ,[ObservaE2]
      ,[QuienE2]
      ,[ValorEstrella2]
      ,[pasado]
      ,[FECHAE2]
      ,[PASADOTTI]
      ,[OKCONDICIONES]) 
select '4'
      ,'" & numerotrabajador & "'
      ,'" & numerocodigo & "'
      ,[trapellido1]
      ,[trapellido2]
      ,[trnombre]
      ,[trnombrecompleto]
      ,[trsigla]
      ,[trcalle]
      ,[trnumero]
      ,[trpuerta]
      ,[trpoblacion]
      ,[trmunicipio]
      ,[trcodpostal]
      ,[trprovincia]
      ,[trtelefono]
      ,[trnif]
      ,[trfechanac]
      ,[trlugarnacimiento]
      ,[trrepresen]
      ,[trnumss]
      ,[trcno]
      ,[trbanco]
      ,[tragencia]
      ,[trdg]
      ,[trcuenta]
      ,[trsexo]
      ,[trestado]
      ,[trnumhijos]
      ,[trnacionalidad]
      ,[trnumpermiso]
      ,[trpermisocon]
      ,[trvehiculopropio]
      ,[trnivformativo]
      ,[trtacademico]
      ,[trestudios]
      ,[tredadrepre]
      ,[trdnirepre]
      ,[trcalidad]
      ,[trtipoident]
      ,[trdiscapacidad]
      ,[trsitfam]
      ,[trnifconyuge]
      ,[trceutameli]
      ,[trporcendiscap]
      ,[trmujersubrepr]
      ,[trexclsocial]
      ,[trtelefmovil]
      ,[tremail]
      ,[trirpf]
      ,[trcentro]
      ,[trtipoidentrepre]
      ,[trtipoidenconyuge]
      ,[trfoto]
      ,[trvencinfmed]
      ,[tractualizairpf]
      ,[trfecha]
      ,[trcurricu]
      
      ,[trobserva]
      ,[trpais]
      ,[trseleccion]
      ,[tralerta]
      ,[trautor]
      ,[trareafun]
      ,[trdocanexo]
      ,[trentrevista]
      ,[trentrevistapor]
      ,[trentrevistafecha]
      ,[trentrevistainforme]
      ,[trinforporacion]
      ,[trnivelexpe]
      ,[trorigen]
      ,[trpretensiones]
      ,[trpruebaaptitud]
      ,[trpruebaperso]
      ,[trpruebavalora]
      ,[trpuestopri]
      ,[trpuestosec]
      ,[trreferencias]
      ,[trrevisado]
      ,[trsector]
      ,[trsitua]
      ,[trcarnetA]
      ,[trcarnetB]
      ,[trcarnetC]
      ,[trcarnetD]
      ,[trcarnetE]
      ,[trcarnetBTP]
      ,[trplanta]
      ,[trportal]
      ,[trescalera]
      ,[trbloque]
      ,[trtipovehiculo]
      ,[trjcompleta]
      ,[trjpmanana]
      ,[trjptarde]
      ,[trjpnoche]
      ,[trjimanana]
      ,[trjitarde]
      ,[trjinoche]
      ,[trjturno]
      ,[trjdias]
      ,[trjfines]
      ,[trjfestivos]
      ,[trparado]
      ,[trcobraparo]
      ,[trfechafinparo]
      ,[trfechafintra]
      ,[trfijodiscontinuo]
      ,[trkmdes]
      ,[trultrevmed]
      ,[trproxrevmed]
      ,[trcarpetanomina]
      ,[trfechaultmodif]
      ,[trempultcontra]
      ,[trexentodesempleoagraria]
      ,[trbonifxprestacion]
      ,[trfechafinbonifxprestacion]
      ,[trnumtarjeta]
      ,[trtipominus]
      ,[trporcminus]
      ,[trfechainiminus]
      ,[trfechafinminus]
      ,[troficinemminus]
      ,[trobsminus]
      ,[trsubvencion]
      ,[trestructura]
      ,[trcedidoinem]
      ,[trprestdesempleo]
      ,[trcolocado]
      ,[trsitlaboral]
      ,[trobservaweb]
      ,[triban]
      ,[trswift]
      ,[traccofertaswebpriv]
      ,[trbsngjuvenil]
      ,[traceptafirmadigital]
      ,[tridexterno]
      ,[trobservainterna]
      ,[trbloqueado]
      ,[trfirmadigitalavanzada]
      ,[trfirmalopd]
      ,[trtransferencia]
      ,[trfechafinestudios]
      ,[trfevalidez]
      ,[trcursopreventor]
      ,[trcursopresencial]
      ,[trtarjetanfc]
      ,[tridepreselec]
      ,[tropcionpuesto]
      ,[trultimaempresa]
      ,[vespant]
      ,[veszap]
      ,[vespaj]
      ,[veschabla]
      ,[vescambla]
      ,[veschaneg]
      ,[vescamneg]
      ,[vesguante]
      ,[vespantcoci]
      ,[vesgorcoci]
      ,[vesbata]
      ,[veschacoci]
      ,[dlunes]
      ,[dmartes]
      ,[dmiercoles]
      ,[djueves]
      ,[dviernes]
      ,[dsabado]
      ,[ddomingo]
      ,[dtodos]
      ,[exphotel]
      ,[expresi]
      ,[exphosp]
      ,[expcat]
      ,[exprest]
      ,[expcole]
      ,[dptofrio]
      ,[dptoentre]
      ,[dptosalsa]
      ,[dptopastel]
      ,[dptomenu]
      ,[dptocarta]
      ,[dptopin]
      ,[dptocamman]
      ,[dptocamtar]
      ,[dptocob]
      ,[dptolen]
      ,[dptonoble]
      ,[dptooffice]
      ,[dptomar]
      ,[dptoplata]
      ,[ValoracionEstrellas]
      ,[trdni]
      ,[trdni2]
      ,[trfotoSS]
      ,[trmanana]
      ,[trtarde]
      ,[trnoche]
      ,[preg1]
      ,[preg2]
      ,[preg3]
      ,[preg4]
      ,[preg5]
      ,[preg6]
      ,[preg7]
      ,[preg8]
      ,[preg9]
      ,[preg10]
      ,[preg11]
      ,[preg12]
      ,[tralimentos]
      ,[trbloqueolpd]
      ,[travisolegal]
      ,[trreservado]
      ,[trllamado]
      ,[trusuarioreservado]
      ,[trfechareserva]
      ,[trobservadecartado]
      ,[trplataformaorigen]
      ,[tremailverificado]
      ,[tridtalentclue]
      ,[trtextocv]
      ,[traceptacionfd]
      ,[imgbanco]
      ,[Entrevista2]
      ,[ObservaE2]
      ,[QuienE2]
      ,[ValorEstrella2]
      ,[pasado]
      ,[FECHAE2]
      ,[PASADOTTI]
      ,[OKCONDICIONES]
        from [no3001].[dbo].[trabajador] t where t.trnumss = @trnumss and t.trempresa = '1'
        AND NOT EXISTS (
    SELECT 1 FROM [no3001].[dbo].[trabajador] d
    WHERE d.trnumss = t.trnumss AND d.trempresa = 4)", ConexionPeticion)
                        comand7.Parameters.AddWithValue("@trnumss", trabajador)

                        Dim da7 As New SqlDataAdapter(comand7)
                        Dim dt7 As New DataTable
                        ' Gives the copy up to 1000 seconds before the command fails. Fill
                        ' executes the INSERT and leaves dt7 without rows.
                        comand7.CommandTimeout = 1000
                        da7.Fill(dt7)
                        ' Re-runs the company 4 lookup on an emptied table to confirm the copy. A
                        ' count still at 0 means company 1 had no worker with this trnumss. The
                        ' run then stops with a message, so later rows in the grid are not
                        ' processed.
                        dt6.Clear()
                        da6.Fill(dt6)
                        If dt6.Rows.Count = 0 Then
                            MsgBox("No se ha encontrado el trabajador en la empresa 1", MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End If


                    End If

                End If
                ' Counted once the worker is known to exist in company 4, before any request is
                ' written. DoEvents repaints the progress label.
                contadorproces = contadorproces + 1
                Labelproces.Text = contadorproces
                My.Application.DoEvents()

                ' Within rows already filtered on DCEIDPETICION and CUPRACTICA, this test splits
                ' by course type. Any type other than "5" gets one request covering the whole
                ' practice period. Type "5" reaches the Else branch, which creates one request per
                ' Monday.
                If row.Cells("DCEIDPETICION").Value = "0" And row.Cells("CUPRACTICA").Value = "S" And row.Cells("CUIDTIPOCURSO").Value <> "5" Then

                    Dim empresa As String = "10"
                    Dim nombreempresa As String = "MAN"

                    ' The next request number is the maximum ptccodigo over the whole peticion
                    ' table plus one; for example, 500 gives 501. That same number goes into the
                    ' request, the detail update and the assignment.
                    Dim comand As New SqlCommand(" SELECT MAX(ptccodigo) ptccodigo FROM no3001.dbo.peticion", ConexionPeticion)
                    Dim da3 As New SqlDataAdapter(comand)
                    Dim dt3 As New DataTable
                    Try
                        da3.Fill(dt3)
                    Catch ex As Exception
                        ' Every failure message ends the whole run. Copies, requests and updates
                        ' already written for earlier rows, and for this row, stay in the database
                        ' because no transaction wraps them.
                        MsgBox("No se ha podido obtener el ID de peticion", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    Dim iddepeticion As Integer = 0
                    ' The maximum goes through text and is converted implicitly to Integer before
                    ' being incremented.
                    iddepeticion = Convert.ToString(dt3.Rows(0)("ptccodigo"))
                    iddepeticion = iddepeticion + 1

                    Dim supuesto As String = "D"
                    Dim riesgo As String = "D"
                    Dim funcion As String = "PRACTICAS NO REMUNER"
                    Dim obsjornada As String = ""
                    Dim entrada As Object = row.Cells("CUHORAENTRADA").Value
                    Dim salida As Object = row.Cells("CUHORASALIDA").Value
                    Dim horas As Object = row.Cells("CUHORASDIA").Value
                    ' The request uses the practice period (CUFECHAINICIOP to CUFECHAFINP), not
                    ' the course dates that the row filter checks.
                    Dim FechaI As Date = Mid(row.Cells("CUFECHAINICIOP").Value, 1, 10)
                    Dim fechaf As Date = Mid(row.Cells("CUFECHAFINP").Value, 1, 10)

                    ' Inclusive day count. A period from the 3rd to the 7th gives a DateDiff of 4,
                    ' plus 1, so five days are visited. An end before the start gives zero or
                    ' less, the loop does not run, and every day stays unset.
                    Dim DiasDiferencia1 As Long = DateDiff(DateInterval.Day, FechaI, fechaf) + 1
                    Dim lunes As String = Nothing
                    Dim martes As String = Nothing
                    Dim miercoles As String = Nothing
                    Dim jueves As String = Nothing
                    Dim viernes As String = Nothing
                    Dim sabado As String = Nothing
                    Dim domingo As String = Nothing
                    ' Marks each weekday that occurs at least once in the period with the daily
                    ' hours, using dots for decimals. Weekday returns 1 for Sunday through 7 for
                    ' Saturday. With a Wednesday-to-Friday period and CUHORASDIA "4,5", miercoles,
                    ' jueves and viernes become "4.5" and the other four stay Nothing. A period of
                    ' seven days or more sets all seven.
                    For cont12ncul As Long = 0 To DiasDiferencia1 - 1
                        Dim semana As Integer = Weekday(FechaI)

                        Dim textoactual As String = horas
                        textoactual = Replace(textoactual, ",", ".", 1, -1, CompareMethod.Text)

                        Select Case semana
                            Case Is = "1"
                                domingo = textoactual
                            Case Is = "2"
                                lunes = textoactual
                            Case Is = "3"
                                martes = textoactual
                            Case Is = "4"
                                miercoles = textoactual
                            Case Is = "5"
                                jueves = textoactual
                            Case Is = "6"
                                viernes = textoactual
                            Case Is = "7"
                                sabado = textoactual
                        End Select
                        ' Moves to the next day. The ToString result is converted back to a Date
                        ' under the current culture on assignment.
                        FechaI = FechaI.AddDays(1).ToString("dd/MM/yyyy")
                    Next

                    ' Values match the column list by position. funcion's text goes to
                    ' ptctxtsupuesto, obsjornada to ptcfuncion, empresa ("10") to ptctipcon,
                    ' supuesto to ptctipcot and riesgo to ptctipsal. The practice start and end
                    ' fill ptcfechaini and ptcfechafinprev. Numbers and dates are concatenated as
                    ' text, with Date.Now in the current culture's format, while day hours and
                    ' times are parameters.
                    Dim comandpeticion As String = " Insert into no3001.dbo.peticion (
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
        (4,1,'" & iddepeticion & "',19,1,1,'" & Date.Now & "','" & Mid(row.Cells("CUFECHAINICIOP").Value, 1, 10) & "',
        NULL,'" & Mid(row.Cells("CUFECHAFINP").Value, 1, 10) & "',NULL,0001,999,999,99,'" & funcion & "',NULL,NULL,
        '" & obsjornada & "','','','','','','','',NULL,@lunes,@martes,@miercoles,@jueves,@viernes,@sabado,@domingo,
        @param2,@param3,NULL,NULL,'00','" & empresa & "','0000','" & supuesto & "',NULL,NULL,'P', 'P',NULL,'',NULL,NULL,
        NULL,'','','','','','','','','','','','',NULL,NULL,'','','',
        NULL,-1,-1,-1,-1,NULL,NULL,NULL,-1,-1,-1,-1,NULL,NULL,'SOLICITA SG',NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,
        NULL,NULL ,'S','" & riesgo & "')"

                    ' Runs on ConexionPeticion, still open from the worker lookup. Fill executes
                    ' the INSERT and dtnc stays empty.
                    Dim commandpeticion As New SqlCommand(comandpeticion, ConexionPeticion)
                    Dim danc As New SqlDataAdapter(commandpeticion)
                    Dim dtnc As New DataTable

                    ' Colons in the entry and exit times become dots, so "08:30" is stored as
                    ' "08.30" in ptchordes1 and ptchorhas1.
                    entrada = Replace(entrada, ":", ".")
                    salida = Replace(salida, ":", ".")

                    commandpeticion.Parameters.AddWithValue("@param2", entrada)
                    commandpeticion.Parameters.AddWithValue("@param3", salida)
                    ' Days left as Nothing are sent as DBNull, so their ptchor columns are stored
                    ' as NULL.
                    commandpeticion.Parameters.AddWithValue("@lunes", If(CObj(lunes), DBNull.Value))
                    commandpeticion.Parameters.AddWithValue("@martes", If(CObj(martes), DBNull.Value))
                    commandpeticion.Parameters.AddWithValue("@miercoles", If(CObj(miercoles), DBNull.Value))
                    commandpeticion.Parameters.AddWithValue("@jueves", If(CObj(jueves), DBNull.Value))
                    commandpeticion.Parameters.AddWithValue("@viernes", If(CObj(viernes), DBNull.Value))
                    commandpeticion.Parameters.AddWithValue("@sabado", If(CObj(sabado), DBNull.Value))
                    commandpeticion.Parameters.AddWithValue("@domingo", If(CObj(domingo), DBNull.Value))

                    Try
                        danc.Fill(dtnc)
                    Catch ex As Exception
                        MsgBox("No se ha podido añadir la petición en Net4" & vbNewLine & ex.Message, MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    'AÑADIR ASIGNACION

                    Dim commandasig As New SqlCommand("select trtrabajador, trcodigo from no3001.dbo.trabajador 
                            WHERE trnumss = @trnumss AND trempresa = 4", ConexionPeticion)
                    ' Reads the worker's company 4 numbers, which exist by now either from before
                    ' or from the copy above. trcodigo feeds asgcandidato and trtrabajador feeds
                    ' asgtrabajador in the assignment.
                    commandasig.Parameters.AddWithValue("@trnumss", trabajador)
                    Dim daasig As New SqlDataAdapter(commandasig)
                    Dim dtasig As New DataTable

                    Try
                        daasig.Fill(dtasig)
                    Catch ex As Exception
                        MsgBox("No se ha podido obtener el ID del TRABAJAJOR", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    Dim iddetallecurso As Object = row.Cells("DCID").Value

                    ' Writes the request number into the course detail over the same connection,
                    ' using a three-part name in the privavia database. Once DCEIDPETICION is no
                    ' longer "0", both passes of later runs skip the row.
                    Dim commandupdate4 As New SqlCommand("update privavia.dbo.DETALLECURSOS set DCEIDPETICION = '" & iddepeticion & "' WHERE DCID = @dcid ", ConexionPeticion)
                    commandupdate4.Parameters.AddWithValue("@dcid", iddetallecurso)
                    Dim danc4 As New SqlDataAdapter(commandupdate4)
                    Dim dtnc4 As New DataTable

                    Try
                        danc4.Fill(dtnc4)
                    Catch ex As Exception
                        MsgBox("No se ha podido ACTUALIZAR EL NUMERO DE PETICION EN DETALLE DEL CURSO" & ex.Message, MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try



                    Dim idtti As String = Convert.ToString(dtasig.Rows(0)("trcodigo"))
                    Dim trabajador4 As String = Convert.ToString(dtasig.Rows(0)("trtrabajador"))
                    ' Links the request to the worker with state 'A', origin 'MAN' and the current
                    ' time. All values are concatenated into the statement as text.
                    Dim comandasignacion As New SqlCommand("Insert into no3001.dbo.asignaciones (
                            asgempresa,asgcentro,asgpeticion,asgcandidato,asgtrabajador,asgcandicodigope,asgestado,asgcausarechazo,asgorigen,
                            asgfechaestado,asgorden) 
                            VALUES (4,1,'" & iddepeticion & "','" & idtti & "','" & trabajador4 & "',NULL,'A' ,NULL,'MAN' ,'" & Date.Now & "',NULL )", ConexionPeticion)
                    Dim dasig As New SqlDataAdapter(comandasignacion)
                    Dim nasig As New DataTable


                    Try
                        dasig.Fill(nasig)
                    Catch ex As Exception
                        MsgBox("No se ha podido añadir la asignacion", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    ' Closed once this row's writes are done. The row's Finally closes it again
                    ' with no effect.
                    ConexionPeticion.Close()

                Else
                    ' Course type "5". The practice period is reduced to its Mondays, at most the
                    ' first four, and each of them gets its own single-day request with its own
                    ' assignment.
                    Dim fechaInicial As Date = Mid(row.Cells("CUFECHAINICIOP").Value, 1, 10)
                    Dim fechaFinal As Date = Mid(row.Cells("CUFECHAFINP").Value, 1, 10)
                    Dim DiasDiferencia As Long = DateDiff(DateInterval.Day, fechaInicial, fechaFinal) + 1
                    Dim fecha1 As String = ""
                    Dim fecha2 As String = ""
                    Dim fecha3 As String = ""
                    Dim fecha4 As String = ""

                    'DETERMINAMOS LAS 4 FECHAS A USAR
                    Dim ContadorFechas As Integer = 0
                    ' Walks every day of the period and puts each Monday (Weekday 2), as date
                    ' text, into the first empty slot of fecha1 to fecha4. Mondays beyond the
                    ' fourth are ignored. For a month-long period whose Mondays fall on the 6th,
                    ' 13th, 20th and 27th, all four slots fill and ContadorFechas ends at 4.
                    For cont11ncul As Long = 0 To DiasDiferencia - 1
                        Dim semana As Integer = Weekday(fechaInicial)
                        Select Case semana
                            Case Is = "2"
                                If fecha1 = "" Then
                                    fecha1 = fechaInicial
                                    ContadorFechas = ContadorFechas + 1
                                Else
                                    If fecha2 = "" And fecha1 <> "" Then

                                        fecha2 = fechaInicial
                                        ContadorFechas = ContadorFechas + 1
                                    Else
                                        If fecha3 = "" And fecha2 <> "" And fecha1 <> "" Then
                                            fecha3 = fechaInicial
                                            ContadorFechas = ContadorFechas + 1
                                        Else
                                            If fecha4 = "" And fecha1 <> "" And fecha2 <> "" And fecha3 <> "" Then
                                                fecha4 = fechaInicial
                                                ContadorFechas = ContadorFechas + 1
                                            End If
                                        End If
                                    End If

                                End If
                        End Select
                        fechaInicial = fechaInicial.AddDays(1).ToString("dd/MM/yyyy")
                    Next

                    ' A period with no Monday, such as Tuesday to Friday of one week, stops the
                    ' run with a message before any request is written for this row.
                    If ContadorFechas = 0 Then
                        MsgBox("Fechas de las practicas mal metidas", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End If


                    Dim fechaactual As String = ""
                    ' One request, one detail update and one assignment per stored Monday, taken
                    ' in date order from fecha1 onward.
                    For fech As Integer = 0 To ContadorFechas - 1
                        Select Case fech
                            Case Is = 0
                                fechaactual = fecha1
                            Case Is = 1
                                fechaactual = fecha2
                            Case Is = 2
                                fechaactual = fecha3
                            Case Is = 3
                                fechaactual = fecha4
                        End Select

                        Dim empresa As String = "10"
                        Dim nombreempresa As String = "MAN"

                        ' ConexionPrivavia is the form's connection. Fill opens a closed
                        ' connection and returns it to the state it found it in.
                        Dim comand As New SqlCommand(" SELECT MAX(ptccodigo) ptccodigo FROM no3001.dbo.peticion", ConexionPrivavia)
                        Dim da3 As New SqlDataAdapter(comand)
                        Dim dt3 As New DataTable
                        Try
                            da3.Fill(dt3)
                        Catch ex As Exception
                            MsgBox("No se ha podido obtener el ID de peticion", MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try

                        Dim iddepeticion As Integer = 0
                        ' Read afresh on each iteration, and the previous iteration's insert is
                        ' already in the table. So four Mondays after a maximum of 500 get 501,
                        ' 502, 503 and 504.
                        iddepeticion = Convert.ToString(dt3.Rows(0)("ptccodigo"))
                        iddepeticion = iddepeticion + 1

                        Dim supuesto As String = "D"
                        Dim riesgo As String = "D"
                        Dim funcion As String = "PRACTICAS NO REMUNER"
                        Dim obsjornada As String = ""
                        Dim entrada As Object = row.Cells("CUHORAENTRADA").Value
                        Dim salida As Object = row.Cells("CUHORASALIDA").Value
                        Dim horas As Object = row.Cells("CUHORASDIA").Value
                        Dim FechaI As Date = Mid(row.Cells("CUFECHAINICIOP").Value, 1, 10)
                        Dim fechaf As Date = Mid(row.Cells("CUFECHAFINP").Value, 1, 10)

                        Dim DiasDiferencia1 As Long = DateDiff(DateInterval.Day, FechaI, fechaf) + 1
                        Dim lunes As String = Nothing
                        Dim martes As String = "NULL"
                        Dim miercoles As String = "NULL"
                        Dim jueves As String = "NULL"
                        Dim viernes As String = "NULL"
                        Dim sabado As String = "NULL"
                        Dim domingo As String = "NULL"
                        For cont12ncul As Long = 0 To DiasDiferencia1 - 1
                            Dim semana As Integer = Weekday(FechaI)

                            Dim textoactual As String = horas
                            textoactual = Replace(textoactual, ",", ".", 1, -1, CompareMethod.Text)

                            Select Case semana
                                Case Is = "1"
                                    domingo = "'" & textoactual & "'"
                                Case Is = "2"
                                    lunes = textoactual
                                Case Is = "3"
                                    martes = "'" & textoactual & "'"
                                Case Is = "4"
                                    miercoles = "'" & textoactual & "'"
                                Case Is = "5"
                                    jueves = "'" & textoactual & "'"
                                Case Is = "6"
                                    viernes = "'" & textoactual & "'"
                                Case Is = "7"
                                    sabado = "'" & textoactual & "'"
                            End Select
                            FechaI = FechaI.AddDays(1).ToString("dd/MM/yyyy")
                        Next

                        ' Each request starts and is planned to end on its Monday, with
                        ' fechaactual in both ptcfechaini and ptcfechafinprev. The other values
                        ' match the single-request insert above. Only Monday's hours are bound,
                        ' through @lunes; the statement writes literal NULL into the other six day
                        ' columns.
                        Dim comandpeticion As String = " Insert into no3001.dbo.peticion (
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
        (4,1,'" & iddepeticion & "',19,1,1,'" & Date.Now & "','" & Mid(fechaactual, 1, 10) & "',
        NULL,'" & Mid(fechaactual, 1, 10) & "',NULL,0001,999,999,99,'" & funcion & "',NULL,NULL,
        '" & obsjornada & "','','','','','','','',NULL,@lunes,NULL,NULL,NULL,NULL,NULL,NULL,
        @param2,@param3,NULL,NULL,'00','" & empresa & "','0000','" & supuesto & "',NULL,NULL,'P', 'P',NULL,'',NULL,NULL,
        NULL,'','','','','','','','','','','','',NULL,NULL,'','','',
        NULL,-1,-1,-1,-1,NULL,NULL,NULL,-1,-1,-1,-1,NULL,NULL,'SOLICITA SG',NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,
        NULL,NULL ,'S','" & riesgo & "')"

                        ' These statements run on the form's ConexionPrivavia. ConexionPeticion
                        ' stays open from the worker lookup until the row's Finally closes it.
                        Dim commandpeticion As New SqlCommand(comandpeticion, ConexionPrivavia)
                        Dim danc As New SqlDataAdapter(commandpeticion)
                        Dim dtnc As New DataTable

                        entrada = Replace(entrada, ":", ".")
                        salida = Replace(salida, ":", ".")

                        commandpeticion.Parameters.AddWithValue("@param2", entrada)
                        commandpeticion.Parameters.AddWithValue("@param3", salida)
                        commandpeticion.Parameters.AddWithValue("@lunes", If(CObj(lunes), DBNull.Value))

                        Try
                            danc.Fill(dtnc)
                        Catch ex As Exception
                            MsgBox("No se ha podido añadir la petición en Net4" & vbNewLine & ex.Message, MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        'AÑADIR ASIGNACION

                        Dim commandasig As New SqlCommand("select trtrabajador, trcodigo from no3001.dbo.trabajador 
                            WHERE trnumss = @trnumss AND trempresa = 4", ConexionPrivavia)
                        commandasig.Parameters.AddWithValue("@trnumss", trabajador)
                        Dim daasig As New SqlDataAdapter(commandasig)
                        Dim dtasig As New DataTable

                        Try
                            daasig.Fill(dtasig)
                        Catch ex As Exception
                            MsgBox("No se ha podido obtener el ID del TRABAJAJOR", MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try

                        Dim iddetallecurso As Object = row.Cells("DCID").Value

                        ' Each Monday overwrites DCEIDPETICION. After four requests numbered 501
                        ' to 504, the detail row keeps 504.
                        Dim commandupdate4 As New SqlCommand("update privavia.dbo.DETALLECURSOS set DCEIDPETICION = '" & iddepeticion & "'
                                WHERE DCID = @dcid ", ConexionPrivavia)
                        commandupdate4.Parameters.AddWithValue("@dcid", iddetallecurso)
                        Dim danc4 As New SqlDataAdapter(commandupdate4)
                        Dim dtnc4 As New DataTable

                        Try
                            danc4.Fill(dtnc4)
                        Catch ex As Exception
                            MsgBox("No se ha podido ACTUALIZAR EL NUMERO DE PETICION EN DETALLE DEL CURSO", MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try

                        Dim idtti As String = Convert.ToString(dtasig.Rows(0)("trcodigo"))
                        Dim trabajador4 As String = Convert.ToString(dtasig.Rows(0)("trtrabajador"))

                        ' One assignment per Monday's request, so the worker ends up linked to
                        ' each of them.
                        Dim commandasignacion As New SqlCommand("Insert into no3001.dbo.asignaciones (
                            asgempresa,asgcentro,asgpeticion,asgcandidato,asgtrabajador,asgcandicodigope,asgestado,asgcausarechazo,asgorigen,
                            asgfechaestado,asgorden) 
                            VALUES (4,1,'" & iddepeticion & "','" & idtti & "','" & trabajador4 & "',NULL,'A' ,NULL,'MAN' ,'" & Date.Now & "',NULL )", ConexionPrivavia)
                        Dim dasig As New SqlDataAdapter(commandasignacion)
                        Dim nasig As New DataTable


                        Try
                            dasig.Fill(nasig)
                        Catch ex As Exception
                            MsgBox("No se ha podido añadir la asignacion", MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try


                    Next

                End If
            End If
            Finally
                ' Closes the connection this row opened, also when the row ended through Exit Sub
                ' or an exception.
                If ConexionPeticion IsNot Nothing Then ConexionPeticion.Close()
            End Try
        Next
        ' Mid works on the picker's Date as text in the current culture, and the slices expect a
        ' dd/MM/yyyy layout. "05/03/2024 10:00:00" gives "05", "03" and "2024", so FechaSalida2l
        ' becomes "05/03/2024".
        Dim diasesta As String = Mid(DateTimePicker1ncul.Value, 1, 2)
        Dim messesta As String = Mid(DateTimePicker1ncul.Value, 4, 2)
        Dim annoesta As String = Mid(DateTimePicker1ncul.Value, 7, 4)
        FechaSalida2l = diasesta & "/" & messesta & "/" & annoesta

        ' Maps the combo text to the company code used by the DCEMPRESA filter. Any other text
        ' leaves valorEmpresal as it was.
        Select Case ComboBox4VPETTl.Text
            Case Is = "ETT"
                valorEmpresal = "1"
            Case Is = "OUTSOURCING"
                valorEmpresal = "3"
            Case Is = "EVVOMEX"
                valorEmpresal = "5"
            Case Is = "GALVONOR"
                valorEmpresal = "6"
            Case Is = "EDUCA"
                valorEmpresal = "4"
        End Select

        ' Each filter adds one condition and its parameter to the query. For the checkboxes, a
        ' cleared box means the filter is applied; for the text boxes, any non-empty text applies
        ' it.
        Dim textoencontradoncul As String = ""
        Dim parametrosncul As New List(Of SqlParameter)
        If CheckBox3ncul.Checked = False Then
            ' This condition opens with "and", not "where". It, and everything appended after it,
            ' therefore extends the ON clause of the last inner join in each half of the query;
            ' with inner joins that drops the same rows a WHERE would. When this condition is
            ' absent, the next one opens with "where" instead.
            textoencontradoncul = " and CUIDPROMO = @promo"
            parametrosncul.Add(New SqlParameter("@promo", Convert.ToString(ComboBox4ncul.SelectedValue)))
        End If

        If CheckBox2ncul.Checked = False Then
            If textoencontradoncul = "" Then
                textoencontradoncul = " where CUIDTIPOCURSO = @tipocurso"
            Else
                textoencontradoncul = textoencontradoncul & " and CUIDTIPOCURSO = @tipocurso"
            End If
            parametrosncul.Add(New SqlParameter("@tipocurso", Trim(ComboBox2ncul.SelectedValue)))
        End If

        If CheckBox1ncul.Checked = False Then
            If textoencontradoncul = "" Then
                textoencontradoncul = " where CUIDPROF = @prof"
            Else
                textoencontradoncul = textoencontradoncul & " and CUIDPROF = @prof"
            End If
            parametrosncul.Add(New SqlParameter("@prof", Convert.ToString(ComboBox1ncul.SelectedValue)))
        End If
        If TextBox1VPETTl.Text <> "" Then
            If textoencontradoncul = "" Then
                ' Restricts the list to one worker code within the company chosen in
                ' ComboBox4VPETTl.
                textoencontradoncul = " where DCCODTRA = @codtra and DCEMPRESA = @empresa"
            Else
                textoencontradoncul = textoencontradoncul & " and DCCODTRA = @codtra and DCEMPRESA = @empresa"
            End If
            parametrosncul.Add(New SqlParameter("@codtra", Trim(TextBox1VPETTl.Text)))
            parametrosncul.Add(New SqlParameter("@empresa", Convert.ToString(valorEmpresal)))
        End If

        If TextBox1ncul.Text <> "" Then
            If textoencontradoncul = "" Then
                ' Substring match, so the entered text matches any course name that contains it
                ' anywhere.
                textoencontradoncul = " where CUNOMBRECURSO like '%' + @nombrecurso + '%'"
            Else
                textoencontradoncul = textoencontradoncul & " and CUNOMBRECURSO like '%' + @nombrecurso + '%'"
            End If
            parametrosncul.Add(New SqlParameter("@nombrecurso", Trim(TextBox1ncul.Text)))
        End If

        If CheckBox5ncul.Checked = False Then
            If textoencontradoncul = "" Then
                ' Keeps courses running on the picked date, inclusive at both ends. The date is
                ' passed as dd/MM/yyyy text.
                textoencontradoncul = " where CUFECHAINICIO <= @fechasalida and CUFECHAFIN >= @fechasalida"
            Else
                textoencontradoncul = textoencontradoncul & " and CUFECHAINICIO <= @fechasalida and CUFECHAFIN >= @fechasalida"
            End If
            parametrosncul.Add(New SqlParameter("@fechasalida", Convert.ToString(FechaSalida2l)))
        End If

        ' Builds the filter for the query's second half and adds a NOT EXISTS that keeps only
        ' detail rows without payments. The first half's inner join on CURSOSPAGO keeps only rows
        ' with payments, so together each detail row appears once. The NOT EXISTS refers to dt,
        ' the alias DETALLECURSOS has only in that half.
        Dim where3ncul As String = ""
        If textoencontradoncul = "" Then
            where3ncul = "where NOT EXISTS (select * from CURSOSPAGO where TCUIDDC =  dt.DCID)"
        Else
            where3ncul = textoencontradoncul & " and NOT EXISTS (select * from CURSOSPAGO where TCUIDDC =  dt.DCID)"
        End If

        ' The first half sums payments per course row: a price of 300 with payments of 100 and 50
        ' gives Pagado 150 and resto 150. The second half reports Pagado '0' and resto equal to
        ' DCPRECIO. CUID is left-padded to four characters, so 37 becomes "0037". From five digits
        ' up, REPLICATE gets a negative count and returns NULL, which makes the whole CUID NULL.
        ' The SYDANIA4 subquery must find at most one company 4 row per trnumss or SQL Server raises
        ' an error. The copy's NOT EXISTS keeps it at one for workers added here. The grid setup
        ' below addresses columns by index, so the SELECT order must stay as it is.
        Dim commandnetut As New SqlCommand("SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,CUPRECIO,DCDESCUENTO,[DCPRECIO], sum(TCUPAGO) as Pagado,[DCPRECIO]- sum(TCUPAGO) as resto,PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE
		,DCOBSERVACION,dcid,DCNOTAP,DCNOTAT,DCENVIADODIPLOMA,DCSEGURO,DCCODTRA,DCEMPRESA,DCENVCONV,trnif,cutexto1,cutexto2,cutexto3,CUHORASCURSO,CUIDPROF,TCID,tremail,DCIDCURSO,trcodigo,trnumss
        ,CUHORAENTRADA,CUHORASALIDA,CUHORASDIA,CUFECHAINICIOP,CUFECHAFINP,DCEIDPETICION,trtrabajador,(SELECT trtrabajador FROM [no3001].[dbo].[trabajador]
		where trempresa = 4 and trnumss = cu.trnumss) as SYDANIA4,CUIDTIPOCURSO
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
		inner join DETALLECURSOS on DCIDCURSO = CUID
		inner join no3001.dbo.trabajador cu on trcodigo = DCCODTRA and trempresa = DCEMPRESA
		inner join CURSOSPAGO on TCUIDDC = DCID
        " & textoencontradoncul & "
		group by CUID,TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],CUPRECIO,[DCPRECIO], 
        PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE,trnombrecompleto,DCOBSERVACION,dcid,DCDESCUENTO,CUPRECIO,DCNOTAP,DCNOTAT,DCENVIADODIPLOMA,DCSEGURO,DCCODTRA,
        DCEMPRESA,DCENVCONV,trnif,cutexto1,cutexto2,cutexto3,CUHORASCURSO,CUIDPROF,TCID,tremail,trtrabajador,DCIDCURSO,trcodigo,trnumss,CUHORAENTRADA,CUHORASALIDA,CUHORASDIA,CUFECHAINICIOP,CUFECHAFINP,DCEIDPETICION,CUIDTIPOCURSO
        union all
		SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,CUPRECIO,DCDESCUENTO,[DCPRECIO], '0' as Pagado,DCPRECIO as resto,
		PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE
		,DCOBSERVACION,dcid,DCNOTAP,DCNOTAT,DCENVIADODIPLOMA,DCSEGURO,DCCODTRA,DCEMPRESA,DCENVCONV,trnif,cutexto1,cutexto2,cutexto3,CUHORASCURSO,CUIDPROF,TCID,tremail,DCIDCURSO,trcodigo,trnumss
        ,CUHORAENTRADA,CUHORASALIDA,CUHORASDIA,CUFECHAINICIOP,CUFECHAFINP,DCEIDPETICION,trtrabajador,(SELECT trtrabajador FROM [no3001].[dbo].[trabajador]
		where trempresa = 4 and trnumss = cu.trnumss) as SYDANIA4,CUIDTIPOCURSO
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
		inner join DETALLECURSOS dt on DCIDCURSO = CUID
		inner join no3001.dbo.trabajador cu on trcodigo = DCCODTRA and trempresa = DCEMPRESA 
		" & where3ncul & "
		group by CUID,TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],[DCPRECIO],PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE,trnombrecompleto,
        DCOBSERVACION,dcid,DCDESCUENTO,CUPRECIO,DCNOTAP,DCNOTAT,DCENVIADODIPLOMA,DCSEGURO,DCCODTRA,DCEMPRESA,DCENVCONV,trnif,cutexto1,cutexto2,cutexto3,CUHORASCURSO,CUIDPROF,TCID,tremail,trtrabajador,DCIDCURSO,trcodigo,trnumss
        ,CUHORAENTRADA,CUHORASALIDA,CUHORASDIA,CUFECHAINICIOP,CUFECHAFINP,DCEIDPETICION,CUIDTIPOCURSO
        order by [CUNOMBRECURSO]", ConexionPrivavia)
        ' Both halves use the same parameter names, so one set of parameters serves both copies of
        ' the filter.
        commandnetut.Parameters.AddRange(parametrosncul.ToArray())

        Dim danetut As New SqlDataAdapter(commandnetut)
        Dim dtnetut As New DataTable

        Try
            ' A failing query ends the run with a message before the grid is rebound. The requests
            ' written above stay in place.
            danetut.Fill(dtnetut)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los cursos de este trabajador", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub

        End Try

        ' Label2 shows how many rows the query returned.
        Label2.Text = dtnetut.Rows.Count
        ' Rebinding replaces the rows, so newly created requests show their numbers in the
        ' Petición column and no longer meet the "0" filter on the next click.
        DataGridView2ncul.DataSource = dtnetut

        ' The celdadcl column is inserted only on the first load, tracked by primerdcl. Because it
        ' sits at index 0, query column n appears at grid index n+1: dcid (query index 16) is grid
        ' column 17, and DCEIDPETICION is 41.
        If primerdcl = 0 Then
            DataGridView2ncul.Columns.Insert(0, celdadcl)
            primerdcl = 1
        End If
        DataGridView2ncul.Columns(1).HeaderText = "Nº"
        DataGridView2ncul.Columns(1).Width = 40
        DataGridView2ncul.Columns(2).HeaderText = "Tipo curso"
        DataGridView2ncul.Columns(2).Width = 130
        DataGridView2ncul.Columns(3).HeaderText = "Nombre"
        DataGridView2ncul.Columns(3).Width = 180
        DataGridView2ncul.Columns(4).HeaderText = "Inicio"
        DataGridView2ncul.Columns(4).Width = 80
        DataGridView2ncul.Columns(5).HeaderText = "Fin"
        DataGridView2ncul.Columns(5).Width = 80
        DataGridView2ncul.Columns(6).HeaderText = "Trabajador"
        DataGridView2ncul.Columns(6).Width = 200
        DataGridView2ncul.Columns(7).HeaderText = "Precio"
        DataGridView2ncul.Columns(7).Width = 50
        DataGridView2ncul.Columns(8).HeaderText = "Dto"
        DataGridView2ncul.Columns(8).Width = 40
        DataGridView2ncul.Columns(9).HeaderText = "PrecioF"
        DataGridView2ncul.Columns(9).Width = 50
        DataGridView2ncul.Columns(10).HeaderText = "Pagado"
        DataGridView2ncul.Columns(10).Width = 50
        DataGridView2ncul.Columns(11).HeaderText = "Resto"
        DataGridView2ncul.Columns(11).Width = 50
        DataGridView2ncul.Columns(12).HeaderText = "Promocion"
        DataGridView2ncul.Columns(12).Width = 100
        DataGridView2ncul.Columns(13).HeaderText = "P"
        DataGridView2ncul.Columns(13).Width = 30
        DataGridView2ncul.Columns(14).HeaderText = "T"
        DataGridView2ncul.Columns(14).Width = 30
        DataGridView2ncul.Columns(15).HeaderText = "Profesor"
        DataGridView2ncul.Columns(15).Width = 150
        DataGridView2ncul.Columns(16).HeaderText = "Observacion"
        DataGridView2ncul.Columns(16).Width = 400
        DataGridView2ncul.Columns(17).Visible = False 'dcid
        DataGridView2ncul.Columns(18).HeaderText = "NotaP"
        DataGridView2ncul.Columns(18).Width = 40
        DataGridView2ncul.Columns(19).HeaderText = "NotaT"
        DataGridView2ncul.Columns(19).Width = 40
        DataGridView2ncul.Columns(20).HeaderText = "ED"
        DataGridView2ncul.Columns(20).Width = 30
        DataGridView2ncul.Columns(21).HeaderText = "SGR"
        DataGridView2ncul.Columns(21).Width = 30
        DataGridView2ncul.Columns(22).Visible = False
        DataGridView2ncul.Columns(23).Visible = False
        DataGridView2ncul.Columns(24).Visible = False
        DataGridView2ncul.Columns(25).HeaderText = "DNI"
        DataGridView2ncul.Columns(25).Width = 80
        DataGridView2ncul.Columns(26).Visible = False
        DataGridView2ncul.Columns(27).Visible = False
        DataGridView2ncul.Columns(28).Visible = False
        DataGridView2ncul.Columns(29).HeaderText = "Horas"
        DataGridView2ncul.Columns(29).Width = 50
        DataGridView2ncul.Columns(30).Visible = False
        DataGridView2ncul.Columns(31).Visible = False
        DataGridView2ncul.Columns(32).Visible = False
        DataGridView2ncul.Columns(33).Visible = False
        DataGridView2ncul.Columns(34).Visible = False
        DataGridView2ncul.Columns(35).Visible = False
        DataGridView2ncul.Columns(36).Visible = False
        DataGridView2ncul.Columns(37).Visible = False
        DataGridView2ncul.Columns(38).Visible = False
        DataGridView2ncul.Columns(39).Visible = False
        DataGridView2ncul.Columns(40).Visible = False
        DataGridView2ncul.Columns(41).HeaderText = "Petición"
        DataGridView2ncul.Columns(41).Width = 50
        ' Grid column 42 is the worker's own trtrabajador and 43 the company 4 trtrabajador from
        ' the SYDANIA4 subquery. Column 44, CUIDTIPOCURSO, is hidden.
        DataGridView2ncul.Columns(42).HeaderText = "SYDANIA"
        DataGridView2ncul.Columns(42).Width = 50
        DataGridView2ncul.Columns(43).HeaderText = "SYDANIA4"
        DataGridView2ncul.Columns(43).Width = 50
        DataGridView2ncul.Columns(44).Visible = False

        ' Colours the headers of columns 0 to 43. Column 44 is hidden.
        For ci2ncul As Integer = 0 To 43
            DataGridView2ncul.Columns(ci2ncul).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' A Resto of 0 means fully paid and is shown green; any other amount is coral, so 150 left
        ' to pay is coral. Rows whose Resto is DBNull, as when DCPRECIO is NULL, get neither this
        ' colouring nor the diploma colouring.
        For Each row As DataGridViewRow In DataGridView2ncul.Rows
            If row.Cells("Resto").Value Is DBNull.Value Then
                'pasa
            Else
                If row.Cells("Resto").Value = "0" Then
                    row.Cells("Resto").Style.BackColor = Color.LightSeaGreen
                Else
                    row.Cells("Resto").Style.BackColor = Color.LightCoral
                End If


                ' The diploma cell is green only for "S". A DBNull value converts to "" and is
                ' coloured coral like any other value.
                If Convert.ToString(row.Cells("DCENVIADODIPLOMA").Value) = "S" Then
                    row.Cells("DCENVIADODIPLOMA").Style.BackColor = Color.LightSeaGreen
                Else
                    row.Cells("DCENVIADODIPLOMA").Style.BackColor = Color.LightCoral
                End If
            End If
        Next

        Cursor = Cursors.Default
        ' Reached only when every row was handled and the reload succeeded. Each failure path
        ' above returns before this line.
        MsgBox("Proceso finalizado con éxito")
        Finally
            ' Runs on every exit, including each Exit Sub above, so the next click starts a fresh
            ' run.
            enProcesoPictureBox4 = False
        End Try
    End Sub

End Class
