' Lets the user pick an XML reply file and records its workers in the ENVIOSEPE table. The click
' handler loads the file into docuxml and copies the representative, company, totals and result
' text into form-level fields. It then branches on the result text. Partial and rejected replies
' record the workers listed under Resultado as CON INCIDENCIA with their own code, and partial and
' received replies record the workers listed under Comunicacion_Unica as PROCESADO. For each
' worker, the company tax id picks a company code, the trabajador table supplies the name and
' email, and the row gets the current maximum IDSEPE plus one. AgregarParametros binds values by
' position as @p0, @p1 and so on, and the header fields must be read before the worker loops
' because those loops use them.
Imports iTextSharp.text
Imports Newtonsoft.Json
Imports System.Xml
Partial Public Class ControlEnvioSEPE
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the whole import on each click. Cancelling the dialog returns at once. An error not
    ''' caught inside reaches the outer Catch. The Exit Sub paths inside the Try leave without the
    ''' final "Archivo procesado" message, and any rows inserted before them stay in the table.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        ' The wait cursor stays on until one of the exits below sets it back to Default.
        Cursor = Cursors.WaitCursor

        ' Clearing ListBox2 first means it lists only the names found for this file.
        ListBox2.Items.Clear()
        Dim fd As OpenFileDialog = New OpenFileDialog()
        Dim strFileName As String
        ' The dialog starts on a network share whose host comes from rutacapIP. The user can still
        ' browse to any other folder.
        fd.InitialDirectory = "\\" & rutacapIP & "\datos\shercocap\Administracion\MARTA\XML PERIODOS ACTIVIDAD\XML"
        ' There are two filter entries. The first (xml) is selected by default. The second shows
        ' every file, so a non-XML file can be chosen, and it then fails in Load.
        fd.Filter = "xml files (*.xml)|*.xml|all files (*.*)|*.*"
        ListBox2.Visible = True


        ' Any result other than OK, such as Cancel or closing the dialog, resets the cursor and
        ' returns. ListBox2 has already been cleared and made visible.
        If fd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            strFileName = fd.FileName
        Else
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' nodoRT receives the text of Descripcion_Resultado's first child and selects the branch
        ' below. noTRAP receives the unprocessed count.
        Dim nodoRT As Object
        Dim noTRAP As Object

        ' The Catch covers the whole file: missing nodes or failed conversions land there, and
        ' the run ends with rows written so far kept and the error shown.
        Try

            ' A new XmlDocument is built on each click. Load throws on a missing, unreadable or
            ' malformed file, and the outer Catch reports it.
            docuxml = New XmlDocument()
            docuxml.Load(strFileName)


            ' If several Datos_Representante nodes exist, the last one wins. If there are none,
            ' nodorep to nodorep3 are not cleared here, so they keep whatever they held before.
            nodelista = docuxml.SelectNodes("/Respuesta_Comunicacion_Unica/Comunicacion_Unica/Datos_Representante")
            For Each nodo In nodelista
                ' Children are read by position, not by element name, so the element order in the
                ' file matters. A missing child yields Nothing, and reading its InnerText throws,
                ' which ends the run through the outer Catch.
                nodorep = nodo.ChildNodes(0).InnerText
                nodorep1 = nodo.ChildNodes(1).InnerText
                nodorep2 = nodo.ChildNodes(2).InnerText
                nodorep3 = nodo.ChildNodes(3).InnerText
            Next


            ' Child 0 is the tax id tested in each Select Case nodoemp below. In the inserts,
            ' nodoemp, nodoemp1 and nodoemp2 fill EMPCIF, EMPCCC and EMPERE, and nodorep to
            ' nodorep3 fill CIF, CIFNOMBRE, CIFAPE1 and CIFAPE2.
            nodelista = docuxml.SelectNodes("/Respuesta_Comunicacion_Unica/Comunicacion_Unica/Datos_Empresa")
            For Each nodo In nodelista
                nodoemp = nodo.ChildNodes(0).InnerText
                nodoemp1 = nodo.ChildNodes(1).InnerText
                nodoemp2 = nodo.ChildNodes(2).InnerText
            Next


            ' Only the first child's text is kept. With several matching nodes, the last one's
            ' text wins.
            nodelista = docuxml.SelectNodes("/Respuesta_Comunicacion_Unica/Resultado/Descripcion_Resultado")
            For Each nodo In nodelista
                nodoRT = nodo.ChildNodes(0).InnerText
            Next

            ' The total worker count is stored as text in nodoTRAT.
            nodelistatp = docuxml.SelectNodes("/Respuesta_Comunicacion_Unica/Resultado/Num_Trabajadores_Total")
            For Each nodotp In nodelistatp
                nodoTRAT = nodotp.ChildNodes(0).InnerText
            Next
            ' The processed count is stored as text in the local nodoTRAP. It stays Nothing if the
            ' node is absent.
            nodelistatt = docuxml.SelectNodes("/Respuesta_Comunicacion_Unica/Resultado/Num_Trabajadores_Procesados")
            For Each nodott In nodelistatt
                nodoTRAP = nodott.ChildNodes(0).InnerText
            Next


            ' Both operands hold text, and VB's late-bound subtraction turns them into numbers, so
            ' "10" and "7" give 3. Text that is not numeric throws, and the outer Catch reports
            ' it.
            noTRAP = nodoTRAT - nodoTRAP

            ' noto is the processed count as Int16, and the shown code reads it only in the
            ' RECIBIDO offset. A value above 32767, or text that is not numeric, throws. A Nothing
            ' value converts to 0.
            Dim noto As Int16 = Convert.ToInt16(nodoTRAP)
            Dim noti As Int16 = Convert.ToInt16(noTRAP)
            ' Three result texts are handled. Any other text matches no case: nothing is written
            ' and "Archivo procesado" is still shown.
            Select Case nodoRT
                Case "RECIBIDO PARCIALMENTE"


                    ' This is the first pass of a partial reply. It covers the workers listed
                    ' under Resultado, and each is written as CON INCIDENCIA with its own code.
                    nodelista = docuxml.SelectNodes("/Respuesta_Comunicacion_Unica/Resultado/Datos_Trabajador")

                    Dim contador As Integer = nodelista.Count()

                    ' The range 0 To 0 runs once, so contador1 is always 0, and the three reads
                    ' below take children 0, 1 and 2.
                    For contador1 As Integer = 0 To 0
                        For Each nodo In nodelista


                            ' Child 0 is used as trnif in the staff lookup and as the DNI column.
                            ' Child 1 goes to PERIODO and child 2 to CODIGOERROR.
                            nodoary = nodo.ChildNodes(contador1).InnerText
                            nodoary1 = nodo.ChildNodes(contador1 + 1).InnerText
                            nodoary2 = nodo.ChildNodes(contador1 + 2).InnerText


                            ' Only the current worker's periods are read. When the loop ends,
                            ' nodoanno and nodomes hold the worker's last period, and that period
                            ' goes into the row written for this worker.
                            nodelista2 = nodo.SelectNodes("Datos_Actividad/Periodo_Actividad")
                            Dim contador2 As Integer = nodelista2.Count()
                            'se mete en el periodo
                            For Each nodot In nodelista2

                                'se mete en el periodo
                                For contador3 As Integer = 0 To 0
                                    ' The year is the first four characters of the period's first
                                    ' child. The month is characters 5 and 6 of its second child,
                                    ' so a second child of "20240315" gives "03". Mid past the end
                                    ' of the text returns a shorter or empty string without error.
                                    nodoanno = Mid(nodot.ChildNodes(contador3).InnerText, 1, 4)
                                    nodomes = Mid(nodot.ChildNodes(contador3 + 1).InnerText, 5, 2)
                                Next

                                ' The fingerprint comes from the whole document, so every worker
                                ' gets the same value: the first child of the last Huella_Digital
                                ' node. A worker with no periods skips this loop, so nodoanno,
                                ' nodomes and nodohuella keep the previous worker's values.
                                nodelista3 = docuxml.SelectNodes("/Respuesta_Comunicacion_Unica/Huella_Digital")
                                Dim huella As Integer = nodelista3.Count()
                                For Each nodoh In nodelista3

                                    For contador4 As Integer = 0 To 0
                                        nodohuella = nodoh.ChildNodes(contador4).InnerText
                                    Next
                                Next

                            Next

                            'NOMBRE DE MES
                            Select Case nodomes
                                ' There is no Case Else. A month outside 01 to 12, or an empty
                                ' month, leaves nombreMes as it was.
                                Case "01"
                                    nombreMes = "enero"
                                Case "02"
                                    nombreMes = "febrero"
                                Case "03"
                                    nombreMes = "marzo"
                                Case "04"
                                    nombreMes = "abril"
                                Case "05"
                                    nombreMes = "mayo"
                                Case "06"
                                    nombreMes = "junio"
                                Case "07"
                                    nombreMes = "julio"
                                Case "08"
                                    nombreMes = "agosto"
                                Case "09"
                                    nombreMes = "septiembre"
                                Case "10"
                                    nombreMes = "octubre"
                                Case "11"
                                    nombreMes = "noviembre"
                                Case "12"
                                    nombreMes = "diciembre"
                            End Select

                            'EMPRESA
                            Select Case nodoemp
                                ' The company tax id decides ElValorEmpresa, which is used as
                                ' trempresa in the lookup and as EMPRESA in the insert. It also
                                ' decides the name kept in nombrecli. Only these four ids are
                                ' accepted.
                                Case "B84129642"


                                    ElValorEmpresa = "5"
                                    nombrecli = "PRIVAVIA AL DETALLE"
                                Case "B82940339"


                                    ElValorEmpresa = "1"
                                    nombrecli = "SHERCOETT"
                                Case "B82928813"

                                    ElValorEmpresa = "3"
                                    nombrecli = "PRIVAVIA OUTSOURCING"
                                Case "B85065100"

                                    ElValorEmpresa = "6"
                                    nombrecli = "GALVONOR"
                                ' For an unknown tax id, Exit Sub runs inside the Try, so the
                                ' outer Catch is skipped and the final message never appears. Rows
                                ' inserted for earlier workers remain.
                                Case Else
                                    MsgBox("Empresa no correcta")
                                    Exit Sub
                            End Select


                            'SACAR EL MAIL DEL TRABAJADOR
                            'ABRIMOS CONEXION CON SYDANIA

                            Dim ConexionSYDANIA As New SqlClient.SqlConnection(CadenaConexionSYDANIA)
                            ' A new connection from CadenaConexionSYDANIA is opened for every
                            ' worker. A failure to open throws, and the outer Catch reports it.
                            ConexionSYDANIA.Open()

                            ' The lookup matches on DNI and company code. Only the first row's
                            ' email and full name are used, and any further rows are ignored.
                            Dim cmd2 As New SqlClient.SqlCommand("Select tremail, trnombrecompleto From trabajador Where trnif = @p0 and trempresa = @p1", ConexionSYDANIA)
                            ' Values bind in order: nodoary becomes @p0 and ElValorEmpresa becomes
                            ' @p1.
                            AgregarParametros(cmd2, nodoary, ElValorEmpresa)
                            Dim dat_2 As SqlClient.SqlDataAdapter
                            dat_2 = New SqlClient.SqlDataAdapter(cmd2)
                            Dim ni As New DataTable
                            Try
                                ' A failed query ends the whole handler, not just this worker.
                                dat_2.Fill(ni)
                            Catch ex As Exception
                                MsgBox("No se ha podido encontrar los datos del trabajador", MsgBoxStyle.Critical)
                                Exit Sub
                            End Try

                            ' This connection was opened explicitly, so Fill leaves it open, and
                            ' it is closed here once the rows are in ni.
                            ConexionSYDANIA.Close()
                            Try
                                ' If no staff row matched, Rows(0) throws: a message is shown and
                                ' nothing is written for that DNI.
                                ELMail = Trim(Convert.ToString(ni.Rows(0)("tremail")))
                                ElNombre = Trim(Convert.ToString(ni.Rows(0)("trnombrecompleto")))

                                ' Only names that were found are added, so a DNI without a staff
                                ' row leaves no entry in ListBox2.
                                ListBox2.Items.Add(ElNombre)

                            Catch ex As Exception

                                MsgBox("Este DNI " & nodoary & " tiene un problema")
                                ' Continue For moves to the next Datos_Trabajador node of the
                                ' inner For Each.
                                Continue For
                            End Try

                            Dim cmd3 As New SqlClient.SqlCommand("Select count(*) as cuantos From enviosepe Where dni = @p0 and empresa = @p1
                                                        and mesenvio = @p2  and anoenvio = @p3", ConexionPrivavia)
                            AgregarParametros(cmd3, nodoary, ElValorEmpresa, nodomes, nodoanno)
                            Dim dat_3 As SqlClient.SqlDataAdapter
                            dat_3 = New SqlClient.SqlDataAdapter(cmd3)
                            Dim dtcuantos As New DataTable
                            Try
                                ' ConexionPrivavia is never opened in this file. The data adapter
                                ' opens it if it is closed and closes it again afterward, or uses
                                ' it as it is if it is already open.
                                dat_3.Fill(dtcuantos)
                            Catch ex As Exception
                                MsgBox("No se ha podido encontrar los datos del trabajador", MsgBoxStyle.Critical)
                                Exit Sub
                            End Try


                            ' The maximum is read again for each worker, so each insert numbers
                            ' from the row written just before it.
                            Dim cmd10 As New SqlClient.SqlCommand("SELECT MAX(IDSEPE) IDSEPE FROM ENVIOSEPE", ConexionPrivavia)
                            Dim da_t10 As SqlClient.SqlDataAdapter
                            da_t10 = New SqlClient.SqlDataAdapter(cmd10)
                            Dim dtmaxidsepe As New DataTable
                            Try
                                da_t10.Fill(dtmaxidsepe)
                            Catch ex As Exception
                                MsgBox("No se ha podido conseguir un nuevo numero de registro de envios sepe", MsgBoxStyle.Critical)
                                Cursor = Cursors.Default
                                Exit Sub
                            End Try

                            Dim idsepe As String
                            ' The new IDSEPE is the current maximum plus one. idsepe is a String, and
                            ' Val parses it as a number, so "41" becomes "42". On an empty table,
                            ' MAX returns NULL, which converts to "", and Val gives 0, so the first
                            ' row is 1.
                            idsepe = Convert.ToString(dtmaxidsepe.Rows(0)("IDSEPE"))
                            idsepe = Val(idsepe) + 1


                            ' Nineteen values fill @p0 to @p18. RESULTADO is the literal CON
                            ' INCIDENCIA, so @p15 (nodoary2) lands in CODIGOERROR, @p16 (nodoary1)
                            ' in PERIODO, @p17 in HUELLA and @p18 in correo. Adding a column means
                            ' shifting every later value in the list.
                            Dim cmd8 As New SqlClient.SqlCommand("insert into ENVIOSEPE ([IDSEPE],[FECHAENVIO],[DNI],[TRABAJADOR],[USUARIO],[MESENVIO],[ANOENVIO],[EMPRESA],[CIF],[CIFNOMBRE],[CIFAPE1],[CIFAPE2],[EMPCIF]
                            ,[EMPCCC],[EMPERE],[CODIGOERROR],[RESULTADO],[PERIODO],[HUELLA],correo) 
                        VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7
                        ,@p8,@p9,@p10,@p11,@p12,@p13
                        ,@p14,@p15,'CON INCIDENCIA',@p16,@p17,@p18)", ConexionPrivavia)
                            ' Every value is sent as text. CStr(Date.Now) gives the local date and
                            ' time in the current culture's format, and NOMBREACCESO fills
                            ' USUARIO.
                            AgregarParametros(cmd8, idsepe, CStr(Date.Now), nodoary, ElNombre, NOMBREACCESO, nodomes, nodoanno, ElValorEmpresa,
                                              nodorep, nodorep1, nodorep2, nodorep3, nodoemp, nodoemp1,
                                              nodoemp2, nodoary2, nodoary1, nodohuella, ELMail)

                            Dim da_t2 As SqlClient.SqlDataAdapter
                            da_t2 = New SqlClient.SqlDataAdapter(cmd8)
                            Dim raux As New DataTable
                            Try
                                ' Fill runs the INSERT, and raux stays empty. A failure shows the
                                ' server's message and ends the handler.
                                da_t2.Fill(raux)
                            Catch ex As Exception
                                MsgBox("No se ha podido añadir un nuevo registro de envio sepe" & vbNewLine & ex.Message, MsgBoxStyle.Critical)
                                Cursor = Cursors.Default
                                Exit Sub
                            End Try


                        Next
                    Next


                    ' This is the second pass of a partial reply. It covers the workers listed
                    ' under Comunicacion_Unica and writes each as PROCESADO with code '0'. A
                    ' worker present in both lists gets one row from each pass.
                    nodelistaP = docuxml.SelectNodes("/Respuesta_Comunicacion_Unica/Comunicacion_Unica/Datos_Trabajador")

                    Dim intResultado2 As Integer = 0

                    intResultado2 = nodelistaP.Count()

                    'PROCESO BUENOS

                    ' This runs once, so each sent worker's first three children are read and
                    ' the worker is written exactly once.
                    For indiceP As Integer = 0 To 0
                        For Each nodoP In nodelistaP
                            ' The counter goes up before the staff lookup, so workers skipped
                            ' later by Continue For are still counted.
                            cuentabuenos = cuentabuenos + 1
                            nodoary = nodoP.ChildNodes(indiceP).InnerText
                            nodoary1 = nodoP.ChildNodes(indiceP + 1).InnerText
                            nodoary2 = nodoP.ChildNodes(indiceP + 2).InnerText

                            ' Periods and the fingerprint are read here exactly as in the first
                            ' pass: the worker's last period and the document's last
                            ' Huella_Digital are used.
                            nodelista2P = nodoP.SelectNodes("Datos_Actividad/Periodo_Actividad")
                            Dim contadorP As Integer = nodelista2P.Count()

                            For Each nodo2P In nodelista2P

                                For contador2P As Integer = 0 To 0
                                    ' The same Mid slicing gives a four-character year and a
                                    ' two-character month.
                                    nodoanno = Mid(nodo2P.ChildNodes(contador2P).InnerText, 1, 4)
                                    nodomes = Mid(nodo2P.ChildNodes(contador2P + 1).InnerText, 5, 2)
                                Next

                                nodelista3P = docuxml.SelectNodes("/Respuesta_Comunicacion_Unica/Huella_Digital")
                                Dim huellaP As Integer = nodelista3P.Count()

                                For Each nodo3P In nodelista3P

                                    For contador4P As Integer = 0 To 0
                                        nodohuella = nodo3P.ChildNodes(contador4P).InnerText
                                    Next
                                Next

                            Next


                            'NOMBRE DE MES
                            Select Case nodomes
                                ' The same month mapping applies. With no Case Else, nombreMes
                                ' keeps its previous value on any other text.
                                Case "01"
                                    nombreMes = "enero"
                                Case "02"
                                    nombreMes = "febrero"
                                Case "03"
                                    nombreMes = "marzo"
                                Case "04"
                                    nombreMes = "abril"
                                Case "05"
                                    nombreMes = "mayo"
                                Case "06"
                                    nombreMes = "junio"
                                Case "07"
                                    nombreMes = "julio"
                                Case "08"
                                    nombreMes = "agosto"
                                Case "09"
                                    nombreMes = "septiembre"
                                Case "10"
                                    nombreMes = "octubre"
                                Case "11"
                                    nombreMes = "noviembre"
                                Case "12"
                                    nombreMes = "diciembre"
                            End Select


                            'EMPRESA
                            Select Case nodoemp
                                ' The same four tax ids are accepted here, and any other id ends
                                ' the handler.
                                Case "B84129642"


                                    ElValorEmpresa = "5"
                                    nombrecli = "PRIVAVIA AL DETALLE"
                                Case "B82940339"


                                    ElValorEmpresa = "1"
                                    nombrecli = "SHERCOETT"
                                Case "B82928813"


                                    ElValorEmpresa = "3"
                                    nombrecli = "PRIVAVIA OUTSOURCING"
                                Case "B85065100"

                                    ElValorEmpresa = "6"
                                    nombrecli = "GALVONOR"
                                Case Else
                                    MsgBox("Empresa no correcta")
                                    Exit Sub
                            End Select

                            'SACAR EL MAIL DEL TRABAJADOR
                            'ABRIMOS CONEXION CON SYDANIA

                            Dim ConexionSYDANIA As New SqlClient.SqlConnection(CadenaConexionSYDANIA)
                            ' A new staff connection is opened for each worker, as in the first
                            ' pass.
                            ConexionSYDANIA.Open()

                            Dim cmd2 As New SqlClient.SqlCommand("Select tremail, trnombrecompleto From trabajador Where trnif = @p0 and trempresa = @p1", ConexionSYDANIA)
                            AgregarParametros(cmd2, nodoary, ElValorEmpresa)
                            Dim dat_2 As SqlClient.SqlDataAdapter
                            dat_2 = New SqlClient.SqlDataAdapter(cmd2)
                            Dim ni As New DataTable
                            Try
                                dat_2.Fill(ni)
                            Catch ex As Exception
                                MsgBox("No se ha podido encontrar los datos del trabajador", MsgBoxStyle.Critical)
                                Exit Sub
                            End Try

                            ConexionSYDANIA.Close()
                            Try
                                ELMail = Trim(Convert.ToString(ni.Rows(0)("tremail")))
                                ElNombre = Trim(Convert.ToString(ni.Rows(0)("trnombrecompleto")))
                                ' The worker's name is listed only after both columns have been
                                ' read.
                                ListBox2.Items.Add(ElNombre)

                            Catch ex As Exception

                                MsgBox("Este DNI " & nodoary & " tiene un problema")
                                ' Continue For moves to the next nodoP.
                                Continue For
                            End Try
                            Dim cmd3 As New SqlClient.SqlCommand("Select count(*) as cuantos From enviosepe Where dni = @p0 and empresa = @p1
                                                        and mesenvio = @p2  and anoenvio = @p3", ConexionPrivavia)
                            AgregarParametros(cmd3, nodoary, ElValorEmpresa, nodomes, nodoanno)
                            Dim dat_3 As SqlClient.SqlDataAdapter
                            dat_3 = New SqlClient.SqlDataAdapter(cmd3)
                            Dim dtcuantos As New DataTable
                            Try
                                dat_3.Fill(dtcuantos)
                            Catch ex As Exception
                                MsgBox("No se ha podido encontrar los datos del trabajador", MsgBoxStyle.Critical)
                                Exit Sub
                            End Try

                            ' The IDSEPE numbering is the same current-maximum-plus-one as in the
                            ' first pass.
                            Dim cmd10 As New SqlClient.SqlCommand("SELECT MAX(IDSEPE) IDSEPE FROM ENVIOSEPE", ConexionPrivavia)
                            Dim da_t10 As SqlClient.SqlDataAdapter
                            da_t10 = New SqlClient.SqlDataAdapter(cmd10)
                            Dim dtmaxidsepe As New DataTable
                            Try
                                da_t10.Fill(dtmaxidsepe)
                            Catch ex As Exception
                                MsgBox("No se ha podido conseguir un nuevo numero de registro de envios sepe", MsgBoxStyle.Critical)
                                Cursor = Cursors.Default
                                Exit Sub
                            End Try

                            Dim idsepe As String
                            idsepe = Convert.ToString(dtmaxidsepe.Rows(0)("IDSEPE"))
                            idsepe = Val(idsepe) + 1


                            ' Eighteen values fill @p0 to @p17. CODIGOERROR '0' and RESULTADO
                            ' PROCESADO are literals, so @p15 (nodoary1) goes to PERIODO, @p16 to
                            ' HUELLA and @p17 to correo.
                            Dim cmd8 As New SqlClient.SqlCommand("insert into ENVIOSEPE ([IDSEPE],[FECHAENVIO],[DNI],[TRABAJADOR],[USUARIO],[MESENVIO],[ANOENVIO],[EMPRESA],[CIF],[CIFNOMBRE],[CIFAPE1],[CIFAPE2],[EMPCIF]
                            ,[EMPCCC],[EMPERE],[CODIGOERROR],[RESULTADO],[PERIODO],[HUELLA],correo) 
                        VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7
                        ,@p8,@p9,@p10,@p11,@p12,@p13
                        ,@p14,'0','PROCESADO',@p15,@p16,@p17)", ConexionPrivavia)
                            ' The value list has no nodoary2, matching the literal code in the
                            ' query. Each value's position must match its placeholder number.
                            AgregarParametros(cmd8, idsepe, CStr(Date.Now), nodoary, ElNombre, NOMBREACCESO, nodomes, nodoanno, ElValorEmpresa,
                                              nodorep, nodorep1, nodorep2, nodorep3, nodoemp, nodoemp1,
                                              nodoemp2, nodoary1, nodohuella, ELMail)
                            Dim da_t2 As SqlClient.SqlDataAdapter
                            da_t2 = New SqlClient.SqlDataAdapter(cmd8)
                            Dim raux As New DataTable
                            Try
                                ' Fill runs the INSERT here as well, and raux stays empty.
                                da_t2.Fill(raux)

                            Catch ex As Exception

                            End Try
                        Next

                    Next

                Case "RECIBIDO"


                    ' A received reply has only one pass. It covers the workers listed under
                    ' Comunicacion_Unica, and each is written as PROCESADO with code '0'.
                    nodelistaP = docuxml.SelectNodes("/Respuesta_Comunicacion_Unica/Comunicacion_Unica/Datos_Trabajador")

                    Dim intResultado2 As Integer = 0

                    intResultado2 = nodelistaP.Count()


                    Dim intResultado5P As Integer = 0
                    For indice5P As Integer = 0 To 0
                        For Each nodoP In nodelistaP
                            ' Only two children are read, because this branch's insert takes its
                            ' code from the literal '0' and never uses nodoary2.
                            nodoary = nodoP.ChildNodes(indice5P).InnerText
                            nodoary1 = nodoP.ChildNodes(indice5P + 1).InnerText

                            ' This query takes the periods of every sent worker in the document,
                            ' so contadorP counts all of them, not just this worker's.
                            nodelista2P = docuxml.SelectNodes("/Respuesta_Comunicacion_Unica/Comunicacion_Unica/Datos_Trabajador/Datos_Actividad/Periodo_Actividad")
                            Dim contadorP As Integer = nodelista2P.Count()

                            For Each nodo2P In nodoP.SelectNodes("Datos_Actividad/Periodo_Actividad")

                                ' Only the current worker's periods are read. The offset is the
                                ' number of periods in the document minus the processed count,
                                ' and only the last loop pass counts. With 3 periods and 3
                                ' processed, the offset is 0, so year and month come from children
                                ' 0 and 1. With 3 periods and 2 processed, the last pass reads
                                ' children 1 and 2. A negative offset skips the loop, leaving the
                                ' previous year and month in place.
                                intResultado5P = contadorP - noto
                                For contador2P As Integer = 0 To intResultado5P
                                    ' When the offset is 1, contador2P + 1 reaches child 2. A
                                    ' period node with fewer children yields Nothing, which throws
                                    ' and ends the run through the outer Catch.
                                    nodoanno = Mid(nodo2P.ChildNodes(contador2P).InnerText, 1, 4)
                                    nodomes = Mid(nodo2P.ChildNodes(contador2P + 1).InnerText, 5, 2)
                                Next

                                ' The fingerprint is read from the document on each period, so all
                                ' workers share the last Huella_Digital value.
                                nodelista3P = docuxml.SelectNodes("/Respuesta_Comunicacion_Unica/Huella_Digital")
                                Dim huellaP As Integer = nodelista3P.Count()

                                For Each nodo3P In nodelista3P

                                    For contador4P As Integer = 0 To 0
                                        nodohuella = nodo3P.ChildNodes(contador4P).InnerText
                                    Next
                                Next

                            Next


                            'NOMBRE DE MES
                            Select Case nodomes
                                ' The same month mapping is used, still without a Case Else.
                                Case "01"
                                    nombreMes = "enero"
                                Case "02"
                                    nombreMes = "febrero"
                                Case "03"
                                    nombreMes = "marzo"
                                Case "04"
                                    nombreMes = "abril"
                                Case "05"
                                    nombreMes = "mayo"
                                Case "06"
                                    nombreMes = "junio"
                                Case "07"
                                    nombreMes = "julio"
                                Case "08"
                                    nombreMes = "agosto"
                                Case "09"
                                    nombreMes = "septiembre"
                                Case "10"
                                    nombreMes = "octubre"
                                Case "11"
                                    nombreMes = "noviembre"
                                Case "12"
                                    nombreMes = "diciembre"
                            End Select

                            'EMPRESA
                            Select Case nodoemp
                                ' The same four tax ids are accepted. Any other id shows the
                                ' message and leaves the handler.
                                Case "B84129642"


                                    ElValorEmpresa = "5"
                                    nombrecli = "PRIVAVIA AL DETALLE"
                                Case "B82940339"


                                    ElValorEmpresa = "1"
                                    nombrecli = "SHERCOETT"
                                Case "B82928813"

                                    ElValorEmpresa = "3"
                                    nombrecli = "PRIVAVIA OUTSOURCING"
                                Case "B85065100"

                                    ElValorEmpresa = "6"
                                    nombrecli = "GALVONOR"
                                Case Else
                                    MsgBox("Empresa no correcta")
                                    Exit Sub
                            End Select


                            'SACAR EL MAIL DEL TRABAJADOR
                            'ABRIMOS CONEXION CON SYDANIA

                            Dim ConexionSYDANIA As New SqlClient.SqlConnection(CadenaConexionSYDANIA)
                            ' A new staff connection is opened per worker. The handler opens it
                            ' and closes it after the Fill.
                            ConexionSYDANIA.Open()

                            Dim cmd2 As New SqlClient.SqlCommand("Select tremail, trnombrecompleto From trabajador Where trnif = @p0 and trempresa = @p1", ConexionSYDANIA)
                            AgregarParametros(cmd2, nodoary, ElValorEmpresa)
                            Dim dat_2 As SqlClient.SqlDataAdapter
                            dat_2 = New SqlClient.SqlDataAdapter(cmd2)
                            Dim ni As New DataTable
                            Try
                                dat_2.Fill(ni)
                            Catch ex As Exception
                                MsgBox("No se ha podido encontrar los datos del trabajador", MsgBoxStyle.Critical)
                                Exit Sub
                            End Try

                            ConexionSYDANIA.Close()
                            Try
                                ELMail = Trim(Convert.ToString(ni.Rows(0)("tremail")))
                                ElNombre = Trim(Convert.ToString(ni.Rows(0)("trnombrecompleto")))

                                ListBox2.Items.Add(ElNombre)

                            Catch ex As Exception

                                MsgBox("Este DNI " & nodoary & " tiene un problema")
                                ' Continue For moves to the next nodoP, so a DNI with no staff row
                                ' is skipped.
                                Continue For
                            End Try

                            Dim cmd3 As New SqlClient.SqlCommand("Select count(*) as cuantos From enviosepe Where dni = @p0 and empresa = @p1
                                                        and mesenvio = @p2  and anoenvio = @p3", ConexionPrivavia)
                            AgregarParametros(cmd3, nodoary, ElValorEmpresa, nodomes, nodoanno)
                            Dim dat_3 As SqlClient.SqlDataAdapter
                            dat_3 = New SqlClient.SqlDataAdapter(cmd3)
                            Dim dtcuantos As New DataTable
                            Try
                                dat_3.Fill(dtcuantos)
                            Catch ex As Exception
                                MsgBox("No se ha podido encontrar los datos del trabajador", MsgBoxStyle.Critical)
                                Exit Sub
                            End Try

                            ' The next IDSEPE is read again for every worker, as in the other
                            ' passes.
                            Dim cmd10 As New SqlClient.SqlCommand("SELECT MAX(IDSEPE) IDSEPE FROM ENVIOSEPE", ConexionPrivavia)
                            Dim da_t10 As SqlClient.SqlDataAdapter
                            da_t10 = New SqlClient.SqlDataAdapter(cmd10)
                            Dim dtmaxidsepe As New DataTable
                            Try
                                da_t10.Fill(dtmaxidsepe)
                            Catch ex As Exception
                                MsgBox("No se ha podido conseguir un nuevo numero de registro de envios sepe", MsgBoxStyle.Critical)
                                Cursor = Cursors.Default
                                Exit Sub
                            End Try

                            Dim idsepe As String
                            idsepe = Convert.ToString(dtmaxidsepe.Rows(0)("IDSEPE"))
                            idsepe = Val(idsepe) + 1


                            ' The insert uses the same 18-value layout as the processed insert of
                            ' a partial reply.
                            Dim cmd8 As New SqlClient.SqlCommand("insert into ENVIOSEPE ([IDSEPE],[FECHAENVIO],[DNI],[TRABAJADOR],[USUARIO],[MESENVIO],[ANOENVIO],[EMPRESA],[CIF],[CIFNOMBRE],[CIFAPE1],[CIFAPE2],[EMPCIF]
                            ,[EMPCCC],[EMPERE],[CODIGOERROR],[RESULTADO],[PERIODO],[HUELLA],correo) 
                        VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7
                        ,@p8,@p9,@p10,@p11,@p12,@p13
                        ,@p14,'0','PROCESADO',@p15,@p16,@p17)", ConexionPrivavia)
                            AgregarParametros(cmd8, idsepe, CStr(Date.Now), nodoary, ElNombre, NOMBREACCESO, nodomes, nodoanno, ElValorEmpresa,
                                              nodorep, nodorep1, nodorep2, nodorep3, nodoemp, nodoemp1,
                                              nodoemp2, nodoary1, nodohuella, ELMail)
                            Dim da_t2 As SqlClient.SqlDataAdapter
                            da_t2 = New SqlClient.SqlDataAdapter(cmd8)
                            Dim raux As New DataTable
                            Try
                                ' Fill runs the INSERT, and the result table stays empty.
                                da_t2.Fill(raux)

                            Catch ex As Exception

                            End Try

                        Next

                    Next


                Case "RECHAZADO"

                    ' A rejected reply has only the incidence pass. It covers the workers listed
                    ' under Resultado, each written as CON INCIDENCIA with its own code, and there
                    ' is no processed pass.
                    nodelista = docuxml.SelectNodes("/Respuesta_Comunicacion_Unica/Resultado/Datos_Trabajador")

                    Dim contador As Integer = nodelista.Count()

                    ' This runs once, so contador1 is 0 and children 0, 1 and 2 hold the DNI, the
                    ' code and the period.
                    For contador1 As Integer = 0 To 0
                        For Each nodo In nodelista


                            nodoary = nodo.ChildNodes(contador1).InnerText
                            nodoary1 = nodo.ChildNodes(contador1 + 1).InnerText
                            nodoary2 = nodo.ChildNodes(contador1 + 2).InnerText


                            ' Only this worker's periods are read, and the last one supplies
                            ' nodoanno and nodomes.
                            nodelista2 = nodo.SelectNodes("Datos_Actividad/Periodo_Actividad")
                            Dim contador2 As Integer = nodelista2.Count()
                            'se mete en el periodo
                            For Each nodot In nodelista2

                                'se mete en el periodo
                                For contador3 As Integer = 0 To 0
                                    nodoanno = Mid(nodot.ChildNodes(contador3).InnerText, 1, 4)
                                    nodomes = Mid(nodot.ChildNodes(contador3 + 1).InnerText, 5, 2)
                                Next

                                ' The fingerprint is the same document-wide value used by the
                                ' other branches.
                                nodelista3 = docuxml.SelectNodes("/Respuesta_Comunicacion_Unica/Huella_Digital")
                                Dim huella As Integer = nodelista3.Count()
                                For Each nodoh In nodelista3

                                    For contador4 As Integer = 0 To 0
                                        nodohuella = nodoh.ChildNodes(contador4).InnerText
                                    Next
                                Next

                            Next

                            'NOMBRE DE MES
                            Select Case nodomes
                                ' The same month mapping is used, without a Case Else.
                                Case "01"
                                    nombreMes = "enero"
                                Case "02"
                                    nombreMes = "febrero"
                                Case "03"
                                    nombreMes = "marzo"
                                Case "04"
                                    nombreMes = "abril"
                                Case "05"
                                    nombreMes = "mayo"
                                Case "06"
                                    nombreMes = "junio"
                                Case "07"
                                    nombreMes = "julio"
                                Case "08"
                                    nombreMes = "agosto"
                                Case "09"
                                    nombreMes = "septiembre"
                                Case "10"
                                    nombreMes = "octubre"
                                Case "11"
                                    nombreMes = "noviembre"
                                Case "12"
                                    nombreMes = "diciembre"
                            End Select

                            'EMPRESA
                            Select Case nodoemp
                                ' The same four tax ids are accepted. An unknown id ends the
                                ' handler with rows already written kept.
                                Case "B84129642"


                                    ElValorEmpresa = "5"
                                    nombrecli = "PRIVAVIA AL DETALLE"
                                Case "B82940339"


                                    ElValorEmpresa = "1"
                                    nombrecli = "SHERCOETT"
                                Case "B82928813"

                                    ElValorEmpresa = "3"
                                    nombrecli = "PRIVAVIA OUTSOURCING"
                                Case "B85065100"

                                    ElValorEmpresa = "6"
                                    nombrecli = "GALVONOR"
                                Case Else
                                    MsgBox("Empresa no correcta")
                                    Exit Sub
                            End Select


                            'SACAR EL MAIL DEL TRABAJADOR
                            'ABRIMOS CONEXION CON SYDANIA

                            Dim ConexionSYDANIA As New SqlClient.SqlConnection(CadenaConexionSYDANIA)
                            ' The staff connection is opened per worker and closed after its
                            ' single query.
                            ConexionSYDANIA.Open()

                            Dim cmd2 As New SqlClient.SqlCommand("Select tremail, trnombrecompleto From trabajador Where trnif = @p0 and trempresa = @p1", ConexionSYDANIA)
                            AgregarParametros(cmd2, nodoary, ElValorEmpresa)
                            Dim dat_2 As SqlClient.SqlDataAdapter
                            dat_2 = New SqlClient.SqlDataAdapter(cmd2)
                            Dim ni As New DataTable
                            Try
                                dat_2.Fill(ni)
                            Catch ex As Exception
                                MsgBox("No se ha podido encontrar los datos del trabajador", MsgBoxStyle.Critical)
                                Exit Sub
                            End Try

                            ConexionSYDANIA.Close()
                            Try
                                ELMail = Trim(Convert.ToString(ni.Rows(0)("tremail")))
                                ElNombre = Trim(Convert.ToString(ni.Rows(0)("trnombrecompleto")))

                                ListBox2.Items.Add(ElNombre)

                            Catch ex As Exception

                                MsgBox("Este DNI " & nodoary & " tiene un problema")
                                ' Continue For moves to the next Datos_Trabajador node.
                                Continue For
                            End Try

                            Dim cmd3 As New SqlClient.SqlCommand("Select count(*) as cuantos From enviosepe Where dni = @p0 and empresa = @p1
                                                        and mesenvio = @p2  and anoenvio = @p3", ConexionPrivavia)
                            AgregarParametros(cmd3, nodoary, ElValorEmpresa, nodomes, nodoanno)
                            Dim dat_3 As SqlClient.SqlDataAdapter
                            dat_3 = New SqlClient.SqlDataAdapter(cmd3)
                            Dim dtcuantos As New DataTable
                            Try
                                dat_3.Fill(dtcuantos)
                            Catch ex As Exception
                                MsgBox("No se ha podido encontrar los datos del trabajador", MsgBoxStyle.Critical)
                                Exit Sub
                            End Try


                            ' The IDSEPE is again the current maximum plus one, read fresh for
                            ' this worker.
                            Dim cmd10 As New SqlClient.SqlCommand("SELECT MAX(IDSEPE) IDSEPE FROM ENVIOSEPE", ConexionPrivavia)
                            Dim da_t10 As SqlClient.SqlDataAdapter
                            da_t10 = New SqlClient.SqlDataAdapter(cmd10)
                            Dim dtmaxidsepe As New DataTable
                            Try
                                da_t10.Fill(dtmaxidsepe)
                            Catch ex As Exception
                                MsgBox("No se ha podido conseguir un nuevo numero de registro de envios sepe", MsgBoxStyle.Critical)
                                Cursor = Cursors.Default
                                Exit Sub
                            End Try

                            Dim idsepe As String
                            idsepe = Convert.ToString(dtmaxidsepe.Rows(0)("IDSEPE"))
                            idsepe = Val(idsepe) + 1


                            ' The insert uses the same 19-value layout as the partial incidence
                            ' insert, with @p15 as the code and @p16 as the period.
                            Dim cmd8 As New SqlClient.SqlCommand("insert into ENVIOSEPE ([IDSEPE],[FECHAENVIO],[DNI],[TRABAJADOR],[USUARIO],[MESENVIO],[ANOENVIO],[EMPRESA],[CIF],[CIFNOMBRE],[CIFAPE1],[CIFAPE2],[EMPCIF]
                            ,[EMPCCC],[EMPERE],[CODIGOERROR],[RESULTADO],[PERIODO],[HUELLA],correo) 
                        VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7
                        ,@p8,@p9,@p10,@p11,@p12,@p13
                        ,@p14,@p15,'CON INCIDENCIA',@p16,@p17,@p18)", ConexionPrivavia)
                            AgregarParametros(cmd8, idsepe, CStr(Date.Now), nodoary, ElNombre, NOMBREACCESO, nodomes, nodoanno, ElValorEmpresa,
                                              nodorep, nodorep1, nodorep2, nodorep3, nodoemp, nodoemp1,
                                              nodoemp2, nodoary2, nodoary1, nodohuella, ELMail)

                            Dim da_t2 As SqlClient.SqlDataAdapter
                            da_t2 = New SqlClient.SqlDataAdapter(cmd8)
                            Dim raux As New DataTable
                            Try
                                ' Fill runs the INSERT, and raux stays empty.
                                da_t2.Fill(raux)

                            Catch ex As Exception

                            End Try


                        Next
                    Next


            End Select
        Catch ex As Exception
            ' Each insert is its own statement, so rows written before the error remain. The
            ' cursor is reset, and the success message is skipped.
            MsgBox("No se ha podido procesar el archivo" & vbNewLine & ex.Message, MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' This is reached only after a normal finish, so "Archivo procesado" means the file was
        ' read to its end. cuentabuenos restarts at 0 for the next file.
        Cursor = Cursors.Default
        cuentabuenos = 0
        MsgBox("Archivo procesado")

    End Sub

    Private Sub AgregarParametros(ByVal comando As SqlClient.SqlCommand, ByVal ParamArray valores() As Object)
        For i As Integer = 0 To valores.Length - 1
            ' Convert.ToString turns Nothing into an empty string, so a missing value is sent as
            ' "" rather than NULL. Because every value is a String, AddWithValue types each
            ' parameter as text.
            comando.Parameters.AddWithValue("@p" & i, Convert.ToString(valores(i)))
        Next
    End Sub

End Class
