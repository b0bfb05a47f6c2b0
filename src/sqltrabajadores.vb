' Copies rows of the trabajador and cencli tables into new company codes, one row at a time, and
' shows progress on the form. Each button handler opens its own connection and loads the list of
' source codes into a DataTable. For each code it runs an INSERT ... SELECT that duplicates the
' source row with new key values. The new numbers come from a local counter that starts at a fixed
' value in each handler and rises by one per source row, so the numbering follows the order in
' which the first query returns rows. The target database name is built from
' AsignacionVariables.ModoSG, while the cencli source database is fixed.
Imports System.Data.SqlClient

''' <summary>
''' The handlers share no fields and reset their counters on every click, so clicking a button again
''' inserts the same new numbers again.
''' </summary>
Public Class sqltrabajadores
    Private Sub sqltrabajadores_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Duplicates every trabajador row of company '5' into company '6'. The select supplies the
    ''' codes to copy, and a separate INSERT ... SELECT on the same open connection reads each full
    ''' row again by code. It writes the row with trempresa '6' and a new number in both trcodigo
    ''' and trtrabajador. No transaction spans the loop, so rows inserted before an error stay in
    ''' the table.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' Stays disabled for the whole run, so this handler cannot start again through the
            ' DoEvents calls in the loop; the Finally block turns it back on.
            Button1.Enabled = False
            ' The Using block closes the connection when the loop ends or when an exception leaves
            ' it, before the Finally block runs.
            Using ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
            ConexionSYDANIA.Open()
            ' The wait cursor is set only when the connection reports Open; the else branch shows
            ' a message and processing then carries on.
            If ConexionSYDANIA.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            Dim SqlcomSYDANIA_Select As SqlCommand
            ' Returns all columns of the company '5' rows, although the loop reads only trcodigo.
            ' The database name is concatenated from ModoSG and must form an existing database
            ' name after 'no3'.
            SqlcomSYDANIA_Select = New SqlCommand("SELECT * FROM  
                         [no3" & AsignacionVariables.ModoSG & "].[dbo].[trabajador] WHERE trempresa = '5'", ConexionSYDANIA)
            Dim dtb_datos As New DataTable
            Dim dad_datos As New SqlDataAdapter(SqlcomSYDANIA_Select)
            ' Fill loads every source row into memory before any insert runs, so rows written with
            ' trempresa '6' never join this list during the loop.
            dad_datos.Fill(dtb_datos)
            Dim valor As Integer
            Dim codigo
            Dim i As Integer = 0
            ' The counter is incremented before use, so the first copied row gets 36, the second
            ' 37, and the nth gets 35 + n.
            valor = 35
            ' Rows are handled in the order the select returned them, and with no ORDER BY that
            ' order decides which source code receives which new number. An empty result skips the
            ' loop and goes straight to the final message.
            For Temporal As Integer = 0 To dtb_datos.Rows.Count - 1
                i = i + 1
                codigo = Convert.ToString(dtb_datos.Rows(Temporal).Item("trcodigo"))
                ' Worked example: on the third row, i and valor become 3 and 38, so that row is
                ' copied as trcodigo '38' and the labels show 3 and its source code.
                valor = valor + 1
                Label1.Text = i
                Label2.Text = codigo
                ' Lets the form repaint the two labels and handle messages between inserts;
                ' without it the labels would not change until the loop finished.
                Application.DoEvents()

                ' The column list and the select list must keep the same order and count. The
                ' select supplies '6' for trempresa, valor for trcodigo and valor again in the
                ' trtrabajador position, and it copies every other column from the source row. A
                ' new column has to be added at the same position in both lists. If more than one
                ' company '5' row shares the code, each one is inserted with the same new number.
                Dim SqlcomSYDANIA_datos As New SqlCommand("INSERT INTO [no3" & AsignacionVariables.ModoSG & "].[dbo].[trabajador]( [trempresa]
      ,[trcodigo]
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
      ,[trtrabajador]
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
      
      ,[FECHAE2])
      
	  select '6'
      ,'" & valor & "'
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
       ,'" & valor & "'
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
      ,[FECHAE2]
       
        from [no3" & AsignacionVariables.ModoSG & "].[dbo].[trabajador] where [no3" & AsignacionVariables.ModoSG & "].[dbo].[trabajador].trcodigo = @codigo and trempresa = '5'", ConexionSYDANIA)
                ' Binds the current source code as a parameter instead of concatenating it;
                ' AddWithValue takes the SQL type from the String value.
                SqlcomSYDANIA_datos.Parameters.AddWithValue("@codigo", codigo)

                Dim adapterreales As SqlDataAdapter = New SqlDataAdapter(SqlcomSYDANIA_datos)
                Dim dt_listareales As DataTable = New DataTable
                ' Fill executes the INSERT ... SELECT through the adapter. The statement returns
                ' no result set, so dt_listareales stays empty and only the insert matters.
                adapterreales.Fill(dt_listareales)


            Next

            End Using
        Catch ex As Exception
            ' Passes the exception on after the Finally block has restored the cursor and the
            ' button, and the 'Fin' message below is skipped.
            Throw ex
        Finally
            ' Runs after success and after an error alike, so the form never stays with the wait
            ' cursor or a disabled button.
            Me.Cursor = Cursors.Default
            Button1.Enabled = True
        End Try
        ' Reached only when the Try block finished without an exception.
        MsgBox("Fin")
    End Sub

    ''' <summary>
    ''' Copies selected cencli rows of company '1', centre '5' from the fixed database no3006 into
    ''' the ModoSG-named database as company '6', centre '1', with new cclcodigo values from 14
    ''' upward. It follows the same steps as Button1_Click: disable, open, list codes, insert one
    ''' row per code, restore.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Button2.Enabled = False
            Using ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
            ConexionSYDANIA.Open()
            If ConexionSYDANIA.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            Dim SqlcomSYDANIA_Select As SqlCommand
            ' Limits the source to 25 fixed cclcodigo values. A listed code with no matching row
            ' returns nothing, so the loop can run fewer than 25 times.
            SqlcomSYDANIA_Select = New SqlCommand("select * FROM [no3006].[dbo].[cencli]
  where cclempresa='1' and cclcentro = '5'
  and( cclcodigo = '3'
or cclcodigo = '14'
or cclcodigo = '19'
or cclcodigo = '24'
or cclcodigo = '25'
or cclcodigo = '33'
or cclcodigo = '39'
or cclcodigo = '46'
or cclcodigo = '47'
or cclcodigo = '49'
or cclcodigo = '50'
or cclcodigo = '52'
or cclcodigo = '59'
or cclcodigo = '62'
or cclcodigo = '66'
or cclcodigo = '67'
or cclcodigo = '69'
or cclcodigo = '71'
or cclcodigo = '72'
or cclcodigo = '73'
or cclcodigo = '74'
or cclcodigo = '77'
or cclcodigo = '80'
or cclcodigo = '84'
or cclcodigo = '87')", ConexionSYDANIA)
            Dim dtb_datos As New DataTable
            Dim dad_datos As New SqlDataAdapter(SqlcomSYDANIA_Select)
            ' The whole list is loaded before the first insert, so the new rows never feed back
            ' into the loop.
            dad_datos.Fill(dtb_datos)
            Dim valor As Integer
            Dim codigo
            Dim i As Integer = 0
            ' Incremented before use, so the first returned row becomes cclcodigo 14. If all 25
            ' codes exist, the new codes run from 14 to 38 in the order the select returned the
            ' rows.
            valor = 13
            For Temporal As Integer = 0 To dtb_datos.Rows.Count - 1
                i = i + 1
                ' Keeps the source code for the insert parameter, and the labels show the running
                ' count and this code.
                codigo = Convert.ToString(dtb_datos.Rows(Temporal).Item("cclcodigo"))
                valor = valor + 1
                Label1.Text = i
                Label2.Text = codigo
                Application.DoEvents()

                ' The column list and the select list must match position by position: '6' fills
                ' cclempresa, '1' fills cclcentro, valor fills cclcodigo, and the remaining
                ' columns come from the source row. The target database follows ModoSG, while the
                ' FROM clause always reads no3006. The WHERE clause repeats company '1' and centre
                ' '5', so only the row from that centre is copied for each code.
                Dim SqlcomSYDANIA_datos As New SqlCommand("insert into no3" & AsignacionVariables.ModoSG & ".dbo.cencli( [cclempresa]
      ,[cclcentro]
      ,[cclcodigo]
      ,[cclcentrocliente]
      ,[cclnombre]
      ,[ccldirec]
      ,[cclpoblac]
      ,[cclcodpostal]
      ,[cclprovin]
      ,[cclpais]
      ,[ccltelefono]
      ,[cclfax]
      ,[cclemail]
      ,[cclconvenio]
      ,[cclconveniolaboral]
      ,[cclcnae]
      ,[cclnumss]
      ,[cclcentrotc2]
      ,[cclcifdni]
      ,[ccltipoidentif]
      ,[cclmunicipio]
      ,[cclzona]
      ,[ccltablass]
      ,[cclcccautonomo]
      ,[cclempresacentrotc2]
      ,[cclsectorgeroa]
      ,[ccltratamifae]
      ,[cclgestorfae]
      ,[cclcontabfae]
      ,[cclestadotraspaso]
      ,[ccllatitud]
      ,[ccllongitud]
      ,[cclbloqueado]
      ,[cclnemotecnico])
	  select '6','1'
	  ,'" & valor & "'
      ,[cclcentrocliente]
      ,[cclnombre]
      ,[ccldirec]
      ,[cclpoblac]
      ,[cclcodpostal]
      ,[cclprovin]
      ,[cclpais]
      ,[ccltelefono]
      ,[cclfax]
      ,[cclemail]
      ,[cclconvenio]
      ,[cclconveniolaboral]
      ,[cclcnae]
      ,[cclnumss]
      ,[cclcentrotc2]
      ,[cclcifdni]
      ,[ccltipoidentif]
      ,[cclmunicipio]
      ,[cclzona]
      ,[ccltablass]
      ,[cclcccautonomo]
      ,[cclempresacentrotc2]
      ,[cclsectorgeroa]
      ,[ccltratamifae]
      ,[cclgestorfae]
      ,[cclcontabfae]
      ,[cclestadotraspaso]
      ,[ccllatitud]
      ,[ccllongitud]
      ,[cclbloqueado]
      ,[cclnemotecnico]
  
  FROM [no3006].[dbo].[cencli] where [no3006].[dbo].[cencli].cclcodigo = @codigo and cclempresa = '1' and cclcentro = '5'", ConexionSYDANIA)
                ' Binds the listed code read from cclcodigo to @codigo.
                SqlcomSYDANIA_datos.Parameters.AddWithValue("@codigo", codigo)

                Dim adapterreales As SqlDataAdapter = New SqlDataAdapter(SqlcomSYDANIA_datos)
                Dim dt_listareales As DataTable = New DataTable
                ' Runs the insert; the DataTable receives no rows.
                adapterreales.Fill(dt_listareales)


            Next

            End Using
        Catch ex As Exception
            Throw ex
        Finally
            ' Restores the form whether the copy succeeded or failed.
            Me.Cursor = Cursors.Default
            Button2.Enabled = True
        End Try
        ' Shown only after every listed row was processed without an exception.
        MsgBox("Fin")
    End Sub
End Class
