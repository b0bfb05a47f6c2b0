' Imports a staff request from a fixed Excel workbook into the Restauracion table. The person
' placing the request is entered in TextBox5: typing more than three characters lists matching
' RESPONSABLES for client 267 in ListBox6, and clicking an entry confirms the exact name. Button1
' then reads the DATOS sheet in three passes: it rejects any row over 8 hours, sums the quantities
' to size the progress bar, and inserts the rows in one SQL transaction. Each sheet row is
' inserted once per unit of its quantity column. Class-level fields carry per-row values between
' the steps of that loop.
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient

Public Class ImortarPedido
    Dim nuevaID As Integer
    Dim nuevaIDP As Integer
    ''' <summary>
    ''' Untyped fields (Object) set by the category Select Case for each row and concatenated into
    ''' the INSERT text.
    ''' </summary>
    Dim IDCLIENTE
    Dim CLIENTE
    Dim SUBCLIENTE
    Dim IDSUBCLIENTE
    Dim IDCATEGORIA
    Dim CATEGORIA
    Dim entrada As Date
    Dim salida1 As Date
    ''' <summary>
    ''' Running count of inserted rows; drives the progress bar and the final message.
    ''' </summary>
    Dim peticiones As Integer = 0
    Dim HoraBien
    ''' <summary>
    ''' Counts consecutive blank date cells so a scan can stop at the end of the data rather than at
    ''' row 5000.
    ''' </summary>
    Dim vuelta As Integer = 0
    Dim vueltaPro As Integer = 0
    Dim todo = ""
    Dim NOVOFECHA


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TextBox5.Text = "" Then
            MsgBox("Falta el responsable")
        Else
            Me.Cursor = Cursors.WaitCursor
            peticiones = 0
            Dim ruta As String
            Dim xlApp As Excel.Application
            Dim xlhojatrabajo As Excel.Workbook
            ruta = "C:\Dallaren\pedido.xlsx"

            xlApp = New Excel.Application()
            xlhojatrabajo = xlApp.Workbooks.Open(ruta)
            xlApp.Visible = False
            Dim cantidad = "0"
            For fila As Integer = 2 To 5000
                ' Runs before anything is written, so one row over 8 hours in column 7 cancels the
                ' whole import. CDec of an empty cell gives 0, so blank rows pass.
                If CDec(xlApp.Worksheets("DATOS").cells(fila, 7).value) > 8 Then
                    MsgBox("Hay peticiones de mas de 8 horas, cambialo y vuelve a importarlo")
                    Me.Cursor = Cursors.Default
                    xlhojatrabajo = Nothing
                    xlApp.Quit()
                    xlApp = Nothing
                    Exit Sub
                End If
            Next
            ' Second pass only sums column 5 for ProgressBar1.Maximum. For example, rows with
            ' quantities 2 and 3 give 5, matching the five inserts the third pass makes.
            For fila As Integer = 2 To 5000
                Try
                    NOVOFECHA = xlApp.Worksheets("DATOS").cells(fila, 1).value
                Catch ex As Exception
                    MsgBox("El nombre de la hoja del excel no DATOS, cambialo y vuelve a intentarlo")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try


                NOVOCANTIDAD = xlApp.Worksheets("DATOS").cells(fila, 5).value
                ' Stop rule: vuelta reaches 4 after four blank rows in a row, so the fifth
                ' consecutive blank ends the loop. A non-blank row resets the count.
                If NOVOFECHA Is Nothing And vuelta > 3 Then
                    Exit For
                ElseIf NOVOFECHA Is Nothing Then
                    vuelta = vuelta + 1
                Else
                    ' cantidad starts as the string "0". With late binding, adding a numeric cell
                    ' turns it into a number, so the result is a sum, not a concatenation.
                    cantidad = cantidad + NOVOCANTIDAD
                    vuelta = 0
                End If
            Next
            ' Reset so the insert pass applies the same five-blank stop rule from row 2.
            vuelta = 0

            ProgressBar1.Visible = True
            ProgressBar1.Maximum = cantidad
            Dim conexion As New SqlConnection(CadenaConexionPrivavia)
            conexion.Open()
            ' All inserts share this transaction. The MAX() lookups inside it therefore see rows
            ' inserted earlier in the same import, and Commit publishes them together.
            Dim transaccion As SqlTransaction = conexion.BeginTransaction()
            Try
            For filas As Integer = 2 To 5000
                NOVOFECHA = xlApp.Worksheets("DATOS").cells(filas, 1).value
                If NOVOFECHA Is Nothing And vuelta > 3 Then
                    Exit For
                ElseIf NOVOFECHA Is Nothing Then
                    vuelta = vuelta + 1
                Else
                    vuelta = 0
                    NOVOFACTURAR = xlApp.Worksheets("DATOS").cells(filas, 3).value
                    NOVOFUNCIONES = xlApp.Worksheets("DATOS").cells(filas, 4).value
                    NOVOCANTIDAD = xlApp.Worksheets("DATOS").cells(filas, 5).value
                    NOVOESTIMADAS = CStr(xlApp.Worksheets("DATOS").cells(filas, 7).value)
                    NOVOESTIMADAS2 = CDbl(xlApp.Worksheets("DATOS").cells(filas, 7).value)

                    ' Pads the hours text to four digits as HHMM. For example, 5 becomes "0500"
                    ' and 12 becomes "1200"; a three-character value gets a leading zero at 110.
                    Select Case Len(NOVOESTIMADAS)
                        Case 1
                            NOVOESTIMADAS = "0" + NOVOESTIMADAS + "00"
                        Case 2
                            NOVOESTIMADAS = NOVOESTIMADAS + "00"
                    End Select
                    ' The entry time from column 6 is read twice: NOVOENTRADA is padded, and
                    ' NOVOENTRADA2 keeps the raw length for the HoraBien choice at 119.
                    NOVOENTRADA = CStr(xlApp.Worksheets("DATOS").cells(filas, 6).value)
                    NOVOENTRADA2 = CStr(xlApp.Worksheets("DATOS").cells(filas, 6).value)

                    Dim largoEntrada As Integer = Len(NOVOENTRADA)
                    ' A three-digit time such as 930 becomes "0930", so Mid can split it into hour
                    ' "09" and minute "30".
                    If largoEntrada = 3 Then
                        NOVOENTRADA = "0" + NOVOENTRADA
                    End If
                    Dim largoEstimadas As Integer = Len(NOVOESTIMADAS)
                    If largoEstimadas = 3 Then
                        NOVOESTIMADAS = "0" + NOVOESTIMADAS
                    End If
                    ' 24 hours is stored as "0000", so Mid at 115 forms "00:00", which can be
                    ' parsed, instead of "24:00", which cannot.
                    If NOVOESTIMADAS = "2400" Then
                        NOVOESTIMADAS = "0000"
                    End If
                    salida1 = Mid(NOVOESTIMADAS, 1, 2) + ":" + Mid(NOVOESTIMADAS, 3, 2)
                    entrada = Mid(NOVOENTRADA, 1, 2) + ":" + Mid(NOVOENTRADA, 3, 2)
                    ' Exit time is the entry plus the estimated hours, kept only as HH:mm, so it
                    ' wraps past midnight. For example, 22:00 plus 4 gives "02:00".
                    NOVOSALIDA = Format(DateAdd("H", NOVOESTIMADAS2, entrada), "HH:mm")
                    Dim largoEntrada2 As Integer = Len(NOVOENTRADA2)
                    ' HoraBien takes the leading characters of the Date's string form. When the
                    ' raw entry had three digits, the hour has one digit (for example "9:30…"), so
                    ' four characters plus a leading "0" give "09:30".
                    If largoEntrada2 = 3 Then
                        HoraBien = "0" + Mid(entrada, 1, 4)
                    Else
                        HoraBien = Mid(entrada, 1, 5)
                    End If
                    NOVOSERVICIO = xlApp.Worksheets("DATOS").cells(filas, 9).value
                    NOVODIMENSION = xlApp.Worksheets("DATOS").cells(filas, 10).value
                    NOVOSALON = xlApp.Worksheets("DATOS").cells(filas, 11).value
                    NOVOEVENTO = xlApp.Worksheets("DATOS").cells(filas, 12).value
                    If NOVOSALON <> "" And NOVOEVENTO <> "" Then
                        todo = NOVOSERVICIO & "/" & NOVOSALON & "/" & NOVOEVENTO
                    End If
                    If NOVOSALON <> "" And NOVOEVENTO = "" Then
                        todo = NOVOSERVICIO & "/" & NOVOSALON
                    End If
                    If NOVOSALON = "" Then
                        todo = NOVOSERVICIO
                    End If

                    If NOVOFECHA IsNot Nothing Then
                        vuelta = 0
                    End If
                    ' The function column fixes category, client and subclient IDs. FREGADOR is
                    ' stored with the same values as MARMITON. Any other value stops the import
                    ' with a message.
                    Select Case NOVOFUNCIONES
                        Case "MARMITON"
                            CATEGORIA = "MARMITON"
                            IDCATEGORIA = "17"
                            IDCLIENTE = "267"
                            CLIENTE = "DALLAREN Madrid CENTER"
                            SUBCLIENTE = "OFFICE DALLAREN Madrid CENTER"
                            IDSUBCLIENTE = "4"
                        Case "AYUDANTE CAMARERO"
                            CATEGORIA = "AYUDANTE CAMARERO"
                            IDCATEGORIA = "12"
                            IDCLIENTE = "267"
                            CLIENTE = "DALLAREN Madrid CENTER"
                            SUBCLIENTE = "RESTAURACION DALLAREN Madrid CENTER"
                            IDSUBCLIENTE = "2"
                        Case "CAMARERO"
                            CATEGORIA = "CAMARER@"
                            IDCATEGORIA = "19"
                            IDCLIENTE = "267"
                            CLIENTE = "DALLAREN Madrid CENTER"
                            SUBCLIENTE = "RESTAURACION DALLAREN Madrid CENTER"
                            IDSUBCLIENTE = "2"
                        Case "2 MAITRE"
                            CATEGORIA = "2 MAITRE"
                            IDCATEGORIA = "26"
                            IDCLIENTE = "267"
                            CLIENTE = "DALLAREN Madrid CENTER"
                            SUBCLIENTE = "RESTAURACION DALLAREN Madrid CENTER"
                            IDSUBCLIENTE = "2"
                        Case "COCINERO"
                            CATEGORIA = "COCINERO"
                            IDCATEGORIA = "13"
                            IDCLIENTE = "267"
                            CLIENTE = "DALLAREN Madrid CENTER"
                            SUBCLIENTE = "COCINA DALLAREN Madrid CENTER"
                            IDSUBCLIENTE = "5"
                        Case "2 COCINA"
                            CATEGORIA = "2 COCINA"
                            IDCATEGORIA = "27"
                            IDCLIENTE = "267"
                            CLIENTE = "DALLAREN Madrid CENTER"
                            SUBCLIENTE = "COCINA DALLAREN Madrid CENTER"
                            IDSUBCLIENTE = "5"
                        Case "FREGADOR"
                            CATEGORIA = "MARMITON"
                            IDCATEGORIA = "17"
                            IDCLIENTE = "267"
                            CLIENTE = "DALLAREN Madrid CENTER"
                            SUBCLIENTE = "OFFICE DALLAREN Madrid CENTER"
                            IDSUBCLIENTE = "4"
                        Case Else
                            MsgBox("CATEGORIA NO DEFINIDA, PONTE EN CONTACTO CON EL DEPARTAMENTO DE INFORMATICA")
                            xlhojatrabajo = Nothing
                            xlApp.Quit()
                            xlApp = Nothing
                            Me.Cursor = Cursors.Default
                            Exit Sub
                    End Select

                    ' Dpto only changes for the six listed items. Any other selection leaves its
                    ' previous value.
                    Select Case ComboBox6.SelectedItem
                        Case "Restauracion"
                            Dpto = "Restauracion"
                        Case "Cocina"
                            Dpto = "Cocina"
                        Case "RRHH"
                            Dpto = "RRHH"
                        Case "PisosPP"
                            Dpto = "PisosPP"
                        Case "PisosNH"
                            Dpto = "PisosNH"
                        Case "PisosETT"
                            Dpto = "PisosETT"
                    End Select
                    ' Reception date is the first ten characters of the current date-time's string
                    ' form.
                    Dim Fecha_Hoy = Mid(DateTime.Now, 1, 10)
                    ' Changing TextBox5.Text raises TextChanged, which queries responsables again
                    ' when the text actually changes.
                    TextBox5.Text = TextBox5.Text.ToUpper
                    ' Inserts NOVOCANTIDAD identical requests. Each one gets its own ID, IDPADRE
                    ' and NEXO.
                    For ccc As Object = 1 To NOVOCANTIDAD Step 1
                        ' New keys are MAX+1 read inside the transaction. For example, MAX(ID)=100
                        ' gives 101 for the first copy and 102 for the second.
                        Dim buscadorNUEVA As New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", conexion, transaccion)
                        Dim AdaptadorNUEVA As New SqlDataAdapter(buscadorNUEVA)
                        Dim dtNUEVA As New DataTable
                        AdaptadorNUEVA.Fill(dtNUEVA)
                        Dim buscadorPADRE As New SqlCommand(" SELECT MAX(IDPADRE) IDPADRE FROM Restauracion", conexion, transaccion)
                        Dim AdaptadorPADRE As New SqlDataAdapter(buscadorPADRE)
                        Dim dtPADRE As New DataTable
                        AdaptadorPADRE.Fill(dtPADRE)
                        ' Convert.ToString then implicit conversion to Integer; with late binding,
                        ' an empty table would make these lookups fail.
                        nuevaIDP = Convert.ToString(dtPADRE.Rows(0)("IDPADRE"))
                        nuevaIDP = nuevaIDP + 1
                        nuevaID = Convert.ToString(dtNUEVA.Rows(0)("ID"))
                        nuevaID = nuevaID + 1

                        Dim buscadorNEXO As New SqlCommand(" SELECT MAX(NEXO) NEXO FROM Restauracion", conexion, transaccion)
                        Dim AdaptadorNEXO As New SqlDataAdapter(buscadorNEXO)
                        Dim dtNEXO As New DataTable
                        AdaptadorNEXO.Fill(dtNEXO)
                        Dim nuevoNEXO As Integer = Convert.ToString(dtNEXO.Rows(0)("NEXO"))
                        nuevoNEXO = nuevoNEXO + 1

                        ' Values from the sheet go in as parameters through TextoSQL. IDs, times,
                        ' category fields and Dpto are concatenated directly into the SQL text.
                        Dim ordenSQ As New SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
                                            IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, CONFIRMADO,RESUELTA,
                                            MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO, DEPARTAMENTO,NEXO,LETRACONTRATO,FORMAPEDIDO,NOVOSERVICIO,
                                            NOVODIMENSION,NOVOFACTURAR,NOVOFUNCIONES,NOVOSALON,NOVOEVENTO, cantidad, HORAENTRADA2, HORASALIDA2,horas2) 
                                            VALUES('" + CStr(nuevaID) + "',@fecha,@fecha,'" & Fecha_Hoy & "','" & HoraBien & "',
                                            '" & NOVOSALIDA & "',@recibidopor,
                                            '" & IDCLIENTE & "','" & IDSUBCLIENTE & "','" & IDCATEGORIA & "','" & CLIENTE & "','" & SUBCLIENTE & "','" & CATEGORIA & "',@salon,@evento,
                                            @pedidopor,'N' ,'N','N','N','" & nuevaIDP & "','DIARIO',
                                            @param1,'1','1','" & NOVOESTIMADAS2 & "','" & Dpto & "','" & nuevoNEXO & "', 'D','Email',@servicio,@dimension
                                            ,@facturar,'" & NOVOFUNCIONES & "',@novosalon,@evento, '1','" & HoraBien & "', '" & NOVOSALIDA & "',@param1)", conexion, transaccion)
                        Dim AdapatadorSQ As New SqlDataAdapter(ordenSQ)
                        Dim dtSQ As New DataTable
                        ordenSQ.Parameters.AddWithValue("@param1", NOVOESTIMADAS2)
                        ordenSQ.Parameters.AddWithValue("@fecha", TextoSQL(NOVOFECHA))
                        ordenSQ.Parameters.AddWithValue("@recibidopor", TextoSQL(NOMBREACCESO))
                        ordenSQ.Parameters.AddWithValue("@salon", TextoSQL(todo))
                        ordenSQ.Parameters.AddWithValue("@evento", TextoSQL(NOVOEVENTO))
                        ordenSQ.Parameters.AddWithValue("@pedidopor", TextBox5.Text)
                        ordenSQ.Parameters.AddWithValue("@servicio", TextoSQL(NOVOSERVICIO))
                        ordenSQ.Parameters.AddWithValue("@dimension", TextoSQL(NOVODIMENSION))
                        ordenSQ.Parameters.AddWithValue("@facturar", TextoSQL(NOVOFACTURAR))
                        ordenSQ.Parameters.AddWithValue("@novosalon", TextoSQL(NOVOSALON))
                        ' Fill runs the INSERT. dtSQ receives no rows.
                        AdapatadorSQ.Fill(dtSQ)
                        peticiones = peticiones + 1
                        ProgressBar1.Value = peticiones
                        ' Percentage of inserts done. For example, 3 of 12 gives "25 %".
                        Label4.Text = CLng((ProgressBar1.Value * 100) / ProgressBar1.Maximum) & " %"
                    Next
                End If
            Next
            transaccion.Commit()
            Finally
                ' The connection closes whether Commit ran or an exception left the loop.
                conexion.Close()
            End Try
            MsgBox(peticiones & " Peticiones importadas")
            ProgressBar1.Visible = False
            Label4.Visible = False
            xlhojatrabajo = Nothing
            xlApp.Quit()
            xlApp = Nothing
            Me.Cursor = Cursors.Default
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Turns Nothing and DBNull into "" and anything else into its string form, so parameters never
    ''' receive a null reference.
    ''' </summary>
    Private Function TextoSQL(valor As Object) As String
        If valor Is Nothing OrElse valor Is DBNull.Value Then
            Return ""
        End If
        Return CStr(valor)
    End Function


    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged

        Me.TopMost = True
        ' Cli is fixed to client 267 for both the search here and the lookup in ListBox6_Click.
        Cli = "267"
        ' The search only runs past three characters. Shorter text hides the suggestion list.
        If Len(TextBox5.Text) > 3 Then
            ListBox6.Visible = True
            Dim conexionPrivavia2 As New SqlConnection(CadenaConexionPrivavia)
            conexionPrivavia2.Open()

            If conexionPrivavia2.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            Dim buscadorPrivavia2 As SqlCommand
            ' The name filter is a parameterised LIKE with wildcards on both sides, so any
            ' substring of a responsable's name matches.
            buscadorPrivavia2 = New SqlCommand("SELECT ID, RESPONSABLE FROM RESPONSABLES 
                                        WHERE IDCLIENTE = '" + Cli + "' and RESPONSABLE like @responsable", conexionPrivavia2)
            buscadorPrivavia2.Parameters.AddWithValue("@responsable", "%" + TextBox5.Text + "%")
            Dim dtPrivavia2 As New DataTable
            Dim AdaptadorPrivavia2 As New SqlDataAdapter(buscadorPrivavia2)
            AdaptadorPrivavia2.Fill(dtPrivavia2)


            With ListBox6
                .DataSource = dtPrivavia2
                ' Display and value are both the RESPONSABLE text, so SelectedValue in
                ' ListBox6_Click is the name itself.
                .DisplayMember = "RESPONSABLE"
                .ValueMember = "RESPONSABLE"
                .Text = "SELECCIONA RESPONSABLE"
            End With
            conexionPrivavia2.Close()
            Me.Cursor = Cursors.Default
        Else
            ListBox6.Visible = False
        End If
    End Sub

    Private Sub ListBox6_Click(sender As Object, e As EventArgs) Handles ListBox6.Click
        ' The selected name is confirmed by an exact-match query against client 267 before it is
        ' written back.
        PedidoPor = ListBox6.SelectedValue
        Dim conexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
        conexionPrivavia.Open()
        If conexionPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim buscadorPrivavia As SqlCommand
        buscadorPrivavia = New SqlCommand("SELECT RESPONSABLE FROM RESPONSABLES WHERE IDCLIENTE = '" + "267" + "' AND RESPONSABLE = @responsable", conexionPrivavia)
        buscadorPrivavia.Parameters.AddWithValue("@responsable", TextoSQL(ListBox6.SelectedValue))
        Dim AdaptadorPrivavia As New SqlDataAdapter(buscadorPrivavia)
        Dim dtPrivavia As New DataTable
        AdaptadorPrivavia.Fill(dtPrivavia)
        If dtPrivavia.Rows.Count > 0 Then
            PedidoPor = Trim(Convert.ToString(dtPrivavia.Rows(0)("RESPONSABLE")))
            ' Writing TextBox5.Text raises TextChanged, which can show ListBox6 again; the hide at
            ' 355 runs after this and closes it.
            TextBox5.Text = Trim(Convert.ToString(dtPrivavia.Rows(0)("RESPONSABLE")))
            conexionPrivavia.Close()
        Else
            ' Reached when the selected value has no exact match, for example when nothing is
            ' selected and TextoSQL yields "".
            MsgBox("Este cliente no tiene responsables")
            ListBox6.Visible = False
            conexionPrivavia.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Me.Cursor = Cursors.Default
        ListBox6.Visible = False
    End Sub

    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        ' Enter uppercases the name, suppresses the default key handling and moves focus to the
        ' import button.
        If e.KeyChar = ChrW(Keys.Enter) Then
            TextBox5.Text = TextBox5.Text.ToUpper
            e.Handled = True
            Me.ActiveControl = Button1
        End If
    End Sub
End Class
