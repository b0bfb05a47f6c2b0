' Loads one page of workers enrolled in the ticked courses when Enter is pressed in the page box,
' and shows them in DataGridViewCONTCUR. The ticked course ids and the page number, or a NIF if
' one is typed, go to BuscarInscritosPag. The JSON it returns becomes rows of a temp table. A
' single SQL batch on ConexionPrivavia joins that table to workers and course types and drops it.
' The grid is then bound to the result, its columns are labelled by index, and the state and
' days-left cells are recoloured. valorCentroacut and valorEmpresaacut are form-level values
' shared with the other paging handlers.
Imports System.Data.SqlClient

Imports Newtonsoft.Json
Imports Microsoft.Reporting.WinForms

Partial Public Class ControlCursosPRL
    Inherits Form


    ''' <summary>
    ''' Filters the page box to digits and control keys and runs the load only on Enter. The busy
    ''' cursor, progress bar and Timer1 are reset on every path that ends the load.
    ''' </summary>
    Private Async Sub TextBoxpAGaCTUAL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxpAGaCTUAL.KeyPress

        Dim caracter As Char
        Dim PaginaActual As Integer
        Dim PaginaFinal As Integer
        Dim contador As Integer
        Dim Pagina As Integer
        Dim CursosCheckBuscador As String
        Dim CursosCheckValor As String
        Dim idcursossleccionados As String


        caracter = e.KeyChar
        ' Any other printable character is swallowed, so only digits can be typed. Backspace still
        ' passes because it is a control character.
        If Not Char.IsDigit(caracter) Then
            If Not Char.IsControl(caracter) Then
                e.Handled = True
            End If
        End If

        ' Pressing Enter with an empty box only returns focus to it, and nothing is loaded.
        If e.KeyChar = ChrW(Keys.Return) Then
            Me.Cursor = Cursors.WaitCursor
            If TextBoxpAGaCTUAL.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBoxpAGaCTUAL
                Me.Cursor = Cursors.Default
            Else
                ' Both text boxes convert implicitly to Integer. The page must lie between 1 and
                ' the total. For example, with 5 pages in total, 7 or 0 is rejected with a
                ' message.
                PaginaActual = TextBoxpAGaCTUAL.Text
                PaginaFinal = TextBoxPaginasTotales.Text
                If PaginaActual <= PaginaFinal And PaginaActual > 0 Then
                    Pagina = TextBoxpAGaCTUAL.Text


                    contador = 0
                    idcursossleccionados = ""
                    CursosCheckBuscador = ""
                    CursosCheckValor = ""
                    For Each fila As DataGridViewRow In DataGridViewcntcurc.Rows

                        ' Only ticked rows count. Their ids are joined with commas, so ticking
                        ' courses 12 and 15 gives CursosCheckValor "12,15".
                        Dim sele As Boolean = CBool(fila.Cells("Selcucc").Value)
                        If sele = True Then
                            contador = contador + 1
                            If contador = 1 Then
                                CursosCheckValor = fila.Cells("TCPIDCURSO").Value
                                idcursossleccionados = fila.Cells("TCPIDCURSO").Value
                                CursosCheckBuscador = "CFIDCURSO = '" & fila.Cells("TCPIDCURSO").Value & "'"
                            Else

                                idcursossleccionados = idcursossleccionados & "," & fila.Cells("TCPIDCURSO").Value
                                CursosCheckBuscador = CursosCheckBuscador & " or CFIDCURSO = '" & fila.Cells("TCPIDCURSO").Value & "'"
                                CursosCheckValor = CursosCheckValor & "," & fila.Cells("TCPIDCURSO").Value

                            End If
                        End If
                    Next
                    CursosCheckBuscador = " and " & "(" & CursosCheckBuscador & ")"

                    ' With no course ticked, the handler shows a message and stops before any
                    ' request or query.
                    If contador = 0 Then
                        MsgBox("Falta seleccionar algun curso")
                        Me.Cursor = Cursors.Default
                    Else
                        Timer1.Enabled = True

                        ' An unlisted centre falls back to "1". The company select has no
                        ' fallback, so an unlisted company keeps whatever valorEmpresaacut held
                        ' before.
                        Dim centrocursoactual As String = ComboBoxcentcu.Text
                        Select Case centrocursoactual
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
                        Dim empresaCursoactual As String = ComboBox4empcu.Text
                        Select Case empresaCursoactual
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
                        ' A NIF search sends only the NIF and company and drops the course and
                        ' page criteria. The NIF box is cleared after a successful load, so the
                        ' next page request searches by course again.
                        Dim formContenido As New Dictionary(Of String, Object)
                        If TextBoxtrnif.Text.Trim <> "" Then
                            formContenido.Add("NIF", TextBoxtrnif.Text.Trim)
                            formContenido.Add("Empresa", valorEmpresaacut)
                        Else
                            formContenido.Add("IDCurso", CursosCheckValor)
                            formContenido.Add("Pagina", (Pagina))
                            formContenido.Add("Empresa", valorEmpresaacut)
                        End If




                        Dim feedback As String

                        'actualizar campos

                        Dim contadorinsert As Integer = 0

                        Dim CursosArray As Object = New Collections.ArrayList
                        Dim parametros As New List(Of String)

                        parametros.Add(CursosCheckValor)

                        Dim numcursos As Integer = 0


                        'buscar el feedback
                        feedback = Await BuscarInscritosPag(formContenido)


                        'procesamiento del feedback para la creacion del create table
                        Dim consultainsert As String = ""


                        ' The service reply is read as an array of BuscarCurso. Each element
                        ' supplies one row for the temp table.
                        Dim cursos As BuscarCurso() = Newtonsoft.Json.JsonConvert.DeserializeObject(Of BuscarCurso())(feedback)

                        Dim numerototal As Integer
                        Dim porcentaje As String
                        Dim estadoCurso As String
                        Dim idcur As String
                        Dim fechaciertreprueba As DateTime
                        Dim fEnvio As DateTime
                        Dim empresatrabaj As String
                        numerototal = DataGridViewCONTCUR.Rows.Count - 1
                        porcentaje = ""
                        estadoCurso = ""
                        idcur = ""
                        Label1Totreg.Text = cursos.Length

                        Dim cursosint As Integer
                        For cursosint = 1 To cursos.Length - 1 ' Ajustar el ciclo para que se detenga en cursos.Length - 1
                            Dim estadodecimal As Decimal

                            ' Only the first ten characters of FECHA and FECHAENVIO are kept,
                            ' which is the date part. CDate reads them using the current culture.
                            estadodecimal = CDec(Replace(cursos.ElementAt(cursosint).ESTADO, ".", ","))
                            fechaciertreprueba = CDate(Mid(cursos.ElementAt(cursosint).FECHA, 1, 10))
                            ' Single quotes are doubled because every value is placed inside a
                            ' quoted SQL literal in the VALUES list.
                            porcentaje = Replace(cursos.ElementAt(cursosint).PORCENTAJE, "'", "''")
                            estadoCurso = Replace(cursos.ElementAt(cursosint).ESTADO, "'", "''")
                            idcur = Replace(cursos.ElementAt(cursosint).IDCURSO, "'", "''")
                            fEnvio = CDate(Mid(cursos.ElementAt(cursosint).FECHAENVIO, 1, 10))


                            ' A record with no company, whether DBNull or Nothing, is stored with
                            ' company "1".
                            empresatrabaj = "1"
                            If Not (cursos.ElementAt(cursosint).EMPRESA Is System.DBNull.Value) And Not (cursos.ElementAt(cursosint).EMPRESA Is Nothing) Then
                                empresatrabaj = Replace(cursos.ElementAt(cursosint).EMPRESA, "'", "''")
                            End If

                            ' contadorinsert acts as a first-row flag. The first tuple starts the
                            ' list and every later one is appended after a comma.
                            If contadorinsert = 0 Then
                                consultainsert = "('" & Replace(cursos.ElementAt(cursosint).NIF, "'", "''") & "', '" & empresatrabaj & "', '" & fechaciertreprueba & "', '" & porcentaje & "', '" & estadoCurso & "', '" & idcur & "', '" & fEnvio & "')"

                            Else
                                consultainsert = consultainsert & "," & "('" & Replace(cursos.ElementAt(cursosint).NIF, "'", "''") & "', '" & empresatrabaj & "', '" & fechaciertreprueba & "', '" & porcentaje & "', '" & estadoCurso & "', '" & idcur & "', '" & fEnvio & "')"

                            End If
                            contadorinsert = 1

                        Next

                        Dim consultacreatetable As Object

                        ' The whole batch runs as one command, so the #Criterios table suffixed
                        ' with IDEmpleado exists only for this call. Its column sizes cap the
                        ' values at NIF 12, company 2, state 1 and course 4 characters. When no
                        ' tuple was built, the INSERT is left out and the select returns no rows.
                        ' Cad is the days left: TCPCADUCIDAD 180 with a send date 200 days ago
                        ' gives -20. The inner joins drop records whose worker, company or course
                        ' has no match.
                        consultacreatetable = "CREATE TABLE #Criterios" & IDEmpleado & " (CodigoTrabajador VARCHAR(12),CodigoEmpresa VARCHAR(2),Codfecha date,Codporcentaje VARCHAR(7),CodEstado VARCHAR(1),Codcurso VARCHAR(4),CodfechaEnvio date)" _
                            & vbCrLf & vbCrLf & "        " & If(contadorinsert = 0, "", "INSERT INTO #Criterios" & IDEmpleado & " (CodigoTrabajador, CodigoEmpresa,Codfecha ,Codporcentaje ,CodEstado ,Codcurso,CodfechaEnvio ) VALUES" & consultainsert & ";") _
                            & vbCrLf & vbCrLf & vbCrLf & "        Select c.CodigoEmpresa,t.trtrabajador,t.trcodigo, t.trnombrecompleto,p.TCPNOMBRE,c.CodfechaEnvio,p.TCPCADUCIDAD - DATEDIFF(day, c.CodfechaEnvio,'" & Mid(Date.Now, 1, 10) & "') as Cad," _
                            & vbCrLf & "        t.trnif,c.CodEstado,c.Codporcentaje,t.trtelefmovil, c.Codfecha" _
                            & vbCrLf & "        From no3001.dbo.Trabajador t" _
                            & vbCrLf & "        INNER JOIN #Criterios" & IDEmpleado & " c" _
                            & vbCrLf & vbTab & vbTab & "ON t.trnif = c.CodigoTrabajador" _
                            & vbCrLf & "        AND t.trempresa = c.CodigoEmpresa" _
                            & vbCrLf & "        inner join privavia.[dbo].[TIPOSCURSOSSHERCO] P on" _
                            & vbCrLf & vbTab & vbTab & "p.TCPIDCURSO = c.Codcurso" _
                            & vbCrLf & "        where c.CodigoEmpresa = '" & valorEmpresaacut & "' and T.TRcentro = '" & valorCentroacut & "' order by t.trnombrecompleto;" _
                            & vbCrLf & "" _
                            & vbCrLf & "        -- Eliminar la tabla temporal" _
                            & vbCrLf & "        DROP TABLE #Criterios" & IDEmpleado & ""


                        ' SqlDataAdapter.Fill opens and closes the connection itself when it is
                        ' closed.
                        Dim trabajadotcur As New SqlClient.SqlCommand(consultacreatetable, Me.ConexionPrivavia)
                        Dim dataadaptador As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(trabajadotcur)
                        Dim rellenartrabajcur As DataTable = New DataTable

                        ' A failed query shows a message, resets the busy indicators and leaves
                        ' the grid as it was.
                        Try
                            dataadaptador.Fill(rellenartrabajcur)


                        Catch ex As Exception
                            MsgBox("No se ha podido encontrar los datos de los trabajadores", MsgBoxStyle.Critical)
                            Timer1.Enabled = False
                            ProgressBar1.Value = 0
                            ProgressBar1.Visible = False
                            Label1.Visible = False
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try


                        ' Configurar el color de fondo de las filas
                        DataGridViewCONTCUR.RowsDefaultCellStyle.BackColor = Color.LightGray
                        DataGridViewCONTCUR.AlternatingRowsDefaultCellStyle.BackColor = Color.White

                        Dim totalfilas As Integer = rellenartrabajcur.Rows.Count

                        ' This overwrites the count taken from the service reply with the number
                        ' of rows that survived the joins and the centre filter.
                        Label1Totreg.Text = rellenartrabajcur.Rows.Count

                        DataGridViewCONTCUR.SelectionMode = DataGridViewSelectionMode.FullRowSelect


                        ' Binding the DataTable generates the grid columns from the SELECT list.
                        ' The numeric indexes used below depend on that order.
                        DataGridViewCONTCUR.DataSource = rellenartrabajcur

                        ' The indexes follow the SELECT order. Column 7 (trnif) and column 11
                        ' (Codfecha) are hidden, but Codfecha is still read in the state loop, so
                        ' it must stay in the query.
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


                        Dim numfinal As Integer
                        For numfinal = 0 To DataGridViewCONTCUR.Rows.Count - 1

                            Dim campocalculado
                            ' The state is read once before the cell is overwritten with text, so
                            ' the later tests still compare the original number. The mapping is 0
                            ' for not started in red, 1 or above 2 for in progress in orange, and
                            ' 2 for finished in green showing the completion date.
                            campocalculado = DataGridViewCONTCUR.Rows(numfinal).Cells("CodEstado").Value
                            If campocalculado = 0 Then
                                DataGridViewCONTCUR.Rows(numfinal).Cells("CodEstado").Value = "Sin iniciar"
                                DataGridViewCONTCUR.Rows(numfinal).Cells("CodEstado").Style.BackColor = Color.Red
                                DataGridViewCONTCUR.Rows(numfinal).Cells("CodEstado").Style.ForeColor = Color.Black
                            End If

                            If campocalculado = 1 Or campocalculado > 2 Then
                                DataGridViewCONTCUR.Rows(numfinal).Cells("CodEstado").Value = "En progreso"
                                DataGridViewCONTCUR.Rows(numfinal).Cells("CodEstado").Style.BackColor = Color.Orange
                                DataGridViewCONTCUR.Rows(numfinal).Cells("CodEstado").Style.ForeColor = Color.Black
                            End If


                            If campocalculado = 2 Then
                                ' For a finished course, the cell shows the first ten characters
                                ' of Codfecha in place of the state code.
                                DataGridViewCONTCUR.Rows(numfinal).Cells("CodEstado").Value = Mid(DataGridViewCONTCUR.Rows(numfinal).Cells("Codfecha").Value, 1, 10)
                                DataGridViewCONTCUR.Rows(numfinal).Cells("CodEstado").Style.BackColor = Color.Green
                                DataGridViewCONTCUR.Rows(numfinal).Cells("CodEstado").Style.ForeColor = Color.White
                            End If

                            ' A Cad cell that compares at or below "0" is painted black to mark an
                            ' expired course.
                            If DataGridViewCONTCUR.Rows(numfinal).Cells("Cad").Value <= "0" Then
                                DataGridViewCONTCUR.Rows(numfinal).Cells("Cad").Style.BackColor = Color.Black
                                DataGridViewCONTCUR.Rows(numfinal).Cells("Cad").Style.ForeColor = Color.White
                            End If
                        Next


                        ' These are the same resets as the failure path, plus clearing the NIF box
                        ' so it does not carry into the next request.
                        Timer1.Enabled = False
                        ProgressBar1.Value = 0
                        ProgressBar1.Visible = False
                        Label1.Visible = False
                        TextBoxtrnif.Text = ""
                        Me.Cursor = Cursors.Default
                    End If
                Else
                    ' A page outside 1 to the total only shows a message, and the current grid is
                    ' kept.
                    MsgBox("Página no valida para mostrar", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Holds one worker-course record with every field kept as text, including dates, percentage
    ''' and state.
    ''' </summary>
    Public Structure TrabConCurso
        Public CampNif As String             'campos de la tabla
        Public CampEmp As String
        Public CampPaginas As String
        Public Campidcurso As String

        Public Campfechafin As String
        Public Campfechaenvio As String
        Public CampPorcentaje As String
        Public CampEstado As String

    End Structure
End Class
