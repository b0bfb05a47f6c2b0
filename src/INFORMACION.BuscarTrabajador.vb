' Searches the workers of the chosen company by one of several fields, lists them in a grid, and
' fills a detail panel for the row the user clicks. The company buttons set Fichero and EMPRESA,
' and Button1's query filters on Fichero; switching company also empties the grid. Clicking a
' result copies its cells into shared variables such as NumSS, TRABAJADOR and CodigoSYDANIA. It
' then queries two databases on fresh connections for the photo, evaluation count, incidents and
' employment status. The action buttons will not open their dialogs until a click has set NumSS,
' and every search resets it, so a new search must be followed by a new row selection.
Imports System.Data.SqlClient
Partial Public Class INFORMACION
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        ' Clearing NumSS here means the worker-action buttons refuse to work until a row from the
        ' new result list is clicked.
        NumSS = ""
        Dim AND1 As String = ""

        Cursor = Cursors.WaitCursor

        ' Empties the grid before searching by removing the current row once for every row
        ' present.
        If DataGridView1INF.RowCount >= 1 Then
            For i As Integer = 0 To DataGridView1INF.RowCount - 1
                DataGridView1INF.Rows.Remove(DataGridView1INF.CurrentRow)
            Next i
        End If

        ' Access levels "10" and "12" see every centro. Any other level adds a filter that drops
        ' workers in centro 99.
        If VarAcceso = "10" Or VarAcceso = "12" Then
            AND1 = ""
        Else
            AND1 = " and trcentro <> 99"
        End If

        ' The search runs only if at least one of the six search boxes has text. Otherwise no
        ' query is sent.
        If TextBox3.Text = "" And TextBox2.Text = "" And TextBox1.Text = "" And TextBox5.Text = "" And TextBox6.Text = "" And TextBox8.Text = "" Then
            Cursor = Cursors.Default
            MsgBox("Escribe la cadena de busqueda", MsgBoxStyle.Critical)
        Else
            Try

                Dim contraofi As String = ""
                Dim valorBusqueda As String = ""

                ' The boxes are checked in order, and each later non-empty box overwrites the
                ' filter and value, so the last one wins. Each match also empties the boxes below
                ' it, except the email box. Example: name "ana" and town "Vigo" gives a name
                ' search, and the town box is cleared. Name "ana" and email "x@" gives an email
                ' search.
                If TextBox1.Text <> "" Then

                    TextBox2.Text = ""
                    TextBox3.Text = ""
                    TextBox5.Text = ""
                    TextBox6.Text = ""
                    ' Only the typed value travels as the @valor parameter. The company code
                    ' Fichero is spliced into the text. Name, town and email use substring LIKE
                    ' matches, while NIF, mobile and worker code need an exact match.
                    contraofi = " where trnombrecompleto like '%' + @valor + '%' AND (trTRABAJADOR is NOT null) and trempresa = '" & Fichero & "'"
                    valorBusqueda = TextBox1.Text

                End If

                If TextBox2.Text <> "" Then

                    TextBox3.Text = ""
                    TextBox5.Text = ""
                    TextBox6.Text = ""
                    contraofi = " where trnif = @valor AND (trTRABAJADOR is NOT null) and trempresa = '" & Fichero & "'"
                    valorBusqueda = TextBox2.Text

                End If

                If TextBox3.Text <> "" Then
                    TextBox5.Text = ""
                    TextBox6.Text = ""
                    contraofi = " where trtelefmovil = @valor AND (trTRABAJADOR is NOT null) and trempresa = '" & Fichero & "'"
                    valorBusqueda = TextBox3.Text

                End If

                If TextBox5.Text <> "" Then

                    TextBox6.Text = ""
                    contraofi = " where trtrabajador = @valor AND (trTRABAJADOR is NOT null) and trempresa = '" & Fichero & "'"
                    valorBusqueda = TextBox5.Text

                End If

                If TextBox6.Text <> "" Then

                    contraofi = " where trpoblacion like '%' + @valor + '%' AND (trTRABAJADOR is NOT null) and trempresa = '" & Fichero & "'"
                    valorBusqueda = TextBox6.Text

                End If

                If TextBox8.Text <> "" Then

                    contraofi = " where tremail like '%' + @valor + '%' AND (trTRABAJADOR is NOT null) and trempresa = '" & Fichero & "'"
                    ' The email value is the only one trimmed, so stray spaces in the other boxes
                    ' become part of the match.
                    valorBusqueda = Trim(TextBox8.Text)

                End If

                ' The column order of this SELECT is relied on by index, both in the header setup
                ' below and in the row-click handler. The order is 0 name, 1 NIF, 2 phone, 3
                ' worker code, 4 SS number, 5 photo, 6 trcodigo, 7 company.
                Dim ctrabaj As New SqlCommand("select trnombrecompleto,trnif,trtelefmovil,trtrabajador,trnumss,trFoto, trcodigo, trempresa from trabajador " & contraofi & " " & AND1 & " ORDER BY trnombrecompleto", ConexionSYDANIA)
                ctrabaj.Parameters.AddWithValue("@valor", valorBusqueda)


                Dim AdaptadorTrabajador As SqlDataAdapter = New SqlDataAdapter(ctrabaj)
                Dim TablaTrabajador As DataTable = New DataTable

                AdaptadorTrabajador.Fill(TablaTrabajador)

                DataGridView1INF.DataSource = TablaTrabajador

                Dim rowCount As Integer = TablaTrabajador.Rows.Count

                DataGridView1INF.Columns(0).HeaderText = "Trabajador"
                DataGridView1INF.Columns(0).Width = 250
                DataGridView1INF.Columns(1).HeaderText = "DNI"
                DataGridView1INF.Columns(1).Width = 80
                DataGridView1INF.Columns(2).HeaderText = "Telefono"
                DataGridView1INF.Columns(2).Width = 80
                DataGridView1INF.Columns(3).HeaderText = "SYDANIA"
                DataGridView1INF.Columns(3).Width = 50
                DataGridView1INF.Columns(4).HeaderText = "SS"
                DataGridView1INF.Columns(4).Width = 90

                ' Photo, trcodigo and company are hidden but stay in the grid, because the
                ' row-click handler reads them from cells 5, 6 and 7.
                DataGridView1INF.Columns(5).Visible = False
                DataGridView1INF.Columns(6).Visible = False
                DataGridView1INF.Columns(7).Visible = False
                Cursor = Cursors.Default
            Catch ex As Exception

                ' Every failure lands here, including a lost connection or a bad query.
                Cursor = Cursors.Default
                MsgBox("Error al buscar trabajadores: " & ex.Message, MsgBoxStyle.Critical)
                ' After a failed search, focus returns to the name box so the user can retype.
                ActiveControl = TextBox1
                Exit Sub

            End Try
            Cursor = Cursors.Default
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Resets the search inputs only. The result grid and the selected worker's shared variables
    ''' stay as they are.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        ' The town box is not cleared here.
        TextBox3.Text = ""
        TextBox2.Text = ""
        TextBox1.Text = ""
        TextBox5.Text = ""
        TextBox8.Text = ""

    End Sub

    ''' <summary>
    ''' Finds an open form by its Name property. SingleOrDefault returns Nothing when none match and
    ''' throws if two open forms share the name.
    ''' </summary>
    Public Function VerFormAbierto(ByVal vsNombre As String) As Boolean
        Dim ofrm

        ofrm = (From x In Application.OpenForms.OfType(Of Form) Where x.Name = vsNombre).SingleOrDefault()
        Return ofrm IsNot Nothing
    End Function

    Private Sub INFORMACION_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load


        ' Access levels 10 and 5 get Button10, Button9, Button11 and Label11. For other levels
        ' this handler leaves their visibility untouched.
        If VarAcceso = 10 Or VarAcceso = 5 Then
            Button10.Visible = True
            Button9.Visible = True
            Button11.Visible = True
            Label11.Visible = True

        End If

        Button4.BackColor = Color.LightGoldenrodYellow
        Button3.BackColor = Color.LightGreen
        Button5.BackColor = Color.LightGoldenrodYellow


        ' The form always starts on the ETT company (Fichero "1"), matching the green highlight on
        ' Button3 set just above.
        Fichero = "1"
        EMPRESA = "ETT"
        NumSS = ""

        TextBox3.Text = ""
        TextBox2.Text = ""
        TextBox1.Text = ""
        TextBox5.Text = ""


    End Sub


    ''' <summary>
    ''' Selects the ETT company. The green button marks the active company and the others go back to
    ''' yellow.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Button4.BackColor = Color.LightGoldenrodYellow
        Button3.BackColor = Color.LightGreen
        Button5.BackColor = Color.LightGoldenrodYellow
        Button14.BackColor = Color.LightGoldenrodYellow


        Fichero = "1"
        EMPRESA = "ETT"

        ' Unlike the Load handler, this re-shows only Button10, Button9 and Label11. Button11
        ' keeps whatever visibility it had.
        If VarAcceso = 10 Or VarAcceso = 5 Then
            Button10.Visible = True
            Button9.Visible = True
            Label11.Visible = True

        End If

        ' The search table's rows are cleared and the grid is unbound, so results from the
        ' previous company cannot be clicked under the new Fichero.
        dtLimpia = DataGridView1INF.DataSource
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If
        DataGridView1INF.DataSource = Nothing
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        ' For the OUT company the ETT-only controls are hidden again for the access levels that
        ' could see them.
        If VarAcceso = 10 Or VarAcceso = 5 Then
            Button10.Visible = False
            Button9.Visible = False
            Label11.Visible = False


        End If

        Button3.BackColor = Color.LightGoldenrodYellow
        Button4.BackColor = Color.LightGreen
        Button5.BackColor = Color.LightGoldenrodYellow
        Button14.BackColor = Color.LightGoldenrodYellow


        ' Fichero "3" is what Button1's query filters trempresa on for this company.
        Fichero = "3"
        EMPRESA = "OUT"

        dtLimpia = DataGridView1INF.DataSource
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If
        DataGridView1INF.DataSource = Nothing
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Button3.BackColor = Color.LightGoldenrodYellow
        Button5.BackColor = Color.LightGreen
        Button4.BackColor = Color.LightGoldenrodYellow
        Button14.BackColor = Color.LightGoldenrodYellow


        ' ALD uses Fichero "5". As with OUT, the extra controls are hidden and the grid is
        ' emptied.
        Fichero = "5"
        EMPRESA = "ALD"

        If VarAcceso = 10 Or VarAcceso = 5 Then
            Button10.Visible = False
            Button9.Visible = False
            Label11.Visible = False

        End If

        dtLimpia = DataGridView1INF.DataSource
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If
        DataGridView1INF.DataSource = Nothing
    End Sub



    ''' <summary>
    ''' Fires only when the content of a cell is clicked. It publishes the row into shared variables
    ''' for the action buttons and dialogs, then loads the detail panel from the databases.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1INF.CellContentClick



        Cursor = Cursors.WaitCursor
        ' Cells are read by position, so this depends on the SELECT column order in Button1_Click.
        ' Convert.ToString turns a DBNull cell into an empty string.
        NumSS = Convert.ToString(DataGridView1INF.CurrentRow.Cells(4).Value)
        TRABAJADOR = Convert.ToString(DataGridView1INF.CurrentRow.Cells(0).Value)
        DNI = Convert.ToString(DataGridView1INF.CurrentRow.Cells(1).Value)
        CodigoSYDANIA = Convert.ToString(DataGridView1INF.CurrentRow.Cells(3).Value)

        AsignacionVariables.TELEFONO = Convert.ToString(DataGridView1INF.CurrentRow.Cells(2).Value)
        CodigoCandidato = Convert.ToString(DataGridView1INF.CurrentRow.Cells(6).Value)
        emp = Convert.ToString(DataGridView1INF.CurrentRow.Cells(7).Value)
        NomCandidato = ""
        NomCandidato = Trim(Convert.ToString(DataGridView1INF.CurrentRow.Cells(0).Value))


        '------------------- FOTO --------------------------------

        If IsDBNull(DataGridView1INF.CurrentRow.Cells(5).Value) Then
            PictureBox2.Image = My.Resources.SINFOTO
            PictureBox2.SizeMode = PictureBoxSizeMode.StretchImage
        Else

            ' A non-null trFoto is taken as raw image bytes. The MemoryStream is left open because
            ' an Image built with Image.FromStream needs its stream for the image's lifetime.
            Dim data1 As Byte() = DirectCast(DataGridView1INF.CurrentRow.Cells(5).Value, Byte())
            Dim ms As New System.IO.MemoryStream(data1)
            PictureBox2.Image = Image.FromStream(ms)
            PictureBox2.SizeMode = PictureBoxSizeMode.StretchImage

        End If

        '-----------------------------------------------------


        TextBox4.Text = Convert.ToString(DataGridView1INF.CurrentRow.Cells(0).Value)


        Cursor = Cursors.WaitCursor
        ' Two new connections are opened for each click, one per database. The Finally block below
        ' closes both whichever way the Try ends.
        Dim ConexionSYDANIA2 As SqlConnection
        ConexionSYDANIA2 = New SqlConnection(CadenaConexionSYDANIA)
        Dim ConexionPrivavia As SqlConnection
        ConexionPrivavia = New SqlConnection(CadenaConexionPrivavia)

        Try
        ConexionSYDANIA2.Open()
        ConexionPrivavia.Open()
        If ConexionSYDANIA2.State = ConnectionState.Open Then
            ' Counts evaluation rows for every company record sharing this SS number, not just the
            ' clicked company. The count goes into Label14.
            Dim ctrabaj As New SqlCommand("SELECT      evalua.*
            FROM            evalua INNER JOIN
                         trabajador ON evalua.evempresa = trabajador.trempresa AND evalua.evtrabajador = trabajador.trtrabajador
						 where trnumss = @numss", ConexionSYDANIA2)
            ctrabaj.Parameters.AddWithValue("@numss", NumSS)
            Dim AdaptadorTrabajador As SqlDataAdapter = New SqlDataAdapter(ctrabaj)
            Dim TablaTrabajador As DataTable = New DataTable

            ' This fill has its own Try, so a failure here only shows a message and the incidents
            ' and status are still loaded.
            Try
                AdaptadorTrabajador.Fill(TablaTrabajador)

                Label14.Text = TablaTrabajador.Rows.Count

            Catch ex As Exception

                MsgBox("Error al buscar los comentarios", MsgBoxStyle.Critical)

            End Try

            ' Incidents live in the Privavia database and are keyed only by social-security
            ' number, newest first.
            Dim cincid As New SqlCommand(" SELECT FECHA, TIPOINCIDENCIA, DEPARTAMENTO, OBSERVACIONES, CLIENTE, USUARIO
                                        FROM dbo.IncidenciasTrabajador
                                        WHERE SSTRABAJADOR = @numss  ORDER BY FECHA DESC", ConexionPrivavia)
            cincid.Parameters.AddWithValue("@numss", NumSS)

            Dim dacincid As SqlDataAdapter = New SqlDataAdapter(cincid)
            Dim dtcincid As DataTable = New DataTable


            dacincid.Fill(dtcincid)

            Me.DataGridView2.DataSource = dtcincid
            ' Wrapping lets long Observaciones text show in full inside the 610-pixel column.
            DataGridView2.DefaultCellStyle.WrapMode = DataGridViewTriState.True


            DataGridView2.Columns(0).HeaderText = "Fecha"
            DataGridView2.Columns(0).Width = 100


            DataGridView2.Columns(1).HeaderText = "Tipo Incidencia"
            DataGridView2.Columns(1).Width = 80

            DataGridView2.Columns(2).HeaderText = "Departamento"
            DataGridView2.Columns(2).Width = 100

            DataGridView2.Columns(3).HeaderText = "Observaciones"
            DataGridView2.Columns(3).Width = 610

            DataGridView2.Columns(4).HeaderText = "Cliente"
            DataGridView2.Columns(4).Width = 80

            DataGridView2.Columns(5).HeaderText = "USUARIO"
            DataGridView2.Columns(5).Width = 80

            ' Label8 shows how many incidents the grid now holds for the selected worker.
            Label8.Text = DataGridView2.Rows.Count.ToString



            ' Recorremos todas las filas, y coloreamos las que tengan (en este caso), TIPOINCIDENCIA = VETADO.
            For Each r As DataGridViewRow In DataGridView2.Rows
                ' Cells are looked up by column name, so renaming a column in the incidents SELECT
                ' would break this loop.
                If r.Cells("TIPOINCIDENCIA").Value = "VETADO" Then
                    r.Cells("TIPOINCIDENCIA").Style.BackColor = Color.Red
                    r.Cells("DEPARTAMENTO").Style.BackColor = Color.Red
                    r.Cells("CLIENTE").Style.BackColor = Color.Red
                    r.Cells("OBSERVACIONES").Style.BackColor = Color.Red
                    r.Cells("USUARIO").Style.BackColor = Color.Red
                    r.Cells("fecha").Style.BackColor = Color.Red

                End If
            Next


            'Ver si está de baja médica
            Dim ccontraBaja As New SqlCommand("SELECT  vitrabajador 
            FROM no3001.dbo.varilt     
            INNER JOIN trabajador ON trempresa=viempresa and trtrabajador=vitrabajador    
            INNER JOIN contra ON viempresa=ctempresa and vicentro=ctcentro and vicontrato=ctcontrato    
            inner join clientes on  viempresa = clempresa and vicentro = clcentro and clcodigo = ctcliente    
            inner join cencli on  viempresa = cclempresa and vicentro = cclcentro and cclcodigo = ctcliente and ctcencli = cclcentrocliente   
            WHERE viffinal is null and vicentro <> 99 and ctfechafinreal is null     
            and viempresa = @emp and vitrabajador = @codigotti", ConexionSYDANIA)
            ' A worker counts as on sick leave when they have a leave record with no end date,
            ' outside centro 99, on a contract with no real end date. This is checked for the
            ' row's own company and SYDANIA code. If it matches, the contract check is skipped.
            ccontraBaja.Parameters.AddWithValue("@emp", emp)
            ccontraBaja.Parameters.AddWithValue("@codigotti", CodigoSYDANIA)

            ' ConexionSYDANIA is not opened in this handler. SqlDataAdapter.Fill opens a closed
            ' connection itself and closes it again afterwards.
            Dim AdaptadorContraBaja As SqlDataAdapter = New SqlDataAdapter(ccontraBaja)
            Dim TablaContraBaja As DataTable = New DataTable

            AdaptadorContraBaja.Fill(TablaContraBaja)

            ' The status panel ends in exactly one of three states: sick leave (IndianRed), no
            ' contract (OrangeRed) or with contract (LightSeaGreen).
            If TablaContraBaja.Rows.Count > 0 Then

                LabelEstado.Text = "Baja médica"
                PanelEstado.BackColor = System.Drawing.Color.IndianRed

            Else

                'Si no está dado de baja, miramos si tiene contrato activo
                Dim ccontrato1 As New SqlCommand("SELECT  trtrabajador 
            FROM no3001.dbo.trabajador     
            INNER JOIN contra ON trempresa=ctempresa and trtrabajador=cttrabajador
            WHERE (ctfechafinreal is null or ctfechafinreal >= @hoy) and ctcliente <> 999999     
            and trnumss = @numss", ConexionSYDANIA)
                ' Unlike the sick-leave query, this one has no company filter. A current contract
                ' in any company under the same social-security number shows "Con contrato".
                ' Contracts for client 999999 do not count. The cutoff is today's date, passed
                ' as a date parameter.
                ccontrato1.Parameters.AddWithValue("@numss", NumSS)
                ccontrato1.Parameters.AddWithValue("@hoy", DateTime.Today)

                Dim AdaptadorContrato1 As SqlDataAdapter = New SqlDataAdapter(ccontrato1)
                Dim TablaContrato1 As DataTable = New DataTable


                AdaptadorContrato1.Fill(TablaContrato1)

                ' Example with today as the cutoff: a contract whose real end date was yesterday
                ' does not count. One ending today or still open does, as long as its client is
                ' not 999999.
                If TablaContrato1.Rows.Count = 0 Then

                    LabelEstado.Text = "Sin contrato"
                    PanelEstado.BackColor = System.Drawing.Color.OrangeRed

                Else

                    LabelEstado.Text = "Con contrato"
                    PanelEstado.BackColor = System.Drawing.Color.LightSeaGreen

                End If

            End If

            ' The connections are closed here and again in Finally. Calling Close on an already
            ' closed SqlConnection has no effect.
            ConexionSYDANIA2.Close()
            ConexionPrivavia.Close()

        Else
            ' Exit Sub inside the Try still runs the Finally block, so both connections get
            ' closed.
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub

        End If
        Finally
            ConexionSYDANIA2.Close()
            ConexionPrivavia.Close()
        End Try

        Cursor = Cursors.Default

    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs)
        Cursor = Cursors.WaitCursor


        If VerFormAbierto("ContratosOUT1") Then

            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)

        Else
            ContratosOUT1.ShowDialog()

        End If

        If VerFormAbierto("ContratosALD") Then

            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)

        Else
            ContratosALD.ShowDialog()

        End If

        If VerFormAbierto("ContratosETT1") Then

            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)

        Else
            ContratosETT1.ShowDialog()

        End If

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Enter in a non-empty box only moves focus to the search button and keeps the Enter character
    ''' out of the box. A second Enter then presses the button. The same pattern is repeated for
    ''' TextBox3, TextBox1 and TextBox5.
    ''' </summary>
    Private Sub TextBox2_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If TextBox2.Text <> Nothing Then
            If e.KeyChar = Convert.ToChar(Keys.Enter) Then
                e.Handled = True
                ActiveControl = Button1
            End If
        End If
    End Sub

    Private Sub TextBox3_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If TextBox3.Text <> Nothing Then
            If e.KeyChar = Convert.ToChar(Keys.Enter) Then
                e.Handled = True
                ActiveControl = Button1
            End If
        End If
    End Sub

    Private Sub TextBox1_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If TextBox1.Text <> Nothing Then
            If e.KeyChar = Convert.ToChar(Keys.Enter) Then
                e.Handled = True
                ActiveControl = Button1
            End If
        End If
    End Sub

    Private Sub TextBox5_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        If TextBox5.Text <> Nothing Then
            If e.KeyChar = Convert.ToChar(Keys.Enter) Then
                e.Handled = True
                ActiveControl = Button1
            End If
        End If
    End Sub

    Private Sub DataGridView1_CellContentDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1INF.CellContentDoubleClick
        Cursor = Cursors.WaitCursor
        ' Sets CodigoSYDANIA from the worker-code cell before the detail form opens.
        CodigoSYDANIA = Convert.ToString(DataGridView1INF.CurrentRow.Cells(3).Value)

        If VerFormAbierto("DatosTrabajadorConFotos") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)

        Else
            DatosTrabajadorConFotos.ShowDialog()

        End If

        Cursor = Cursors.Default


    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        Cursor = Cursors.WaitCursor
        ' An empty NumSS means no row has been clicked since the last search or load. A clicked
        ' worker whose SS cell is empty is refused the same way.
        If NumSS = "" Then
            Cursor = Cursors.Default
            MsgBox("Selecciona un trabajador")
            Exit Sub
        Else
            If VerFormAbierto("ContratosALD") Then
                MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)

            Else
                ContratosALD.ShowDialog()

            End If

            Cursor = Cursors.Default
        End If

    End Sub



    Private Sub ButtonIncidencia_Click(sender As Object, e As EventArgs) Handles ButtonIncidencia.Click
        Cursor = Cursors.WaitCursor
        If NumSS = "" Then
            Cursor = Cursors.Default
            MsgBox("Selecciona un trabajador")
            Exit Sub
        Else
            If VerFormAbierto("Incidencias") Then
                MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)

            Else
                ' The displayed worker name is handed over in NombreTrabIncid, trimmed, just
                ' before the incidents dialog opens.
                NombreTrabIncid = TextBox4.Text.Trim
                Incidencias.ShowDialog()

            End If

            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub ButtonCita_Click(sender As Object, e As EventArgs) Handles ButtonCita.Click
        Cursor = Cursors.WaitCursor
        If NumSS = "" Then
            Cursor = Cursors.Default
            MsgBox("Selecciona un trabajador")
            Exit Sub
        Else
            If VerFormAbierto("AgendaV2") Then
                MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)

            Else
                AgendaV2.ShowDialog()

            End If

            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Cursor = Cursors.WaitCursor
        If NumSS = "" Then
            Cursor = Cursors.Default
            MsgBox("Selecciona un trabajador")
            Exit Sub
        Else
            If VerFormAbierto("DevolverUniforme") Then
                MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)

            Else
                DevolverUniforme.ShowDialog()
                ' Disposing after the modal session means the next use of the DevolverUniforme
                ' default instance creates a new form, so nothing carries over between workers.
                DevolverUniforme.Dispose()

            End If

            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' The photo column (trFoto) that Mono's DataGridView leaves out, put back.
    ''' </summary>
    Private Sub DataGridView1INF_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView1INF.DataBindingComplete
        ' Runs after every rebinding of the results grid, including each new search.
        PonerColumnasBinarias(sender, e)
    End Sub

End Class
