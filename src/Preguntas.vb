' Shows five different questions drawn at random from the rows of PREGUNTAS whose PREGUNTAACTIVA
' and PREGUNTACANCELADA columns are both 0, lets the user pick one of three options for each, and
' stores each answer as a row in DETALLEPREGUNTAS. Load fills the per-question fields (row index,
' ID, prompt header, valid-answer code, text), and the checkbox handlers and the save handler
' later read them. Each question has three checkboxes whose Click handlers keep them mutually
' exclusive and record the option as 0, 1 or 2. They ask for a written explanation unless the
' option matches the question's valid-answer code; the third option always asks. The save button
' is made visible only once all five questions hold a complete answer, and clicking it runs five
' separate parameterised inserts and then closes the form.
Imports System.Data.SqlClient
Public Class preguntas


    ''' <summary>
    ''' Per question n: pregn is the drawn row index, pregnID the IDPREGUNTA sent on save, pregnCAB
    ''' the InputBox prompt, pregnVAL the valid-answer code that the handlers compare with "0" and
    ''' "1", and pregnPRE the text shown in the label.
    ''' </summary>
    Dim preg1, preg1ID, preg1CAB, preg1VAL, preg1PRE, preg2, preg2ID, preg2CAB, preg2VAL, preg2PRE, preg3, preg3ID, preg3CAB, preg3VAL, preg3PRE, preg4, preg4ID, preg4CAB, preg4VAL, preg4PRE, preg5, preg5ID, preg5CAB, preg5VAL, preg5PRE As Object

    ''' <summary>
    ''' Load must finish before any checkbox or save handler runs, because those handlers read the
    ''' pregn fields filled here.
    ''' </summary>
    Private Sub preguntas_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The Using block disposes the connection on every exit path, including the early Exit Sub
        ' when there are too few questions.
        Using bdsherco As New SqlConnection(CadenaConexionPrivavia)

        bdsherco.Open()
        If bdsherco.State = ConnectionState.Open Then
            Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
        End If
        Dim Comandosherco As New SqlCommand("SELECT IDPREGUNTA,PREGUNTA,PREGUNTACABECERA,RESPUESTAVALIDA FROM PRIVAVIA.dbo.PREGUNTAS
        where PREGUNTAACTIVA = 0 and PREGUNTACANCELADA = 0", bdsherco)
        Dim Dasherco As New SqlDataAdapter(Comandosherco)
        Dim Dtsherco As New DataTable

        ' Fill opens no connection of its own here because the connection is already open; the
        ' whole result is read into memory so rows can be picked by index.
        Dasherco.Fill(Dtsherco)
        If Dtsherco.Rows.Count() < 5 Then
            MsgBox("No hay suficientes preguntas disponibles", vbCritical)
            ' BeginInvoke posts Close to the message queue, so the form closes after Load has
            ' returned rather than from inside it; Exit Sub then skips the draw.
            BeginInvoke(New MethodInvoker(AddressOf Close))
            Exit Sub
        End If
        ' Index of the last row, used as the upper bound for the draw. It is at least 4, since
        ' fewer than five rows end the load above.
        Dim filas As Integer = Dtsherco.Rows.Count() - 1

        ' The draw range is 0 to filas inclusive, i.e. every valid row index of Dtsherco.
        Dim min As Integer = 0
        Dim max As Integer = filas

        Dim numero As Integer = Me.numAleatorioEntre(min, max)

        ' The index is boxed into an Object field and turned back with CInt for each row lookup.
        ' Convert.ToString turns a NULL column into an empty string before Trim.
        preg1 = numero
        preg1ID = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg1)).Item("IDPREGUNTA")))
        preg1CAB = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg1)).Item("PREGUNTACABECERA")))

        preg1VAL = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg1))("RESPUESTAVALIDA")))
        preg1PRE = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg1))("PREGUNTA")))

        ' Each loop redraws until the index differs from every earlier pick, so the five questions
        ' are always distinct rows. This needs at least five rows in the result, which is checked
        ' before the first draw.
        While True ' pregunta 2
            numero = Me.numAleatorioEntre(min, max)

            ' Only earlier picks are compared, so a repeated index just loops again; with five
            ' rows the last loop may need several draws to hit the one index left.
            If numero <> preg1 Then
                preg2 = numero

                preg2ID = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg2)).Item("IDPREGUNTA")))
                preg2CAB = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg2))("PREGUNTACABECERA")))

                preg2VAL = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg2))("RESPUESTAVALIDA")))
                preg2PRE = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg2))("PREGUNTA")))
                Exit While

            End If
        End While


        While True 'pregunta3
            numero = Me.numAleatorioEntre(min, max)


            ' And evaluates every comparison without short-circuiting, which only costs time; the
            ' result is the same as AndAlso.
            If numero <> preg1 And numero <> preg2 Then
                preg3 = numero
                preg3ID = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg3)).Item("IDPREGUNTA")))
                preg3CAB = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg3))("PREGUNTACABECERA")))


                preg3VAL = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg3))("RESPUESTAVALIDA")))
                preg3PRE = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg3))("PREGUNTA")))
                Exit While
            End If
        End While


        While True
            numero = Me.numAleatorioEntre(min, max)

            If numero <> preg1 And numero <> preg2 And numero <> preg3 Then
                preg4 = numero
                preg4ID = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg4)).Item("IDPREGUNTA")))
                preg4CAB = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg4))("PREGUNTACABECERA")))


                preg4VAL = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg4))("RESPUESTAVALIDA")))
                preg4PRE = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg4))("PREGUNTA")))
                Exit While
            End If
        End While


        While True 'pregunta5
            numero = Me.numAleatorioEntre(min, max)
            ' The fifth pick must avoid all four earlier indices, so with exactly five rows only
            ' one index is accepted here.
            If numero <> preg1 And numero <> preg2 And numero <> preg3 And numero <> preg4 Then
                preg5 = numero
                preg5ID = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg5)).Item("IDPREGUNTA")))
                preg5CAB = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg5))("PREGUNTACABECERA")))


                preg5VAL = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg5))("RESPUESTAVALIDA")))
                preg5PRE = Trim(Convert.ToString(Dtsherco.Rows(CInt(preg5))("PREGUNTA")))
                Exit While
            End If
        End While


        ' Only the PREGUNTA text is shown; the header text is kept for the InputBox prompt asked
        ' when an explanation is needed.
        Labelpreg1.Text = (preg1PRE)
        Labelpreg2.Text = (preg2PRE)
        Labelpreg3.Text = (preg3PRE)
        Labelpreg4.Text = (preg4PRE)
        Labelpreg5.Text = (preg5PRE)
        bdsherco.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Returns an integer from minimo to maximo inclusive (for minimo &lt;= maximo). Rnd is in
    ''' [0,1), so the product runs from maximo down to just above minimo and CInt rounds to nearest.
    ''' For 0 and 4: Rnd 0.3 gives 4 - 1.2 = 2.8, which gives 3; Rnd 0.9 gives 0.4, which gives 0.
    ''' The two end values each get about half the chance of an inner value.
    ''' </summary>
    Public Function numAleatorioEntre(ByVal minimo As Integer, ByVal maximo As Integer) As Integer

        ' Randomize reseeds from the system timer on every call, before each draw.
        Randomize()
        Return CInt((minimo - maximo) * Rnd() + maximo)

    End Function

    ''' <summary>
    ''' CUANTASCHEKn is 1 while question n has a complete answer and 0 otherwise. CHEKn holds the
    ''' chosen option (0, 1 or 2) sent as the valuation, and respn holds the typed explanation sent
    ''' as the reason.
    ''' </summary>
    Dim CUANTASCHEK As Object = 0, CUANTASCHEK2 As Object = 0, CUANTASCHEK3 As Object = 0, CUANTASCHEK4 As Object = 0, CUANTASCHEK5 As Object = 0, CHEK1 As Object = 0, CHEK2 As Object = 0, CHEK3 As Object = 0, CHEK4 As Object = 0, CHEK5 As Object = 0, resp1, resp2, resp3, resp4, resp5 As Object

    Private Sub AgregarParametros(comando As SqlCommand, idPregunta As Object, valoracion As Object, porque As String)
        comando.Parameters.AddWithValue("@IDPREGUNTA", "" & idPregunta)
        comando.Parameters.AddWithValue("@VALORACION", "" & valoracion)
        comando.Parameters.AddWithValue("@PORQUE", porque)
        ' CStr(Date.Now) formats date and time with the current culture, so the stored text
        ' follows the machine's regional settings.
        comando.Parameters.AddWithValue("@FECHA", CStr(Date.Now))
        ' The time as "HH:mm", e.g. "04:35".
        comando.Parameters.AddWithValue("@HORA", Date.Now.ToString("HH:mm"))
        ' The user, client, company, centre and reconciliation-date values are the same for all
        ' five rows written by one save.
        comando.Parameters.AddWithValue("@IDUSUARIO", "" & IDEmpleado)
        comando.Parameters.AddWithValue("@IDCLIENTE", "" & pregcli)
        comando.Parameters.AddWithValue("@EMPRESA", "" & pregemp)
        comando.Parameters.AddWithValue("@CENTRO", "" & pregcen)
        comando.Parameters.AddWithValue("@FECHACONCILIACION", "" & pregFECHACONCI)
    End Sub

    ''' <summary>
    ''' Writes one DETALLEPREGUNTAS row per question, in order 1 to 5, then thanks the user and
    ''' closes the form. It is reachable only while Buttonagact is visible, which the checkbox
    ''' handlers allow only when all five answers are complete.
    ''' </summary>
    Private Sub Buttonagact_Click(sender As Object, e As EventArgs) Handles Buttonagact.Click

        ' One connection serves all five commands; it is not in a Using block and is closed
        ' explicitly near the end.
        Dim bdsherco As New SqlConnection(CadenaConexionPrivavia)

        bdsherco.Open()
        If bdsherco.State = ConnectionState.Open Then
            Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Exit Sub
        End If
        ' The insert names ten columns with matching parameters, which AgregarParametros supplies
        ' in the call below.
        Dim Comandosherco As New SqlCommand("insert into PRIVAVIA.dbo.DETALLEPREGUNTAS( IDPREGUNTA ,DETPREVALORACION ,DETPREPORQUE ,DETPREFECHA 
            ,DETPREHORA ,DETPREIDUSUARIO ,DETPREIDCLIENTE ,DETPREEMPRESA ,DETPRECENTRO,DETPREFECHACONCILIACION)
             values (@IDPREGUNTA, @VALORACION, @PORQUE, @FECHA, @HORA, @IDUSUARIO, @IDCLIENTE, @EMPRESA, @CENTRO, @FECHACONCILIACION)",
            bdsherco)
        ' The three values for question 1 come from Load (ID) and from the checkbox handlers
        ' (option and explanation).
        AgregarParametros(Comandosherco, preg1ID, CHEK1, Trim(resp1))

        ' Fill runs the insert command; the statement returns no result set, so the DataTable
        ' stays empty and exists only to let the adapter execute it.
        Dim Dasherco As New SqlDataAdapter(Comandosherco)
        Dim Dtsherco As New DataTable
        ' Inserción-modificación de datos 


        Try

            Dasherco.Fill(Dtsherco)


        Catch ex As Exception
            ' Each insert stands alone: a failure is reported with the question ID and does not
            ' undo earlier rows or stop the later inserts.
            MsgBox("No se ha podido guardar la respuesta de la pregunta " & preg1ID & vbLf & ex.Message, vbCritical)
        End Try

        'segunda respuesta
        Dim Comandosherco2 As New SqlCommand("insert into PRIVAVIA.dbo.DETALLEPREGUNTAS( IDPREGUNTA ,DETPREVALORACION ,DETPREPORQUE ,DETPREFECHA 
            ,DETPREHORA ,DETPREIDUSUARIO ,DETPREIDCLIENTE ,DETPREEMPRESA ,DETPRECENTRO,DETPREFECHACONCILIACION)
             values (@IDPREGUNTA, @VALORACION, @PORQUE, @FECHA, @HORA, @IDUSUARIO, @IDCLIENTE, @EMPRESA, @CENTRO, @FECHACONCILIACION)",
           bdsherco)
        ' The same insert as above, with question 2's ID, option and explanation.
        AgregarParametros(Comandosherco2, preg2ID, CHEK2, Trim(resp2))

        Dim Dasherco2 As New SqlDataAdapter(Comandosherco2)
        Dim Dtsherco2 As New DataTable
        ' Inserción-modificación de datos 


        Try

            Dasherco2.Fill(Dtsherco2)


        Catch ex As Exception
            MsgBox("No se ha podido guardar la respuesta de la pregunta " & preg2ID & vbLf & ex.Message, vbCritical)
        End Try

        'tercera respuesta
        Dim Comandosherco3 As New SqlCommand("insert into PRIVAVIA.dbo.DETALLEPREGUNTAS( IDPREGUNTA ,DETPREVALORACION ,DETPREPORQUE ,DETPREFECHA 
            ,DETPREHORA ,DETPREIDUSUARIO ,DETPREIDCLIENTE ,DETPREEMPRESA ,DETPRECENTRO,DETPREFECHACONCILIACION)
             values (@IDPREGUNTA, @VALORACION, @PORQUE, @FECHA, @HORA, @IDUSUARIO, @IDCLIENTE, @EMPRESA, @CENTRO, @FECHACONCILIACION)",
           bdsherco)
        AgregarParametros(Comandosherco3, preg3ID, CHEK3, Trim(resp3))

        Dim Dasherco3 As New SqlDataAdapter(Comandosherco3)
        Dim Dtsherco3 As New DataTable
        ' Inserción-modificación de datos 


        Try

            Dasherco3.Fill(Dtsherco3)


        Catch ex As Exception
            MsgBox("No se ha podido guardar la respuesta de la pregunta " & preg3ID & vbLf & ex.Message, vbCritical)
        End Try

        'cuarta respuesta
        Dim Comandosherco4 As New SqlCommand("insert into PRIVAVIA.dbo.DETALLEPREGUNTAS( IDPREGUNTA ,DETPREVALORACION ,DETPREPORQUE ,DETPREFECHA 
            ,DETPREHORA ,DETPREIDUSUARIO ,DETPREIDCLIENTE ,DETPREEMPRESA ,DETPRECENTRO,DETPREFECHACONCILIACION)
             values (@IDPREGUNTA, @VALORACION, @PORQUE, @FECHA, @HORA, @IDUSUARIO, @IDCLIENTE, @EMPRESA, @CENTRO, @FECHACONCILIACION)",
           bdsherco)
        AgregarParametros(Comandosherco4, preg4ID, CHEK4, Trim(resp4))

        Dim Dasherco4 As New SqlDataAdapter(Comandosherco4)
        Dim Dtsherco4 As New DataTable
        ' Inserción-modificación de datos 


        Try

            Dasherco4.Fill(Dtsherco4)


        Catch ex As Exception
            MsgBox("No se ha podido guardar la respuesta de la pregunta " & preg4ID & vbLf & ex.Message, vbCritical)
        End Try

        'quinta respuesta
        Dim Comandosherco5 As New SqlCommand("insert into PRIVAVIA.dbo.DETALLEPREGUNTAS( IDPREGUNTA ,DETPREVALORACION ,DETPREPORQUE ,DETPREFECHA 
            ,DETPREHORA ,DETPREIDUSUARIO ,DETPREIDCLIENTE ,DETPREEMPRESA ,DETPRECENTRO,DETPREFECHACONCILIACION)
             values (@IDPREGUNTA, @VALORACION, @PORQUE, @FECHA, @HORA, @IDUSUARIO, @IDCLIENTE, @EMPRESA, @CENTRO, @FECHACONCILIACION)",
           bdsherco)
        ' The last of the five inserts, with question 5's values; its failure is reported like the
        ' others.
        AgregarParametros(Comandosherco5, preg5ID, CHEK5, Trim(resp5))

        Dim Dasherco5 As New SqlDataAdapter(Comandosherco5)
        Dim Dtsherco5 As New DataTable
        ' Inserción-modificación de datos 


        Try

            Dasherco5.Fill(Dtsherco5)


        Catch ex As Exception
            MsgBox("No se ha podido guardar la respuesta de la pregunta " & preg5ID & vbLf & ex.Message, vbCritical)
        End Try

        ' The thanks message is shown even when one or more inserts failed above.
        MsgBox("GRACIAS POR COLABORAR CON PRIVAVIA Y HAREMOS LO POSIBLE PARA MEJORAR LO QUE NOS SOLICITA", vbOKOnly)

        bdsherco.Close()
        ' Closing the form ends the survey; a new load would draw a fresh set of questions.
        Me.Close()
    End Sub


    ''' <summary>
    ''' First option of question 1, recorded as 0. An explanation is asked for only when the
    ''' valid-answer code is not "0".
    ''' </summary>
    Private Sub CheckBoxpre11_Click(sender As Object, e As EventArgs) Handles CheckBoxpre11.Click
        If Me.CheckBoxpre11.Checked = True Then
            CheckBoxpre12.Checked = False
            CheckBoxpre13.Checked = False
            CUANTASCHEK = 1
            ' resp1 is cleared so an explanation typed for an earlier choice is not saved with
            ' this one.
            CHEK1 = 0
            resp1 = ""
        Else
            ' Unchecking a box leaves question 1 with no option; CHEK1 and resp1 keep their old
            ' values but cannot be saved while the button is hidden.
            CheckBoxpre12.Checked = False
            CheckBoxpre13.Checked = False
            CUANTASCHEK = 0
            Buttonagact.Visible = False
            Exit Sub

        End If


        ' Example: with code "0" no prompt appears and the answer is complete at once; with code
        ' "1" the user must type a reason.
        If preg1VAL <> "0" Then
            resp1 = InputBox(preg1CAB)
            ' InputBox also returns "" when Cancel is pressed, so cancelling undoes the choice the
            ' same way an empty reply does.
            If resp1 = "" Then

                MsgBox("Respuesta no valida")
                CheckBoxpre11.Checked = False
                CUANTASCHEK = 0

            Else
                CheckBoxpre11.Checked = True
                CUANTASCHEK = 1
            End If

        End If

        ' Every handler re-checks all five flags, so the button appears only after the last
        ' missing answer is given and hides again as soon as any answer is withdrawn.
        If CUANTASCHEK = 1 And CUANTASCHEK2 = 1 And CUANTASCHEK3 = 1 And CUANTASCHEK4 = 1 And CUANTASCHEK5 = 1 Then
            Buttonagact.Visible = True
        Else
            Buttonagact.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Second option of question 1, recorded as 1; a reason is asked for only when the valid-answer
    ''' code is not "1".
    ''' </summary>
    Private Sub CheckBoxpre12_Click(sender As Object, e As EventArgs) Handles CheckBoxpre12.Click
        If Me.CheckBoxpre12.Checked = True Then
            CheckBoxpre11.Checked = False
            CheckBoxpre13.Checked = False
            CUANTASCHEK = 1
            CHEK1 = 1
            resp1 = ""
        Else
            CheckBoxpre11.Checked = False
            CheckBoxpre13.Checked = False
            CUANTASCHEK = 0
            Buttonagact.Visible = False
            Exit Sub
        End If

        ' With a code other than "0" or "1", both of the first two options ask for an explanation.
        If preg1VAL <> "1" Then
            resp1 = InputBox(preg1CAB)
            If resp1 = "" Then
                MsgBox("Respuesta no valida")
                CheckBoxpre12.Checked = False
                CUANTASCHEK = 0

            Else
                CheckBoxpre12.Checked = True
                CUANTASCHEK = 1
            End If

        End If
        If CUANTASCHEK = 1 And CUANTASCHEK2 = 1 And CUANTASCHEK3 = 1 And CUANTASCHEK4 = 1 And CUANTASCHEK5 = 1 Then
            Buttonagact.Visible = True
        Else
            Buttonagact.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Third option of question 1, recorded as 2; it always asks for an explanation, whatever the
    ''' valid-answer code.
    ''' </summary>
    Private Sub CheckBoxpre13_Click(sender As Object, e As EventArgs) Handles CheckBoxpre13.Click
        If Me.CheckBoxpre13.Checked = True Then
            CheckBoxpre12.Checked = False
            CheckBoxpre11.Checked = False
            CUANTASCHEK = 1
            CHEK1 = 2
        Else
            CheckBoxpre12.Checked = False
            CheckBoxpre11.Checked = False
            CUANTASCHEK = 0
            Buttonagact.Visible = False
            Exit Sub

        End If


        ' resp1 is not cleared first because this assignment always replaces it.
        resp1 = InputBox(preg1CAB)
        If resp1 = "" Then

            MsgBox("Respuesta no valida")
            CheckBoxpre13.Checked = False
            CUANTASCHEK = 0

        Else
            CheckBoxpre13.Checked = True
            CUANTASCHEK = 1
        End If


        If CUANTASCHEK = 1 And CUANTASCHEK2 = 1 And CUANTASCHEK3 = 1 And CUANTASCHEK4 = 1 And CUANTASCHEK5 = 1 Then
            Buttonagact.Visible = True
        Else
            Buttonagact.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Question 2 handlers repeat the question 1 logic, using CUANTASCHEK2, CHEK2, resp2 and the
    ''' preg2 fields.
    ''' </summary>
    Private Sub CheckBoxpre21_Click(sender As Object, e As EventArgs) Handles CheckBoxpre21.Click
        If Me.CheckBoxpre21.Checked = True Then
            CheckBoxpre22.Checked = False
            CheckBoxpre23.Checked = False
            CUANTASCHEK2 = 1
            CHEK2 = 0
            resp2 = ""
        Else
            CheckBoxpre22.Checked = False
            CheckBoxpre23.Checked = False
            CUANTASCHEK2 = 0
            Buttonagact.Visible = False
            Exit Sub

        End If


        If preg2VAL <> "0" Then
            resp2 = InputBox(preg2CAB)
            If resp2 = "" Then

                MsgBox("Respuesta no valida")
                CheckBoxpre21.Checked = False
                CUANTASCHEK2 = 0

            Else
                CheckBoxpre21.Checked = True
                CUANTASCHEK2 = 1
            End If

        End If

        If CUANTASCHEK = 1 And CUANTASCHEK2 = 1 And CUANTASCHEK3 = 1 And CUANTASCHEK4 = 1 And CUANTASCHEK5 = 1 Then
            Buttonagact.Visible = True
        Else
            Buttonagact.Visible = False
        End If
    End Sub

    Private Sub CheckBoxpre22_Click(sender As Object, e As EventArgs) Handles CheckBoxpre22.Click
        If Me.CheckBoxpre22.Checked = True Then
            CheckBoxpre21.Checked = False
            CheckBoxpre23.Checked = False
            CUANTASCHEK2 = 1
            CHEK2 = 1
            resp2 = ""
        Else
            CheckBoxpre21.Checked = False
            CheckBoxpre23.Checked = False
            CUANTASCHEK2 = 0
            Buttonagact.Visible = False
            Exit Sub

        End If

        ' The prompt is skipped only when question 2's valid-answer code is "1".
        If preg2VAL <> "1" Then
            resp2 = InputBox(preg2CAB)
            If resp2 = "" Then
                MsgBox("Respuesta no valida")
                CheckBoxpre22.Checked = False
                CUANTASCHEK2 = 0

            Else
                CheckBoxpre22.Checked = True
                CUANTASCHEK2 = 1
            End If

        End If
        If CUANTASCHEK = 1 And CUANTASCHEK2 = 1 And CUANTASCHEK3 = 1 And CUANTASCHEK4 = 1 And CUANTASCHEK5 = 1 Then
            Buttonagact.Visible = True
        Else
            Buttonagact.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Third option of question 2, recorded as 2; an empty reply unchecks it and marks question 2
    ''' unanswered.
    ''' </summary>
    Private Sub CheckBoxpre23_Click(sender As Object, e As EventArgs) Handles CheckBoxpre23.Click
        If Me.CheckBoxpre23.Checked = True Then
            CheckBoxpre22.Checked = False
            CheckBoxpre21.Checked = False
            CUANTASCHEK2 = 1
            CHEK2 = 2
        Else
            CheckBoxpre22.Checked = False
            CheckBoxpre21.Checked = False
            CUANTASCHEK2 = 0
            Buttonagact.Visible = False
            Exit Sub

        End If


        resp2 = InputBox(preg2CAB)
        If resp2 = "" Then

            MsgBox("Respuesta no valida")
            CheckBoxpre23.Checked = False
            CUANTASCHEK2 = 0

        Else
            CheckBoxpre23.Checked = True
            CUANTASCHEK2 = 1
        End If


        If CUANTASCHEK = 1 And CUANTASCHEK2 = 1 And CUANTASCHEK3 = 1 And CUANTASCHEK4 = 1 And CUANTASCHEK5 = 1 Then
            Buttonagact.Visible = True
        Else
            Buttonagact.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Question 3 handlers repeat the same pattern with CUANTASCHEK3, CHEK3, resp3 and the preg3
    ''' fields.
    ''' </summary>
    Private Sub CheckBoxpre31_Click(sender As Object, e As EventArgs) Handles CheckBoxpre31.Click
        If Me.CheckBoxpre31.Checked = True Then
            CheckBoxpre32.Checked = False
            CheckBoxpre33.Checked = False
            CUANTASCHEK3 = 1
            CHEK3 = 0
            resp3 = ""
        Else
            CheckBoxpre32.Checked = False
            CheckBoxpre33.Checked = False
            CUANTASCHEK3 = 0
            Buttonagact.Visible = False
            Exit Sub

        End If


        If preg3VAL <> "0" Then
            resp3 = InputBox(preg3CAB)
            If resp3 = "" Then

                MsgBox("Respuesta no valida")
                CheckBoxpre31.Checked = False
                CUANTASCHEK3 = 0

            Else
                CheckBoxpre31.Checked = True
                CUANTASCHEK3 = 1
            End If

        End If

        If CUANTASCHEK = 1 And CUANTASCHEK2 = 1 And CUANTASCHEK3 = 1 And CUANTASCHEK4 = 1 And CUANTASCHEK5 = 1 Then
            Buttonagact.Visible = True
        Else
            Buttonagact.Visible = False
        End If
    End Sub

    Private Sub CheckBoxpre32_Click(sender As Object, e As EventArgs) Handles CheckBoxpre32.Click
        If Me.CheckBoxpre32.Checked = True Then
            CheckBoxpre31.Checked = False
            CheckBoxpre33.Checked = False
            CUANTASCHEK3 = 1
            CHEK3 = 1
            resp3 = ""
        Else
            CheckBoxpre31.Checked = False
            CheckBoxpre33.Checked = False
            CUANTASCHEK3 = 0
            Buttonagact.Visible = False
            Exit Sub

        End If


        ' The prompt is skipped only when question 3's valid-answer code is "1".
        If preg3VAL <> "1" Then
            resp3 = InputBox(preg3CAB)
            If resp3 = "" Then
                MsgBox("Respuesta no valida")
                CheckBoxpre32.Checked = False
                CUANTASCHEK3 = 0

            Else
                CheckBoxpre32.Checked = True
                CUANTASCHEK3 = 1
            End If

        End If
        If CUANTASCHEK = 1 And CUANTASCHEK2 = 1 And CUANTASCHEK3 = 1 And CUANTASCHEK4 = 1 And CUANTASCHEK5 = 1 Then
            Buttonagact.Visible = True
        Else
            Buttonagact.Visible = False
        End If
    End Sub

    Private Sub CheckBoxpre33_Click(sender As Object, e As EventArgs) Handles CheckBoxpre33.Click
        If Me.CheckBoxpre33.Checked = True Then
            CheckBoxpre32.Checked = False
            CheckBoxpre31.Checked = False
            CUANTASCHEK3 = 1
            CHEK3 = 2
        Else
            CheckBoxpre32.Checked = False
            CheckBoxpre31.Checked = False
            CUANTASCHEK3 = 0
            Buttonagact.Visible = False
            Exit Sub

        End If


        ' The third option of question 3 always prompts; a non-empty reply completes the answer.
        resp3 = InputBox(preg3CAB)
        If resp3 = "" Then

            MsgBox("Respuesta no valida")
            CheckBoxpre33.Checked = False
            CUANTASCHEK3 = 0

        Else
            CheckBoxpre33.Checked = True
            CUANTASCHEK3 = 1
        End If


        If CUANTASCHEK = 1 And CUANTASCHEK2 = 1 And CUANTASCHEK3 = 1 And CUANTASCHEK4 = 1 And CUANTASCHEK5 = 1 Then
            Buttonagact.Visible = True
        Else
            Buttonagact.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Question 4 handlers repeat the same pattern with CUANTASCHEK4, CHEK4, resp4 and the preg4
    ''' fields.
    ''' </summary>
    Private Sub CheckBoxpre41_Click(sender As Object, e As EventArgs) Handles CheckBoxpre41.Click
        If Me.CheckBoxpre41.Checked = True Then
            CheckBoxpre42.Checked = False
            CheckBoxpre43.Checked = False
            CUANTASCHEK4 = 1
            CHEK4 = 0
            resp4 = ""
        Else
            CheckBoxpre42.Checked = False
            CheckBoxpre43.Checked = False
            CUANTASCHEK4 = 0
            Buttonagact.Visible = False
            Exit Sub

        End If


        If preg4VAL <> "0" Then
            resp4 = InputBox(preg4CAB)
            If resp4 = "" Then

                MsgBox("Respuesta no valida")
                CheckBoxpre41.Checked = False
                CUANTASCHEK4 = 0

            Else
                CheckBoxpre41.Checked = True
                CUANTASCHEK4 = 1
            End If

        End If

        If CUANTASCHEK = 1 And CUANTASCHEK2 = 1 And CUANTASCHEK3 = 1 And CUANTASCHEK4 = 1 And CUANTASCHEK5 = 1 Then
            Buttonagact.Visible = True
        Else
            Buttonagact.Visible = False
        End If
    End Sub

    Private Sub CheckBoxpre42_Click(sender As Object, e As EventArgs) Handles CheckBoxpre42.Click
        If Me.CheckBoxpre42.Checked = True Then
            CheckBoxpre41.Checked = False
            CheckBoxpre43.Checked = False
            CUANTASCHEK4 = 1
            CHEK4 = 1
            resp4 = ""
        Else
            CheckBoxpre41.Checked = False
            CheckBoxpre43.Checked = False
            CUANTASCHEK4 = 0
            Buttonagact.Visible = False
            Exit Sub

        End If


        ' The prompt is skipped only when question 4's valid-answer code is "1".
        If preg4VAL <> "1" Then
            resp4 = InputBox(preg4CAB)
            If resp4 = "" Then
                MsgBox("Respuesta no valida")
                CheckBoxpre42.Checked = False
                CUANTASCHEK4 = 0

            Else
                CheckBoxpre42.Checked = True
                CUANTASCHEK4 = 1
            End If

        End If
        If CUANTASCHEK = 1 And CUANTASCHEK2 = 1 And CUANTASCHEK3 = 1 And CUANTASCHEK4 = 1 And CUANTASCHEK5 = 1 Then
            Buttonagact.Visible = True
        Else
            Buttonagact.Visible = False
        End If
    End Sub

    Private Sub CheckBoxpre43_Click(sender As Object, e As EventArgs) Handles CheckBoxpre43.Click
        If Me.CheckBoxpre43.Checked = True Then
            CheckBoxpre42.Checked = False
            CheckBoxpre41.Checked = False
            CUANTASCHEK4 = 1
            CHEK4 = 2
        Else
            CheckBoxpre42.Checked = False
            CheckBoxpre41.Checked = False
            CUANTASCHEK4 = 0
            Buttonagact.Visible = False
            Exit Sub

        End If


        ' The third option of question 4 always prompts; an empty reply or Cancel leaves question
        ' 4 unanswered.
        resp4 = InputBox(preg4CAB)
        If resp4 = "" Then

            MsgBox("Respuesta no valida")
            CheckBoxpre43.Checked = False
            CUANTASCHEK4 = 0

        Else
            CheckBoxpre43.Checked = True
            CUANTASCHEK4 = 1
        End If


        If CUANTASCHEK = 1 And CUANTASCHEK2 = 1 And CUANTASCHEK3 = 1 And CUANTASCHEK4 = 1 And CUANTASCHEK5 = 1 Then
            Buttonagact.Visible = True
        Else
            Buttonagact.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Question 5 handlers repeat the same pattern with CUANTASCHEK5, CHEK5, resp5 and the preg5
    ''' fields.
    ''' </summary>
    Private Sub CheckBoxpre51_Click(sender As Object, e As EventArgs) Handles CheckBoxpre51.Click
        If Me.CheckBoxpre51.Checked = True Then
            CheckBoxpre52.Checked = False
            CheckBoxpre53.Checked = False
            CUANTASCHEK5 = 1
            CHEK5 = 0
            resp5 = ""
        Else
            CheckBoxpre52.Checked = False
            CheckBoxpre53.Checked = False
            CUANTASCHEK5 = 0
            Buttonagact.Visible = False
            Exit Sub

        End If


        ' The prompt is skipped only when question 5's valid-answer code is "0".
        If preg5VAL <> "0" Then
            resp5 = InputBox(preg5CAB)
            If resp5 = "" Then

                MsgBox("Respuesta no valida")
                CheckBoxpre51.Checked = False
                CUANTASCHEK5 = 0

            Else
                CheckBoxpre51.Checked = True
                CUANTASCHEK5 = 1
            End If

        End If

        If CUANTASCHEK = 1 And CUANTASCHEK2 = 1 And CUANTASCHEK3 = 1 And CUANTASCHEK4 = 1 And CUANTASCHEK5 = 1 Then
            Buttonagact.Visible = True
        Else
            Buttonagact.Visible = False
        End If
    End Sub

    Private Sub CheckBoxpre52_Click(sender As Object, e As EventArgs) Handles CheckBoxpre52.Click
        If Me.CheckBoxpre52.Checked = True Then
            CheckBoxpre51.Checked = False
            CheckBoxpre53.Checked = False
            CUANTASCHEK5 = 1
            CHEK5 = 1
            resp5 = ""
        Else
            CheckBoxpre51.Checked = False
            CheckBoxpre53.Checked = False
            CUANTASCHEK5 = 0
            Buttonagact.Visible = False
            Exit Sub

        End If


        ' The prompt is skipped only when question 5's valid-answer code is "1".
        If preg5VAL <> "1" Then
            resp5 = InputBox(preg5CAB)
            If resp5 = "" Then
                MsgBox("Respuesta no valida")
                CheckBoxpre52.Checked = False
                CUANTASCHEK5 = 0

            Else
                CheckBoxpre52.Checked = True
                CUANTASCHEK5 = 1
            End If

        End If
        If CUANTASCHEK = 1 And CUANTASCHEK2 = 1 And CUANTASCHEK3 = 1 And CUANTASCHEK4 = 1 And CUANTASCHEK5 = 1 Then
            Buttonagact.Visible = True
        Else
            Buttonagact.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Third option of question 5, recorded as 2; like the other third options, it always requires
    ''' a typed reason.
    ''' </summary>
    Private Sub CheckBoxpre53_Click(sender As Object, e As EventArgs) Handles CheckBoxpre53.Click
        If Me.CheckBoxpre53.Checked = True Then
            CheckBoxpre52.Checked = False
            CheckBoxpre51.Checked = False
            CUANTASCHEK5 = 1
            CHEK5 = 2
        Else
            CheckBoxpre52.Checked = False
            CheckBoxpre51.Checked = False
            CUANTASCHEK5 = 0
            Buttonagact.Visible = False
            Exit Sub

        End If


        ' An empty reply unchecks the box and clears CUANTASCHEK5, which keeps the save button
        ' hidden below.
        resp5 = InputBox(preg5CAB)
        If resp5 = "" Then

            MsgBox("Respuesta no valida")
            CheckBoxpre53.Checked = False
            CUANTASCHEK5 = 0

        Else
            CheckBoxpre53.Checked = True
            CUANTASCHEK5 = 1
        End If


        ' This last check, like the ones before it, needs all five flags to be 1 before the save
        ' button can be used.
        If CUANTASCHEK = 1 And CUANTASCHEK2 = 1 And CUANTASCHEK3 = 1 And CUANTASCHEK4 = 1 And CUANTASCHEK5 = 1 Then
            Buttonagact.Visible = True
        Else
            Buttonagact.Visible = False
        End If
    End Sub


End Class
