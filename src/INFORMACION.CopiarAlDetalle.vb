' Copies one worker's trabajador row, matched by social security number, from company '1' into
' company '5' of the same table when the button is clicked. The handler reads TRABAJADOR and NumSS
' to know which worker is selected, but does not set them. It checks that company '5' has no row
' with that number and asks for confirmation. It then takes the next trtrabajador and trcodigo for
' company '5' from their current maxima and runs one INSERT ... SELECT that reports how many rows
' it added. Both connections are opened up front, and the Finally block closes them and restores
' the cursor.
Imports System.Data.SqlClient

Partial Public Class INFORMACION
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The whole copy runs synchronously inside the click handler, so the form stays busy until the
    ''' INSERT finishes or times out. The message boxes mark each stage for the user.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' In Visual Basic, comparing with "" also matches Nothing, so an unset TRABAJADOR counts
        ' as no worker selected. In that case no connection is created and the database is not
        ' touched.
        If TRABAJADOR = "" Then
            MsgBox("Selecciona primero a un trabajador")
        Else
            ' The wait cursor is set before anything can fail, and the Finally block puts the
            ' default cursor back on every path out of the Try.
            Cursor = Cursors.WaitCursor
            ' Both connections use the same connection string. c1 is only opened and later tested
            ' for its state, while every command runs on c2.
            Dim c1 As New SqlConnection(CadenaConexionSYDANIA)
            Dim c2 As New SqlConnection(CadenaConexionSYDANIA)
            ' There is no Catch, so a failed Open or query leaves the handler as an exception
            ' after Finally has closed both connections and reset the cursor.
            Try
            c1.Open()
            c2.Open()

            ' Duplicate check: any company '5' row with the same trnumss blocks the copy before
            ' the user is even asked to confirm.
            Dim sql11 As String = "SELECT TRNUMSS FROM dbo.Trabajador WHERE trnumss = @numss and trempresa ='5'"
            Dim cm11 As New SqlCommand(sql11, c2)
            ' Concatenating with "" turns NumSS into a String and turns Nothing into an empty
            ' string, so the parameter always gets a value.
            cm11.Parameters.AddWithValue("@numss", NumSS & "")
            Dim da11 As New SqlDataAdapter(cm11)
            Dim recor11 As New DataTable
            da11.Fill(recor11)
            ' Zero rows is the only case in which the copy goes ahead; one or more matches lead to
            ' the refusal message at the end.
            If recor11.Rows.Count = 0 Then
                ' Only a Yes answer continues. Any other answer skips the copy and goes straight
                ' to the Finally block, leaving the database unchanged.
                Dim msg = MsgBox("SE VA A COPIAR A " & TRABAJADOR & " A LA BBDD DE AL DETALLE", MsgBoxStyle.YesNo, "ESTA SEGURO ?")
                If msg = vbYes Then

                    ' The empty branch is the normal path. The copy stops here only when c1 is no
                    ' longer open.
                    If c1.State = ConnectionState.Open Then

                    Else
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        ' Exit Sub inside the Try still runs the Finally block, so c2 is closed
                        ' and the cursor restored.
                        Exit Sub
                    End If
                    ' This message is modal, so the numbering query and the INSERT start only
                    ' after the user dismisses it.
                    MsgBox("Se va pasar el trabajar, este proceso va a tardar entre 10 y 15 minutos. Espera por favor.")
                    ' The two maxima are taken independently over all company '5' rows, so they
                    ' may come from different workers. Example: maxima of 250 and 900 give tr5 =
                    ' 251 and cod5 = 901.
                    Dim sql As String = "SELECT MAX(trtrabajador) as trtrabajador5,MAX(trcodigo) AS trcodigo5 FROM trabajador where trempresa = '5' "
                    Dim cm As New SqlCommand(sql, c2)
                    Dim da As New SqlDataAdapter(cm)
                    Dim recor As New DataTable
                    da.Fill(recor)
                    ' MAX always returns exactly one row, so Rows(0) exists. If company '5' has no
                    ' workers yet, MAX is NULL and the count starts from 0. Example: a highest
                    ' trtrabajador of 250 gives 251 for the new worker.
                    Dim tr5 As Integer = If(IsDBNull(recor.Rows(0).Item("trtrabajador5")), 0, CInt(Convert.ToString(recor.Rows(0).Item("trtrabajador5"))))
                    ' The new number is one past the highest existing one.
                    tr5 = tr5 + 1

                    ' Same rule as tr5: NULL becomes 0. Otherwise the value is read as text and
                    ' must parse as an integer, or CInt throws and the Finally block cleans up.
                    Dim cod5 As Integer = If(IsDBNull(recor.Rows(0).Item("trcodigo5")), 0, CInt(Convert.ToString(recor.Rows(0).Item("trcodigo5"))))
                    cod5 = cod5 + 1

                    Dim sql1 As String

                    ' Copies the company '1' row with the same social security number into company
                    ' '5'. Only trempresa, trtrabajador, TRCODIGO and trfijodiscontinuo get new
                    ' values (trfijodiscontinuo is forced to 'N'); every other column is carried
                    ' over as it is. The NOT EXISTS repeats the duplicate check inside the
                    ' statement itself, so a copy made after the check at the top inserts nothing.
                    ' If no company '1' row matches, no row is inserted, and this is reported
                    ' below. If several company '1' rows share the number, each is
                    ' inserted with the same tr5 and cod5.
                    sql1 = "INSERT INTO [no3001].[dbo].[trabajador] ([trempresa]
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
select '5'
      ,'" & tr5 & "'
      ,'" & cod5 & "'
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
      ,'N'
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
         from [no3001].[dbo].[trabajador] t where t.trnumss = @numss and t.trempresa = '1'
         AND NOT EXISTS (
    SELECT 1 FROM [no3001].[dbo].[trabajador] d
    WHERE d.trnumss = t.trnumss AND d.trempresa = 5)
         SELECT @@ROWCOUNT AS filas"

                    ' The statement runs on c2, the connection already used for the duplicate
                    ' check and the maxima. tr5 and cod5 are written into the SQL text as quoted
                    ' literals, while the social security number is passed as @numss.
                    Dim cm1 As New SqlCommand(sql1, c2)
                    ' This is the same value as in the duplicate check, so the existence test and
                    ' the copy look up the same number.
                    cm1.Parameters.AddWithValue("@numss", NumSS & "")
                    Dim da1 As New SqlDataAdapter(cm1)
                    Dim recor1 As New DataTable
                    ' CommandTimeout is in seconds, so the statement may run for about 16 minutes
                    ' before SqlClient stops waiting. It must be set before Fill executes the
                    ' command.
                    cm1.CommandTimeout = 1000
                    ' Fill runs the INSERT and reads back the inserted row count into recor1.
                    da1.Fill(recor1)
                    ' Both connections are closed before the result is reported, so they are not
                    ' held open while a message box waits for the user.
                    c2.Close()
                    c1.Close()

                    ' tr5 is shown only when a row was actually inserted.
                    If CInt(recor1.Rows(0).Item("filas")) = 0 Then
                        ' Zero rows means that no company '1' row has this number, or that the NOT
                        ' EXISTS found a company '5' copy made after the first check.
                        MsgBox("No se ha podido copiar a " & TRABAJADOR, MsgBoxStyle.Critical)
                    Else
                    ' Only tr5 is reported. cod5 is stored in TRCODIGO but not shown to the user.
                    MsgBox("A " & TRABAJADOR & " SE LE HA ASIGNADO EL NUEVO NUMERO DE TRABAJADOR DE AL DETALLE: " & tr5)
                    End If
                End If

            Else
                ' This is reached when company '5' already holds a row with this social security
                ' number. Nothing is written and no confirmation is asked.
                MsgBox("Este trabajador ya esta en la base de datos y no puede estar 2 veces")
            End If


            Finally
            ' These repeat the closes done after a copy, so both connections are closed on every
            ' path, including an early exit or an error. Closing an already closed SqlConnection has no effect.
            c1.Close()
            c2.Close()
            ' Restoring the cursor here covers a completed copy, a declined confirmation, the
            ' early exit and any exception alike.
            Cursor = Cursors.Default
            End Try
        End If
    End Sub

End Class
