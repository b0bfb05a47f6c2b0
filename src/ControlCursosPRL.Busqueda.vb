' Finds the PRL course records for the courses checked in the upper grid and asks the course
' service for each worker's progress. It then joins that progress back to worker and course data,
' and shows it with coloured state and expiry cells. The first query reads PRIVAVIA CURSOSPRL
' joined to no3001 trabajador, filtered by company, centre, client, candidate, category and send
' date. Each resulting NIF, course and company goes in parallel lists to BuscarInscritos. The
' reply rows become VALUES tuples in a temporary table, which a second batch joins to trabajador
' and TIPOSCURSOSSHERCO. The handler overwrites valorEmpresaacut and valorCentroacut, which are
' not declared in it.
Imports System.Runtime.Remoting.Contexts
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports Microsoft.Reporting.WinForms
Imports System.Math
Imports System.Text.RegularExpressions
Imports System.Deployment.Application
Imports System.Deployment.Internal
Imports System.Media
Imports Newtonsoft.Json
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Partial Public Class ControlCursosPRL
    Inherits Form


    Private Async Sub Button1VPETT_Click(sender As Object, e As EventArgs) Handles Button1VPETT.Click

        Dim marcados As Integer = 0
        Dim CursosCheck As String = ""
        Dim CursosCheckBuscador As String = ""
        Dim CursosCheckValor As String = ""
        Dim checkboxValue As Boolean

        ' Checked courses 12 and 15 give CursosCheck "12,15" and CursosCheckBuscador "CFIDCURSO =
        ' '12' or CFIDCURSO = '15'".
        For Each row As DataGridViewRow In DataGridViewcntcurc.Rows
            ' CBool turns a cell value of Nothing into False, so a row never ticked counts as
            ' unchecked.
            checkboxValue = CBool(row.Cells("Selcucc").Value)

            If checkboxValue = True Then

                marcados = marcados + 1
                If marcados = 1 Then
                    CursosCheckValor = row.Cells("TCPIDCURSO").Value
                    CursosCheck = row.Cells("TCPIDCURSO").Value
                    CursosCheckBuscador = "CFIDCURSO = '" & row.Cells("TCPIDCURSO").Value & "'"
                Else
                    CursosCheck = CursosCheck & "," & row.Cells("TCPIDCURSO").Value
                    CursosCheckBuscador = CursosCheckBuscador & " or CFIDCURSO = '" & row.Cells("TCPIDCURSO").Value & "'"
                    CursosCheckValor = CursosCheckValor & "," & row.Cells("TCPIDCURSO").Value
                End If


            End If

        Next



        Dim empresaCurso As String = ComboBox4empcu.Text
        ' With no Case Else, a combo text outside this list keeps whatever value valorEmpresaacut
        ' already had.
        Select Case empresaCurso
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


        Dim Centrocursos As String = ComboBoxcentcu.Text
        ' Only six centres are mapped here, while the second mapping further down also knows
        ' Guadalajara and Servicios internos and defaults to "1".
        Select Case Centrocursos
            Case "Madrid"
                valorCentroacut = 1
            Case "Malaga"
                valorCentroacut = 2
            Case "Sevilla"
                valorCentroacut = 3
            Case "Barcelona"
                valorCentroacut = 8

            Case "Valencia"
                valorCentroacut = 46
            Case "Bilbao"
                valorCentroacut = 48
        End Select

        Dim querytrabaja = ""
        If TextBox1VPETTact.Text.Trim <> "" Then
            ' The candidate condition is added only when the box has text, though its parameter is
            ' always supplied.
            querytrabaja = " and CFCANDIDATO = @candidato"
        End If
        Dim zona = ""
        Dim querios = " and trEMPRESA = '" & valorEmpresaacut & "'"

        Dim links As String = ""
        If CheckBoxVerclicc.Checked = True Then
            ' The client code is left-padded to three characters for the zone match: "7" becomes
            ' "007" and "42" becomes "042".
            If Len(TextBox11VPETTt.Text) = 0 Then
                MsgBox("Falta seleccionar algun cliente")
                Exit Sub
            End If
            If Len(TextBox11VPETTt.Text) = 2 Then
                zona = "0" & TextBox11VPETTt.Text.Trim
            End If
            If Len(TextBox11VPETTt.Text) = 1 Then
                zona = "00" & TextBox11VPETTt.Text.Trim
            End If
            If Len(TextBox11VPETTt.Text) = 3 Then
                zona = TextBox11VPETTt.Text.Trim
            End If
            ' This is a string comparison, not a numeric one: "42" passes because "4" sorts above
            ' "0" and "42" sorts below "999999".
            If TextBox11VPETTt.Text > "0" And TextBox11VPETTt.Text <= "999999" Then
                ' With either box checked, the RESTAURACION join keeps ended assignments;
                ' otherwise both the join and the WHERE require FECHAFIN >= getdate(). A row
                ' matches either the client in the chosen company, or a company 1 row whose ZONA
                ' is the company code plus the padded client. For example, company 3 and client 42
                ' give ZONA "3042".
                If CheckBoxvertodoscu.Checked = True Or CheckBoxsincontra2.Checked = True Then
                    querios = " and ((IDCLIENTE = @cliente and EMPRESA = '" & valorEmpresaacut & "' ) or (SUBSTRING(ZONA,1,1) = '" & valorEmpresaacut & "' AND SUBSTRING(zona,2,3) = @zona and EMPRESA = 1) )"
                    links = "left join RESTAURACION on EMPRESA = trempresa and centro = trcentro and trtrabajador = IDTRABAJADOR "
                Else
                    querios = " and ((IDCLIENTE = @cliente and EMPRESA = '" & valorEmpresaacut & "' ) or (SUBSTRING(ZONA,1,1) = '" & valorEmpresaacut & "' AND SUBSTRING(zona,2,3) = @zona and EMPRESA = 1) ) and FECHAFIN >= getdate()"
                    links = "left join RESTAURACION on EMPRESA = trempresa and centro = trcentro and trtrabajador = IDTRABAJADOR and FECHAFIN >= getdate()"
                End If
            End If

        End If
        Dim consultafechaenvio = ""

        If CheckBIgnorafecha.Checked = False Then
            ' Mid(..., 1, 10) takes the first ten characters of the date's string form, so the
            ' literal follows the current culture's short date format.
            consultafechaenvio = " and (cast(CFFECHAENVIO as date) >= '" & Mid(DateTimeenvioini.Value, 1, 10) & "' " &
                 " and cast(CFFECHAENVIO as date) <= '" & Mid(DateTimeenviofin.Value, 1, 10) & "')"
        End If

        ' Parentheses keep the OR list of courses inside the AND conditions around it.
        CursosCheckBuscador = " and (" & CursosCheckBuscador & ")"
        Dim Consultacategorias = ""
        If CheckBoxigcatcu.Checked = False Then
            If ComboBoxcatcu.Text = "" Then
                MsgBox("Falta seleccionar la categoria")
                Exit Sub
            End If
            ' With a client code the category is matched on idcategoria, otherwise on IDDPTO.
            If TextBox11VPETTt.Text > "0" And TextBox11VPETTt.Text <= "999999" Then
                Consultacategorias = " and idcategoria = @categoria"
            Else
                Consultacategorias = " and IDDPTO = @categoria"
            End If
        End If
        ' The empty CFFECHAENVIO column and 'Sin información' are placeholders, and the grouping
        ' removes repeated worker–course pairs.
        Dim Consultapro = "SELECT distinct TREMPRESA,trcentro,trtrabajador,trcodigo,trnombrecompleto,cfcurso,'' as CFFECHAENVIO," & vbNewLine &
        "        trnif,cfidcurso,'Sin información' as Estado,CFPRESENCIAL,CFENVIADOCERTIFICADO" & vbNewLine &
        "        FROM PRIVAVIA.dbo.CURSOSPRL cr " & vbNewLine &
        vbTab & vbTab & "inner join no3001.dbo.trabajador on CFEMPRESA = trempresa and trcodigo = CFCANDIDATO" & vbNewLine &
        "        " & links & vbNewLine &
        vbTab & vbTab & "where cfcentro = '" & valorCentroacut & "' " & CursosCheckBuscador & " " & querios & "" & querytrabaja & "" & Consultacategorias & vbNewLine &
        "        " & consultafechaenvio & vbNewLine &
        "        group by trempresa,trtrabajador,trcodigo,trnombrecompleto,cfcurso,CFFECHAENVIO,trnif,cfidcurso,CFPRESENCIAL,trcentro,CFENVIADOCERTIFICADO" & vbNewLine &
        "        order by trnombrecompleto"

        Dim command As New SqlClient.SqlCommand(Consultapro, ConexionPrivavia)
        ' All four parameters are always added; the SQL text only references the ones its optional
        ' clauses brought in.
        command.Parameters.AddWithValue("@candidato", TextBox1VPETTact.Text.Trim)
        command.Parameters.AddWithValue("@cliente", TextBox11VPETTt.Text.Trim)
        command.Parameters.AddWithValue("@zona", zona)
        command.Parameters.AddWithValue("@categoria", Convert.ToString(ComboBoxcatcu.SelectedValue))
        Dim adapter As New SqlClient.SqlDataAdapter(command)
        Dim resultado As New DataTable
        Try
            adapter.Fill(resultado)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los datos de los trabajadores", MsgBoxStyle.Critical)
            Exit Sub
        End Try
        ' Progress indicators appear only after the first query succeeds, and they are hidden
        ' again at finalizo.
        Timer1.Enabled = True
        TextBoxpAGaCTUAL.Text = "1"
        ProgressBar1.Visible = True
        Label1.Visible = True

        Dim coordenadasTrabajador As Object = New Collections.ArrayList

        Dim arraytrabajadores1 As New List(Of String)
        Dim arraycurso1 As New List(Of String)
        Dim arrayempresaApi1 = New List(Of String)
        ' The three lists are parallel, with index i describing row i of resultado. Later code
        ' reads arrayempresaApi1 at the reply's index, so it pairs reply entry i with request row
        ' i.
        For index4 As Integer = 0 To resultado.Rows.Count - 1
            arraytrabajadores1.Add(Convert.ToString(resultado.Rows(index4)("TRNIF")))
            arraycurso1.Add(Convert.ToString(resultado.Rows(index4)("CFIDCURSO")))
            Dim empresaApi As String = Convert.ToString(resultado.Rows(index4)("TREMPRESA"))
            arrayempresaApi1.Add(Convert.ToString(resultado.Rows(index4)("TREMPRESA")))
        Next

        ' Proceso de enviar peticion API
        Dim Jsondatos As New Dictionary(Of String, Object)
        ' BuscarInscritos adds the Token key. Only page 1 is requested here.
        Jsondatos.Add("NIF", arraytrabajadores1)
        Jsondatos.Add("IDCurso", arraycurso1)
        Jsondatos.Add("Pagina", 1)
        Jsondatos.Add("Empresa", arrayempresaApi1)

        ' This Await has no ConfigureAwait, so the handler resumes on the UI thread and may touch
        ' the controls below.
        Dim conjuntoDatosLista As String = Await BuscarInscritos(Jsondatos)
        Dim cont24 As Integer = 0
        Dim coordenadasTrabajador2 As Object = New Collections.ArrayList

        Dim arraytraba As New List(Of String)
        arraytraba.Add(CursosCheckValor)

        Dim cont22 As Integer = 0
        Dim datostotales = ""

        Dim datosjson As BuscarCurso() = JsonConvert.DeserializeObject(Of BuscarCurso())(conjuntoDatosLista)

        Dim activCurso As Integer = DataGridViewCONTCUR.Rows.Count - 1
        Dim avanceactivi As String = ""
        Dim estadoEnvio As String = ""
        Dim idcurso As String = ""
        Dim estadoactivi As Decimal = 0
        Dim numerorowact As Integer = 1

        ' numerorowact picks which reply entry the error check reads: the second one, or the first
        ' when the reply has only one.
        If datosjson.Length = 1 Then
            numerorowact = 0
        End If

        ' Exit For ends the loop after its first pass, so only that one entry's error message can
        ' be shown.
        For index23 = numerorowact To datosjson.Length - 1
            Dim errorenvio As String = datosjson(index23).errorno
            If errorenvio = 2 Then
                MsgBox("Error al buscar el trabajador: " & datosjson(index23).error_mensaje)
            End If
            Exit For

        Next

        For index24 As Integer = LBound(datosjson) To UBound(datosjson)

            ' Entries with errorno 2 add no tuple; every other entry adds one.
            If datosjson(index24).errorno = 2 Then
                Continue For
            End If

            ' The dot becomes a comma before the implicit conversion to Decimal, which follows the
            ' current culture; "1.5" is read as "1,5".
            estadoactivi = Replace(datosjson(index24).ESTADO, ".", ",")
            Dim fechactivi As Date = Mid(datosjson(index24).FECHA, 1, 10)
            avanceactivi = datosjson(index24).PORCENTAJE
            estadoEnvio = datosjson(index24).ESTADO
            idcurso = datosjson(index24).IDCURSO
            Dim fechaEnvio As Date = Mid(datosjson(index24).FECHAENVIO, 1, 10)


            Dim empresa12 As String = arrayempresaApi1(index24)

            Dim empresaBD As String = arrayempresaApi1(index24)


            ' A company sent back in the reply replaces the one taken from the first query.
            If Not (datosjson(index24).EMPRESA Is DBNull.Value) And datosjson(index24).EMPRESA IsNot Nothing Then
                empresa12 = datosjson(index24).EMPRESA
            End If


            ' cont22 marks the first tuple so it gets no leading comma. The page count is always
            ' read from entry 0.
            If cont22 = 0 Then
                cont24 = datosjson(0).PAGINAS
                ' Quotes are doubled because the values go straight into SQL text. Dates go in
                ' through their string form.
                datostotales = "('" & Replace(datosjson(index24).NIF, "'", "''") & "', '" & Replace(empresa12, "'", "''") & "', '" & fechactivi & "', '" & Replace(avanceactivi, "'", "''") & "', '" & Replace(estadoEnvio, "'", "''") & "', '" & Replace(idcurso, "'", "''") & "', '" & fechaEnvio & "')"
            Else
                datostotales = datostotales & ",('" & Replace(datosjson(index24).NIF, "'", "''") & "', '" & Replace(empresa12, "'", "''") & "', '" & fechactivi & "', '" & Replace(avanceactivi, "'", "''") & "', '" & Replace(estadoEnvio, "'", "''") & "', '" & Replace(idcurso, "'", "''") & "', '" & fechaEnvio & "')"
            End If
            cont22 = 1

        Next

        TextBoxPaginasTotales.Text = cont24

        ' This second mapping sets the centre used by the temporary-table query, and an unlisted
        ' text falls back to "1".
        Select Case ComboBoxcentcu.Text
            Case "Madrid"
                valorCentroacut = "1"
            Case "Malaga"
                valorCentroacut = "2"
            Case "Sevilla"
                valorCentroacut = "3"
            Case "Guadalajara"
                valorCentroacut = "19"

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

        zona = ""
        querios = ""


        If Len(TextBox11VPETTt.Text) = 2 Then
            zona = "0" & TextBox11VPETTt.Text.Trim
        End If
        If Len(TextBox11VPETTt.Text) = 1 Then
            zona = "00" & TextBox11VPETTt.Text.Trim
        End If
        If Len(TextBox11VPETTt.Text) = 3 Then
            zona = TextBox11VPETTt.Text.Trim
        End If
        If TextBox11VPETTt.Text > "0" And TextBox11VPETTt.Text <= "999999" Then

            querios = " and ((IDCLIENTE = '" & TextBox11VPETTt.Text.Trim & "' and EMPRESA = '" & valorEmpresaacut & "' ) or (SUBSTRING(ZONA,1,1) = '" & valorEmpresaacut & "' AND SUBSTRING(zona,2,3) = '" & zona & "' and EMPRESA = 1) )"
        Else
            querios = " and EMPRESA = '" & valorEmpresaacut & "'"
        End If


        Dim cursobusca = ""
        If TextBox1VPETTact.Text > "0" And TextBox1VPETTact.Text <= "999999" Then
            cursobusca = " and (trcodigo = '" & TextBox1VPETTact.Text.Trim & "')"
        End If

        Dim querios1 = " and centro = '" & valorCentroacut & "'"
        Dim consultaestado As String = ""
        If CheckBoxsoloactvtc.Checked = True Then
            consultaestado = " and ('" & Mid(Date.Now, 1, 10) & "' between FECHAINICIO and FECHAFIN) "
        Else
            consultaestado = " and (FECHAINICIO >= '" & Mid(DateTimePicker1cur.Value, 1, 10) & "'  and FECHAFIN <= '" & Mid(DateTimePicker2cur.Value, 1, 10) & "')"
        End If

        Dim consultacliente = ""
        Dim consuldat As String = ""
        If CheckBoxVerclicc.Checked = True Then
            consuldat = ",IDCLIENTE,CLIENTE,IDSUBCLIENTE,SUBCLIENTE"
            consultacliente = ",IDCLIENTE,CLIENTE,IDSUBCLIENTE,SUBCLIENTE"
        Else
            consuldat = ",'' as IDCLIENTE,'' as CLIENTE,'' as IDSUBCLIENTE,'' as SUBCLIENTE"
            consultacliente = ""
        End If

        ' With no tuples built, the grid is cleared and the jump to finalizo still resets the
        ' progress controls.
        If datostotales = "" Then
            MsgBox("No se encontraron resultados")
            DataGridViewCONTCUR.DataSource = Nothing
            GoTo finalizo
        End If
        ' The temporary table's name carries IDEmpleado. Create, insert, select and drop run as
        ' one batch on one connection. Cad subtracts the days since sending from TCPCADUCIDAD: a
        ' 365-day course sent 400 days ago gives -35. A value longer than its column size, for
        ' example a NIF over 12 characters, makes the batch fail into the catch below.
        Dim consul = "CREATE TABLE #Criterios" & AsignacionVariables.IDEmpleado & " (CodigoTrabajador VARCHAR(12),CodigoEmpresa VARCHAR(2),Codfecha date,Codporcentaje VARCHAR(7),CodEstado VARCHAR(1),Codcurso VARCHAR(4),CodfechaEnvio date)" + vbNewLine &
        vbNewLine &
        "        INSERT INTO #Criterios" & AsignacionVariables.IDEmpleado & " (CodigoTrabajador, CodigoEmpresa,Codfecha ,Codporcentaje ,CodEstado ,Codcurso,CodfechaEnvio ) VALUES" & datostotales & ";" & vbNewLine &
        vbNewLine &
        vbNewLine &
        "        Select c.CodigoEmpresa,t.trtrabajador,t.trcodigo, t.trnombrecompleto,p.TCPNOMBRE,c.CodfechaEnvio,p.TCPCADUCIDAD - DATEDIFF(day, c.CodfechaEnvio,'" & Mid(Date.Now, 1, 10) & "') as Cad," & vbNewLine &
