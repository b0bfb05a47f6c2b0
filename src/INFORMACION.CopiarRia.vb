' Button handlers on the INFORMACION form that act on the currently selected worker and on the
' company code held in Fichero. Button11 copies the worker's company '1' row of the trabajador
' table into company '6' with newly computed numbers. Button14 switches the form to company "6"
' and empties the grid, so later actions run against that company. Button15 reads Fichero and
' NumSS to require an open contract before it opens the absence dialog. Button17 and Button13 only
' open modal dialogs. The handlers share form-level state (TRABAJADOR, NumSS, Fichero, EMPRESA,
' VarAcceso, dtLimpia) rather than passing values to each other.
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class INFORMACION
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The guard tests TRABAJADOR, but every query below filters on NumSS. If(NumSS, "") turns a
    ''' Nothing NumSS into an empty string, so the parameter always has a value.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        If TRABAJADOR = "" Then MsgBox("Selecciona primero a un trabajador") : Exit Sub
        Cursor = Cursors.WaitCursor
        Dim cnSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
        cnSYDANIA.Open()
        ' Uses the same connection string as cnSYDANIA. All queries below run on this connection;
        ' cnSYDANIA is only opened and checked.
        Dim cnComp As New SqlConnection(CadenaConexionSYDANIA)
        cnComp.Open()
        ' The Try begins only after both connections have been opened. From here on, the Finally
        ' block closes both connections and restores the cursor on every path, including the early
        ' Exit Sub and any exception from the queries.
        Try
        ' This checks for duplicates. Any company '6' row with the same social security number
        ' sends control to the Else branch, and nothing is written.
        Dim cmdEmpresa6 As New SqlCommand("SELECT TRNUMSS FROM dbo.Trabajador WHERE trnumss = @NumSS and trempresa = '6'", cnComp)
        cmdEmpresa6.Parameters.AddWithValue("@NumSS", If(NumSS, ""))
        Dim da6 As New SqlDataAdapter(cmdEmpresa6)
        Dim dt6 As New DataTable
        da6.Fill(dt6)
        If dt6.Rows.Count = 0 Then



            ' Answering No skips the whole copy and goes straight to the Finally block.
            Dim Mensaje As MsgBoxResult = MsgBox("SE VA A COPIAR A " & TRABAJADOR & " A LA BBDD DE GALVONOR", MsgBoxStyle.YesNo, "ESTA SEGURO ?")
            If Mensaje = MsgBoxResult.Yes Then

                ' The empty Then branch means only a connection that is not open stops the copy;
                ' the Exit Sub still runs the Finally cleanup.
                If cnSYDANIA.State = ConnectionState.Open Then
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Exit Sub
                End If

                ' The two maximums are taken independently over all company '6' rows, so the new
                ' worker number and the new code can differ. CommandTimeout 1000 is in seconds.
                Dim obt_codigo_NO3001 As New SqlCommand("SELECT ISNULL(MAX(trtrabajador),0) AS trtrabajador6,ISNULL(MAX(trcodigo),0) AS trcodigo6 FROM trabajador where trempresa = '6' ", cnComp)
                Dim adaptercod As New SqlDataAdapter(obt_codigo_NO3001)
                Dim dtcod As New DataTable
                obt_codigo_NO3001.CommandTimeout = 1000
                adaptercod.Fill(dtcod)

                ' The maximum passes through a string before becoming an Integer. If company 6 has
                ' no workers, ISNULL turns the NULL maximum into 0.
                Dim Numero As Integer = Convert.ToString(dtcod.Rows(0).Item("trtrabajador6"))
                ' For example, if company 6 currently has a maximum trtrabajador of 57 and a
                ' maximum trcodigo of 120, the copied row gets 58 and 121. In an empty company
                ' both become 1.
                Numero = Numero + 1
                Dim Numero2 As Integer = Convert.ToString(dtcod.Rows(0).Item("trcodigo6"))
                Numero2 = Numero2 + 1

                ' The message box is modal, so the long INSERT starts only after the user
                ' dismisses it.
                MsgBox("Se va pasar el trabajar, este proceso va a tardar entre 10 y 15 minutos. Espera por favor.")

                ' INSERT ... SELECT copies the company '1' row that matches the social security
                ' number into company '6', column for column. trempresa becomes '6', trtrabajador
                ' and TRCODIGO take Numero and Numero2 as string literals, and trfijodiscontinuo
                ' is forced to 'N'. All other columns are copied unchanged. The NOT EXISTS clause
                ' re-checks at insert time that no company-6 row with that number exists, so a row
                ' added after the earlier check produces zero inserted rows instead of a
                ' duplicate.
                Dim InsertaTrabajador As New SqlCommand("INSERT INTO [no3001].[dbo].[trabajador] ([trempresa]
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
select '6'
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
         from [no3001].[dbo].[trabajador] t where t.trnumss = @NumSS and t.trempresa = '1'
         AND NOT EXISTS (
    SELECT 1 FROM [no3001].[dbo].[trabajador] d
    WHERE d.trnumss = t.trnumss AND d.trempresa = 6)", cnComp)
                ' The same NumSS parameter serves both the source filter and the NOT EXISTS check,
                ' because the subquery compares against t.trnumss.
                InsertaTrabajador.Parameters.AddWithValue("@NumSS", If(NumSS, ""))


                ' ExecuteNonQuery runs the INSERT and returns the number of rows it added. dt1 is
                ' not filled.
                Dim da1 As New SqlDataAdapter(InsertaTrabajador)
                Dim dt1 As New DataTable
                InsertaTrabajador.CommandTimeout = 1000
                Dim filas As Integer = InsertaTrabajador.ExecuteNonQuery()
                ' The connections are closed before the result message appears, so the message box
                ' does not hold them open. The Finally block closes them again, and
                ' SqlConnection.Close tolerates a connection that is already closed.
                cnComp.Close()

                cnSYDANIA.Close()
                ' Numero is shown only when the INSERT added a row; otherwise, for example when the
                ' worker does not exist in company '1', the user is told nothing was copied.
                If filas = 0 Then MsgBox("No se ha copiado el trabajador", MsgBoxStyle.Exclamation) Else MsgBox("A " & TRABAJADOR & " SE LE HA ASIGNADO EL NUEVO NUMERO DE TRABAJADOR DE GALVONOR: " & Numero)

            End If
        Else
            ' This runs when the duplicate check at the start found the worker already in company
            ' '6'.
            MsgBox("Este trabajador ya esta en la base de datos y no puede estar 2 veces")
        End If
        Finally
        ' These lines run after success, refusal, the early exit, or an exception, so the wait
        ' cursor never outlives the handler once the Try has been entered.
        cnSYDANIA.Close()
        cnComp.Close()
        Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Button14 selects company "6": it highlights itself, resets the other three company buttons
    ''' to the neutral colour, and sets Fichero and EMPRESA, which Button15 and the other handlers
    ''' read afterwards.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Button3.BackColor = Color.LightGoldenrodYellow
        Button14.BackColor = Color.LightGreen
        Button4.BackColor = Color.LightGoldenrodYellow
        Button5.BackColor = Color.LightGoldenrodYellow
        Fichero = "6"
        EMPRESA = "RIA"

        ' Access levels 10 and 5 lose Button10, Button9 and Label11. Other levels leave them as
        ' they were; this handler never makes them visible again.
        If VarAcceso = 10 Or VarAcceso = 5 Then
            Button10.Visible = False
            Button9.Visible = False
            Label11.Visible = False
        End If


        ' The rows of the bound table are cleared and then the grid is unbound, so no rows from
        ' the previously selected company remain visible after the switch. A grid with no
        ' DataSource is skipped by the IsNot Nothing test.
        dtLimpia = DataGridView1INF.DataSource
        If dtLimpia IsNot Nothing Then dtLimpia.Rows.Clear()
        DataGridView1INF.DataSource = Nothing

    End Sub

    ''' <summary>
    ''' Absences may only be created for a worker who has an open contract in the current company.
    ''' The query returns the social security number only when a contra row for that worker in
    ''' company Fichero has a null ctfechafinreal. In VB, comparing a Nothing NumSS with "" is True,
    ''' so an unset worker is also caught by the guard.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        If NumSS = "" Then MsgBox("Selecciona primero a un trabajador") : Exit Sub
        Cursor = Cursors.WaitCursor
        Dim cnComp As New SqlConnection(CadenaConexionSYDANIA)
        cnComp.Open()
        Dim cmdContrato As New SqlCommand("SELECT   distinct     trabajador.trnumss FROM trabajador 
						 where  EXISTS (select trnumss FROM contra INNER JOIN
                         trabajador ON contra.ctempresa = trabajador.trempresa AND contra.cttrabajador = trabajador.trtrabajador and ctfechafinreal is null and 
                         trnumss = @NumSS and ctempresa = @Fichero)
						 and trnumss = @NumSS and trempresa = @Fichero", cnComp)
        cmdContrato.Parameters.AddWithValue("@NumSS", If(NumSS, ""))
        cmdContrato.Parameters.AddWithValue("@Fichero", If(Fichero, ""))
        Dim daContrato As New SqlDataAdapter(cmdContrato)
        Dim dtContrato As New DataTable
        daContrato.Fill(dtContrato)
        ' This handler has no Try/Finally, so the early exit must close the connection and restore
        ' the cursor itself.
        If dtContrato.Rows.Count = 0 Then
            MsgBox("No hay contrato compatible para crear ausencias")
            cnComp.Close()
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' When VerFormAbierto reports the form as already open, only a message is shown. Otherwise
        ' NuevaAusencia runs modally while cnComp stays open until the dialog closes.
        If VerFormAbierto("NuevaAusencia") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            NuevaAusencia.ShowDialog()
        End If
        cnComp.Close()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The wait cursor is set before the guard, so the guard resets it on the same line before
    ''' showing its message and leaving.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Cursor = Cursors.WaitCursor
        If NumSS = "" Then Cursor = Cursors.Default : MsgBox("Selecciona un trabajador") : Exit Sub
        If VerFormAbierto("ComentariosTrabajador") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            ComentariosTrabajador.ShowDialog()
        End If
        Cursor = Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Unlike the other handlers, this one requires no selected worker and does not check whether
    ''' Cursos is already open before calling ShowDialog.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Cursor = Cursors.WaitCursor
        Cursos.ShowDialog()
        Cursor = Cursors.Default
    End Sub
End Class
