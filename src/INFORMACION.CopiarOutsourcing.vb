' Copies the selected worker into company '3' of the worker table (the outsourcing database), in
' response to one button click. The handler reads the connection string, NumSS and TRABAJADOR from
' the shared AsignacionVariables state. It first checks whether a row with that trnumss already
' exists under trempresa '3', and if not asks for confirmation. It then derives the next worker
' number and code from the current maximums for company '3' and runs a single INSERT ... SELECT
' that duplicates the company '1' row under those new keys. The connection and wait cursor are
' released in a Finally block on every exit taken inside the Try.
Imports System.Drawing.Printing
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports System.IO.File
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Deployment
Imports System.Deployment.Application
Imports WF = System.Windows.Forms
Partial Public Class INFORMACION
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs synchronously on the UI thread, so the form stays unresponsive until the copy finishes
    ''' or fails. There is no Catch, so a database or conversion exception propagates to the caller
    ''' after the Finally block has run.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim cn As SqlConnection

        ' This check sits before the Try, so when no worker is selected, no connection is created
        ' and the cursor is never changed.
        If AsignacionVariables.TRABAJADOR = "" Then
            MsgBox("Selecciona primero a un trabajador")
            Exit Sub
        End If
        ' The wait cursor is reset in the Finally block, which covers every later exit, including
        ' exceptions.
        Cursor = Cursors.WaitCursor
        cn = New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
        Try
        cn.Open()


        Dim cmd1 = New SqlCommand("SELECT TRNUMSS FROM dbo.Trabajador WHERE trnumss = @numss and trempresa = '3'", cn)
        ' If() turns a Nothing NumSS into an empty string, so the parameter always has a value.
        ' The same expression is used again for the insert at 530, so the check and the copy match
        ' on identical text.
        cmd1.Parameters.AddWithValue("@numss", If(AsignacionVariables.NumSS, ""))
        Dim da1 = New SqlDataAdapter(cmd1)
        Dim dt1 As DataTable = New DataTable()
        da1.Fill(dt1)

        ' Zero rows means this trnumss has no company '3' row yet. Only then is a copy offered.
        ' Any other count goes to the refusal message at 548.
        If dt1.Rows.Count = 0 Then

            Dim respuesta As MsgBoxResult
            ' Any answer other than Yes skips the whole copy. The Finally block still closes the
            ' connection and restores the cursor.
            respuesta = MsgBox("SE VA A COPIAR A " & AsignacionVariables.TRABAJADOR & " A LA BBDD DE OUTSOURCING", vbYesNo, "ESTA SEGURO ?")
            If respuesta = vbYes Then

                ' The connection was opened at 27, so this branch stops the flow only if the
                ' connection is no longer open by this point.
                If cn.State = ConnectionState.Open Then
                Else
                    MsgBox("No se ha podido conectar al servidor", vbCritical)
                    ' Resetting the cursor here repeats what the Finally block does on this Exit
                    ' Sub anyway.
                    Cursor = Cursors.Default
                    Exit Sub
                End If

                ' Each MAX is taken independently, so the two maximums may come from different
                ' rows. Both are incremented at 54 and 56. For example, maximums of 120 and 85
                ' give Numero 121 and Numero2 86.
                Dim cmd98 = New SqlCommand("SELECT MAX(trtrabajador) as trtrabajador3,max(trcodigo) as trcodigo3 FROM trabajador where trempresa = '3'", cn)
                Dim da98 = New SqlDataAdapter(cmd98)
                Dim dt98 As DataTable = New DataTable()
                da98.Fill(dt98)
                ' An empty company '3' makes MAX return NULL, which becomes "0" and then 1 after
                ' the increment. Otherwise the maximum is turned into a string and converted
                ' implicitly to Integer; a value that is not a whole number would throw here.
                Dim Numero As Integer = If(IsDBNull(dt98.Rows(0)("trtrabajador3")), "0", Convert.ToString(dt98.Rows(0)("trtrabajador3")))
                Numero = Numero + 1
                Dim Numero2 As Integer = If(IsDBNull(dt98.Rows(0)("trcodigo3")), "0", Convert.ToString(dt98.Rows(0)("trcodigo3")))
                Numero2 = Numero2 + 1
                ' The notice is shown before the insert because, once ExecuteNonQuery starts, the
                ' form cannot display anything until it returns.
                MsgBox("Se va pasar el trabajar, este proceso va a tardar entre 10 y 15 minutos. Espera por favor.")
                ' The SELECT list mirrors the INSERT column list one for one. The source row keeps
                ' every value except four: trempresa becomes '3', trtrabajador becomes Numero,
                ' TRCODIGO becomes Numero2, and trfijodiscontinuo becomes 'N'. Numero and Numero2
                ' are concatenated into the text as integers, while the trnumss filter is passed
                ' as a parameter. The source is the company '1' row in [no3001]. The NOT EXISTS
                ' clause repeats the duplicate check inside the statement itself. If a company '3'
                ' row for this trnumss appears after the check at 30, the insert copies nothing
                ' and filas comes back 0.
                Dim sqcoman As New SqlCommand("INSERT INTO [no3001].[dbo].[trabajador] ([trempresa]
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
select '3'
      ,'" & Numero & "'
      ,'" & Numero2 & "'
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
    WHERE d.trnumss = t.trnumss AND d.trempresa = 3)", cn)
                sqcoman.Parameters.AddWithValue("@numss", If(AsignacionVariables.NumSS, ""))
                Dim sddco As New SqlDataAdapter(sqcoman)
                Dim tabla37 = New DataTable
                ' CommandTimeout is set in seconds, and 1000 seconds is about 16.7 minutes. This
                ' covers the 10 to 15 minutes announced at 57. The SqlCommand default of 30
                ' seconds would abort the copy long before that.
                sqcoman.CommandTimeout = 1000
                ' ExecuteNonQuery runs the insert and returns how many rows were copied; tabla37
                ' stays empty.
                Dim filas As Integer = sqcoman.ExecuteNonQuery()
                ' Closing here releases the connection before the modal result message waits for
                ' the user. The second Close in the Finally block then acts on a connection that
                ' is already closed.
                cn.Close()

                ' Numero is the value computed from the maximum before the insert, not one read
                ' back from the new row. It is shown only when a row was copied.
                If filas = 0 Then
                    ' This branch is reached when the company '1' source row for this trnumss does
                    ' not exist, or when the NOT EXISTS guard found a company '3' row.
                    MsgBox("No se ha podido copiar a " & AsignacionVariables.TRABAJADOR, MsgBoxStyle.Critical)
                Else
                    MsgBox("A " & AsignacionVariables.TRABAJADOR & " SE LE HA ASIGNADO EL NUEVO NUMERO DE TRABAJADOR DE OUTSOURCING: " & Numero)
                End If
            End If
        Else
            ' This branch is reached when the check at 30 found at least one company '3' row with
            ' this trnumss.
            MsgBox("Este trabajador ya esta en la base de datos y no puede estar 2 veces")
        End If

        Finally
        ' This runs after every path inside the Try: a normal finish, the Exit Sub at 46, a No
        ' answer, or an exception.
        cn.Close()

        Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
