' Windows form that lists training courses and registers new ones in the course table. On load it
' binds the promotion, course-type and teacher lookups to three combo boxes, then fills the grid
' from a query that joins courses with those three tables. Clicking the picture box checks the
' typed fields and the three date ranges, takes the next id as one above the current maximum,
' picks certificate texts by course-type name and inserts the row, then reloads the grid with the
' same query and layout. The two masked time boxes react to Enter: the first passes focus to the
' second, and the second works out the hours per day into the box the insert sends as hours per
' day.
Imports System.Data.SqlClient
Public Class NuevoCurso
    Private ConexionSYDANIA As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
    ''' <summary>
    ''' Every command in the form runs on this connection. It is never opened in code: each
    ''' SqlDataAdapter.Fill opens it when it is closed and closes it again afterwards.
    ''' </summary>
    Private ConexionPrivavia As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
    ''' <summary>
    ''' Untyped (Object) fields that hold each combo box's selected id as it stands right after
    ''' binding in the load handler.
    ''' </summary>
    Dim selpromo, seltipcur, selprof

    ''' <summary>
    ''' Fills the three lookups in order: promotions, course types, teachers. Then it fills the
    ''' grid. If any query throws, a message names what failed and the handler returns at once, so
    ''' the lookups and grid after that point stay empty.
    ''' </summary>
    Private Sub NuevoCurso_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'promociones
        Dim CMDpro1 As New SqlCommand("SELECT  [PROID],[PRONOMBRE] FROM [PRIVAVIA].[dbo].[PROMOCIONES] order by PRONOMBRE", ConexionPrivavia)
        Dim DAprogrupos1 As New SqlDataAdapter(CMDpro1)
        Dim DTpromogroupos1 As New DataTable
        Try
            DAprogrupos1.Fill(DTpromogroupos1)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar promociones", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Binding a DataTable shows the name column while SelectedValue returns the id column. The
        ' insert later reads these ids through SelectedValue.
        With ComboBox4ncu
            .DataSource = DTpromogroupos1
            .DisplayMember = "PRONOMBRE"
            .ValueMember = "PROID"
            .Select()

        End With
        ' SelectedValue is read straight after binding, so it holds the id of the first row in
        ' name order, or Nothing if the table is empty.
        selpromo = ComboBox4ncu.SelectedValue

        'tipo de curso
        Dim CMDpro2 As New SqlCommand("SELECT  [TCID],[TCNOMBRE] FROM [PRIVAVIA].[dbo].[TIPOCURSO] order by TCNOMBRE", ConexionPrivavia)
        Dim DAprogrupos2 As New SqlDataAdapter(CMDpro2)
        Dim DTpromogroupos2 As New DataTable
        Try
            DAprogrupos2.Fill(DTpromogroupos2)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los tipos de curso", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        With ComboBox2ncu
            .DataSource = DTpromogroupos2
            .DisplayMember = "TCNOMBRE"
            .ValueMember = "TCID"
            .Select()

        End With
        seltipcur = ComboBox2ncu.SelectedValue

        'profesores
        Dim CMDpro3 As New SqlCommand("SELECT [PROFID],PROFNOMBRE + ' ' + PROAPELLIDOS as PROFNOMBRE FROM [PRIVAVIA].[dbo].[PROFESORES] order by profnombre", ConexionPrivavia)
        Dim DAprogrupos3 As New SqlDataAdapter(CMDpro3)
        Dim DTpromogroupos3 As New DataTable
        Try
            DAprogrupos3.Fill(DTpromogroupos3)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los profesores", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        With ComboBox1ncu
            .DataSource = DTpromogroupos3
            .DisplayMember = "PROFNOMBRE"
            .ValueMember = "PROFID"
            .Select()

        End With
        selprof = ComboBox1ncu.SelectedValue

        'cursos
        ComboBox4ncu.Select()
        ' CUID is shown left-padded with zeros to four characters, so an id of 7 appears as 0007.
        ' The inner joins list only courses whose teacher, type and promotion rows all exist.
        Dim CMD As New SqlCommand("SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],[CUPRECIO],PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE + ' ' + PROAPELLIDOS as PROFNOMBRE,CUOBSERVACIONES
        ,[CUFECHAINICIOt],[CUFECHAFINt],[CUFECHAINICIOp],[CUFECHAFINp],CUHORASCURSO
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
        order by [CUNOMBRECURSO]", ConexionPrivavia)
        Dim DA As New SqlDataAdapter(CMD)
        Dim DT As New DataTable
        Try
            DA.Fill(DT)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los cursos", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' The column indexes below follow the order of the 16 columns in the SELECT, from the
        ' padded id at 0 to CUHORASCURSO at 15. Reordering the query means renumbering these lines
        ' and the loop that colours the headers. Widths given as strings are converted to integers
        ' by VB.
        DataGridView2ncu.DataSource = DT
        DataGridView2ncu.Columns(0).HeaderText = "Nº"
        DataGridView2ncu.Columns(0).Width = "40"
        DataGridView2ncu.Columns(1).HeaderText = "Tipo curso"
        DataGridView2ncu.Columns(1).Width = "130"
        DataGridView2ncu.Columns(2).HeaderText = "Nombre"
        DataGridView2ncu.Columns(2).Width = "180"
        DataGridView2ncu.Columns(3).HeaderText = "Inicio"
        DataGridView2ncu.Columns(3).Width = "80"
        DataGridView2ncu.Columns(4).HeaderText = "Fin"
        DataGridView2ncu.Columns(4).Width = "80"
        DataGridView2ncu.Columns(5).HeaderText = "Precio"
        DataGridView2ncu.Columns(5).Width = "60"
        DataGridView2ncu.Columns(6).HeaderText = "Promocion"
        DataGridView2ncu.Columns(6).Width = "100"
        DataGridView2ncu.Columns(7).HeaderText = "P"
        DataGridView2ncu.Columns(7).Width = "30"
        DataGridView2ncu.Columns(8).HeaderText = "T"
        DataGridView2ncu.Columns(8).Width = "30"
        DataGridView2ncu.Columns(9).HeaderText = "Profesor"
        DataGridView2ncu.Columns(9).Width = "150"
        DataGridView2ncu.Columns(10).HeaderText = "Observación"
        DataGridView2ncu.Columns(10).Width = "200"
        DataGridView2ncu.Columns(11).HeaderText = "Inicio Teoria"
        DataGridView2ncu.Columns(11).Width = "80"
        DataGridView2ncu.Columns(12).HeaderText = "Fin teoria"
        DataGridView2ncu.Columns(12).Width = "80"
        DataGridView2ncu.Columns(13).HeaderText = "Inicio practica"
        DataGridView2ncu.Columns(13).Width = "80"
        DataGridView2ncu.Columns(14).HeaderText = "Fin practica"
        DataGridView2ncu.Columns(14).Width = "80"
        DataGridView2ncu.Columns(15).HeaderText = "Horas"
        DataGridView2ncu.Columns(15).Width = "50"

        Me.Cursor = Cursors.Default

        For I As Int32 = 0 To 15
            DataGridView2ncu.Columns(I).HeaderCell.Style.BackColor = Color.Orange
        Next

    End Sub
    ''' <summary>
    ''' Validates in a fixed order: price, total hours, hours per day (only when practice is
    ''' checked), name, the course date range, the theory range and then the practice range. The
    ''' first failure shows a message and nothing is inserted. Only when all of them pass does it
    ''' compute the id, insert the row and refresh the grid.
    ''' </summary>
    Private Sub PictureBox1ncu_Click(sender As Object, e As EventArgs) Handles PictureBox1ncu.Click
        If TextBox2ncu.Text = "" Then
            MsgBox("Falta poner el precio", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
        Else
            If TextBoxhoras.Text = "" Then
                MsgBox("Falta poner las horas del curso", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
            Else

                ' TextBox2NPIc is filled by the Enter handler of the second time box. With
                ' practice checked, the course cannot be saved until that box has a value.
                If CheckBox2ncu.Checked Then
                    If TextBox2NPIc.Text = "" Then
                        MsgBox("Falta poner las horas al dia de las practicas", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
                If TextBox1ncu.Text = "" Then
                    MsgBox("Falta poner el nombre del curso", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                Else
                    Dim fechaInicio As String = ""
                    Dim fechaFin As String = ""
                    Dim dia1 As String = ""
                    Dim mes1 As String = ""
                    Dim anyo1 As String = ""
                    Dim dia2 As String = ""
                    Dim mes2 As String = ""
                    Dim anyo2 As String = ""

                    ' The picker's DateTime is turned into a string in the current culture, and
                    ' characters 1–2, 4–5 and 7–10 are taken. Under a dd/MM/yyyy format these are
                    ' day, month and year. The rebuilt string drops the time part.
                    dia1 = Mid((DateTimePicker1ncu.Value), 1, 2)
                    mes1 = Mid((DateTimePicker1ncu.Value), 4, 2)
                    anyo1 = Mid((DateTimePicker1ncu.Value), 7, 4)

                    fechaInicio = dia1 & "/" & mes1 & "/" & anyo1

                    dia2 = Mid((DateTimePicker2ncu.Value), 1, 2)
                    mes2 = Mid((DateTimePicker2ncu.Value), 4, 2)
                    anyo2 = Mid((DateTimePicker2ncu.Value), 7, 4)

                    fechaFin = dia2 & "/" & mes2 & "/" & anyo2

                    ' DateDiff converts both strings to dates and counts days from start to end.
                    ' Only a negative count is rejected, so a course may start and end on the same
                    ' day.
                    If DateDiff("d", fechaInicio, fechaFin) < 0 Then
                        MsgBox("Las fechas no estan correctas. revisalas por favor", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                    Else

                        ' The theory and practice ranges use the first ten characters of each
                        ' picker's string form, which is the same date-only text sent to the
                        ' insert further down.
                        If DateDiff("d", Mid((DateTimePickercuti.Value), 1, 10), Mid((DateTimePickercutf.Value), 1, 10)) < 0 Then
                            MsgBox("Las fechas de la teoria no estan correctas. revisalas por favor", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                        Else
                            If DateDiff("d", Mid((DateTimePickercupi.Value), 1, 10), Mid((DateTimePickercupf.Value), 1, 10)) < 0 Then
                                MsgBox("Las fechas de las practicas no estan correctas. revisalas por favor", MsgBoxStyle.Critical)
                                Me.Cursor = Cursors.Default
                            Else
                                ' MAX returns one row even when the table is empty, with a NULL
                                ' value, so Rows(0) further down always exists after a successful
                                ' fill.
                                Dim CONSULTANUM As New SqlCommand(" SELECT MAX(CUID) CUID FROM cursos", ConexionPrivavia)
                                Dim ADAPTERNUM As New SqlDataAdapter(CONSULTANUM)
                                Dim TABLANUM As New DataTable
                                Try
                                    ADAPTERNUM.Fill(TABLANUM)
                                Catch ex As Exception
                                    MsgBox("No se ha podido encontrar el nuevo id de curso", MsgBoxStyle.Critical)
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End Try
                                Dim texto1 As String = ""
                                Dim texto2 As String = ""
                                Dim texto3 As String = ""

                                ' Matches on the displayed course-type name, not its id. Types
                                ' that are not listed leave all three texts empty. "Camarero" and
                                ' "Aux. de camarero" get the same third text.
                                Select Case ComboBox2ncu.Text
                                    Case = "Camarero"
                                        texto1 = "En reconocimiento a la formación teórico-práctica realizada durante "
                                        texto2 = " horas, adquiriendo los conocimientos profesionales en: "
                                        texto3 = "Ayudante de Camarero para Empresas de Restauracion, Bares y Cafeterías."
                                    Case = "Housekeeping"
                                        texto1 = "En reconocimiento a la formación teórico-práctica realizada durante "
                                        texto2 = " horas, adquiriendo los conocimientos profesionales en: "
                                        texto3 = "Puesta a Punto de Habitaciones y Áreas Comunes en Alojamientos Hoteleros."
                                    Case = "Gobernanta"
                                        texto1 = "En reconocimiento a la formación teórico-práctica realizada durante "
                                        texto2 = " horas, adquiriendo los conocimientos profesionales en: "
                                        texto3 = "Gestión de Habitaciones y Supervisión de Limpieza en Alojamientos Hoteleros."
                                    Case = "Empleada Domestica"
                                        texto1 = "En reconocimiento a la formación teórico-práctica realizada durante "
                                        texto2 = " horas, adquiriendo los conocimientos profesionales en: "
                                        texto3 = "Empleada Domestica."
                                    Case = "Aux. de camarero"
                                        texto1 = "En reconocimiento a la formación teórico-práctica realizada durante "
                                        texto2 = " horas, adquiriendo los conocimientos profesionales en: "
                                        texto3 = "Ayudante de Camarero para Empresas de Restauracion, Bares y Cafeterías."
                                End Select

                                Dim horaEntrada, horaSalida As String
                                horaEntrada = MaskedTextBox1NPIc.Text
                                horaSalida = MaskedTextBox2NPIc.Text

                                ' The masked time text is stored with a dot in place of the colon,
                                ' so 08:30 is saved as 08.30.
                                horaEntrada = Replace(horaEntrada, ":", ".")
                                horaSalida = Replace(horaSalida, ":", ".")


                                ' A NULL maximum converts to an empty string and becomes "0".
                                ' Adding 1 to the string converts it to a number, and the result
                                ' goes back into the string: a maximum of 41 gives "42", and an
                                ' empty table gives "1".
                                Dim nuevonumero As String = Convert.ToString(TABLANUM.Rows(0)("CUID"))
                                If nuevonumero = "" Then nuevonumero = "0"
                                nuevonumero = nuevonumero + 1
                                ' The course-type, promotion and teacher ids come from
                                ' SelectedValue, the value column bound at load, and not from the
                                ' text shown in each combo box.
                                Dim tipocurso As String = Trim(ComboBox2ncu.SelectedValue)
                                Dim promo, prof
                                promo = ComboBox4ncu.SelectedValue
                                prof = ComboBox1ncu.SelectedValue
                                ' The practice and theory flags are stored as "S" when the box is
                                ' checked and "N" otherwise. The grid shows them in the narrow P
                                ' and T columns.
                                Dim checkprac As String = ""
                                Dim checkTeor As String = ""
                                If CheckBox1ncu.Checked = True Then
                                    checkTeor = "S"
                                Else
                                    checkTeor = "N"
                                End If
                                If CheckBox2ncu.Checked = True Then
                                    checkprac = "S"
                                Else
                                    checkprac = "N"
                                End If

                                ' The 24 columns are paired by position with the 24 parameters.
                                ' The two hour fields use the placeholders @param2 and @param3,
                                ' which get their values further down.
                                Dim CORNOM1 As New SqlCommand("insert into cursos ([CUID],[CUIDTIPOCURSO],[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],[CUPRECIO],[CUIDPROMO],[CUPRACTICA],[CUTEORIA],[CUIDPROF],[CUUSUARIO]
        ,[CUALTA],CUOBSERVACIONES,CUHORASCURSO,[CUFECHAINICIOt],[CUFECHAFINt],[CUFECHAINICIOp],[CUFECHAFINp],[CUTEXTO1],[CUTEXTO2],[CUTEXTO3],CUHORAENTRADA,CUHORASALIDA,CUHORASDIA)
        values(@cuid,@tipo,@nombre,@inicio,@fin,@precio,@promo,
        @practica,@teoria,@prof,@usuario,@alta,@observaciones,@horas
        ,@inicioteoria,@finteoria,@iniciopractica,@finpractica
        ,@texto1,@texto2,@texto3,@param2,@param3,@horasdia)", ConexionPrivavia)
                                Dim ADAPTERcurset As New SqlDataAdapter(CORNOM1)
                                Dim TABLAcurset As New DataTable
                                Try
                                    ' The id, dates and hours are passed as strings; the price as the number typed.
                                    CORNOM1.Parameters.AddWithValue("@cuid", nuevonumero)
                                    CORNOM1.Parameters.AddWithValue("@tipo", tipocurso)
                                    CORNOM1.Parameters.AddWithValue("@nombre", Trim(TextBox1ncu.Text))
                                    CORNOM1.Parameters.AddWithValue("@inicio", fechaInicio)
                                    CORNOM1.Parameters.AddWithValue("@fin", fechaFin)
                                    ' CDec throws on a price that is not numeric. This happens
                                    ' inside the Try before Fill runs, so the failure message is
                                    ' shown and no row is written.
                                    CORNOM1.Parameters.AddWithValue("@precio", CDec(Trim(TextBox2ncu.Text)))
                                    CORNOM1.Parameters.AddWithValue("@promo", Convert.ToString(promo))
                                    CORNOM1.Parameters.AddWithValue("@practica", checkprac)
                                    CORNOM1.Parameters.AddWithValue("@teoria", checkTeor)
                                    CORNOM1.Parameters.AddWithValue("@prof", Convert.ToString(prof))
                                    CORNOM1.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                                    ' The creation timestamp is sent as the current date and time
                                    ' converted to text in the machine's culture.
                                    CORNOM1.Parameters.AddWithValue("@alta", CStr(Date.Now))
                                    CORNOM1.Parameters.AddWithValue("@observaciones", Trim(TextBox1obcu.Text))
                                    CORNOM1.Parameters.AddWithValue("@horas", Trim(TextBoxhoras.Text))
                                    CORNOM1.Parameters.AddWithValue("@inicioteoria", Mid((DateTimePickercuti.Value), 1, 10))
                                    CORNOM1.Parameters.AddWithValue("@finteoria", Mid((DateTimePickercutf.Value), 1, 10))
                                    CORNOM1.Parameters.AddWithValue("@iniciopractica", Mid((DateTimePickercupi.Value), 1, 10))
                                    CORNOM1.Parameters.AddWithValue("@finpractica", Mid((DateTimePickercupf.Value), 1, 10))
                                    CORNOM1.Parameters.AddWithValue("@texto1", texto1)
                                    CORNOM1.Parameters.AddWithValue("@texto2", texto2)
                                    CORNOM1.Parameters.AddWithValue("@texto3", texto3)
                                    CORNOM1.Parameters.AddWithValue("@horasdia", TextBox2NPIc.Text.Trim())
                                    CORNOM1.Parameters.AddWithValue("@param2", horaEntrada)
                                    CORNOM1.Parameters.AddWithValue("@param3", horaSalida)
                                    ' Fill runs the INSERT. It returns no rows, so TABLAcurset
                                    ' stays empty. Any database error, such as a duplicate id,
                                    ' lands in the Catch and the method returns before the success
                                    ' message.
                                    ADAPTERcurset.Fill(TABLAcurset)
                                Catch ex As Exception
                                    MsgBox("No se ha podido añadir el curso", MsgBoxStyle.Critical)
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End Try

                                ' At this point the row is saved. If the reload below fails, only
                                ' the grid is left stale.
                                MsgBox("Curso añadido con exito", MsgBoxStyle.OkOnly)

                                'consulta para cargar los cursos dentro del grid
                                Dim CMD As New SqlCommand("SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],[CUPRECIO],PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE + ' ' + PROAPELLIDOS as PROFNOMBRE,CUOBSERVACIONES
        ,[CUFECHAINICIOt],[CUFECHAFINt],[CUFECHAINICIOp],[CUFECHAFINp],CUHORASCURSO
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
        order by [CUNOMBRECURSO]", ConexionPrivavia)
                                ' Same query and column layout as in the load handler, so the new
                                ' course appears in the grid in name order.
                                Dim DA As New SqlDataAdapter(CMD)
                                Dim DT As New DataTable
                                Try
                                    DA.Fill(DT)
                                Catch ex As Exception
                                    MsgBox("No se ha podido encontrar los cursos", MsgBoxStyle.Critical)
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End Try

                                DataGridView2ncu.DataSource = DT
                                DataGridView2ncu.Columns(0).HeaderText = "Nº"
                                DataGridView2ncu.Columns(0).Width = "40"
                                DataGridView2ncu.Columns(1).HeaderText = "Tipo curso"
                                DataGridView2ncu.Columns(1).Width = "130"
                                DataGridView2ncu.Columns(2).HeaderText = "Nombre"
                                DataGridView2ncu.Columns(2).Width = "180"
                                DataGridView2ncu.Columns(3).HeaderText = "Inicio"
                                DataGridView2ncu.Columns(3).Width = "80"
                                DataGridView2ncu.Columns(4).HeaderText = "Fin"
                                DataGridView2ncu.Columns(4).Width = "80"
                                DataGridView2ncu.Columns(5).HeaderText = "Precio"
                                DataGridView2ncu.Columns(5).Width = "60"
                                DataGridView2ncu.Columns(6).HeaderText = "Promocion"
                                DataGridView2ncu.Columns(6).Width = "100"
                                DataGridView2ncu.Columns(7).HeaderText = "P"
                                DataGridView2ncu.Columns(7).Width = "30"
                                DataGridView2ncu.Columns(8).HeaderText = "T"
                                DataGridView2ncu.Columns(8).Width = "30"
                                DataGridView2ncu.Columns(9).HeaderText = "Profesor"
                                DataGridView2ncu.Columns(9).Width = "150"
                                DataGridView2ncu.Columns(10).HeaderText = "Observación"
                                DataGridView2ncu.Columns(10).Width = "200"
                                DataGridView2ncu.Columns(11).HeaderText = "Inicio Teoria"
                                DataGridView2ncu.Columns(11).Width = "80"
                                DataGridView2ncu.Columns(12).HeaderText = "Fin teoria"
                                DataGridView2ncu.Columns(12).Width = "80"
                                DataGridView2ncu.Columns(13).HeaderText = "Inicio practica"
                                DataGridView2ncu.Columns(13).Width = "80"
                                DataGridView2ncu.Columns(14).HeaderText = "Fin practica"
                                DataGridView2ncu.Columns(14).Width = "80"
                                DataGridView2ncu.Columns(15).HeaderText = "Horas"
                                DataGridView2ncu.Columns(15).Width = "50"

                                Me.Cursor = Cursors.Default

                                For I As Int32 = 0 To 15
                                    DataGridView2ncu.Columns(I).HeaderCell.Style.BackColor = Color.Orange
                                Next

                                ' Only the name, price, total hours and hours-per-day boxes are
                                ' cleared. Observations, combo boxes, dates and checkboxes keep
                                ' their values for the next course.
                                TextBox1ncu.Text = ""
                                TextBox2ncu.Text = ""
                                TextBoxhoras.Text = ""
                                TextBox2NPIc.Text = ""
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Only Enter is handled. Marking it handled keeps the key from reaching the control. A trimmed
    ''' text of at least five characters (HH:MM) moves focus to the end-time box; anything shorter
    ''' shows the four-digit message and keeps focus here.
    ''' </summary>
    Private Sub MaskedTextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox1NPIc.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Dim CADENA1 As String = Trim(MaskedTextBox1NPIc.Text)
            Dim longitud1 As Integer = CADENA1.Length
            If longitud1 < 5 Or longitud1 = 1 Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS", MsgBoxStyle.OkOnly)
                Me.ActiveControl = MaskedTextBox1NPIc
                MaskedTextBox1NPIc.Select()
            Else
                Me.ActiveControl = MaskedTextBox2NPIc
                MaskedTextBox2NPIc.Select()
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' On Enter, checks the end time's length as the start box does. When both masks are full, it
    ''' writes the hours between start and end into TextBox2NPIc and keeps the same value in
    ''' TotalHoras for the eight-hour limit below.
    ''' </summary>
    Private Sub MaskedTextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox2NPIc.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Dim CADENA1 As String = Trim(MaskedTextBox2NPIc.Text)
            Dim longitud1 As Integer = CADENA1.Length
            If longitud1 < 5 Or longitud1 = 1 Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS", MsgBoxStyle.OkOnly)
                Me.ActiveControl = MaskedTextBox2NPIc
                MaskedTextBox2NPIc.Select()
            Else

                Dim TotalHoras As Double
                ' If either mask is incomplete, no hours are computed. TotalHoras stays at the
                ' Double default of 0, so the eight-hour warning cannot fire.
                If (MaskedTextBox2NPIc.MaskFull = True) And (MaskedTextBox1NPIc.MaskFull = True) Then
                    Dim horainicio As String = Mid(MaskedTextBox1NPIc.Text, 1, 2)
                    Dim horafin As String = Mid(MaskedTextBox2NPIc.Text, 1, 2)
                    Dim minutosinicio As String = Mid(MaskedTextBox1NPIc.Text, 4, 2)
                    ' IsDate rejects values the mask allows but that are not times, such as 25:00.
                    ' Focus then goes back to the start box.
                    If Not IsDate(MaskedTextBox1NPIc.Text) Or Not IsDate(MaskedTextBox2NPIc.Text) Then
                        MsgBox("LA HORA NO ES CORRECTA", MsgBoxStyle.OkOnly)
                        MaskedTextBox1NPIc.Select()
                        Exit Sub
                    End If
                    ' Both texts become DateTime values that share the same date part, so
                    ' comparing them compares only times.
                    Dim inicio As DateTime = Format(MaskedTextBox1NPIc.Text, "Short Time")
                    Dim fin As DateTime = Format(MaskedTextBox2NPIc.Text, "Short Time")
                    ' An end later than the start is a same-day shift. An end at or before the
                    ' start is treated as running past midnight.
                    If fin > inicio Then
                        ' Example: 08:00 to 12:30 is 270 minutes, so the box shows 4.5. TotalHoras
                        ' keeps the same fractional value, so 8.5 counts as more than 8.
                        TextBox2NPIc.Text = (DateDiff(DateInterval.Minute, inicio, fin)) / 60
                        TotalHoras = (DateDiff(DateInterval.Minute, inicio, fin)) / 60
                    Else
                        ' This compares two-digit strings, so "13" to "23" count as afternoon
                        ' starts. suma1 is the whole hours left until midnight: a start of 22
                        ' gives 2.
                        If horainicio > "12" Then
                            Dim suma1 As Double = 24 - horainicio
                            ' The start is reset to the same minute past midnight before the
                            ' difference is taken.
                            Select Case minutosinicio
                                Case = "00"
                                    inicio = "00:00"
                                Case = "15"
                                    inicio = "00:15"
                                Case = "30"
                                    inicio = "00:30"
                                Case = "45"
                                    inicio = "00:45"
                                Case Else
                                    inicio = "00:" & minutosinicio
                            End Select
                            ' Example: 22:30 to 02:00. suma1 is 2, the start becomes 00:30, and
                            ' 00:30 to 02:00 is 90 minutes, or 1.5. The total is 3.5 hours. Equal
                            ' times such as 20:00 to 20:00 give 4 + 20 = 24.
                            TextBox2NPIc.Text = ((DateDiff(DateInterval.Minute, inicio, fin)) / 60) + suma1
                            TotalHoras = (DateDiff(DateInterval.Minute, inicio, fin) / 60) + suma1
                        Else
                            ' For starts up to 12, the negative same-day difference is shifted by
                            ' a full day. Example: 10:00 to 09:00 is -60 minutes, or -1, plus 24,
                            ' giving 23. Equal times give 24.
                            TextBox2NPIc.Text = ((DateDiff(DateInterval.Minute, inicio, fin)) / 60) + 24
                            TotalHoras = (DateDiff(DateInterval.Minute, inicio, fin) / 60) + 24
                        End If
                    End If


                End If
                ' More than 8 hours per day turns the box coral, shows a warning and sends focus
                ' back to the start time. The computed value stays in the box.
                If TotalHoras > 8 Then
                    TextBox2NPIc.BackColor = Color.Coral
                    MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS", MsgBoxStyle.OkOnly)
                    MaskedTextBox1NPIc.Select()
                Else

                End If
            End If
        Else

        End If
    End Sub

End Class
