' Imports rows from the DATOS sheet of an Excel workbook into the Restauracion table, one INSERT
' for each row whose column 6 holds a value. Button1_Click opens the workbook through Excel
' interop and walks rows 2 to 5000. For each row it turns the column 6 start time into HH:mm, adds
' the column 7 hours to get the end time, and maps the column 4 category text to an id. It then
' reads the current MAX of ID, IDPADRE and NEXO and inserts the row with each value plus one.
' Values pass between these steps through AsignacionVariables and form-level fields, and the form
' closes once the count of inserted rows is shown.
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Label = System.Windows.Forms.Label
Imports TextBox = System.Windows.Forms.TextBox
Imports MessageBox = System.Windows.Forms.MessageBox
Imports ComboBox = System.Windows.Forms.ComboBox
Imports Excel = Microsoft.Office.Interop.Excel


Public Class EspecialHK
    ''' <summary>
    ''' Next ID and IDPADRE for the row being inserted, each one more than the table maximum read
    ''' just before that row's insert.
    ''' </summary>
    Dim nuevaID, nuevaIDP As Integer
    Dim IDCLIENTE As Object
    Dim CLIENTE As Object
    Dim SUBCLIENTE As Object
    Dim IDSUBCLIENTE As Object
    Dim IDCATEGORIA As Object
    Dim CATEGORIA As Object
    Dim entrada, salida1 As DateTime
    ''' <summary>
    ''' Counts only rows whose INSERT succeeded; this number is shown in the final message.
    ''' </summary>
    Dim peticiones As Integer = 0
    ''' <summary>
    ''' Start time in HH:mm form, written to both HORAENTRADA and HORAENTRADA2.
    ''' </summary>
    Dim HoraBien As Object
    Dim vuelta As Integer = 0
    Dim vueltaPro As Integer = 0
    Dim todo = ""
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Cursor = Cursors.WaitCursor
        Dim J As String
        J = "C:\Dallaren\JULIO.xlsx"
        Dim excelApp As New Excel.Application
        Dim excelLibro As Excel.Workbook
        excelLibro = excelApp.Workbooks.Open(J)
        excelApp.Visible = False
        Dim num As String
        num = "0"
        Dim CONEXIONn As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        CONEXIONn.Open()
        Dim fila = 2
        ' Row 1 is never read; every row from 2 to 5000 is visited even after the data ends.
        For fila = 2 To 5000
            Try
                '///////////////////////////////////////////////////////DATOS////////////////////////////////////////////////////////////
                If excelApp.Worksheets("DATOS").cells(fila, 6).value Is Nothing Then
                    Continue For
                Else
                    ' Client and subclient ids are the same for every imported row.
                    IDCLIENTE = "264"
                    CLIENTE = "CATERING EJEMPLO"
                    IDSUBCLIENTE = "2"

                    ' Start and end dates are the same for every imported row, whatever the sheet
                    ' holds.
                    AsignacionVariables.Resfechaini = "28/11/2019"
                    AsignacionVariables.Resfechafin = "28/11/2019"

                    ' Start times are padded by length: 8 becomes 0800, 14 becomes 1400, and a
                    ' three-digit value such as 830 becomes 0830.
                    AsignacionVariables.Reshoraini = excelApp.Worksheets("DATOS").cells(fila, 6).value
                    If Len(AsignacionVariables.Reshoraini) = 1 Then
                        AsignacionVariables.Reshoraini = "0" & AsignacionVariables.Reshoraini & "00"
                    ElseIf Len(AsignacionVariables.Reshoraini) = 2 Then
                        AsignacionVariables.Reshoraini = AsignacionVariables.Reshoraini & "00"
                    End If

                    AsignacionVariables.NOVOENTRADA = excelApp.Worksheets("DATOS").cells(fila, 6).value
                    AsignacionVariables.NOVOENTRADA2 = excelApp.Worksheets("DATOS").cells(fila, 6).value
                    ' Column 7 is the hours worked; the same value sets the end time and is stored
                    ' as horas, horas2 and HORASCONTRATO.
                    AsignacionVariables.NOVOESTIMADAS = excelApp.Worksheets("DATOS").cells(fila, 7).value
                    AsignacionVariables.NOVOESTIMADAS2 = excelApp.Worksheets("DATOS").cells(fila, 7).value
                    If Len(AsignacionVariables.NOVOENTRADA) = 3 Then
                        AsignacionVariables.NOVOENTRADA = "0" & AsignacionVariables.NOVOENTRADA
                    End If

                    If Len(AsignacionVariables.Reshoraini) = 3 Then
                        AsignacionVariables.Reshoraini = "0" & AsignacionVariables.Reshoraini
                    End If

                    ' 2400 is rewritten as midnight so that the text 24:00 is never parsed as a
                    ' time.
                    If AsignacionVariables.Reshoraini = "2400" Then
                        AsignacionVariables.Reshoraini = "0000"
                    End If
                    ' entrada and salida1 are both built from the padded start time, so they hold
                    ' the same time.
                    AsignacionVariables.NOVOENTRADA = AsignacionVariables.Reshoraini

                    ' Splits the four digits into hours and minutes, e.g. 0830 gives 08:30, which
                    ' is then converted to DateTime.
                    salida1 = Mid(AsignacionVariables.Reshoraini, 1, 2) & ":" & Mid(AsignacionVariables.Reshoraini, 3, 2)
                    entrada = Mid(AsignacionVariables.NOVOENTRADA, 1, 2) & ":" & Mid(AsignacionVariables.NOVOENTRADA, 3, 2)

                    ' Adds the column 7 hours to the start. 08:30 plus 6 gives 14:30, and 22:00
                    ' plus 4 gives 02:00, because only HH:mm is kept.
                    AsignacionVariables.NOVOSALIDA = Format(DateAdd("H", AsignacionVariables.NOVOESTIMADAS2, entrada), "HH:mm")

                    ' Adds a leading zero when the hour is below 10, so HoraBien takes the HH:mm
                    ' form in both cases.
                    If Hour(entrada) < 10 Then
                        HoraBien = "0" & Mid(entrada, 1, 4)
                    Else
                        HoraBien = Mid(entrada, 1, 5)
                    End If

                    AsignacionVariables.Reshorafin = excelApp.Worksheets("DATOS").cells(fila, 8).value
                    AsignacionVariables.ResTrabajadorSYDANIA = excelApp.Worksheets("DATOS").cells(fila, 10).value
                    AsignacionVariables.ResTrabajador = excelApp.Worksheets("DATOS").cells(fila, 2).value
                    AsignacionVariables.ResSalon = excelApp.Worksheets("DATOS").cells(fila, 9).value
                    AsignacionVariables.Reshorafin2 = excelApp.Worksheets("DATOS").cells(fila, 8).value

                    ' The column 4 text must match one of the cases below exactly.
                    CATEGORIA = excelApp.Worksheets("DATOS").cells(fila, 4).value
                    AsignacionVariables.HorasDia = excelApp.Worksheets("DATOS").Cells(fila, 7).Value

                    Select Case CATEGORIA
                        Case "MARMITON"
                            IDCATEGORIA = "17"
                        Case "AYUDANTE CAMARERO"
                            IDCATEGORIA = "12"
                        Case "CAMARERO"
                            IDCATEGORIA = "19"
                        Case "AY.COCINA"
                            IDCATEGORIA = "15"
                        Case "COCINERO"
                            IDCATEGORIA = "13"
                        Case "2 COCINA"
                            IDCATEGORIA = "27"
                        Case "DONCELLA"
                            IDCATEGORIA = "53"
                        Case "AUX.SERVICIOS"
                            IDCATEGORIA = "12345"
                        Case "CONDUCTOR"
                            IDCATEGORIA = "61"
                        ' An unknown category stops the whole import. Rows inserted before it stay
                        ' in the table, and the count message is not shown.
                        Case Else
                            MsgBox("CATEGORIA NO DEFINIDA, PONTE EN CONTACTO CON EL DEPARTAMENTO DE INFORMATICA")
                            CONEXIONn.Close()
                            excelApp.Quit()
                            Cursor = Cursors.Default
                            Exit Sub

                    End Select

                    ' Counts rows that passed the category mapping, including rows whose insert
                    ' later fails.
                    AsignacionVariables.NOVOCANTIDAD = AsignacionVariables.NOVOCANTIDAD + 1
                End If
            Catch ex As Exception
                ' Any exception while reading the row ends the import with this message, not only
                ' a missing DATOS sheet.
                MsgBox("El nombre de la hoja del excel no DATOS, cambialo y vuelve a intentarlo")
                CONEXIONn.Close()
                excelApp.Quit()
                Cursor = Cursors.Default
                Exit Sub
            End Try

            vuelta = 0
            ProgressBar1.Visible = True
            ProgressBar1.Maximum = num
            Dim fech As String
            ' The first ten characters of the current date-time text are stored as FECHARECEPCION.
            fech = Mid(DateTime.Now, 1, 10)
            ' The maxima are read again for each row, so each insert follows the one before it.
            ' With MAX(ID) at 500 this row gets 501, and the next row reads 501 and gets 502.
            Dim igi As New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", CONEXIONn)
            Dim tablaigi As New DataTable()
            Dim sdaigi As New SqlDataAdapter(igi)
            sdaigi.Fill(tablaigi)

            Dim igip As New SqlCommand(" SELECT MAX(IDPADRE) IDPADRE FROM Restauracion", CONEXIONn)
            Dim tablaigip As New DataTable()
            Dim sdaigip As New SqlDataAdapter(igip)
            sdaigip.Fill(tablaigip)

            nuevaIDP = Convert.ToString(tablaigip.Rows(0)("IDPADRE"))
            nuevaIDP = nuevaIDP + 1
            nuevaID = Convert.ToString(tablaigi.Rows(0)("ID"))
            nuevaID = nuevaID + 1
            ' NEXO is numbered the same way, one more than the current maximum.
            Dim igi4 As New SqlCommand(" SELECT MAX(NEXO) NEXO FROM Restauracion", CONEXIONn)
            Dim tablaigi4 As New DataTable()
            Dim sdaigi4 As New SqlDataAdapter(igi4)
            sdaigi4.Fill(tablaigi4)

            Dim NEXO As Integer = Convert.ToString(tablaigi4.Rows(0)("NEXO"))
            NEXO = NEXO + 1

            ' Several columns take fixed values: SUBCLIENTE RESTAURACION, pedidopor ESPECIAL,
            ' CONFIRMADO S, TIPOCONTRATO DIARIO and cantidad 1. HORAENTRADA2, HORASALIDA2 and
            ' horas2 reuse the same parameters as the first set.
            Dim igi3 As New SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
                                        IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, pedidopor, CONFIRMADO,RESUELTA,
                                        MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO, DEPARTAMENTO,NEXO,LETRACONTRATO,FORMAPEDIDO,
                                        cantidad, HORAENTRADA2, HORASALIDA2,horas2, trabajador, idtrabajador) 
                                        VALUES(@id,@fechaini,@fechafin,@fech,@horabien,
                                        @salida,@nombreacceso,
                                        @idcliente,@idsubcliente,@idcategoria,@cliente,'RESTAURACION',@categoria,@salon,
                                        'ESPECIAL','S' ,'N','N','N',@idpadre,'DIARIO',
                                        @param1,'1','1',@horascontrato,'Restauracion',@nexo, 'D','Email','1',@horabien, @salida,@param1,@trabajador,@idtrabajador)", CONEXIONn)

            ' The INSERT runs through SqlDataAdapter.Fill, which executes the command; tablaigi3
            ' gets no rows.
            Dim sdaigi3 As New SqlDataAdapter(igi3)
            Dim tablaigi3 As New DataTable()
            igi3.Parameters.AddWithValue("@param1", AsignacionVariables.NOVOESTIMADAS2)
            ' Appending "" passes each value as text, and SQL Server converts it to the column's
            ' type.
            igi3.Parameters.AddWithValue("@id", nuevaID & "")
            igi3.Parameters.AddWithValue("@fechaini", AsignacionVariables.Resfechaini & "")
            igi3.Parameters.AddWithValue("@fechafin", AsignacionVariables.Resfechafin & "")
            igi3.Parameters.AddWithValue("@fech", fech & "")
            igi3.Parameters.AddWithValue("@horabien", HoraBien & "")
            igi3.Parameters.AddWithValue("@salida", AsignacionVariables.NOVOSALIDA & "")
            igi3.Parameters.AddWithValue("@nombreacceso", AsignacionVariables.NOMBREACCESO & "")
            igi3.Parameters.AddWithValue("@idcliente", IDCLIENTE & "")
            igi3.Parameters.AddWithValue("@idsubcliente", IDSUBCLIENTE & "")
            igi3.Parameters.AddWithValue("@idcategoria", IDCATEGORIA & "")
            igi3.Parameters.AddWithValue("@cliente", CLIENTE & "")
            igi3.Parameters.AddWithValue("@categoria", CATEGORIA & "")
            igi3.Parameters.AddWithValue("@salon", AsignacionVariables.ResSalon & "")
            igi3.Parameters.AddWithValue("@idpadre", nuevaIDP & "")
            igi3.Parameters.AddWithValue("@horascontrato", AsignacionVariables.NOVOESTIMADAS2 & "")
            igi3.Parameters.AddWithValue("@nexo", NEXO & "")
            igi3.Parameters.AddWithValue("@trabajador", AsignacionVariables.ResTrabajador & "")
            igi3.Parameters.AddWithValue("@idtrabajador", AsignacionVariables.ResTrabajadorSYDANIA & "")
            ' A failed insert is reported, the loop goes on and the row is not counted in
            ' peticiones.
            Try
                sdaigi3.Fill(tablaigi3)
            Catch ex As Exception
                MsgBox("Error importadas" & " " & ex.Message)
                Continue For
            End Try


            peticiones = peticiones + 1

        Next
        ' Reports only successful inserts; rows skipped for an empty column 6 or a failed insert
        ' are not counted.
        MsgBox(peticiones & " " & "Peticiones importadas")
        ProgressBar1.Visible = False
        Label4.Visible = False


        CONEXIONn.Close()

        ' Drops the workbook reference and quits Excel so the interop process does not stay open
        ' after the import.
        excelLibro = Nothing
        excelApp.Quit()
        excelApp = Nothing
        Cursor = Cursors.Default
        ' The form closes after each completed import, so the button cannot be run again without
        ' reopening it.
        Me.Close()
    End Sub
End Class
