' Records the outcome of a candidate interview and lets the interviewer enrol the candidate in
' training courses. Load fills two grids: course types not yet sent to the candidate whose names
' contain PRL or RIESGO, and courses already sent, with the days they have left. Button1 checks
' that there is a written assessment, a star rating and a handover target, turns every checkbox
' into an "S" flag and writes them all in one UPDATE of the candidate's Trabajador row. The
' picture-box handler enrols each selected course through Mandacurso2, stores new assignments,
' emails access steps and reloads both grids. VALORA1 and CentroEntv carry state from the checkbox
' handlers and from Load into these two actions.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Text

Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports System.Net
Imports System.Net.Http

Public Class Entrevista
    ''' <summary>
    ''' Star rating set to "1" through "4" by the CheckBox45–48 click handlers. It stays Nothing
    ''' until one of them is clicked, and Button1 writes whatever it holds into ValoracionEstrellas.
    ''' </summary>
    Private VALORA1 As String
    Dim FECHAMOD As DateTime = Date.Now
    ''' <summary>
    ''' This field and the ones that follow each hold "S" when their checkbox is checked and Nothing
    ''' otherwise. A Nothing value concatenated into the UPDATE text becomes '', so unchecked items
    ''' are stored as empty strings, not NULL.
    ''' </summary>
    Private PAJARITA As String
    Private PNEGRO As String
    Private ZNEGRO As String
    Private CHABLA As String
    Private CAMBLA As String
    Private CHANEGRO As String
    Private CAMNEGRO As String
    Private GUA As String
    Private PANCOCI As String
    Private GORCOCI As String
    Private BATA As String
    Private CHACOCI As String
    Private LUNES As String
    Private MARTES As String
    Private MIERCOLES As String
    Private JUEVES As String
    Private VIERNES As String
    Private SABADO As String
    Private DOMINGO As String
    Private TODOS As String
    Private MANANAS As String
    Private TARDES As String
    Private NOCHES As String
    Private HOTEL As String
    Private RESI As String
    Private HOSP As String
    Private CATER As String
    Private REST As String
    Private COLE As String
    Private FRIO As String
    Private ENTER As String
    Private SALSA As String
    Private PASTEL As String
    Private MENU As String
    Private CARTA As String
    Private PINCEO As String
    Private CAMMAN As String
    Private CAMTAR As String
    Private COBE As String
    Private LENCE As String
    Private NOBLE As String
    Private OFFICE As String
    Private MARMI As String
    Private PLATA As String
    Private PRE1 As String
    Private PRE2 As String
    Private PRE3 As String
    Private PRE4 As String
    Private PRE5 As String
    Private PRE6 As String
    Private PRE7 As String
    Private PRE8 As String
    Private PRE9 As String
    Private PRE10 As String
    Private PRE11 As String
    Private PRE12 As String
    Private celdapcuc As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Action code sent as "Tipo" to the enrol service. The course handler sets it to "I" before
    ''' each batch, and Mandacurso2 reads this field directly, so the value it holds when the call
    ''' is made is the one sent.
    ''' </summary>
    Dim TipoAccion = "I"
    ''' <summary>
    ''' Untyped holder for the candidate's work centre. Load fills it from trcentro, or "1" when
    ''' there is no row. Enrolment sends it as "Centro" and the insert stores it in cfcentro, so
    ''' Load must have run first.
    ''' </summary>
    Dim CentroEntv

    ''' <summary>
    ''' Saves the interview result. It validates the required inputs, collects the checkbox flags,
    ''' runs a single UPDATE and then closes both this form and DatosCandidato.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Maps the company code to the numeric value in emp. RIA and HOR both give "6", and any
        ' unknown code gives "1". The queries in Load and in the course handler read emp as it
        ' stands when they run.
        Select Case AsignacionVariables.EMPRESA
            Case "ETT"
                emp = "1"
            Case "OUT"
                emp = "3"
            Case "ALD"
                emp = "5"
            Case "RIA"
                emp = "6"
            Case "HOR"
                emp = "6"
            Case Else
                emp = "1"
        End Select
        ' Only a completely empty assessment is rejected. Text made only of spaces passes.
        If TextBox2.Text = "" Then
            MsgBox("FALTA LA VALORACION PERSONAL POR RELLENAR")
            Exit Sub
        End If
        ' Checks the checkbox states, not VALORA1. A rating box must be checked at the moment of
        ' saving, even if VALORA1 was set by an earlier click.
        If CheckBox46.Checked = False And CheckBox47.Checked = False And CheckBox48.Checked = False And CheckBox45.Checked = False Then
            MsgBox("FALTA LA VALORACION DE ESTRELLAS POR RELLENAR")
            Exit Sub
        End If
        FECHAMOD = System.DateTime.Now
        ' Clears every flag before the boxes are read, so an "S" left over from an earlier save
        ' attempt cannot be carried into this one.
        PAJARITA = Nothing : PNEGRO = Nothing : ZNEGRO = Nothing : CHABLA = Nothing : CAMBLA = Nothing : CHANEGRO = Nothing
        CAMNEGRO = Nothing : GUA = Nothing : PANCOCI = Nothing : GORCOCI = Nothing : BATA = Nothing : CHACOCI = Nothing
        LUNES = Nothing : MARTES = Nothing : MIERCOLES = Nothing : JUEVES = Nothing : VIERNES = Nothing : SABADO = Nothing
        DOMINGO = Nothing : TODOS = Nothing : MANANAS = Nothing : TARDES = Nothing : NOCHES = Nothing
        HOTEL = Nothing : RESI = Nothing : HOSP = Nothing : CATER = Nothing : REST = Nothing : COLE = Nothing
        FRIO = Nothing : ENTER = Nothing : SALSA = Nothing : PASTEL = Nothing : MENU = Nothing : CARTA = Nothing
        PINCEO = Nothing : CAMMAN = Nothing : CAMTAR = Nothing : COBE = Nothing : LENCE = Nothing : NOBLE = Nothing
        OFFICE = Nothing : MARMI = Nothing : PLATA = Nothing
        ' Checkbox numbers do not follow the column order; for example CheckBox9 feeds PAJARITA
        ' and CheckBox1 feeds PNEGRO. Check the pairing when adding or moving a box.
        If CheckBox9.CheckState = CheckState.Checked Then
            PAJARITA = "S"
        End If
        If CheckBox1.CheckState = CheckState.Checked Then
            PNEGRO = "S"
        End If
        If CheckBox8.CheckState = CheckState.Checked Then
            ZNEGRO = "S"
        End If
        If CheckBox4.CheckState = CheckState.Checked Then
            CHABLA = "S"
        End If
        If CheckBox3.CheckState = CheckState.Checked Then
            CAMBLA = "S"
        End If
        If CheckBox10.CheckState = CheckState.Checked Then
            CHANEGRO = "S"
        End If
        If CheckBox5.CheckState = CheckState.Checked Then
            CAMNEGRO = "S"
        End If
        If CheckBox11.CheckState = CheckState.Checked Then
            GUA = "S"
        End If
        If CheckBox2.CheckState = CheckState.Checked Then
            PANCOCI = "S"
        End If
        If CheckBox6.CheckState = CheckState.Checked Then
            GORCOCI = "S"
        End If
        If CheckBox12.CheckState = CheckState.Checked Then
            BATA = "S"
        End If
        If CheckBox7.CheckState = CheckState.Checked Then
            CHACOCI = "S"
        End If
        ' CheckBox16 to CheckBox23 feed the day columns, and CheckBox13 to CheckBox15 feed the
        ' morning, afternoon and night columns below.
        If CheckBox16.CheckState = CheckState.Checked Then
            LUNES = "S"
        End If
        If CheckBox17.CheckState = CheckState.Checked Then
            MARTES = "S"
        End If
        If CheckBox18.CheckState = CheckState.Checked Then
            MIERCOLES = "S"
        End If
        If CheckBox19.CheckState = CheckState.Checked Then
            JUEVES = "S"
        End If
        If CheckBox20.CheckState = CheckState.Checked Then
            VIERNES = "S"
        End If
        If CheckBox21.CheckState = CheckState.Checked Then
            SABADO = "S"
        End If
        If CheckBox22.CheckState = CheckState.Checked Then
            DOMINGO = "S"
        End If
        If CheckBox23.CheckState = CheckState.Checked Then
            TODOS = "S"
        End If
        If CheckBox13.CheckState = CheckState.Checked Then
            MANANAS = "S"
        End If
        If CheckBox14.CheckState = CheckState.Checked Then
            TARDES = "S"
        End If
        If CheckBox15.CheckState = CheckState.Checked Then
            NOCHES = "S"
        End If
        ' CheckBox24 to CheckBox29 feed the exp* columns, and CheckBox30 to CheckBox44 feed the
        ' dpto* columns.
        If CheckBox24.CheckState = CheckState.Checked Then
            HOTEL = "S"
        End If
        If CheckBox25.CheckState = CheckState.Checked Then
            RESI = "S"
        End If
        If CheckBox26.CheckState = CheckState.Checked Then
            HOSP = "S"
        End If
        If CheckBox27.CheckState = CheckState.Checked Then
            CATER = "S"
        End If
        If CheckBox28.CheckState = CheckState.Checked Then
            REST = "S"
        End If
        If CheckBox29.CheckState = CheckState.Checked Then
            COLE = "S"
        End If
        If CheckBox30.CheckState = CheckState.Checked Then
            FRIO = "S"
        End If
        If CheckBox31.CheckState = CheckState.Checked Then
            ENTER = "S"
        End If
        If CheckBox32.CheckState = CheckState.Checked Then
            SALSA = "S"
        End If
        If CheckBox33.CheckState = CheckState.Checked Then
            PASTEL = "S"
        End If
        If CheckBox34.CheckState = CheckState.Checked Then
            MENU = "S"
        End If
        If CheckBox35.CheckState = CheckState.Checked Then
            CARTA = "S"
        End If
        If CheckBox36.CheckState = CheckState.Checked Then
            PINCEO = "S"
        End If
        If CheckBox37.CheckState = CheckState.Checked Then
            CAMMAN = "S"
        End If
        If CheckBox38.CheckState = CheckState.Checked Then
            CAMTAR = "S"
        End If
        If CheckBox39.CheckState = CheckState.Checked Then
            COBE = "S"
        End If
        If CheckBox40.CheckState = CheckState.Checked Then
            LENCE = "S"
        End If
        If CheckBox41.CheckState = CheckState.Checked Then
            NOBLE = "S"
        End If
        If CheckBox42.CheckState = CheckState.Checked Then
            OFFICE = "S"
        End If
        If CheckBox43.CheckState = CheckState.Checked Then
            MARMI = "S"
        End If
        If CheckBox44.CheckState = CheckState.Checked Then
            PLATA = "S"
        End If
        Dim pasadootti As String
        ' The seven handover boxes are CheckBox49 to CheckBox55. If none is checked, the save
        ' stops before any database work.
        If CheckBox50.Checked = False And CheckBox49.Checked = False And CheckBox51.Checked = False And CheckBox52.Checked = False And CheckBox53.Checked = False And CheckBox54.Checked = False And CheckBox55.Checked = False Then
            MsgBox("Te falta poner a quien se pasa este candidato")
            Exit Sub

        Else

            ' The checks run in a fixed order and each one overwrites the previous result. If
            ' several boxes were checked, the last in this order wins; CheckBox55 would give
            ' "OTR". The CheckedChanged handlers normally leave only one box checked.
            pasadootti = ""
            If CheckBox50.Checked = True Then
                pasadootti = "NH"
            End If
            If CheckBox49.Checked = True Then
                pasadootti = "PP"
            End If
            If CheckBox51.Checked = True Then
                pasadootti = "ETT"
            End If
            If CheckBox52.Checked = True Then
                pasadootti = "RES"
            End If
            If CheckBox53.Checked = True Then
                pasadootti = "EDU"
            End If
            If CheckBox54.Checked = True Then
                pasadootti = "DES"
            End If
            If CheckBox55.Checked = True Then
                pasadootti = "OTR"
            End If
            ' Using disposes the connection even if the UPDATE throws. If the state is not Open,
            ' the user is told and neither form is closed.
            Using conexServer2 As New SqlConnection(CadenaConexionSYDANIA)
            conexServer2.Open()
            If conexServer2.State = ConnectionState.Open Then

                ' TRENTREVISTA is always set to 'S'. Most flags are spliced into the text, while
                ' the user, date, report, CAMNEGRO and code are bound as parameters. The WHERE
                ' filters on trcodigo alone, so every Trabajador row with that code is updated.
                Dim comando19 = New SqlCommand("UPDATE Trabajador 
                                        SET TRENTREVISTA = 'S',
                                        TRENTREVISTAPOR = @por, 
                                        TRENTREVISTAFECHA = @fecha, 
                                        TRENTREVISTAINFORME = @informe,
                                        trmanana = '" & MANANAS & "', 
                                        trtarde = '" & TARDES & "', 
                                        trnoche = '" & NOCHES & "', 
                                        vespant = '" & PNEGRO & "', 
                                        veszap = '" & ZNEGRO & "', 
                                        vespaj = '" & PAJARITA & "', 
                                        veschabla = '" & CHABLA & "', 
                                        vescambla = '" & CAMBLA & "', 
                                        veschaneg = '" & CHANEGRO & "', 
                                        vescamneg = @camneg, 
                                        vesguante = '" & GUA & "', 
                                        vespantcoci = '" & PANCOCI & "', 
                                        vesgorcoci = '" & GORCOCI & "', 
                                        vesbata = '" & BATA & "', 
                                        veschacoci = '" & CHACOCI & "', 
                                        dlunes = '" & LUNES & "', 
                                        dmartes = '" & MARTES & "', 
                                        dmiercoles = '" & MIERCOLES & "', 
                                        djueves = '" & JUEVES & "', 
                                        dviernes = '" & VIERNES & "', 
                                        dsabado = '" & SABADO & "', 
                                        ddomingo = '" & DOMINGO & "', 
                                        dtodos = '" & TODOS & "', 
                                        exphotel = '" & HOTEL & "', 
                                        expresi = '" & RESI & "', 
                                        exphosp = '" & HOSP & "', 
                                        expcat = '" & CATER & "', 
                                        exprest = '" & REST & "', 
                                        expCole = '" & COLE & "', 
                                        dptofrio = '" & FRIO & "', 
                                        dptoentre = '" & ENTER & "', 
                                        dptosalsa = '" & SALSA & "', 
                                        dptopastel = '" & PASTEL & "', 
                                        dptomenu = '" & MENU & "', 
                                        dptocarta = '" & CARTA & "', 
                                        dptopin = '" & PINCEO & "', 
                                        dptocamman = '" & CAMMAN & "', 
                                        dptocamtar = '" & CAMTAR & "', 
                                        dptocob = '" & COBE & "', 
                                        dptolen = '" & LENCE & "', 
                                        dptonoble = '" & NOBLE & "', 
                                        dptooffice = '" & OFFICE & "', 
                                        dptomar = '" & MARMI & "', 
                                        dptoplata = '" & PLATA & "', 
                                        PASADOTTI = '" & pasadootti & "', 
                                        ValoracionEstrellas = '" & VALORA1 & "'
                                        FROM TRABAJADOR
                                        WHERE trcodigo = @codigo", conexServer2)
                ' The If(x, "") fallbacks are needed because AddWithValue with a Nothing value
                ' leaves the parameter without a value, and SQL Server then rejects the command as
                ' missing that parameter.
                comando19.Parameters.AddWithValue("@por", If(NOMBREACCESO, ""))
                comando19.Parameters.AddWithValue("@fecha", FECHAMOD)
                comando19.Parameters.AddWithValue("@informe", TextBox2.Text)
                ' CAMNEGRO is the only flag bound as a parameter, so an unchecked box is sent as
                ' "" through the fallback.
                comando19.Parameters.AddWithValue("@camneg", If(CAMNEGRO, ""))
                comando19.Parameters.AddWithValue("@codigo", If(CodigoCandidato, ""))

                ' Fill is used only to run the UPDATE. The DataTable stays empty and is never
                ' read.
                Dim sdar19 As New SqlDataAdapter(comando19)
                Dim dbDataSet19 As New DataTable()
                sdar19.Fill(dbDataSet19)
                conexServer2.Close()
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If
            End Using


            ' A successful save closes this form and DatosCandidato together.
            Me.Cursor = Cursors.Default
            Me.Close()
            DatosCandidato.Close()

        End If
    End Sub
    ''' <summary>
    ''' Closes this form and DatosCandidato without saving anything.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        Me.Close()
        DatosCandidato.Close()
    End Sub

    ''' <summary>
    ''' The four star handlers work as a radio group: each records its value in VALORA1 and unchecks
    ''' the other three. Clicking a box that is already checked unchecks it but leaves VALORA1 as it
    ''' was, and the check in Button1 then blocks the save.
    ''' </summary>
    Private Sub CheckBox45_Click(sender As Object, e As EventArgs) Handles CheckBox45.Click
        VALORA1 = "1"
        CheckBox46.Checked = False
        CheckBox47.Checked = False
        CheckBox48.Checked = False
    End Sub

    Private Sub CheckBox46_Click(sender As Object, e As EventArgs) Handles CheckBox46.Click
        VALORA1 = "2"
        CheckBox45.Checked = False
        CheckBox47.Checked = False
        CheckBox48.Checked = False
    End Sub

    Private Sub CheckBox47_Click(sender As Object, e As EventArgs) Handles CheckBox47.Click
        VALORA1 = "3"
        CheckBox46.Checked = False
        CheckBox45.Checked = False
        CheckBox48.Checked = False
    End Sub

    Private Sub CheckBox48_Click(sender As Object, e As EventArgs) Handles CheckBox48.Click
        VALORA1 = "4"
        CheckBox46.Checked = False
        CheckBox47.Checked = False
        CheckBox45.Checked = False
    End Sub

    ''' <summary>
    ''' Closes only this form. Unlike a save, DatosCandidato stays open.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the candidate's course state. It lists the courses that can be offered and the courses
    ''' already sent, and it records the work centre used later for enrolment.
    ''' </summary>
    Private Sub Entrevista_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label2.Text = TRABAJADOR
        celdapcuc.Name = "Selpcux"
        celdapcuc.HeaderText = "S"
        celdapcuc.Width = 25
        ' A single connection serves all three queries and is closed at the end of the method.
        Dim conexServer2 As New SqlConnection(CadenaConexionPrivavia)
        conexServer2.Open()


        ' Lists course types with TCPENUSO = 0 whose name contains PRL or RIESGO. It leaves out
        ' course ids already sent to this candidate in this company under a PRL or RIESGO name.
        ' DISTINCT removes the duplicate rows the join gives when many CURSOSPRL rows share a
        ' type.
        Dim comando10 = New SqlCommand("SELECT distinct TCPNOMBRE,TCPIDCURSO 
		FROM PRIVAVIA.dbo.TIPOSCURSOSSHERCO 
		left join PRIVAVIA.dbo.CURSOSPRL on CFIDCURSO = TCPIDCURSO 
		where TCPENUSO = 0 
        and (TCPNOMBRE like '%PRL%' OR TCPNOMBRE like '%RIESGO%')
		and CFIDCURSO not IN (SELECT CFIDCURSO from CURSOSPRL where CFCANDIDATO = @codigo AND CFEMPRESA = " & emp & " and 
		(CFCURSO like '%PRL%' OR CFCURSO like '%RIESGO%'))", conexServer2)
        comando10.Parameters.AddWithValue("@codigo", CodigoCandidato)
        Dim dbDataSet10 As New DataTable()
        Dim sdar10 As New SqlDataAdapter(comando10)
        sdar10.Fill(dbDataSet10)

        ' Reads the candidate's centre. Convert.ToString turns a DBNull into "", and a missing row
        ' falls back to "1".
        Dim comando12 = New SqlCommand("SELECT trcentro FROM no3001.dbo.trabajador where trcodigo = @codigo AND trEMPRESA = " & emp & " ", conexServer2)
        comando12.Parameters.AddWithValue("@codigo", CodigoCandidato)
        Dim dbDataSet12 As New DataTable()
        Dim sdar12 As New SqlDataAdapter(comando12)
        sdar12.Fill(dbDataSet12)
        If dbDataSet12.Rows.Count > 0 Then
            CentroEntv = Trim(Convert.ToString(dbDataSet12.Rows(0)("trcentro")))
        Else
            CentroEntv = "1"
        End If
        ' Column 0 is the visible course name and column 1 is the hidden id. The course handler
        ' reads both by their names, TCPNOMBRE and TCPIDCURSO, so those aliases must not change.
        DataGridViewaccursosE.DataSource = dbDataSet10
        DataGridViewaccursosE.Columns(0).HeaderText = "Curso"
        DataGridViewaccursosE.Columns(0).Width = 230
        DataGridViewaccursosE.Columns(1).Visible = False

        ' CAD is the number of days left: CFCADUCIDAD minus the days since CFFECHAENVIO. For
        ' example, 30 with a send date 10 days ago gives 20. Today's date is inserted as yyyyMMdd
        ' with the invariant culture, so regional settings do not change the literal.
        Dim tbl2 As String = "SELECT distinct trcodigo,cfcurso,CFFECHAENVIO,CFCADUCIDAD - DATEDIFF(day, CFFECHAENVIO,'" & Date.Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture) & "') AS CAD,CFIDCURSO
        FROM PRIVAVIA.dbo.CURSOSPRL cr 
		inner join no3001.dbo.trabajador on CFEMPRESA = trempresa and trcodigo = CFCANDIDATO
		where  CFIDCURSO IN (SELECT CFIDCURSO from CURSOSPRL where  CFCANDIDATO = trcodigo and CFEMPRESA = trempresa )
        AND CFCANDIDATO = @codigo AND CFEMPRESA = " & emp & " 
        group by trEMPRESA,trtrabajador,trcodigo,trnombrecompleto,cfcurso,CFFECHAENVIO,CFCADUCIDAD,CFIDCURSO
        order by cfcurso"
        Dim comando14 = New SqlCommand(tbl2, conexServer2)
        comando14.Parameters.AddWithValue("@codigo", CodigoCandidato)
        Dim sdar14 As New SqlDataAdapter(comando14)
        Dim dbDataSet14 As New DataTable()
        sdar14.Fill(dbDataSet14)
        Dim Ncu As Integer = dbDataSet14.Rows.Count
        DataGridViewcurasigE.DataSource = dbDataSet14
        ' Column indexes follow the SELECT order: trcodigo, cfcurso, CFFECHAENVIO, CAD, CFIDCURSO.
        ' Only course, send date and days left are shown.
        DataGridViewcurasigE.Columns(0).Visible = False
        DataGridViewcurasigE.Columns(1).HeaderText = "Curso"
        DataGridViewcurasigE.Columns(1).Width = 180
        DataGridViewcurasigE.Columns(2).HeaderText = "Envio"
        DataGridViewcurasigE.Columns(2).Width = 80
        DataGridViewcurasigE.Columns(3).HeaderText = "Caduc"
        DataGridViewcurasigE.Columns(3).Width = 40
        DataGridViewcurasigE.Columns(4).Visible = False


        ' The grid selects its first row by default. Clearing it stops the course handler from
        ' enrolling a course the user never picked, since it works on SelectedRows.
        If DataGridViewaccursosE.Rows.Count > 0 Then
            DataGridViewaccursosE.Rows(0).Selected = False
        End If

        conexServer2.Close()
    End Sub

    ''' <summary>
    ''' The seven handover handlers make the boxes exclusive: checking one unchecks the other six.
    ''' Those unchecks raise CheckedChanged in turn, but those handlers do nothing because their box
    ''' is no longer checked. Unchecking the only checked box leaves none selected, which Button1
    ''' rejects.
    ''' </summary>
    Private Sub CheckBox49_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox49.CheckedChanged
        If CheckBox49.Checked = True Then
            CheckBox50.Checked = False
            CheckBox51.Checked = False
            CheckBox52.Checked = False
            CheckBox53.Checked = False
            CheckBox54.Checked = False
            CheckBox55.Checked = False

        End If
    End Sub

    ''' <summary>
    ''' Same exclusivity rule as the other handover boxes, for CheckBox50.
    ''' </summary>
    Private Sub CheckBox50_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox50.CheckedChanged
        If CheckBox50.Checked = True Then
            CheckBox49.Checked = False
            CheckBox51.Checked = False
            CheckBox52.Checked = False
            CheckBox53.Checked = False
            CheckBox54.Checked = False
            CheckBox55.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same exclusivity rule, for CheckBox51.
    ''' </summary>
    Private Sub CheckBox51_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox51.CheckedChanged
        If CheckBox51.Checked = True Then
            CheckBox49.Checked = False
            CheckBox50.Checked = False
            CheckBox52.Checked = False
            CheckBox53.Checked = False
            CheckBox54.Checked = False
            CheckBox55.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same exclusivity rule, for CheckBox52.
    ''' </summary>
    Private Sub CheckBox52_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox52.CheckedChanged
        If CheckBox52.Checked = True Then
            CheckBox49.Checked = False
            CheckBox51.Checked = False
            CheckBox50.Checked = False
            CheckBox53.Checked = False
            CheckBox54.Checked = False
            CheckBox55.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same exclusivity rule, for CheckBox53.
    ''' </summary>
    Private Sub CheckBox53_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox53.CheckedChanged
        If CheckBox53.Checked = True Then
            CheckBox49.Checked = False
            CheckBox51.Checked = False
            CheckBox50.Checked = False
            CheckBox52.Checked = False
            CheckBox54.Checked = False
            CheckBox55.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same exclusivity rule, for CheckBox54.
    ''' </summary>
    Private Sub CheckBox54_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox54.CheckedChanged
        If CheckBox54.Checked = True Then
            CheckBox49.Checked = False
            CheckBox51.Checked = False
            CheckBox50.Checked = False
            CheckBox53.Checked = False
            CheckBox52.Checked = False
            CheckBox55.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same exclusivity rule, for CheckBox55.
    ''' </summary>
    Private Sub CheckBox55_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox55.CheckedChanged
        If CheckBox55.Checked = True Then
            CheckBox49.Checked = False
            CheckBox51.Checked = False
            CheckBox50.Checked = False
            CheckBox53.Checked = False
            CheckBox52.Checked = False
            CheckBox54.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' After the user confirms, each selected course is enrolled remotely. A CURSOSPRL row and a
    ''' trace are added when the course is not already active, an access email is sent for each new
    ''' row, and both grids are reloaded. Remote enrolment failures skip only that course. A failure
    ''' in a database read or the insert ends the whole handler.
    ''' </summary>
    Private Async Sub PictureBox3PREP_Click(sender As Object, e As EventArgs) Handles PictureBox3PREPE.Click
        Dim resultado = MsgBox("¿Estas seguro de enviar el curso seleccionado?. Se le enviará un correo con los accesos", MsgBoxStyle.YesNo)
        If resultado = MsgBoxResult.Yes Then

            TipoAccion = "I"
            Dim elem = 0
            Dim curso = ""
            Dim tit = ""
            Dim cursosYaInscritos = ""
            Dim contnocu = 0
            ' primcu stays 0, so the first-course branch below is never taken. tit and curso are
            ' still cleared at the end of every pass, so each email lists one course.
            Dim primcu = 0
            Dim emailcu = ""
            Dim nombrecu = ""
            Me.Cursor = Cursors.WaitCursor
            Dim conexServer2 As New SqlConnection(CadenaConexionPrivavia)
            conexServer2.Open()

            ' Each selected row is handled independently. The candidate is looked up again for
            ' every course, though the code is the same each time.
            For Each C1 As DataGridViewRow In DataGridViewaccursosE.SelectedRows
                ' A per-row copy of emp, used for the enrol call and the duplicate check.
                Dim EmpCur As String = emp

                elem = elem + 1
                Dim Cursosele = C1.Cells("TCPNOMBRE").Value
                Dim TCPID = C1.Cells("TCPIDCURSO").Value


                Dim com93 = New SqlCommand("select trnif,trnombre,trapellido1,tremail,trpoblacion,trfechanac,trcodigo,trtrabajador from no3001.dbo.trabajador 
                where trcodigo = @codigo and trempresa = '" & emp & "'", conexServer2)
                com93.Parameters.AddWithValue("@codigo", CodigoCandidato)
                Dim Sda93 As New SqlDataAdapter(com93)
                Dim dbDataSet93 As New DataTable()
                Try
                    Sda93.Fill(dbDataSet93)
                Catch ex As Exception
                    MsgBox("ERROR AL AÑADIR EL CURSO AL TRABAJADOR" & vbLf & ex.Message, MsgBoxStyle.Critical, Title:=Nothing)
                    Me.Cursor = Cursors.Default
                    conexServer2.Close()
                    Exit Sub
                End Try


                ' No matching Trabajador row means there is no data to enrol with, so the whole
                ' batch stops.
                If dbDataSet93.Rows.Count = 0 Then
                    MsgBox("No se ha encontrado el trabajador", MsgBoxStyle.Critical, Title:=Nothing)
                    Me.Cursor = Cursors.Default
                    conexServer2.Close()
                    Exit Sub
                End If
                ' The password is built from the birth date's text form. Mid takes characters 1–2,
                ' 4–5 and 7–10, which assumes a dd/MM/yyyy layout; "31/05/1982 0:00:00" gives
                ' "31051982", the DDMMAAAA form given in the email. Under a different regional
                ' format the result changes.
                Dim vartrfechanac As String = Convert.ToString(dbDataSet93.Rows(0)("trfechanac"))
                Dim vartrfechanac2 = Mid(vartrfechanac, 1, 2) & Mid(vartrfechanac, 4, 2) & Mid(vartrfechanac, 7, 4)
                Dim infoDNI2 As String = Trim(Convert.ToString(dbDataSet93.Rows(0)("trnif")))
                Dim passFECHANAC As String = vartrfechanac2
                nombrecu = Trim(Convert.ToString(dbDataSet93.Rows(0)("trnombre")))
                Dim apellidocu As String = Trim(Convert.ToString(dbDataSet93.Rows(0)("trapellido1")))
                emailcu = Trim(Convert.ToString(dbDataSet93.Rows(0)("tremail")))
                Dim Localidadcu As String = Trim(Convert.ToString(dbDataSet93.Rows(0)("trpoblacion")))
                Dim NTTI As String = Trim(Convert.ToString(dbDataSet93.Rows(0)("trtrabajador")))
                ' Convert.ToString has already turned a DBNull into "", so an empty worker number
                ' becomes "0" before it is used as @ntti.
                If NTTI = "" Or NTTI Is DBNull.Value Then
                    NTTI = "0"
                End If
                Dim CandSYDANIA As String = Trim(Convert.ToString(dbDataSet93.Rows(0)("trcodigo")))
                Dim enrolOK As Boolean = True
                Try
                    ' The service reply is expected to be a JSON array of EnrolClass items, each
                    ' with errorno and error_mensaje.
                    Dim json As String = Await Mandacurso2(Trim(infoDNI2), Trim(passFECHANAC), Trim(nombrecu), Trim(apellidocu), Trim(emailcu), Trim(Localidadcu), TCPID, EmpCur, CandSYDANIA, TipoAccion, CentroEntv)

                    ' Deserialización usando la clase en la carpeta Class
                    Dim resultados As EnrolClass() = JsonConvert.DeserializeObject(Of EnrolClass())(json)

                    Dim enroles As EnrolClass() = resultados
                    ' Every item must have errorno equal to 1. The first other value shows its
                    ' message and marks this course as failed. A non-numeric errorno fails the
                    ' numeric comparison and ends in the general Catch, with the same result.
                    For i As Integer = 0 To resultados.Length - 1
                        Dim errorno As String = enroles.ElementAt(i).errorno
                        Dim error_mensaje As String = enroles.ElementAt(i).error_mensaje
                        If errorno <> 1 Then
                            ' Mostrar el error y detener la ejecución
                            MsgBox($"Error {errorno}: {error_mensaje}", MsgBoxStyle.Critical, "Error en respuesta")
                            enrolOK = False
                            Exit For ' Salir del bucle si ocurre un error
                        End If
                    Next

                Catch ex As JsonException
                    MsgBox($"Error al procesar la respuesta JSON: {ex.Message}", MsgBoxStyle.Critical, "Error de Deserialización")
                    enrolOK = False
                Catch ex As Exception
                    MsgBox($"Ocurrió un error: {ex.Message}", MsgBoxStyle.Critical, "Error")
                    enrolOK = False
                End Try
                ' A failed enrolment skips the insert, the trace and the email for this course
                ' only, and the loop moves to the next row.
                If Not enrolOK Then Continue For

                ' Treats a course as already active only when more than one day is left. For
                ' example, CFCADUCIDAD 30 with a send date 29 days ago gives 1, which is not
                ' greater than 1, so a new row is inserted.
                Dim comando13 = New SqlCommand("SELECT isnull(trtrabajador,0) as SYDANIA, trnombrecompleto,CFCANDIDATO,CFEMPRESA,CFFECHAENVIO,CFEMPLEADO,CFCURSO,CFESTADO,CFCADUCIDAD,CFIDCURSO
                            ,(CFCADUCIDAD - (DATEDIFF(day, CFFECHAENVIO, '" & Date.Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture) & "'))) as caducidad
                            FROM PRIVAVIA.dbo.CURSOSPRL
                            left join no3001.dbo.trabajador on trempresa = CFEMPRESA and trcodigo = CFCANDIDATO
                            left join TIPOSCURSOSSHERCO on CFIDCURSO = TCPIDCURSO
                            where (CFCADUCIDAD - (DATEDIFF(day, CFFECHAENVIO, '" & Date.Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture) & "'))) > 1
                            and CFCANDIDATO = @cand and CFEMPRESA = '" & EmpCur & "' and CFIDCURSO = @idcurso
                            order by trtrabajador", conexServer2)
                comando13.Parameters.AddWithValue("@cand", CandSYDANIA)
                comando13.Parameters.AddWithValue("@idcurso", TCPID)
                Dim dbDataSet13 As New DataTable()
                Dim sdar13 As New SqlDataAdapter(comando13)
                Try
                    sdar13.Fill(dbDataSet13)
                Catch ex As Exception
                    MsgBox("Error al comprobar si ya tiene el curso" & vbLf & ex.Message, MsgBoxStyle.Critical, Title:=Nothing)
                    Me.Cursor = Cursors.Default
                    conexServer2.Close()
                    Exit Sub
                End Try

                Dim Cex As String = ""
                Dim Rex As String = ""
                Dim cadu As Integer = 0
                Dim estard As String = "N"
                Dim resule As String = ""
                If dbDataSet13.Rows.Count = 0 Then
                    ' New assignments are stored with CFPRESENCIAL 'N'. The send date is spliced
                    ' in as DateTime.Now's text, so its format depends on regional settings, and
                    ' IDEmpleado is spliced in unquoted.
                    Dim comando12 = New SqlCommand("INSERT INTO CURSOSPRL (CFCANDIDATO,CFFECHAENVIO,CFEMPLEADO,CFCURSO,CFIDCURSO,CFEMPRESA,CFPRESENCIAL,cfcentro) 
                                                    VALUES (@codigo,'" & System.DateTime.Now & "'," & IDEmpleado & ",@curso,@idcurso,'" & emp & "'
                                                    ,'" & estard & "','" & CentroEntv & "')", conexServer2)
                    comando12.Parameters.AddWithValue("@codigo", CodigoCandidato)
                    comando12.Parameters.AddWithValue("@curso", Cursosele)
                    comando12.Parameters.AddWithValue("@idcurso", TCPID)
                    Dim sdar12 As New SqlDataAdapter(comando12)
                    Dim dbDataSet12 As New DataTable()
                    Try
                        sdar12.Fill(dbDataSet12)
                    Catch ex As Exception
                        MsgBox("ERROR AL AÑADIR EL CURSO AL TRABAJADOR" & vbLf & ex.Message, MsgBoxStyle.Critical, Title:=Nothing)
                        Me.Cursor = Cursors.Default
                        conexServer2.Close()
                        Exit Sub
                    End Try

                    contnocu = 1
                    ' A newly inserted course is added to tit and curso. A non-empty tit is what
                    ' later allows the email to be sent.
                    If primcu = 1 Then
                        tit = Cursosele & vbLf
                        curso = Cursosele & "<br/>"
                    Else
                        tit = tit & Cursosele & vbLf
                        curso = curso & Cursosele & "<br/>"
                    End If

                    ' Writes a trace row with type 1 and action 1, using the course name as the
                    ' observation. If this insert fails the user is only warned and the course is
                    ' still emailed.
                    Dim com15 = New SqlCommand("INSERT INTO PRIVAVIA.dbo.TRAZAS (TRZTIPO,TRZTIPOACCION,TRZOBSERVACION,TRZFECHA,TRZIDEMPLEADO,TRZIDTRABAJADOR,TRZIDCANDIDATO,TRZEMPRESA) 
                    VALUES(1,1,@curso,'" & System.DateTime.Now & "','" & IDEmpleado & "',@ntti,@codigo,'" & emp & "' )", conexServer2)
                    com15.Parameters.AddWithValue("@curso", Cursosele)
                    com15.Parameters.AddWithValue("@ntti", NTTI)
                    com15.Parameters.AddWithValue("@codigo", CodigoCandidato)
                    Dim Sda15 As New SqlDataAdapter(com15)
                    Dim dbDataSet15 As New DataTable()
                    Try
                        Sda15.Fill(dbDataSet15)
                    Catch ex As Exception
                        MsgBox("No se ha podido meter la traza" & vbLf & ex.Message, MsgBoxStyle.Critical, Title:=Nothing)
                        Me.Cursor = Cursors.Default
                    End Try

                Else
                    ' A course that is already active gets no insert and no trace, and tit stays
                    ' empty, so no email goes out for it.
                    cursosYaInscritos = cursosYaInscritos & vbLf & nombrecu & " " & apellidocu & " - Curso " & Cursosele
                End If
                '--------------Mandar MAIL------------------------------
                Dim error2 As Integer = 0
                ' The recipient is the candidate's stored email address.
                Dim vartt6 As String
                'mail depende de la empresa con la que se trate
                vartt6 = emailcu
                Dim vartt3 As String = ""
                Dim vartt17 As String = ""
                Dim vartt21 As String = ""
                Dim vartt10 As String = ""
                Dim vartt12 As String = ""
                Dim vartt8 As String = ""
                Dim varlocenviador As String = "http://www.empresa.example/wp-content/uploads/2022/01/faldon2022.jpg"
                Dim varicoOK As String = "http://www.empresa.example/wp-content/uploads/2019/12/OK.png"
                Dim varicoCAN As String = "http://www.empresa.example/wp-content/uploads/2019/12/cancelar.png"
                Dim varancho As String = "100"
                Dim varalto As String = "100"
                Dim varalto2 As String = "800"
                Dim varancho2 As String = "200"
                Dim vartarj222 As String = "_blank"
                Dim vartarj224 As String = "http://www.empresa-tt.example/politica-de-privacidad/"
                Dim variz22 As String = "1"
                ' The link placed in step 1 of the email body.
                Dim vapicis222 As String = "<a href=""https://www.formacion.example/moodle/login/index.php"">PINCHA AQUI</a>"
                'direccion del mail y su icono
                Dim Smtp_Server As New System.Net.Mail.SmtpClient
                Dim E_mail As New System.Net.Mail.MailMessage()
                With Smtp_Server
                    ' Port, host and the account password come from application settings, and the
                    ' connection uses SSL.
                    .Port = My.Settings.SmtpPort
                    .Host = My.Settings.MailEmpresa 'servidor de correo del que sale el envio
                    .Credentials = New System.Net.NetworkCredential("comunicaciones@empresa.example", My.Settings.ClaveCorreoComunicaciones)
                    'usuario y password de la cuenta administrador que envia los mails
                    .EnableSsl = True
                End With
                With E_mail
                    .From = New System.Net.Mail.MailAddress("comunicaciones@empresa.example") 'cuenta del que manda el email
                    ' An empty candidate address is replaced by an internal one, so the message
                    ' always has a To recipient.
                    If vartt6 = "" Then
                        vartt6 = "informatica@empresa.example"
                    End If
                    ' An invalid address only shows a warning. The message keeps its two Bcc
                    ' recipients and can still be sent.
                    Try
                        .To.Add(vartt6) 'DESTINATARIO
                    Catch ex As Exception
                        MsgBox("Dirección de correo no válida: " & vartt6 & vbLf & ex.Message, MsgBoxStyle.Exclamation)
                    End Try

                    .Bcc.Add("comunicaciones@empresa.example")
                    .Bcc.Add("rrhh@empresa.example")
                    .Subject = "¡Curso de Formación!"
                    ' ISO-8859-1 body encoding covers the Spanish accented characters in the text.
                    .BodyEncoding = System.Text.Encoding.GetEncoding("iso-8859-1")
                    ' The greeting uses the candidate's first name. curso holds the new course
                    ' name followed by an HTML line break, and the steps tell the user to log in
                    ' with the DNI and the birth-date password built above.
                    .Body = "<strong>¡Bienvenido a la formación de <font color=""#008587"">Privavia</font>, " & Trim(nombrecu) & "!<br/><br/>" &
                        "En el momento de realizar la formación.<br/><br/>" &
                        Trim(curso) & " <em>'duración por curso es de 1,30 horas' aprox.</em><br/><br/>Para acceder a tu cuenta privada de formación haz lo siguiente:<br/>" &
                        "     1º Pincha en el siguiente enlace " & vapicis222 & "<br/>" &
                        "     2º Inserta tu Usuario que es tu DNI con letra (ejemplo 12345678T).<br/>" &
                        "     3º Inserta la contraseña que es tu fecha de nacimiento (ejemplo 31051982 (DDMMAAAA)).<br/><br/>" &
                        "<em>'Empieza haciendo lo necesario, después lo posible y de repente estar haciendo lo imposible.'</em><br/><br/>Un saludo,<br/>El equipo de <font color=""#008587"">Privavia</font><br/><br/>" &
                        "Para cualquier duda/incidencia, por favor pónganse en contacto con nuestro departamento de soporte.<br/>" &
                        "E-mail: rrhh@empresa.example<br/>" &
                        "Teléfono de contacto 900 000 000.<br/><br/>" &
                        "Antes de imprimir este correo y sus documentos, piense bien si es realmente necesario."
                    ' Adds the automatic-send notice, the footer image and the legal notices to
                    ' the HTML body.
                    .Body = .Body & "</TABLE>" & "<br/>" & "Gestionado automáticamente por Privavia-Gestión" &
                                "<br/>" & "Correo enviado automáticamente, no responda a este correo. Su correo no será respondido." & "<br/>" & "<font size = " & variz22 & ">" &
                              "<font face= ""Verdana, Arial, Helvetica, sans-serif""" & "<font color = ""Teal"">" & "<font style = ""font-style: italic""" & "<br/>" & "<img src= " & varlocenviador & " height=" & varancho2 & " width=" & varalto2 & " />" & "<br/>" &
                               "AVISO" & "<br/>" &
                               "El presente correo electrónico y ficheros adjuntos son confidenciales, siendo para el uso exclusivo del destinatario arriba mencionado. " &
                               "Si usted lee este mensaje y no es el destinatario señalado, le informamos que está totalmente prohibida cualquier divulgación, distribución o reproducción de esta comunicación, y le rogamos que nos lo notifique, nos devuelva el mensaje original a la dirección arriba mencionada y borre el mensaje." & "<br/><br/>" &
                              "PROTECCIÓN DE DATOS – Responsable: PRIVAVIA " &
                                "Finalidad. Envío de información, respuesta a consultas y contactos genéricos, mientras dure nuestra relación y tengamos su consentimiento. " &
                                "Destinatarios. No se cederán datos a terceros salvo obligación legal. " &
                                "Derechos. Puede ejercer los derechos de acceso, rectificación, supresión y oposición, limitar el tratamiento de sus datos, o directamente oponerse al tratamiento, o ejercer el derecho a la portabilidad de los mismos. Todo ello, mediante escrito, acompañado de copia de documento oficial que le identifique, dirigido al RESPONSABLE. En caso de disconformidad con el tratamiento, también tiene derecho a presentar una reclamación ante la Agencia Española de Protección de Datos. " &
                                "También podrá oponerse a nuestros envíos de comunicaciones comerciales (Art.21.2 de la LSSI) a través de la siguiente dirección de correo electrónico: datos@empresa.example" & "</strong>"
                    .IsBodyHtml = True
                    .Priority = System.Net.Mail.MailPriority.Normal
                End With
                Try
                    ' Sends only when this pass inserted a new course. Send failures are reported
                    ' and the loop carries on.
                    If tit <> "" Then
                        Smtp_Server.Send(E_mail)

                    End If
                Catch ex As Exception
                    MsgBox("No se ha podido enviar el correo" & vbLf & ex.Message, MsgBoxStyle.Critical, Title:=Nothing)
                End Try
                ' Clears the per-course text so the next email does not repeat this course.
                curso = ""
                tit = ""
                contnocu = 0
                E_mail.Dispose()
                Smtp_Server.Dispose()
            Next
            ' Runs the same two queries as Load again, so the new assignments leave the available
            ' list and appear in the assigned list.
            Dim comando17 = New SqlCommand("SELECT distinct TCPNOMBRE,TCPIDCURSO 
		FROM PRIVAVIA.dbo.TIPOSCURSOSSHERCO 
		left join PRIVAVIA.dbo.CURSOSPRL on CFIDCURSO = TCPIDCURSO 
		where TCPENUSO = 0 
        and (TCPNOMBRE like '%PRL%' OR TCPNOMBRE like '%RIESGO%')
		and CFIDCURSO not IN (SELECT CFIDCURSO from CURSOSPRL where CFCANDIDATO = @codigo AND CFEMPRESA = " & emp & " and 
		(CFCURSO like '%PRL%' OR CFCURSO like '%RIESGO%'))", conexServer2)
            comando17.Parameters.AddWithValue("@codigo", CodigoCandidato)
            Dim dbDataSet17 As New DataTable()
            Dim sdar17 As New SqlDataAdapter(comando17)
            sdar17.Fill(dbDataSet17)
            DataGridViewaccursosE.DataSource = dbDataSet17
            DataGridViewaccursosE.Columns(0).HeaderText = "Curso"
            DataGridViewaccursosE.Columns(0).Width = 230
            DataGridViewaccursosE.Columns(1).Visible = False

            Dim tbl4 As String = "SELECT distinct trcodigo,cfcurso,CFFECHAENVIO,CFCADUCIDAD - DATEDIFF(day, CFFECHAENVIO,'" & Date.Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture) & "') AS CAD,CFIDCURSO
        FROM PRIVAVIA.dbo.CURSOSPRL cr 
		inner join no3001.dbo.trabajador on CFEMPRESA = trempresa and trcodigo = CFCANDIDATO
		where  CFIDCURSO IN (SELECT CFIDCURSO from CURSOSPRL where  CFCANDIDATO = trcodigo and CFEMPRESA = trempresa )
        AND CFCANDIDATO = @codigo AND CFEMPRESA = " & emp & " 
        group by trEMPRESA,trtrabajador,trcodigo,trnombrecompleto,cfcurso,CFFECHAENVIO,CFCADUCIDAD,CFIDCURSO
        order by cfcurso"
            Dim comando19 = New SqlCommand(tbl4, conexServer2)
            comando19.Parameters.AddWithValue("@codigo", CodigoCandidato)
            Dim sdar19 As New SqlDataAdapter(comando19)
            Dim dbDataSet19 As New DataTable()
            sdar19.Fill(dbDataSet19)
            Dim Ncu As Integer = dbDataSet19.Rows.Count
            DataGridViewcurasigE.DataSource = dbDataSet19
            DataGridViewcurasigE.Columns(0).Visible = False
            DataGridViewcurasigE.Columns(1).HeaderText = "Curso"
            DataGridViewcurasigE.Columns(1).Width = 180
            DataGridViewcurasigE.Columns(2).HeaderText = "Envio"
            DataGridViewcurasigE.Columns(2).Width = 80
            DataGridViewcurasigE.Columns(3).HeaderText = "Caduc"
            DataGridViewcurasigE.Columns(3).Width = 40
            DataGridViewcurasigE.Columns(4).Visible = False
            ' The cursor is restored here on the normal path; the error exits above restore it
            ' themselves.
            Me.Cursor = Cursors.Default
            ' As in Load, clears the default selection of the first row so the next send starts
            ' with nothing selected.
            If DataGridViewaccursosE.Rows.Count > 0 Then
                DataGridViewaccursosE.Rows(0).Selected = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Posts the candidate's data as JSON to the enrol endpoint and returns the response body
    ''' re-serialized as text. It returns "" on a non-200 status, which the caller's exception
    ''' handling treats as a failed enrolment. Exceptions are logged and thrown again to the caller.
    ''' Tipoe is accepted but the Tipo key is filled from the TipoAccion field.
    ''' </summary>
    Public Async Function Mandacurso2(usuarioDNI As String, passFECHANAC As String, nombrecu As String, apellidocu As String, emailcu As String, Localidadcu As String, Cursocu As String, CEmpresa As String, CTTI As String, Tipoe As String, TCentro As String) As Task(Of String)
        Dim salyes2 As String = ""
        'salyes2 lo obtenemos del Json que devuelve el api

        Dim o2 As HttpRequestMessage = New HttpRequestMessage(HttpMethod.Post, "")

        ' Dictionary hinzufügen
        Dim dictionary2 As Dictionary(Of String, Object) = New Dictionary(Of String, Object)
        ' UTF-8 encoding for the request body.
        Dim xusetf2 As New System.Text.UTF8Encoding
        Dim TOKEN2 As String

        'necesitamos añadir un TOKEN de seguridad
        TOKEN2 = My.Settings.TokenCursos

        ' The endpoint is a fixed path added to the ApiEmpresa setting. The request URI is "", so
        ' the request goes to BaseAddress itself.
        Dim vardir2 As String = My.Settings.ApiEmpresa & "/Moodle/enrol.php"
        Try
            ' A new HttpClient is created for each call and disposed by Using when the call ends.
            Using clienteENROL2 = New HttpClient()
                clienteENROL2.BaseAddress = New Uri(vardir2)
                clienteENROL2.DefaultRequestHeaders.Accept.Clear()
                clienteENROL2.DefaultRequestHeaders.Accept.Add(New MediaTypeWithQualityHeaderValue("application/json"))
                dictionary2.Clear()
                ' The key names are what the service reads. Usuario carries the DNI and Pass
                ' carries the DDMMAAAA birth date.
                dictionary2.Add("Usuario", usuarioDNI)
                dictionary2.Add("Pass", passFECHANAC)
                dictionary2.Add("Nombre", nombrecu)
                dictionary2.Add("Apellido", apellidocu)
                dictionary2.Add("Email", emailcu)
                dictionary2.Add("Localidad", Localidadcu)
                dictionary2.Add("Curso", Cursocu)
                dictionary2.Add("Tipo", TipoAccion)
                dictionary2.Add("Empresa", CEmpresa)
                dictionary2.Add("Candidato", CTTI)
                dictionary2.Add("Centro", TCentro)
                ' The dictionary is never DBNull and was just rebuilt without a Token key, so both
                ' tests pass and the token from settings is added on every call.
                If dictionary2 IsNot DBNull.Value Then

                    If dictionary2.ContainsKey("Token") = False Then
                        dictionary2.Add("Token", TOKEN2)
                    End If

                End If
                ' Indented formatting only adds whitespace to the JSON sent.
                Dim settings2 As JsonSerializerSettings = New JsonSerializerSettings
                settings2.PreserveReferencesHandling = PreserveReferencesHandling.Objects
                settings2.Formatting = Formatting.Indented
                Dim x2 As String = JsonConvert.SerializeObject(dictionary2, settings2)
                o2.Content = New StringContent(x2, xusetf2,
                    "application/json")
                ' ConfigureAwait(False) lets the rest of this method run off the UI thread,
                ' including the status-code MsgBox. The caller's own Await still resumes on the UI
                ' thread.
                Dim response2 As HttpResponseMessage = Await clienteENROL2.SendAsync(o2).ConfigureAwait(False)
                ' Only status 200 counts as success. Any other code, including other 2xx codes,
                ' shows the code and returns "".
                If response2.StatusCode = HttpStatusCode.OK Then
                    If response2.Content IsNot Nothing Then
                        Dim json2 As String = Await response2.Content.ReadAsStringAsync()
                        ' Parses the reply and turns it back into text. Invalid JSON throws here
                        ' and is logged and re-thrown by the Catch below.
                        salyes2 = Convert.ToString(JsonConvert.DeserializeObject(json2))
                    End If
                Else
                    MsgBox("error al recibir el status code" & vbLf & response2.StatusCode)
                End If
            End Using
            Return salyes2
        Catch ex As Exception
            ' Writes the message to the console and throws the same exception again, so the course
            ' handler's Catch blocks decide what the user sees.
            Console.WriteLine(ex.Message)
            Throw
        End Try
    End Function

End Class