"        t.trnif,c.CodEstado,c.Codporcentaje,t.trtelefmovil, c.Codfecha" + vbNewLine +
"        From no3001.dbo.Trabajador t" + vbNewLine +
"        INNER JOIN #Criterios" & AsignacionVariables.IDEmpleado & " c" + vbNewLine +
vbTab & vbTab & "ON t.trnif = c.CodigoTrabajador" + vbNewLine +
"        AND t.trempresa = c.CodigoEmpresa" + vbNewLine +
"        inner join privavia.[dbo].[TIPOSCURSOSSHERCO] P on" + vbNewLine +
vbTab & vbTab & "p.TCPIDCURSO = c.Codcurso" + vbNewLine +
"        where T.TRcentro = '" & valorCentroacut & "' order by t.trnombrecompleto;" + vbNewLine +
"" + vbNewLine +
"        -- Eliminar la tabla temporal" + vbNewLine +
"        DROP TABLE #Criterios" & AsignacionVariables.IDEmpleado & ""
        Dim command1 As New SqlClient.SqlCommand(consul, ConexionPrivavia)
        Dim adapter1 As New SqlClient.SqlDataAdapter(command1)
        Dim resultadotabla As New DataTable
        Try
            adapter1.Fill(resultadotabla)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los datos de los trabajadores", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try


        ' Light grey and white alternate so neighbouring rows are easy to tell apart.
        DataGridViewCONTCUR.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridViewCONTCUR.AlternatingRowsDefaultCellStyle.BackColor = Color.White

        Dim contador = resultadotabla.Rows.Count
        Label1Totreg.Text = resultadotabla.Rows.Count
        DataGridViewCONTCUR.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridViewCONTCUR.DataSource = resultadotabla
        ' Indexes follow the second SELECT list. Column 7 (trnif) and column 11 (Codfecha) are
        ' hidden, but Codfecha is still read for finished courses.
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
        For index As Integer = 0 To DataGridViewCONTCUR.Rows.Count - 1

            ' Case 0 means not started, 1 or above 2 means in progress, and 2 shows the completion
            ' date from Codfecha. A value such as 1.5 matches no case and the cell is left as it
            ' is.
            estadoactivi = CDec(DataGridViewCONTCUR.Rows(index).Cells("CodEstado").Value)
            Select Case estadoactivi
                Case 0
                    DataGridViewCONTCUR.Rows(index).Cells("CodEstado").Value = "Sin iniciar"
                    DataGridViewCONTCUR.Rows(index).Cells("CodEstado").Style.BackColor = Color.Red
                    DataGridViewCONTCUR.Rows(index).Cells("CodEstado").Style.ForeColor = Color.Black


                Case 1, Is > 2
                    DataGridViewCONTCUR.Rows(index).Cells("CodEstado").Value = "En progreso"
                    DataGridViewCONTCUR.Rows(index).Cells("CodEstado").Style.BackColor = Color.Orange
                    DataGridViewCONTCUR.Rows(index).Cells("CodEstado").Style.ForeColor = Color.Black
                Case 2
                    DataGridViewCONTCUR.Rows(index).Cells("CodEstado").Value = Mid(DataGridViewCONTCUR.Rows(index).Cells("Codfecha").Value, 1, 10)
                    DataGridViewCONTCUR.Rows(index).Cells("CodEstado").Style.BackColor = Color.Green
                    DataGridViewCONTCUR.Rows(index).Cells("CodEstado").Style.ForeColor = Color.White
            End Select
            ' The comparison against "0" is done on the numbers, so courses with zero or fewer
            ' days left turn black.
            If DataGridViewCONTCUR.Rows(index).Cells("Cad").Value <= "0" Then
                DataGridViewCONTCUR.Rows(index).Cells("Cad").Style.BackColor = Color.Black
                DataGridViewCONTCUR.Rows(index).Cells("Cad").Style.ForeColor = Color.White
            End If

        Next
' Reached at the end of a normal run and by the jump when no results came back.
finalizo:


        Timer1.Enabled = False
        ProgressBar1.Value = 0
        ProgressBar1.Visible = False
        Label1.Visible = False
        TextBoxtrnif.Text = ""


        Cursor = Cursors.Default
        ' Binding leaves the first row selected, so the selection is cleared.
        DataGridViewCONTCUR.ClearSelection()

    End Sub


End Class
