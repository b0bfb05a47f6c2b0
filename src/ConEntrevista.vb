' Shows and saves one candidate's interview record in TRABAJADOR. The row is chosen by
' CodigoCandidato together with the trempresa code that EmpresaDelCandidato derives from EMPRESA.
' Load reads that row once and turns each "S" flag column into a checked box, each of the two star
' ratings into one visible PictureBox, and the PASADOTTI code into one of CheckBox49 to
' CheckBox55. While the form is open, the click and checked-change handlers limit the star boxes
' and the PASADOTTI boxes to one choice each, and VALORA1 tracks the chosen star. Button1_Click
' copies the boxes into the class fields, writes them back to the same row with one UPDATE, then
' closes the form. Both Load and Button1_Click recompute emp before their query, so they address
' the same row as long as EMPRESA and CodigoCandidato stay unchanged in between.
Imports System.Data.SqlClient

Public Class ConEntrevista
    ''' <summary>
    ''' VALORA1 is the HR rating, "1" to "4": Load sets it to the stored ValoracionEstrellas and
    ''' clicking CheckBox45 to CheckBox48 changes it, so saving without a star click keeps the
    ''' stored rating.
    ''' </summary>
    Dim VALORA1 As String
    ''' <summary>
    ''' Set when the form is constructed; Button1_Click replaces it before using it, so the
    ''' construction time itself is never saved.
    ''' </summary>
    Dim FECHAMOD As Date = Date.Now
    ''' <summary>
    ''' PAJARITA to PLATA each hold the flag for one TRABAJADOR column that Button1_Click writes;
    ''' they are Nothing when the form is created.
    ''' </summary>
    Dim PAJARITA As String
    Dim PNEGRO As String
    Dim ZNEGRO As String
    Dim CHABLA As String
    Dim CAMBLA As String
    Dim CHANEGRO As String
    Dim CAMNEGRO As String
    Dim GUA As String
    Dim PANCOCI As String
    Dim GORCOCI As String
    Dim BATA As String
    Dim CHACOCI As String
    Dim LUNES As String
    Dim MARTES As String
    Dim MIERCOLES As String
    Dim JUEVES As String
    Dim VIERNES As String
    Dim SABADO As String
    Dim DOMINGO As String
    Dim TODOS As String
    Dim MANANAS As String
    Dim TARDES As String
    Dim NOCHES As String
    Dim HOTEL As String
    Dim RESI As String
    Dim HOSP As String
    Dim CATER As String
    Dim REST As String
    Dim COLE As String
    Dim FRIO As String
    Dim ENTER As String
    Dim SALSA As String
    Dim PASTEL As String
    Dim MENU As String
    Dim CARTA As String
    Dim PINCEO As String
    Dim CAMMAN As String
    Dim CAMTAR As String
    Dim COBE As String
    Dim LENCE As String
    Dim NOBLE As String
    Dim OFFICE As String
    Dim MARMI As String
    Dim PLATA As String
    Dim PRE1 As String
    Dim PRE2 As String
    Dim PRE3 As String
    Dim PRE4 As String
    Dim PRE5 As String
    Dim PRE6 As String
    Dim PRE7 As String
    Dim PRE8 As String
    Dim PRE9 As String
    Dim PRE10 As String
    Dim PRE11 As String
    Dim PRE12 As String
    Private Sub ConEntrevista_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Button1 is the only save path in this form; it is made visible when VarAcceso is "10" or
        ' "12", and for other values its visibility stays as the designer set it.
        If VarAcceso = "10" Or VarAcceso = "12" Then
            Button1.Visible = True

        End If
        ' emp must be the same trempresa value that Button1_Click uses later, because the pair
        ' trcodigo and trempresa selects the row.
        emp = EmpresaDelCandidato()
        Dim dConex As New SqlConnection(CadenaConexionSYDANIA)
        Try
        dConex.Open()
        If dConex.State = ConnectionState.Open Then
            ' One row per trcodigo and trempresa is expected, and every read below takes only the
            ' first row.
            Dim dComm2 As New SqlCommand("SELECT
                                        TRENTREVISTAINFORME,trmanana,trtarde,trnoche,vespant,veszap,vespaj,veschabla,vescambla,veschaneg,vescamneg,vesguante,vespantcoci, 
                                        vesgorcoci,vesbata,veschacoci,dlunes,dmartes,dmiercoles,djueves,dviernes,dsabado,ddomingo,dtodos,exphotel,expresi,exphosp,expcat,exprest,expCole,dptofrio,
                                        dptoentre,dptosalsa,dptopastel,dptomenu,dptocarta,dptopin,dptocamman,dptocamtar,dptocob,dptolen,dptonoble,dptooffice,dptomar,dptoplata,PREG1,PREG2,PREG3,
                                        PREG4,PREG5,PREG8,PREG9,PREG10,PREG11,ValoracionEstrellas,[Entrevista2],[ObservaE2],[FechaE2],[QuienE2],[ValorEstrella2],TRENTREVISTAPOR,TRENTREVISTAFECHA,PASADOtti 
                                        FROM TRABAJADOR
                                        WHERE trcodigo = @trcodigo and trempresa = @trempresa", dConex)
            ' A null CodigoCandidato or emp is sent as an empty string rather than DBNull, so the
            ' query then matches rows with an empty key.
            dComm2.Parameters.AddWithValue("@trcodigo", If(CodigoCandidato, ""))
            dComm2.Parameters.AddWithValue("@trempresa", If(emp, ""))
            Dim dAdapt2 As New SqlDataAdapter(dComm2)
            Dim dTable2 As New DataTable
            dAdapt2.Fill(dTable2)
            Dim resultado As String
            ' Every read below uses Rows(0), so the candidate row must exist; with no match
            ' Rows(0) throws, and with no Catch the exception leaves Load once Finally has
            ' disposed the connection.
            resultado = Convert.ToString(dTable2.Rows(0)("dptolen"))
            ' Boxes are only ever checked here, never cleared. A column holding anything other
            ' than "S" leaves the box as the designer left it; this includes NULL, which
            ' Convert.ToString turns into an empty string.
            If resultado = "S" Then
                CheckBox40.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dptonoble"))
            If resultado = "S" Then
                CheckBox41.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dptooffice"))
            If resultado = "S" Then
                CheckBox42.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dptomar"))
            If resultado = "S" Then
                CheckBox43.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dptoplata"))
            If resultado = "S" Then
                CheckBox44.Checked = True
            End If
            ' The checkbox numbers do not follow column order: for example trmanana goes to
            ' CheckBox13 and vespant to CheckBox1. Button1_Click reads each box back into the same
            ' column, so changing one mapping means changing it in both methods.
            resultado = Convert.ToString(dTable2.Rows(0)("trmanana"))
            If resultado = "S" Then
                CheckBox13.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("trtarde"))
            If resultado = "S" Then
                CheckBox14.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("trnoche"))
            If resultado = "S" Then
                CheckBox15.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("vespant"))
            If resultado = "S" Then
                CheckBox1.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("veszap"))
            If resultado = "S" Then
                CheckBox8.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("vespaj"))
            If resultado = "S" Then
                CheckBox9.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("veschabla"))
            If resultado = "S" Then
                CheckBox4.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("vescambla"))
            If resultado = "S" Then
                CheckBox3.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("veschaneg"))
            If resultado = "S" Then
                CheckBox10.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("vesguante"))
            If resultado = "S" Then
                CheckBox11.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("vespantcoci"))
            If resultado = "S" Then
                CheckBox2.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("vescamneg"))
            If resultado = "S" Then
                CheckBox5.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("vesgorcoci"))
            If resultado = "S" Then
                CheckBox6.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("vesbata"))
            If resultado = "S" Then
                CheckBox12.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("veschacoci"))
            If resultado = "S" Then
                CheckBox7.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dlunes"))
            If resultado = "S" Then
                CheckBox16.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dmartes"))
            If resultado = "S" Then
                CheckBox17.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dmiercoles"))
            If resultado = "S" Then
                CheckBox18.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("djueves"))
            If resultado = "S" Then
                CheckBox19.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dviernes"))
            If resultado = "S" Then
                CheckBox20.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dsabado"))
            If resultado = "S" Then
                CheckBox21.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("ddomingo"))
            If resultado = "S" Then
                CheckBox22.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dtodos"))
            If resultado = "S" Then
                CheckBox23.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("exphotel"))
            If resultado = "S" Then
                CheckBox24.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("expresi"))
            If resultado = "S" Then
                CheckBox25.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("exphosp"))
            If resultado = "S" Then
                CheckBox26.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("expcat"))
            If resultado = "S" Then
                CheckBox27.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("exprest"))
            If resultado = "S" Then
                CheckBox28.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("expCole"))
            If resultado = "S" Then
                CheckBox29.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dptofrio"))
            If resultado = "S" Then
                CheckBox30.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dptoentre"))
            If resultado = "S" Then
                CheckBox31.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dptosalsa"))
            If resultado = "S" Then
                CheckBox32.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dptopastel"))
            If resultado = "S" Then
                CheckBox33.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dptomenu"))
            If resultado = "S" Then
                CheckBox34.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dptocarta"))
            If resultado = "S" Then
                CheckBox35.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dptopin"))
            If resultado = "S" Then
                CheckBox36.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dptocamman"))
            If resultado = "S" Then
                CheckBox37.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dptocamtar"))
            If resultado = "S" Then
                CheckBox38.Checked = True
            End If
            resultado = Convert.ToString(dTable2.Rows(0)("dptocob"))
            If resultado = "S" Then
                CheckBox39.Checked = True
            End If

            ' Convert.ToString turns a NULL into an empty box, and formats date values such as
            ' FechaE2 and TRENTREVISTAFECHA with the current culture.
            TextBox2.Text = Convert.ToString(dTable2.Rows(0)("TRENTREVISTAINFORME"))
            TextBox1.Text = Convert.ToString(dTable2.Rows(0)("ObservaE2"))
            TextBox3.Text = Convert.ToString(dTable2.Rows(0)("FechaE2"))
            TextBox4.Text = Convert.ToString(dTable2.Rows(0)("QuienE2"))
            TextBox6.Text = Convert.ToString(dTable2.Rows(0)("TRENTREVISTAFECHA"))
            TextBox5.Text = Convert.ToString(dTable2.Rows(0)("TRENTREVISTAPOR"))
            resultado = Convert.ToString(dTable2.Rows(0)("ValoracionEstrellas"))
            VALORA1 = resultado
            ' Only the PictureBox whose number matches the rating becomes visible; any other
            ' value, including an empty one, shows none. The star CheckBoxes 45 to 48 are not
            ' checked from the stored rating.
            Select Case resultado
                Case "1"
                    PictureBox1.Visible = True
                Case "2"
                    PictureBox2.Visible = True
                Case "3"
                    PictureBox3.Visible = True
                Case "4"
                    PictureBox4.Visible = True
            End Select
            Dim resultado2 As String
            resultado2 = Convert.ToString(dTable2.Rows(0)("ValorEstrella2"))
            ' The second rating uses its pictures in reverse order: "1" shows PictureBox9 and "4"
            ' shows PictureBox5. It is display only, because Button1_Click does not write
            ' ValorEstrella2.
            Select Case resultado2
                Case "1"
                    PictureBox9.Visible = True
                Case "2"
                    PictureBox8.Visible = True
                Case "3"
                    PictureBox7.Visible = True
                Case "4"
                    PictureBox5.Visible = True
            End Select
            ' Checking a box here raises its CheckedChanged handler, which for CheckBox49 to
            ' CheckBox54 unchecks the other boxes of the group. An unknown or empty code checks
            ' none.
            resultado = Convert.ToString(dTable2.Rows(0)("PASADOTTI"))
            Select Case resultado
                Case "NH"
                    CheckBox50.Checked = True
                Case "PP"
                    CheckBox49.Checked = True
                Case "ETT"
                    CheckBox51.Checked = True
                Case "RES"
                    CheckBox52.Checked = True
                Case "EDU"
                    CheckBox53.Checked = True
                Case "DES"
                    CheckBox54.Checked = True
                Case "OTR"
                    CheckBox55.Checked = True
            End Select
            dConex.Close()
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            ' Exit Sub skips the cursor reset at the end of Load, but Finally still disposes the
            ' connection.
            Exit Sub
        End If
        Finally
            ' Runs on every way out of the Try, including an exception from Open or Fill.
            dConex.Dispose()
        End Try
        ' Load never sets the wait cursor itself, so this only resets whatever cursor the form had
        ' when loading finished.
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs)
        ' Unlike Button3_Click, this also closes the DatosCandidato form after this one.
        Me.Close()
        DatosCandidato.Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Closes without writing anything, so a changed star in VALORA1 and any changed boxes are
        ' discarded.
        Me.Close()
    End Sub

    Private Sub CheckBox45_Click(sender As Object, e As EventArgs) Handles CheckBox45.Click
        ' The Click handler sets VALORA1 to "1" when the click checked the box. Clicking the
        ' checked star again clears the box and the rating. The same holds for the other three
        ' star boxes.
        VALORA1 = If(CheckBox45.Checked, "1", Nothing)
        CheckBox46.Checked = False
        CheckBox47.Checked = False
        CheckBox48.Checked = False
    End Sub

    Private Sub CheckBox46_Click(sender As Object, e As EventArgs) Handles CheckBox46.Click
        ' Click is handled rather than CheckedChanged, so the three lines below, which change
        ' Checked from code, do not run the other star handlers and overwrite VALORA1. Example:
        ' the stored rating is "3" and the user clicks CheckBox46, so VALORA1 becomes "2"; a
        ' second click makes it Nothing, and the UPDATE then writes ValoracionEstrellas as ''.
        VALORA1 = If(CheckBox46.Checked, "2", Nothing)
        CheckBox45.Checked = False
        CheckBox47.Checked = False
        CheckBox48.Checked = False
    End Sub

    Private Sub CheckBox47_Click(sender As Object, e As EventArgs) Handles CheckBox47.Click
        ' The rating this box stands for is "3"; the other three star boxes are cleared so that at
        ' most one stays checked.
        VALORA1 = If(CheckBox47.Checked, "3", Nothing)
        CheckBox46.Checked = False
        CheckBox45.Checked = False
        CheckBox48.Checked = False
    End Sub

    Private Sub CheckBox48_Click(sender As Object, e As EventArgs) Handles CheckBox48.Click
        ' CheckBox48 gives the highest rating, "4".
        VALORA1 = If(CheckBox48.Checked, "4", Nothing)
        CheckBox46.Checked = False
        CheckBox47.Checked = False
        CheckBox45.Checked = False
    End Sub

    Private Sub CheckBox49_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox49.CheckedChanged
        ' Checking any of CheckBox49 to CheckBox54 clears the other six. Each uncheck re-enters
        ' that box's handler, which does nothing because its box is now unchecked, so the handlers
        ' do not loop.
        If CheckBox49.Checked = True Then
            CheckBox50.Checked = False
            CheckBox51.Checked = False
            CheckBox52.Checked = False
            CheckBox53.Checked = False
            CheckBox54.Checked = False
            CheckBox55.Checked = False
        End If
    End Sub

    Private Sub CheckBox50_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox50.CheckedChanged
        ' Same exclusive rule for CheckBox50, the box Load checks for the code "NH".
        If CheckBox50.Checked = True Then
            CheckBox49.Checked = False
            CheckBox51.Checked = False
            CheckBox52.Checked = False
            CheckBox53.Checked = False
            CheckBox54.Checked = False
            CheckBox55.Checked = False
        End If
    End Sub

    Private Sub CheckBox51_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox51.CheckedChanged
        ' Same rule for CheckBox51, which Load checks for "ETT".
        If CheckBox51.Checked = True Then
            CheckBox49.Checked = False
            CheckBox50.Checked = False
            CheckBox52.Checked = False
            CheckBox53.Checked = False
            CheckBox54.Checked = False
            CheckBox55.Checked = False
        End If
    End Sub

    Private Sub CheckBox52_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox52.CheckedChanged
        ' Same rule for CheckBox52, which Load checks for "RES".
        If CheckBox52.Checked = True Then
            CheckBox49.Checked = False
            CheckBox51.Checked = False
            CheckBox50.Checked = False
            CheckBox53.Checked = False
            CheckBox54.Checked = False
            CheckBox55.Checked = False
        End If
    End Sub

    Private Sub CheckBox53_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox53.CheckedChanged
        ' Same rule for CheckBox53, which Load checks for "EDU".
        If CheckBox53.Checked = True Then
            CheckBox49.Checked = False
            CheckBox51.Checked = False
            CheckBox50.Checked = False
            CheckBox52.Checked = False
            CheckBox54.Checked = False
            CheckBox55.Checked = False
        End If
    End Sub

    Private Sub CheckBox54_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox54.CheckedChanged
        ' Same rule for CheckBox54, which Load checks for "DES".
        If CheckBox54.Checked = True Then
            CheckBox49.Checked = False
            CheckBox51.Checked = False
            CheckBox50.Checked = False
            CheckBox53.Checked = False
            CheckBox52.Checked = False
            CheckBox55.Checked = False
        End If
    End Sub

    Private Sub CheckBox55_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox55.CheckedChanged
    End Sub

    ''' <summary>
    ''' The trempresa value of the company code in EMPRESA, for example "OUT" becomes "3". Any
    ''' unlisted code, including an empty one, falls back to "1". Load reads and Button1_Click
    ''' updates the row of this company.
    ''' </summary>
    Private Function EmpresaDelCandidato() As String
        Select Case EMPRESA
            Case "ETT"
                Return "1"
            Case "OUT"
                Return "3"
            Case "ALD"
                Return "5"
            Case "RIA"
                Return "6"
            ' Because Case Else returns the same code as "ETT", an unlisted EMPRESA reads and
            ' writes the ETT company's row for that candidate code.
            Case Else
                Return "1"
        End Select
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The Finally block resets this wait cursor, so it does not stay on if the save throws.
        Me.Cursor = Cursors.WaitCursor
        ' The click time becomes TRENTREVISTAFECHA, so each save stamps the moment it was made
        ' rather than the moment the form opened.
        FECHAMOD = Date.Now
        ' Recomputed so the UPDATE targets the row Load read, provided EMPRESA has not changed in
        ' between.
        emp = EmpresaDelCandidato()

        ' Each test only ever sets "S". Example: with CheckBox9 checked, PAJARITA is "S" and the
        ' UPDATE writes vespaj = 'S'. Left unchecked on a newly opened form, PAJARITA stays
        ' Nothing and the concatenation writes vespaj = ''. So a box that Load checked from an "S"
        ' column and the user then cleared is saved as ''.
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
        ' PASTI starts as "", so with no box checked PASADOTTI is saved as ''. The tests run in
        ' the order 50, 49, 51 to 55 and each one overwrites PASTI, so when two boxes are checked
        ' the later test wins; for example CheckBox49 and CheckBox53 together give "EDU".
        Dim PASTI = ""
        If CheckBox50.Checked = True Then
            PASTI = "NH"
        End If
        If CheckBox49.Checked = True Then
            PASTI = "PP"
        End If
        If CheckBox51.Checked = True Then
            PASTI = "ETT"
        End If
        If CheckBox52.Checked = True Then
            PASTI = "RES"
        End If
        If CheckBox53.Checked = True Then
            PASTI = "EDU"
        End If
        If CheckBox54.Checked = True Then
            PASTI = "DES"
        End If
        If CheckBox55.Checked = True Then
            PASTI = "OTR"
        End If
        Dim dConexion As New SqlConnection(CadenaConexionSYDANIA)
        Try
        dConexion.Open()
        ' Every save also sets TRENTREVISTA to 'S', whatever the boxes hold.
        If dConexion.State = ConnectionState.Open Then
            ' Of the text boxes, only TextBox2 is written back. The interviewer name comes from
            ' NOMBREACCESO and the date from the current time, so edits made in TextBox1 and
            ' TextBox3 to TextBox6 are not saved. FECHAMOD is passed as a date parameter.
            Dim dComma As New SqlCommand("UPDATE Trabajador 
                                        SET TRENTREVISTA = 'S',
                                        TRENTREVISTAPOR = @trentrevistapor, 
                                        TRENTREVISTAFECHA = @trentrevistafecha, 
                                        TRENTREVISTAINFORME = @trentrevistainforme,
                                        trmanana = '" + MANANAS + "', 
                                        trtarde = '" + TARDES + "', 
                                        trnoche = '" + NOCHES + "', 
                                        vespant = '" + PNEGRO + "', 
                                        veszap = '" + ZNEGRO + "', 
                                        vespaj = '" + PAJARITA + "', 
                                        veschabla = '" + CHABLA + "', 
                                        vescambla = '" + CAMBLA + "', 
                                        veschaneg = '" + CHANEGRO + "', 
                                        vescamneg = '" + CAMNEGRO + "', 
                                        vesguante = '" + GUA + "', 
                                        vespantcoci = '" + PANCOCI + "', 
                                        vesgorcoci = '" + GORCOCI + "', 
                                        vesbata = '" + BATA + "', 
                                        veschacoci = '" + CHACOCI + "', 
                                        dlunes = '" + LUNES + "', 
                                        dmartes = '" + MARTES + "', 
                                        dmiercoles = '" + MIERCOLES + "', 
                                        djueves = '" + JUEVES + "', 
                                        dviernes = '" + VIERNES + "', 
                                        dsabado = '" + SABADO + "', 
                                        ddomingo = '" + DOMINGO + "', 
                                        dtodos = '" + TODOS + "', 
                                        exphotel = '" + HOTEL + "', 
                                        expresi = '" + RESI + "', 
                                        exphosp = '" + HOSP + "', 
                                        expcat = '" + CATER + "', 
                                        exprest = '" + REST + "', 
                                        expCole = '" + COLE + "', 
                                        dptofrio = '" + FRIO + "', 
                                        dptoentre = '" + ENTER + "', 
                                        dptosalsa = '" + SALSA + "', 
                                        dptopastel = '" + PASTEL + "', 
                                        dptomenu = '" + MENU + "', 
                                        dptocarta = '" + CARTA + "', 
                                        dptopin = '" + PINCEO + "', 
                                        dptocamman = '" + CAMMAN + "', 
                                        dptocamtar = '" + CAMTAR + "', 
                                        dptocob = '" + COBE + "', 
                                        dptolen = '" + LENCE + "', 
                                        dptonoble = '" + NOBLE + "', 
                                        dptooffice = '" + OFFICE + "', 
                                        dptomar = '" + MARMI + "', 
                                        dptoplata = '" + PLATA + "', 
                                        PASADOTTI = '" + PASTI + "', 
                                        ValoracionEstrellas = '" & VALORA1 & "'
                                        FROM TRABAJADOR
                                        WHERE trcodigo = @trcodigo and trempresa = @trempresa", dConexion)
            ' These are the only five values passed as parameters; all the others are built into
            ' the SQL text above.
            dComma.Parameters.AddWithValue("@trentrevistapor", If(NOMBREACCESO, ""))
            dComma.Parameters.AddWithValue("@trentrevistafecha", FECHAMOD)
            dComma.Parameters.AddWithValue("@trentrevistainforme", If(TextBox2.Text, ""))
            ' The WHERE pair must match the row Load read; if no row matches, the UPDATE changes
            ' nothing and the form still closes without a message.
            dComma.Parameters.AddWithValue("@trcodigo", If(CodigoCandidato, ""))
            dComma.Parameters.AddWithValue("@trempresa", If(emp, ""))
            Dim dAdapt As New SqlDataAdapter(dComma)
            Dim dTabl1 As New DataTable
            ' Fill is what runs the UPDATE; the statement returns no result set, so dTabl1 stays
            ' empty and the number of changed rows is never checked.
            dAdapt.Fill(dTabl1)
            dConexion.Close()
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            ' On this path Exit Sub skips Me.Close, so the form stays open with the user's choices
            ' still in place.
            Exit Sub
        End If
        Finally
            dConexion.Dispose()
            ' Reset here as well so the cursor returns to normal on the Exit Sub path and when an
            ' exception is thrown.
            Me.Cursor = Cursors.Default
        End Try
        Me.Cursor = Cursors.Default
        ' Reached only after the UPDATE ran without an exception; a failed connection or an
        ' exception leaves the form open.
        Me.Close()

    End Sub

End Class
