' Moves the course-control grid forward one page and reloads it. The handler first advances the
' page box, capped at the total. It then gathers the checked course IDs and maps the centre and
' company combo texts to the codes held in valorCentroacut and valorEmpresaacut. It awaits
' BuscarInscritosPag for that page's enrolments as JSON. The enrolments go into a temp table that
' one SQL batch creates, fills, joins to workers and course types, and drops. The result is bound
' to DataGridViewCONTCUR, whose columns are set by position and whose status and days-left cells
' are recoloured.
Imports System.Data.SqlClient
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Http


Partial Public Class ControlCursosPRL
    Inherits System.Windows.Forms.Form

    Private Async Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        'CONTROL CURSOS'
        Dim Pag As Integer

        ' Val reads empty or non-numeric text as 0. With current "3" and total "5" the box becomes
        ' "4". At "5" of "5", or beyond the total, the box is set to the total and the last page
        ' is fetched again.
        If Val(Me.TextBoxpAGaCTUAL.Text) < Val(Me.TextBoxPaginasTotales.Text) Then
            Me.TextBoxpAGaCTUAL.Text = Me.TextBoxpAGaCTUAL.Text + 1

        Else
            Me.TextBoxpAGaCTUAL.Text = Me.TextBoxPaginasTotales.Text

        End If

        Pag = Me.TextBoxpAGaCTUAL.Text

        Dim Filas As DataGridViewRow
        Dim vSelec As Boolean
        Dim marcados As Integer = 0
        Dim CursoBD As String = ""
        Dim OrCursoBD As String = ""
        Dim Criteriobd As String = ""


        ' Each checked row adds its TCPIDCURSO to a comma-joined list in grid order. With A1 and
        ' B2 checked, Criteriobd ends as "A1,B2", which is the value later sent as IDCurso.
        For Each Filas In Me.DataGridViewcntcurc.Rows
            vSelec = CBool(Filas.Cells("Selcucc").Value)
            If vSelec = True Then
                marcados = marcados + 1
                If marcados = 1 Then
                    Criteriobd = Filas.Cells("TCPIDCURSO").Value
                    CursoBD = Filas.Cells("TCPIDCURSO").Value
                    OrCursoBD = "CFIDCURSO = '" & Filas.Cells("TCPIDCURSO").Value & "'"
                Else
                    CursoBD = CursoBD & "," & Filas.Cells("TCPIDCURSO").Value
                    OrCursoBD = OrCursoBD & " or CFIDCURSO = '" & Filas.Cells("TCPIDCURSO").Value & "'"
                    Criteriobd = Criteriobd & "," & Filas.Cells("TCPIDCURSO").Value

                End If
            End If


        Next

        OrCursoBD = " and (" & OrCursoBD & ")"

        ' With nothing checked, the handler leaves before the timer, progress bar or service call
        ' starts, but the page box has already moved.
        If marcados = 0 Then
            MsgBox("Falta seleccionar algun curso")
            GoTo salir
        End If

        ' Timer1 stays on while the fetch runs, and it is switched off on both the success path
        ' and the failure path.
        Timer1.Enabled = True
        Dim centroac As String = ComboBoxcentcu.Text
        ' Each centre name maps to the code that the SQL matches against TRcentro. Any other text
        ' falls back to "1".
        Select Case centroac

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


        Dim empresaupdate As String
        empresaupdate = ComboBox4empcu.Text
        ' There is no Case Else, so a company name outside these five keeps whatever
        ' valorEmpresaacut held from an earlier search. That value feeds both the Empresa filter
        ' and the WHERE clause.
        Select Case empresaupdate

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


        Dim dados As New Dictionary(Of String, Object)
        ' A non-blank tax ID replaces the course, page and company filters with NIF alone. The SQL
        ' below still limits rows to the selected company and centre.
        If TextBoxtrnif.Text.Trim() <> "" Then


            dados.Add("NIF", TextBoxtrnif.Text.Trim())


        Else

            dados.Add("IDCurso", Criteriobd)
            dados.Add("Pagina", Pag)
            dados.Add("Empresa", valorEmpresaacut)

        End If


        Dim Coma As Integer = 0

        Dim serViciosWedCU As Object = New Collections.ArrayList
        Dim listaCursostodos As New List(Of String)

        listaCursostodos.Add(Criteriobd)
        Dim empresacu As Integer = 0

        ' The awaited call returns JSON that must deserialise to a BuscarCurso array for the loop
        ' below.
        Dim respuestaCU As String = Await BuscarInscritosPag(dados)

        Dim consultainsert As String = ""
        Dim estadoCurso As String = ""

        Dim buscarinscritosApi As BuscarCurso() = JsonConvert.DeserializeObject(Of BuscarCurso())(respuestaCU)
        Dim filaErrasistencontCU As Integer = DataGridViewCONTCUR.Rows.Count - 1
        Dim porcentaje As String = ""
        Dim Emp1 As String = ""
        Dim idcur As String = ""

        ' This count of service records is overwritten by the SQL row count once the query has
        ' run.
        Label1Totreg.Text = buscarinscritosApi.Length

        ' Each record becomes one tuple of a single VALUES list. Coma turns 1 after the first
        ' tuple so that later tuples get a leading comma.
        For i As Integer = 1 To buscarinscritosApi.Length - 1

            ' The dot in ESTADO is swapped for a comma before the Decimal conversion. A status
            ' that will not convert throws and ends the handler.
            Dim estadodecimal As Decimal = Replace(buscarinscritosApi.ElementAt(i).ESTADO, ".", ",")
            Dim fechabd As Date
            Dim fEnvio As Date

            ' Only the first ten characters of FECHA and FECHAENVIO are converted, so any time
            ' part is dropped.
            fechabd = Mid(buscarinscritosApi.ElementAt(i).FECHA, 1, 10)
            porcentaje = buscarinscritosApi.ElementAt(i).PORCENTAJE
            estadoCurso = buscarinscritosApi.ElementAt(i).ESTADO
            idcur = buscarinscritosApi.ElementAt(i).IDCURSO
            fEnvio = Mid(buscarinscritosApi.ElementAt(i).FECHAENVIO, 1, 10)

            Emp1 = "1"

            ' A record with no EMPRESA is joined to the worker's trempresa as company "1".
            If Not (buscarinscritosApi.ElementAt(i).EMPRESA Is DBNull.Value) And buscarinscritosApi.ElementAt(i).EMPRESA IsNot Nothing Then
                Emp1 = buscarinscritosApi.ElementAt(i).EMPRESA
            End If


            If Coma = 0 Then

                ' Single quotes in text fields are doubled so no value ends its SQL literal early.
                ' The two dates go in as the string form of the Date.
                consultainsert = "('" & Replace(buscarinscritosApi.ElementAt(i).NIF, "'", "''") & "', '" & Replace(Emp1, "'", "''") & "', '" & fechabd & "', '" & Replace(porcentaje, "'", "''") & "', '" & Replace(estadoCurso, "'", "''") & "', '" & Replace(idcur, "'", "''") & "', '" & fEnvio & "')"

            Else

                consultainsert = consultainsert & ",('" & Replace(buscarinscritosApi.ElementAt(i).NIF, "'", "''") & "', '" & Replace(Emp1, "'", "''") & "', '" & fechabd & "', '" & Replace(porcentaje, "'", "''") & "', '" & Replace(estadoCurso, "'", "''") & "', '" & Replace(idcur, "'", "''") & "', '" & fEnvio & "')"

            End If

            Coma = 1
        Next


        ' When no tuple was built, the INSERT is left out and the joins return no rows. Cad is
        ' TCPCADUCIDAD minus the days from CodfechaEnvio to today, so a 30-day course sent 35 days
        ' ago gives -5. The temp table name carries AsignacionVariables.IDEmpleado and is dropped
        ' after the SELECT.
        Dim vquerysCU = "CREATE TABLE #Criterios" & AsignacionVariables.IDEmpleado & " (CodigoTrabajador VARCHAR(12),CodigoEmpresa VARCHAR(2),Codfecha date,Codporcentaje VARCHAR(7),CodEstado VARCHAR(1),Codcurso VARCHAR(4),CodfechaEnvio date)

        " & If(Coma = 0, "", "INSERT INTO #Criterios" & AsignacionVariables.IDEmpleado & " (CodigoTrabajador, CodigoEmpresa,Codfecha ,Codporcentaje ,CodEstado ,Codcurso,CodfechaEnvio ) VALUES" & consultainsert & ";") & "


        Select c.CodigoEmpresa,t.trtrabajador,t.trcodigo, t.trnombrecompleto,p.TCPNOMBRE,c.CodfechaEnvio,p.TCPCADUCIDAD - DATEDIFF(day, c.CodfechaEnvio,'" & Mid(Date.Now, 1, 10) & "') as Cad, 
        t.trnif,c.CodEstado,c.Codporcentaje,t.trtelefmovil, c.Codfecha
        From no3001.dbo.Trabajador t
        INNER JOIN #Criterios" & AsignacionVariables.IDEmpleado & " c
		ON t.trnif = c.CodigoTrabajador
        AND t.trempresa = c.CodigoEmpresa
        inner join privavia.[dbo].[TIPOSCURSOSSHERCO] P on
		p.TCPIDCURSO = c.Codcurso
        where c.CodigoEmpresa = '" & valorEmpresaacut & "' and T.TRcentro = '" & valorCentroacut & "' order by t.trnombrecompleto;

        -- Eliminar la tabla temporal
        DROP TABLE #Criterios" & AsignacionVariables.IDEmpleado & ""

        Dim ComandoCU As New SqlCommand(vquerysCU, ConexionPrivavia)

        Dim adapterCU As New SqlDataAdapter(ComandoCU)

        Dim DTSQLCU As New DataTable
        Try
            ' Any error in the batch lands here, including a value too long for a temp-table
            ' column. The UI is reset and the handler jumps to its end, leaving the grid bound to
            ' its previous data.
            adapterCU.Fill(DTSQLCU)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los datos de los trabajadores", MsgBoxStyle.Critical)
            Timer1.Enabled = False
            ProgressBar1.Value = 0
            ProgressBar1.Visible = False
            Label1.Visible = False
            Cursor = Cursors.Default
            GoTo salir
        End Try
        'Rellenamos la DataGridView.
        Me.DataGridViewCONTCUR.RowsDefaultCellStyle.BackColor = Color.LightGray
        Me.DataGridViewCONTCUR.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        Dim ct As Integer = DTSQLCU.Rows.Count
        Label1Totreg.Text = DTSQLCU.Rows.Count
        Me.DataGridViewCONTCUR.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewCONTCUR.DataSource = DTSQLCU


        ' Columns are addressed by index in SELECT order. Index 7 (trnif) and index 11 (Codfecha)
        ' are hidden but can still be read by name.
        Me.DataGridViewCONTCUR.Columns(0).HeaderText = "EM"
        Me.DataGridViewCONTCUR.Columns(0).Width = 30
        Me.DataGridViewCONTCUR.Columns(1).HeaderText = "SYDANIA"
        Me.DataGridViewCONTCUR.Columns(1).Width = 60
        Me.DataGridViewCONTCUR.Columns(2).HeaderText = "Cand"
        Me.DataGridViewCONTCUR.Columns(2).Width = 60
        Me.DataGridViewCONTCUR.Columns(3).HeaderText = "Trabajador"
        Me.DataGridViewCONTCUR.Columns(3).Width = 280
        Me.DataGridViewCONTCUR.Columns(4).HeaderText = "Curso"


        Me.DataGridViewCONTCUR.Columns(4).Width = 220
        Me.DataGridViewCONTCUR.Columns(5).HeaderText = "Envio"
        Me.DataGridViewCONTCUR.Columns(5).Width = 100

        Me.DataGridViewCONTCUR.Columns(6).HeaderText = "Dias v"
        Me.DataGridViewCONTCUR.Columns(6).Width = 60
        Me.DataGridViewCONTCUR.Columns(7).Visible = False
        Me.DataGridViewCONTCUR.Columns(8).HeaderText = "Estado"
        Me.DataGridViewCONTCUR.Columns(8).Width = 90

        Me.DataGridViewCONTCUR.Columns(9).HeaderText = "Por%"
        Me.DataGridViewCONTCUR.Columns(9).Width = 45

        Me.DataGridViewCONTCUR.Columns(10).HeaderText = "Teléfono"
        Me.DataGridViewCONTCUR.Columns(10).Width = 90
        Me.DataGridViewCONTCUR.Columns(11).Visible = False

        Me.DataGridViewCONTCUR.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewCONTCUR.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewCONTCUR.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        ' ValEstado holds the raw one-character code before the cell text is replaced, so every
        ' later test still checks the code. The code 0 means not started, 1 or above 2 means in
        ' progress, and 2 means complete.
        For r As Integer = 0 To DataGridViewCONTCUR.Rows.Count - 1
            Dim ValEstado = Me.DataGridViewCONTCUR.Rows(r).Cells("CodEstado").Value
            If ValEstado = 0 Then
                Me.DataGridViewCONTCUR.Rows(r).Cells("CodEstado").Value = "Sin iniciar"
                Me.DataGridViewCONTCUR.Rows(r).Cells("CodEstado").Style.BackColor = Color.Red
                Me.DataGridViewCONTCUR.Rows(r).Cells("CodEstado").Style.ForeColor = Color.Black
            End If
            If ValEstado = 1 Or ValEstado > 2 Then
                Me.DataGridViewCONTCUR.Rows(r).Cells("CodEstado").Value = "En progreso"
                Me.DataGridViewCONTCUR.Rows(r).Cells("CodEstado").Style.BackColor = Color.Orange
                Me.DataGridViewCONTCUR.Rows(r).Cells("CodEstado").Style.ForeColor = Color.Black
            End If
            If ValEstado = 2 Then
                ' A complete course shows the first ten characters of Codfecha in place of its
                ' code.
                Me.DataGridViewCONTCUR.Rows(r).Cells("CodEstado").Value = Mid(Me.DataGridViewCONTCUR.Rows(r).Cells("Codfecha").Value, 1, 10)
                Me.DataGridViewCONTCUR.Rows(r).Cells("CodEstado").Style.BackColor = Color.Green
                Me.DataGridViewCONTCUR.Rows(r).Cells("CodEstado").Style.ForeColor = Color.White
            End If
            ' A Cad of zero or below, such as -5, turns the cell black with white text.
            If Me.DataGridViewCONTCUR.Rows(r).Cells("Cad").Value <= "0" Then
                Me.DataGridViewCONTCUR.Rows(r).Cells("Cad").Style.BackColor = Color.Black
                Me.DataGridViewCONTCUR.Rows(r).Cells("Cad").Style.ForeColor = Color.White
            End If

        Next
        ' On success the progress UI is reset and the tax-ID box is cleared, so the next search
        ' uses the course filters again.
        Timer1.Enabled = False
        ProgressBar1.Value = 0
        ProgressBar1.Visible = False
        Label1.Visible = False
        TextBoxtrnif.Text = ""
        Cursor = Cursors.Default
salir:
    End Sub


End Class
