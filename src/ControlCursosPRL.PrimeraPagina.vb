' Runs a fresh search that loads page 1 of enrolments for the checked courses into
' DataGridViewCONTCUR. The steps are the same as in the next-page and last-page handlers, and only
' the page requested differs. The checked course IDs and the centre and company codes become
' request parameters for BuscarInscritosPag. The JSON answer is loaded into a temp table that one
' SQL batch joins to worker and course-type data. The bound grid is then labelled by column
' position, and its status and days-left cells are coloured by value.
Imports System.Data.SqlClient
Imports System.Net.Http
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports iTextSharp.text.pdf
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class ControlCursosPRL
    Inherits Form

    Private Async Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        ' The page box is reset to 1 and PaginaActual is fixed at 1, so the next-page handler
        ' steps on from page 1 after this search.
        TextBoxpAGaCTUAL.Text = "1"
        Dim PaginaActual As Integer = 1
        Dim SelectorCursosCheckcc As Integer = 0
        Dim CursosCheck As String = ""
        Dim CursosCheckBuscador As String = ""
        Dim CursosCheckValor As String = ""
        ' Checked rows add their TCPIDCURSO to CursosCheckValor, comma-joined in grid order.
        ' Checking C1, C7 and C9 yields "C1,C7,C9", which is sent as IDCurso.
        For Each row As DataGridViewRow In DataGridViewcntcurc.Rows
            Dim selectcheckcc As Boolean = CBool(row.Cells("Selcucc").Value)

            ' Si la celda está marcada, agregar el valor de la celda al string
            If selectcheckcc Then
                SelectorCursosCheckcc += 1
                If SelectorCursosCheckcc = 1 Then
                    CursosCheckValor = row.Cells("TCPIDCURSO").Value
                    CursosCheck = row.Cells("TCPIDCURSO").Value
                    CursosCheckBuscador = "CFIDCURSO = '" & row.Cells("TCPIDCURSO").Value & "'"

                Else
                    CursosCheck &= "," & row.Cells("TCPIDCURSO").Value
                    CursosCheckBuscador &= " or CFIDCURSO = '" & row.Cells("TCPIDCURSO").Value & "'"
                    CursosCheckValor &= "," & row.Cells("TCPIDCURSO").Value
                End If
            End If
        Next
        CursosCheckBuscador = " and " & "(" & CursosCheckBuscador & ")"

        ' All work sits in the Else branch, so an empty selection only shows the message and
        ' starts nothing.
        If SelectorCursosCheckcc = 0 Then
            MsgBox("Falta seleccionar algun curso")

        Else
            Timer1.Enabled = True
            Dim centroacut As String
            Dim empresaacut As String
            centroacut = ComboBoxcentcu.Text
            ' Any centre text outside the eight names becomes "1". The resulting code is the
            ' TRcentro filter in the SQL.
            Select Case centroacut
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
            empresaacut = ComboBox4empcu.Text

            ' There is no fallback here, so a company outside these five keeps the value left by
            ' an earlier search.
            Select Case empresaacut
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

            Dim myParams As Dictionary(Of String, Object) = New Dictionary(Of String, Object)
            ' A tax ID, once trimmed, becomes the only parameter, and the course, page and company
            ' filters are not sent.
            If TextBoxtrnif.Text.Trim <> "" Then
                myParams.Add("NIF", TextBoxtrnif.Text.Trim)
            Else
                myParams.Add("IDCurso", CursosCheckValor)
                myParams.Add("Pagina", PaginaActual)
                myParams.Add("Empresa", valorEmpresaacut)
            End If
            Dim contar As Integer = 0
            Dim listaIntercalar = New Collections.ArrayList
            Dim listaCursosSeleccionados As New List(Of String)
            listaCursosSeleccionados.Add(CursosCheckValor)
            Dim contador As Integer = 0

            ' The awaited JSON must deserialise to a BuscarCurso array, or the Length read below
            ' fails.
            Dim json As String = Await BuscarInscritosPag(myParams)
            Dim consultainsert As String = ""

            Dim Cursos2 As BuscarCurso() = JsonConvert.DeserializeObject(Of BuscarCurso())(json)
            Dim TotalRegistros As Integer = DataGridViewCONTCUR.Rows.Count - 1
            Dim porcentaje As String = ""
            Dim estadoCurso As String = ""
            Dim idcur As String = ""
            Label1Totreg.Text = Cursos2.Length
            ' Quotes are doubled as each field is read. The dates come from the first ten
            ' characters of their strings, and CDate throws on text that is not a date.
            For i = 1 To Cursos2.Length - 1

                ' ESTADO must convert to Decimal once its dot becomes a comma; otherwise the
                ' handler stops here before any SQL runs.
                Dim estado1 As Decimal = Replace(Cursos2.ElementAt(i).ESTADO, ".", ",")
                Dim fechaDate As Date = CDate(Mid(Cursos2.ElementAt(i).FECHA, 1, 10))
                porcentaje = Replace(Cursos2.ElementAt(i).PORCENTAJE, "'", "''")
                estadoCurso = Replace(Cursos2.ElementAt(i).ESTADO, "'", "''")
                idcur = Replace(Cursos2.ElementAt(i).IDCURSO, "'", "''")
                Dim fEnvio As Date = CDate(Mid(Cursos2.ElementAt(i).FECHAENVIO, 1, 10))
                Dim Emp1 As String = "1"

                ' Enrolments without a company are matched against company "1" in the join.
                If Not (Cursos2.ElementAt(i).EMPRESA Is DBNull.Value) And Not (Cursos2.ElementAt(i).EMPRESA Is Nothing) Then
                    Emp1 = Replace(Cursos2.ElementAt(i).EMPRESA, "'", "''")
                End If

                ' The flag contar marks whether a tuple exists yet. The first tuple has no leading
                ' comma and every later one has.
                If contar = 0 Then

                    consultainsert = "('" & Replace(Cursos2.ElementAt(i).NIF, "'", "''") & "', '" & Emp1 & "', '" & fechaDate & "', '" & porcentaje & "', '" & estadoCurso & "', '" & idcur & "', '" & fEnvio & "')"
                Else
                    consultainsert = consultainsert & ",('" & Replace(Cursos2.ElementAt(i).NIF, "'", "''") & "', '" & Emp1 & "', '" & fechaDate & "', '" & porcentaje & "', '" & estadoCurso & "', '" & idcur & "', '" & fEnvio & "')"
                End If
                contar = 1

            Next
            ' The single batch creates, fills, queries and drops the temp table on the same
            ' command, and it skips the INSERT when no tuple was built. Cad subtracts the days
            ' since CodfechaEnvio from TCPCADUCIDAD, with today taken as the first ten characters
            ' of Date.Now's string. For example, a 60-day course sent 20 days ago gives 40.
            Dim consultacreatetable As Object = "CREATE TABLE #Criterios" & IDEmpleado & " (CodigoTrabajador VARCHAR(12),CodigoEmpresa VARCHAR(2),Codfecha date,Codporcentaje VARCHAR(7),CodEstado VARCHAR(1),Codcurso VARCHAR(4),CodfechaEnvio date)

        " & If(contar = 0, "", "INSERT INTO #Criterios" & IDEmpleado & " (CodigoTrabajador, CodigoEmpresa,Codfecha ,Codporcentaje ,CodEstado ,Codcurso,CodfechaEnvio ) VALUES" & consultainsert & ";") & "


        Select c.CodigoEmpresa,t.trtrabajador,t.trcodigo, t.trnombrecompleto,p.TCPNOMBRE,c.CodfechaEnvio,p.TCPCADUCIDAD - DATEDIFF(day, c.CodfechaEnvio,'" & Mid(Date.Now, 1, 10) & "') as Cad,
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
            Dim mySqlCommsel As New SqlCommand(consultacreatetable, ConexionPrivavia)
            Dim adapter As New SqlDataAdapter(mySqlCommsel)
            Dim tabla As New DataTable()
            Try

                ' A failed fill resets the progress UI and exits, so the grid keeps its earlier
                ' rows.
                adapter.Fill(tabla)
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

            Dim cargados As Integer = tabla.Rows.Count
            ' The label now shows the rows that matched the company and centre, replacing the
            ' service record count.
            Label1Totreg.Text = tabla.Rows.Count

            DataGridViewCONTCUR.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            DataGridViewCONTCUR.DataSource = tabla

            ' These indexes follow the SELECT list order, so adding or reordering selected columns
            ' shifts every header and width below.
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

            ' The raw code is read before the cell is overwritten. The code 0 turns red, 1 or any
            ' code above 2 turns orange, and 2 turns green.
            For i As Integer = 0 To DataGridViewCONTCUR.Rows.Count - 1
                Dim celsestado As Object = DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Value

                If celsestado = 0 Then
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Value = "Sin iniciar"
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Style.BackColor = Color.Red
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Style.ForeColor = Color.Black
                End If

                If celsestado = 1 Or celsestado > 2 Then
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Value = "En progreso"
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Style.BackColor = Color.Orange
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Style.ForeColor = Color.Black
                End If

                If celsestado = 2 Then
                    ' A finished course shows its completion date, the first ten characters of
                    ' Codfecha.
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Value = Mid(DataGridViewCONTCUR.Rows(i).Cells("Codfecha").Value, 1, 10)
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Style.BackColor = Color.Green
                    DataGridViewCONTCUR.Rows(i).Cells("CodEstado").Style.ForeColor = Color.White
                End If
                ' Days left at or below zero, for example 0 or -3, turn the cell black with white
                ' text.
                If DataGridViewCONTCUR.Rows(i).Cells("Cad").Value <= "0" Then
                    DataGridViewCONTCUR.Rows(i).Cells("Cad").Style.BackColor = Color.Black
                    DataGridViewCONTCUR.Rows(i).Cells("Cad").Style.ForeColor = Color.White
                End If

            Next
            ' The tax-ID box is cleared after success, so the next search goes back to filtering
            ' by the checked courses.
            Timer1.Enabled = False
            ProgressBar1.Value = 0 ' Restablecer el valor de la barra de progreso
            ProgressBar1.Visible = False
            Label1.Visible = False
            TextBoxtrnif.Text = ""
            Me.Cursor = Cursors.Default
        End If

    End Sub

End Class
