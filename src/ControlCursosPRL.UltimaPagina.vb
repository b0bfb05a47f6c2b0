' Loads one page of course enrolments and shows them with worker data. The click handler collects
' the course IDs ticked in DataGridViewcntcurc and sends them, with the page number and company
' code, to BuscarInscritosPag; when a NIF is typed, it sends only the NIF. It deserializes the
' JSON reply into BuscarCurso records and turns them into rows of a SQL Server temporary table. A
' single batch joins those rows with the worker and course-type tables, filtered by the chosen
' company and centre, and binds the result to DataGridViewCONTCUR, where the state and expiry
' cells are then recoloured. It shares the form fields valorCentroacut, valorEmpresaacut,
' IDEmpleado and ConexionPrivavia with the rest of the class.
Imports System.Runtime.CompilerServices
Imports iTextSharp.text.pdf.parser.clipper
Imports iTextSharp.text.pdf
Imports BelteLio.GesSheTrabajador
Imports Newtonsoft.Json
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Data.SqlClient
Imports System.Net.Http
Imports System.Net.Http.Headers

Partial Public Class ControlCursosPRL
    Inherits System.Windows.Forms.Form

    Private Async Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        ' Jumps the current-page box to the total page count, so the request asks for the last
        ' page; CInt throws if the total box is not numeric.
        TextBoxpAGaCTUAL.Text = TextBoxPaginasTotales.Text
        Dim Pagina As Integer = CInt(TextBoxPaginasTotales.Text)
        Dim Contador As Integer = 0
        Dim Listados As String = ""
        Dim ListadosOr As String = ""
        Dim CursoComa As String = ""
        ' Bucle For Each para recorrer todas las filas del DataGridView

        Dim FilaSeleccionada As DataGridViewRow
        ' Only rows whose Selcucc checkbox is ticked count; Contador tells the first selected row
        ' from the later ones.
        For Each FilaSeleccionada In DataGridViewcntcurc.Rows

            Dim valorColumna As Boolean = CBool(FilaSeleccionada.Cells("Selcucc").Value)
            ' Haz algo con el valor de la fila actual
            If valorColumna = True Then
                Contador = Contador + 1

                If Contador = 1 Then
                    ' CursoComa becomes the comma-separated ID list sent to the service, e.g.
                    ' ticked rows with IDs 12 and 30 give "12,30".
                    CursoComa = CType(FilaSeleccionada.Cells("TCPIDCURSO").Value, String)
                    Listados = CType(FilaSeleccionada.Cells("TCPIDCURSO").Value, String)
                    ListadosOr = "CFIDCURSO = '" & FilaSeleccionada.Cells("TCPIDCURSO").Value & "'"

                Else
                    Listados = Listados & "," & FilaSeleccionada.Cells("TCPIDCURSO").Value

                    ListadosOr = ListadosOr & " or CFIDCURSO = '" & FilaSeleccionada.Cells("TCPIDCURSO").Value & "'"
                    CursoComa = CursoComa & "," & FilaSeleccionada.Cells("TCPIDCURSO").Value
                End If


            Else

            End If
        Next


        ListadosOr = " and (" & ListadosOr & ")"
        ' With nothing ticked, the handler stops here without calling the service.
        If Contador = 0 Then

            MsgBox("Falta seleccionar algun curso")
        Else


            ' Timer1 stays enabled for the whole request and is switched off again both in the
            ' fill-failure path and at the end.
            Timer1.Enabled = True

            Dim currentNode As String

            currentNode = ComboBoxcentcu.Text
            ' Maps the centre name to the code used as @Centro; any unlisted text falls back to
            ' "1", the same code as Madrid.
            Select Case currentNode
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

            Dim currentNode3 As String
            currentNode3 = ComboBox4empcu.Text

            ' No Case Else here, so unmatched company text leaves valorEmpresaacut holding
            ' whatever value it had before this click.
            Select Case currentNode3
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

            Dim body As New Dictionary(Of String, Object)
            ' A non-blank NIF replaces the course, page and company filters entirely; only the NIF
            ' goes in the request body.
            If TextBoxtrnif.Text.Trim() <> "" Then

                body.Add("NIF", TextBoxtrnif.Text.Trim())

            Else
                body.Add("IDCurso", CursoComa)
                body.Add("Pagina", Pagina)
                body.Add("Empresa", valorEmpresaacut)

            End If



            Dim x As Integer = 0
            Dim Res As Object = New Collections.ArrayList
            Dim lista As New List(Of String)()
            lista.Add(CursoComa)
            Dim Coma As Integer = 0

            Dim rptResponse As String = Await BuscarInscritosPag(body)

            Dim fechaDate As DateTime
            Dim fEnvio As DateTime
            Dim porcentaje As String = ""
            Dim estadoCurso As String = ""
            Dim idcur As String = ""

            ' The reply must be a JSON array of BuscarCurso objects; a null reply leaves resultado
            ' as Nothing, and .Length then throws.
            Dim resultado As BuscarCurso() = JsonConvert.DeserializeObject(Of BuscarCurso())(rptResponse)

            Dim Consultasql As String = ""

            Dim Total As Integer = DataGridViewCONTCUR.Rows.Count - 1

            Label1Totreg.Text = resultado.Length
            For i As Integer = 1 To (resultado.Length - 1)
                ' Swaps the decimal point for a comma before CDec, so a non-numeric ESTADO throws
                ' here and aborts the handler.
                Dim estadodecimal As Decimal = CDec(Replace((resultado.ElementAt(i).ESTADO), ".", ","))
                ' Keeps only the first ten characters, the date part of a timestamp such as
                ' yyyy-MM-ddTHH:mm:ss, before CDate parses it.
                fechaDate = CDate(Mid(resultado.ElementAt(i).FECHA, 1, 10))
                porcentaje = resultado.ElementAt(i).PORCENTAJE
                estadoCurso = resultado.ElementAt(i).ESTADO
                idcur = resultado.ElementAt(i).IDCURSO
                fEnvio = CDate(Mid(resultado.ElementAt(i).FECHAENVIO, 1, 10))

                Dim Emp1 As String = "1"
                ' EMPRESA defaults to "1" when the record carries no company value.
                If IsDBNull(resultado.ElementAt(i).EMPRESA) = False And resultado.ElementAt(i).EMPRESA IsNot Nothing Then
                    Emp1 = resultado.ElementAt(i).EMPRESA
                End If

                ' Coma marks that a first VALUES tuple exists, so later tuples get a leading
                ' comma; single quotes are doubled so each value stays inside its SQL literal.
                If Coma = 0 Then
                    Consultasql = "('" & Replace(resultado.ElementAt(i).NIF, "'", "''") & "', '" & Replace(Emp1, "'", "''") & "', '" & fechaDate & "', '" & Replace(porcentaje, "'", "''") & "', '" & Replace(estadoCurso, "'", "''") & "', '" & Replace(idcur, "'", "''") & "', '" & fEnvio & "')"
                Else
                    Consultasql = Consultasql & ",('" & Replace(resultado.ElementAt(i).NIF, "'", "''") & "', '" & Replace(Emp1, "'", "''") & "', '" & fechaDate & "', '" & Replace(porcentaje, "'", "''") & "', '" & Replace(estadoCurso, "'", "''") & "', '" & Replace(idcur, "'", "''") & "', '" & fEnvio & "')"
                End If

                Coma = 1
            Next

            Dim SQLinsert As Object

            ' One batch creates the temp table, inserts the tuples, selects and drops the table,
            ' all on ConexionPrivavia. The table name carries IDEmpleado. If no tuples were built,
            ' the INSERT is left out and the SELECT returns nothing. Cad is course validity minus
            ' days since sending, e.g. TCPCADUCIDAD 365 and sent 400 days ago gives -35.
            SQLinsert = "CREATE TABLE #Criterios" & IDEmpleado & " (CodigoTrabajador VARCHAR(12),CodigoEmpresa VARCHAR(2),Codfecha date,Codporcentaje VARCHAR(7),CodEstado VARCHAR(1),Codcurso VARCHAR(4),CodfechaEnvio date)

        " & If(Coma = 0, "", "INSERT INTO #Criterios" & IDEmpleado & " (CodigoTrabajador, CodigoEmpresa,Codfecha ,Codporcentaje ,CodEstado ,Codcurso,CodfechaEnvio ) VALUES" & Consultasql & ";") & "


        Select c.CodigoEmpresa,t.trtrabajador,t.trcodigo, t.trnombrecompleto,p.TCPNOMBRE,c.CodfechaEnvio,p.TCPCADUCIDAD - DATEDIFF(day, c.CodfechaEnvio,'" & Mid(CStr(DateTime.Now), 1, 10) & "') as Cad, 
        t.trnif,c.CodEstado,c.Codporcentaje,t.trtelefmovil, c.Codfecha
        From no3001.dbo.Trabajador t
        INNER JOIN #Criterios" & IDEmpleado & " c
		ON t.trnif = c.CodigoTrabajador
        AND t.trempresa = c.CodigoEmpresa
        inner join privavia.[dbo].[TIPOSCURSOSSHERCO] P on
		p.TCPIDCURSO = c.Codcurso
        where c.CodigoEmpresa = @Empresa and T.TRcentro = @Centro order by t.trnombrecompleto;

        -- Eliminar la tabla temporal
        DROP TABLE #Criterios" & IDEmpleado & ""

            Dim SqlCommand0 As New SqlCommand(SQLinsert, ConexionPrivavia)
            ' If() turns a Nothing field into an empty string so the parameter always has a value.
            SqlCommand0.Parameters.AddWithValue("@Empresa", CStr(If(valorEmpresaacut, "")))
            SqlCommand0.Parameters.AddWithValue("@Centro", CStr(If(valorCentroacut, "")))
            Dim SqlDataAdapter0 As New SqlDataAdapter(SqlCommand0)
            Dim DataTable0 As New DataTable

            Try
                ' Fill runs the whole batch and keeps the SELECT result set; any exception resets
                ' the progress UI and leaves the handler.
                SqlDataAdapter0.Fill(DataTable0)

            Catch ex As Exception
                MsgBox("No se ha podido encontrar los datos de los trabajadores", MsgBoxStyle.Critical)
                Timer1.Enabled = False
                ProgressBar1.Value = 0
                ProgressBar1.Visible = False
                Label1.Visible = False
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            DataGridViewCONTCUR.RowsDefaultCellStyle.BackColor = Color.LightGray
            DataGridViewCONTCUR.AlternatingRowsDefaultCellStyle.BackColor = Color.White

            Dim TotalRegcur As Integer = DataTable0.Rows.Count
            Label1Totreg.Text = DataTable0.Rows.Count
            DataGridViewCONTCUR.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' Binding replaces any previous page's rows; the column indices below follow the
            ' SELECT column order.
            DataGridViewCONTCUR.DataSource = DataTable0

            ' Index 0 is CodigoEmpresa, 1 trtrabajador, 2 trcodigo, 3 trnombrecompleto, 4
            ' TCPNOMBRE, 5 CodfechaEnvio, 6 Cad; reordering the SELECT would mislabel these
            ' headers.
            DataGridViewCONTCUR.Columns(0).HeaderText = "EM"
            DataGridViewCONTCUR.Columns(0).Width = 30
            DataGridViewCONTCUR.Columns(1).HeaderText = "SYDANIA"
            DataGridViewCONTCUR.Columns(1).Width = 60
            DataGridViewCONTCUR.Columns(2).HeaderText = "Cand"
            DataGridViewCONTCUR.Columns(2).Width = 60
            DataGridViewCONTCUR.Columns(3).HeaderText = "Trabajador"
            DataGridViewCONTCUR.Columns(3).Width = 280
            DataGridViewCONTCUR.Columns(4).HeaderText = "Curso"
            DataGridViewCONTCUR.Columns(4).Width = 220
            DataGridViewCONTCUR.Columns(5).HeaderText = "Envio"
            DataGridViewCONTCUR.Columns(5).Width = 100
            DataGridViewCONTCUR.Columns(6).HeaderText = "Dias v"
            DataGridViewCONTCUR.Columns(6).Width = 60
            ' Index 7 is trnif and index 11 is Codfecha; both stay hidden, and Codfecha is still
            ' read below for finished courses.
            DataGridViewCONTCUR.Columns(7).Visible = False
            DataGridViewCONTCUR.Columns(8).HeaderText = "Estado"
            DataGridViewCONTCUR.Columns(8).Width = 90
            DataGridViewCONTCUR.Columns(9).HeaderText = "Por%"
            DataGridViewCONTCUR.Columns(9).Width = 45
            DataGridViewCONTCUR.Columns(10).HeaderText = "Teléfono"
            DataGridViewCONTCUR.Columns(10).Width = 90

            DataGridViewCONTCUR.Columns(11).Visible = False


            DataGridViewCONTCUR.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewCONTCUR.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewCONTCUR.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            Dim C As Integer

            ' Replaces the numeric state code in each row with a label and colour; cad3 holds the
            ' original value, so rewriting the cell does not affect the later checks in the same
            ' row.
            For C = 0 To DataGridViewCONTCUR.Rows.Count - 1

                Dim cad3 As Object = DataGridViewCONTCUR.Rows(C).Cells("CodEstado").Value
                ' Code 0 means not started and is shown in red.
                If cad3 = 0 Then
                    DataGridViewCONTCUR.Rows(C).Cells("CodEstado").Value = "Sin iniciar"
                    DataGridViewCONTCUR.Rows(C).Cells("CodEstado").Style.BackColor = Color.Red ' Establecer el color de fondo rojo
                    DataGridViewCONTCUR.Rows(C).Cells("CodEstado").Style.ForeColor = Color.Black ' Establecer el color de letra negro
                End If
                ' Code 1 or any code above 2 counts as in progress and is shown in orange.
                If cad3 = 1 Or cad3 > 2 Then
                    DataGridViewCONTCUR.Rows(C).Cells("CodEstado").Value = "En progreso"
                    DataGridViewCONTCUR.Rows(C).Cells("CodEstado").Style.BackColor = Color.Orange ' Establecer el color de fondo naranja
                    DataGridViewCONTCUR.Rows(C).Cells("CodEstado").Style.ForeColor = Color.Black ' Establecer el color de letra negro
                End If
                ' Code 2 shows the first ten characters of Codfecha instead of a label, on a green
                ' background.
                If cad3 = 2 Then
                    DataGridViewCONTCUR.Rows(C).Cells("CodEstado").Value = Mid(DataGridViewCONTCUR.Rows(C).Cells("Codfecha").Value, 1, 10)
                    DataGridViewCONTCUR.Rows(C).Cells("CodEstado").Style.BackColor = Color.Green ' Establecer el color de fondo verde
                    DataGridViewCONTCUR.Rows(C).Cells("CodEstado").Style.ForeColor = Color.White ' Establecer el color de letra blanco
                End If
                ' Marks the days-left cell black with white text when its value does not compare
                ' above "0".
                If DataGridViewCONTCUR.Rows(C).Cells("Cad").Value <= "0" Then
                    DataGridViewCONTCUR.Rows(C).Cells("Cad").Style.BackColor = Color.Black ' Establecer el color de fondo negro
                    DataGridViewCONTCUR.Rows(C).Cells("Cad").Style.ForeColor = Color.White
                End If
            Next

            Timer1.Enabled = False
            ProgressBar1.Value = 0
            ProgressBar1.Visible = False
            Label1.Visible = False
            ' Clears the NIF box so the next click goes back to filtering by the selected courses.
            TextBoxtrnif.Text = ""
            Me.Cursor = Cursors.Default

        End If
    End Sub

End Class
