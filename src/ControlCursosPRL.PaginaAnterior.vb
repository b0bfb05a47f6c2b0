' Handles the previous-page button. It moves the page counter back by one, with 1 as the floor,
' and collects the courses ticked in DataGridViewcntcurc. It asks BuscarInscritosPag for that page
' of enrolments and deserializes the JSON reply. The rows are loaded as parameters into a
' temporary table, joined against workers and course types for the chosen centre and company, and
' the result is shown in DataGridViewCONTCUR with colour-coded state and expiry cells. Timer1,
' ProgressBar1 and Label1 are switched on before the query and reset on both the failure path and
' the success path.
Imports Newtonsoft.Json

Partial Public Class ControlCursosPRL
    Inherits System.Windows.Forms.Form

    Private Async Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        'CARGA DE DATOS  

        If TextBoxpAGaCTUAL.Text > "1" Then
            TextBoxpAGaCTUAL.Text = TextBoxpAGaCTUAL.Text - 1
        Else
            TextBoxpAGaCTUAL.Text = "1"

        End If


        ' Converts the page text implicitly to an Integer; this page number is sent as the Pagina
        ' criterion further down.
        Dim pagactual As Integer = TextBoxpAGaCTUAL.Text
        Dim marcados As Integer = 0
        Dim IdCurso, MostrarCursos, CriterioCursos As String
        IdCurso = ""
        MostrarCursos = ""
        CriterioCursos = ""

        ' Walks every grid row and builds a comma-separated list of the ticked courses' TCPIDCURSO
        ' values; for example, ticking courses 12 and 15 gives CriterioCursos "12,15".
        For Each row As DataGridViewRow In DataGridViewcntcurc.Rows()
            Dim checkboxValue As Boolean = CBool(row.Cells("Selcucc").Value) ' Obtiene el valor del CheckBox en la columna actual
            If checkboxValue Then
                ' Realiza alguna acción con el valor del CheckBox
                marcados = marcados + 1
                ' The first ticked row starts each string without a leading separator, and later
                ' rows append with "," or " or ".
                If marcados = 1 Then
                    CriterioCursos = row.Cells("TCPIDCURSO").Value
                    IdCurso = row.Cells("TCPIDCURSO").Value
                    MostrarCursos = "CFIDCURSO = '" & row.Cells("TCPIDCURSO").Value & "'"
                Else
                    IdCurso = IdCurso & "," & row.Cells("TCPIDCURSO").Value
                    MostrarCursos = MostrarCursos & " or CFIDCURSO = '" & row.Cells("TCPIDCURSO").Value & "'"
                    CriterioCursos = CriterioCursos & "," & row.Cells("TCPIDCURSO").Value
                End If
            End If

        Next
        MostrarCursos = " and (" & MostrarCursos & ")"

        ' With nothing ticked, the user is warned and no request or query is made.
        If marcados = 0 Then
            MsgBox("Falta seleccionar algun curso")

        Else


            'Carga de datos x página

            Timer1.Enabled = True


            ' Maps the centre name to the code matched against T.TRcentro in the query; any
            ' unlisted name falls back to "1".
            Select Case ComboBoxcentcu.Text
                Case "Madrid"
                    valorCentroacut = "1"
                Case "Guadalajara"
                    valorCentroacut = "19"
                Case "Malaga"
                    valorCentroacut = "2"
                Case "Sevilla"
                    valorCentroacut = "3"
                Case "Servicios internos"
                    valorCentroacut = "99"
                Case "Barcelona"
                    valorCentroacut = "8"
                Case "Bilbao"
                    valorCentroacut = "48"
                Case "Valencia"
                    valorCentroacut = "46"
                Case Else
                    valorCentroacut = "1"

            End Select

            ' There is no Case Else here, so an unlisted company name leaves valorEmpresaacut with
            ' whatever value it already held.
            Select Case ComboBox4empcu.Text
                Case "ETT"
                    valorEmpresaacut = "1"
                Case "OUTSOURCING"
                    valorEmpresaacut = "3"
                Case "ALDETALLE"
                    valorEmpresaacut = "5"
                Case "RIARYS"
                    valorEmpresaacut = "6"
                Case "HORECA"
                    valorEmpresaacut = "9"
            End Select

            ProgressBar1.Visible = True
            Label1.Visible = True

            'CRITERIOS DE BUSQUEDA
            Dim Criterios As New Dictionary(Of String, Object)

            ' A NIF typed in the box replaces the whole search; course list, page and company are
            ' then not sent.
            If TextBoxtrnif.Text.Trim() <> "" Then
                Criterios.Add("NIF", TextBoxtrnif.Text.Trim())
            Else
                Criterios.Add("IDCurso", CriterioCursos)
                Criterios.Add("Pagina", pagactual)
                Criterios.Add("Empresa", valorEmpresaacut)
            End If
            Dim contador As Integer = 0
            Dim TodosCrite = New Collections.ArrayList
            Dim todos As New List(Of String)
            todos.Add(CriterioCursos)
            Dim contador1 As Integer = 0
            ' The reply is expected to be a JSON array that deserializes into BuscarCurso records.
            Dim respuesta As String = Await BuscarInscritosPag(Criterios)
            ' CREACION EN BASE DE DATOS TEMPORAL TABLA INSERCION
            Dim resulROW As String = ""
            Dim ParametrosFilas As New List(Of SqlClient.SqlParameter)

            Dim datos As BuscarCurso()
            datos = JsonConvert.DeserializeObject(Of BuscarCurso())(respuesta)

            Dim numerorow As Integer = DataGridViewCONTCUR.Rows.Count - 1
            Dim VarPorcAval, estadoCurso, idcur, VariableCodEmpresa As String
            VarPorcAval = ""
            estadoCurso = ""
            idcur = ""

            ' This is a provisional count of the records returned; it is overwritten at the end
            ' with the number of rows the SQL join kept.
            Label1Totreg.Text = datos.Length

            Dim estadodecimal As Decimal
            Dim Varfecha, VariableCodfechaEnvio As Date

            For i = 1 To datos.Length - 1

                'PASAMOS LOS DATOS DEL JSON A LAS VARIABLES PARA INSERTARLOS DESPUES AL DATAGRID
                estadodecimal = Replace(datos.ElementAt(i).ESTADO, ".", ",")
                ' The first ten characters of the timestamp text (its date part) are converted to
                ' a Date, dropping any time portion; FECHAENVIO is handled the same way below.
                Varfecha = Mid(datos.ElementAt(i).FECHA, 1, 10)
                VarPorcAval = datos.ElementAt(i).PORCENTAJE
                estadoCurso = datos.ElementAt(i).ESTADO
                idcur = datos.ElementAt(i).IDCURSO
                VariableCodfechaEnvio = Mid(datos.ElementAt(i).FECHAENVIO, 1, 10)

                ' Company defaults to "1" when the record carries no EMPRESA value.
                VariableCodEmpresa = "1"
                If Not datos.ElementAt(i).EMPRESA Is DBNull.Value And datos.ElementAt(i).EMPRESA IsNot Nothing Then
                    VariableCodEmpresa = datos.ElementAt(i).EMPRESA
                End If

                ' Each record gets its own set of seven numbered placeholders, e.g. i = 2 gives
                ' "(@nif2, @emp2, …, @env2)". Because of this, SQL Server's 2100-parameter cap
                ' limits one batch to 300 records.
                Dim filaValores As String = "(@nif" & i & ", @emp" & i & ", @fec" & i & ", @por" & i & ", @est" & i & ", @cur" & i & ", @env" & i & ")"
                ' Null text fields are sent as empty strings, so a parameter is never left without
                ' a value.
                ParametrosFilas.Add(New SqlClient.SqlParameter("@nif" & i, If(datos.ElementAt(i).NIF, "")))
                ParametrosFilas.Add(New SqlClient.SqlParameter("@emp" & i, If(VariableCodEmpresa, "")))
                ParametrosFilas.Add(New SqlClient.SqlParameter("@fec" & i, Varfecha))
                ParametrosFilas.Add(New SqlClient.SqlParameter("@por" & i, If(VarPorcAval, "")))
                ParametrosFilas.Add(New SqlClient.SqlParameter("@est" & i, If(estadoCurso, "")))
                ParametrosFilas.Add(New SqlClient.SqlParameter("@cur" & i, If(idcur, "")))
                ParametrosFilas.Add(New SqlClient.SqlParameter("@env" & i, VariableCodfechaEnvio))

                ' contador marks whether any VALUES tuple has been written. It separates tuples
                ' with commas, and when it is still 0 the INSERT statement is left out of the
                ' batch.
                If contador = 0 Then
                    resulROW = filaValores
                Else
                    resulROW &= "," & filaValores

                End If
                contador = 1

            Next

            ' The temp table name is suffixed with IDEmpleado, and the create, insert, select and
            ' drop run as one batch on ConexionPrivavia. The table therefore lives only for this
            ' command. Its column sizes bound the inserted values: NIF 12, company 2, state 1 and
            ' course 4 characters. The joins on trnif plus trempresa, and on TCPIDCURSO, drop any
            ' service record with no matching worker or course. Cad is the days left, for example
            ' a course with TCPCADUCIDAD 365 sent 300 days ago gives 65.
            Dim DatosGrid = "CREATE TABLE #Criterios" & IDEmpleado & " (CodigoTrabajador VARCHAR(12),CodigoEmpresa VARCHAR(2),Codfecha date,Codporcentaje VARCHAR(7),CodEstado VARCHAR(1),Codcurso VARCHAR(4),CodfechaEnvio date)

        " & If(contador = 0, "", "INSERT INTO #Criterios" & IDEmpleado & " (CodigoTrabajador, CodigoEmpresa,Codfecha ,Codporcentaje ,CodEstado ,Codcurso,CodfechaEnvio ) VALUES" & resulROW & ";") & "


        Select c.CodigoEmpresa,t.trtrabajador,t.trcodigo, t.trnombrecompleto,p.TCPNOMBRE,c.CodfechaEnvio,p.TCPCADUCIDAD - DATEDIFF(day, c.CodfechaEnvio,'" & Mid(CDate(DateTime.Now()), 1, 10) & "') as Cad, 
        t.trnif,c.CodEstado,c.Codporcentaje,t.trtelefmovil, c.Codfecha
        From no3001.dbo.Trabajador t
        INNER JOIN #Criterios" & IDEmpleado & " c
		ON t.trnif = c.CodigoTrabajador
        AND t.trempresa = c.CodigoEmpresa
        inner join privavia.[dbo].[TIPOSCURSOSSHERCO] P on
		p.TCPIDCURSO = c.Codcurso
        where c.CodigoEmpresa = '" & valorEmpresaacut & "' and T.TRcentro = '" & valorCentroacut & "' order by t.trnombrecompleto;

        -- Eliminar la tabla temporal
        DROP TABLE #Criterios" & IDEmpleado & ""

            ' EMPIEZA CARGAR PRIMERA PÁGINA CON 30 REGISTROS
            Dim comando As New SqlClient.SqlCommand(DatosGrid, ConexionPrivavia)
            ' The numbered parameters are bound to the whole batch, so the placeholders in
            ' resulROW resolve inside the INSERT.
            comando.Parameters.AddRange(ParametrosFilas.ToArray())
            Dim Adaptador As New SqlClient.SqlDataAdapter(comando)
            Dim Tabla As New DataTable

            Try

                ' Fill runs the entire batch and loads the result set from the SELECT.
                ' SqlDataAdapter opens a closed connection itself and closes it again afterwards.
                Adaptador.Fill(Tabla)

            Catch ex As Exception

                ' On any query failure the progress UI is reset and the grid keeps its previous
                ' contents.
                MsgBox("No se ha podido encontrar los datos de los trabajadores", MsgBoxStyle.Critical)
                Timer1.Enabled = False
                ProgressBar1.Value = 0
                ProgressBar1.Visible = False
                Label1.Visible = False
                Me.Cursor = Cursors.Default
                Exit Sub

            End Try

            'Conectamos e insertamos los datos en el datagrid

            DataGridViewCONTCUR.RowsDefaultCellStyle.BackColor = Color.LightGray
            DataGridViewCONTCUR.AlternatingRowsDefaultCellStyle.BackColor = Color.White

            Dim vartottrab As Integer
            vartottrab = Tabla.Rows.Count

            Label1Totreg.Text = Tabla.Rows.Count

            DataGridViewCONTCUR.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            DataGridViewCONTCUR.DataSource = Tabla

            ' Column indexes follow the SELECT list order: 0 company, 1 trtrabajador, 2 trcodigo,
            ' 3 name, 4 course, 5 send date, 6 Cad, 7 trnif, 8 CodEstado, 9 percentage, 10 phone,
            ' 11 Codfecha. Reordering the SELECT shifts every header and width below.
            DataGridViewCONTCUR.Columns.Item(0).HeaderText = "EM"
            DataGridViewCONTCUR.Columns.Item(0).Width = 30

            DataGridViewCONTCUR.Columns.Item(1).HeaderText = "SYDANIA"
            DataGridViewCONTCUR.Columns.Item(1).Width = 60

            DataGridViewCONTCUR.Columns.Item(2).HeaderText = "Cand"
            DataGridViewCONTCUR.Columns.Item(2).Width = 60

            DataGridViewCONTCUR.Columns.Item(3).HeaderText = "Trabajador"
            DataGridViewCONTCUR.Columns.Item(3).Width = 280

            DataGridViewCONTCUR.Columns.Item(4).HeaderText = "Curso"
            DataGridViewCONTCUR.Columns.Item(4).Width = 220

            DataGridViewCONTCUR.Columns.Item(5).HeaderText = "Envio"
            DataGridViewCONTCUR.Columns.Item(5).Width = 100

            DataGridViewCONTCUR.Columns.Item(6).HeaderText = "Dias v"
            DataGridViewCONTCUR.Columns.Item(6).Width = 60

            ' Column 7 is trnif, kept in the table but hidden.
            DataGridViewCONTCUR.Columns.Item(7).Visible = False

            DataGridViewCONTCUR.Columns.Item(8).HeaderText = "Estado"
            DataGridViewCONTCUR.Columns.Item(8).Width = 90

            DataGridViewCONTCUR.Columns.Item(9).HeaderText = "Por%"
            DataGridViewCONTCUR.Columns.Item(9).Width = 45

            DataGridViewCONTCUR.Columns.Item(10).HeaderText = "Teléfono"
            DataGridViewCONTCUR.Columns.Item(10).Width = 90

            ' Codfecha is hidden but still read below to show the completion date.
            DataGridViewCONTCUR.Columns.Item(11).Visible = False

            DataGridViewCONTCUR.Columns.Item(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewCONTCUR.Columns.Item(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewCONTCUR.Columns.Item(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Each state code is read once into CodFecha before the cell is overwritten with text,
            ' so the later tests still see the original code. 0 shows "Sin iniciar" in red, 1 or
            ' anything above 2 shows "En progreso" in orange, and 2 shows the first ten characters
            ' of Codfecha in green.
            For i = 0 To DataGridViewCONTCUR.Rows.Count() - 1
                Dim CodFecha = DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Value
                If CodFecha = 0 Then
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Value = "Sin iniciar"
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Style.BackColor = Color.Red
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Style.ForeColor = Color.Black
                End If

                If CodFecha = 1 Or CodFecha > 2 Then
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Value = "En progreso"
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Style.BackColor = Color.Orange
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Style.ForeColor = Color.Black
                End If
                If CodFecha = 2 Then
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Value = Mid(DataGridViewCONTCUR.Rows(i).Cells("Codfecha").Value, 1, 10)
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Style.BackColor = Color.Green
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Style.ForeColor = Color.White
                End If

                ' Cad is compared numerically against "0", so days left of 0 or fewer (e.g. -5 for
                ' a course that ran out five days ago) are painted black.
                If (DataGridViewCONTCUR.Rows(i).Cells("Cad").Value <= "0") Then

                    DataGridViewCONTCUR.Rows(i).Cells("Cad").Style.BackColor = Color.Black
                    DataGridViewCONTCUR.Rows(i).Cells("Cad").Style.ForeColor = Color.White

                End If
            Next
            ' Resets the progress UI. The NIF box is cleared so that the next page move searches
            ' by the ticked courses again.
            Timer1.Enabled = False
            ProgressBar1.Value = 0
            ProgressBar1.Visible = False
            Label1.Visible = False
            TextBoxtrnif.Text = ""
            Me.Cursor = Cursors.Default
        End If

    End Sub
End Class
