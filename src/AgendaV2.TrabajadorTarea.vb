' Handles picking a worker and an action on the agenda form, and works out the advance limit when
' that action is "Anticipo". A worker is found either by number (Enter in TextBoxAGTTINT) or by
' typing more than 3 characters of a name in TextBoxNOMTRA. The name search fills ListBox1ag, and
' clicking an entry copies its number and name back into the two boxes. Every worker and hours
' query is filtered by the shared varagempresa2 and primercentroAG values. The action combo needs
' a worker number already in TextBoxAGTTINT before it allows the worker-bound actions.
Imports System.Data.SqlClient
Partial Public Class AgendaV2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs each time the action combo changes. It only acts on real action text, skipping the
    ''' placeholder, an empty value and the DataRowView type name that a data-bound combo shows
    ''' while its binding is still being set up. For "Anticipo" and company "1", it totals priced
    ''' hours for the current month and shows 70% of that total, rounded down to a fixed band, in
    ''' Labelmaxat.
    ''' </summary>
    Private Sub ComboBoxagnptp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxagnptp.SelectedIndexChanged
        If ComboBoxagnptp.Text <> "Selecciona acción" And ComboBoxagnptp.Text <> "System.Data.DataRowView" And ComboBoxagnptp.Text <> "" Then
            ' All five listed actions need a worker number. If TextBoxAGTTINT is empty, the
            ' handler leaves before any connection is opened and before any controls are shown or
            ' hidden.
            Select Case ComboBoxagnptp.Text
                Case "Anticipo"
                    If TextBoxAGTTINT.Text = "" Then
                        MsgBox("Tienes que seleccionar un trabajador")
                        ComboBoxagnptp.SelectedText = ""
                        Exit Sub
                    End If
                Case "Cita coordinador"
                    If TextBoxAGTTINT.Text = "" Then
                        MsgBox("Tienes que seleccionar un trabajador")
                        ComboBoxagnptp.SelectedText = ""
                        Exit Sub
                    End If
                Case "Incidencia nomina/pago"
                    If TextBoxAGTTINT.Text = "" Then
                        MsgBox("Tienes que seleccionar un trabajador")
                        ComboBoxagnptp.SelectedText = ""
                        Exit Sub
                    End If
                Case "Solicitar documentación"
                    If TextBoxAGTTINT.Text = "" Then
                        MsgBox("Tienes que seleccionar un trabajador")
                        ComboBoxagnptp.SelectedText = ""
                        Exit Sub
                    End If
                Case "Solicitar papeles paro"
                    If TextBoxAGTTINT.Text = "" Then
                        MsgBox("Tienes que seleccionar un trabajador")
                        ComboBoxagnptp.SelectedText = ""
                        Exit Sub
                    End If
            End Select
            ' Using disposes the connection on every path out, including the Exit Sub statements
            ' inside the loop below.
            Using SqlAgendaanticipo As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
            SqlAgendaanticipo.Open()
            If SqlAgendaanticipo.State = ConnectionState.Open Then
                Cursor = System.Windows.Forms.Cursors.Default
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' Month and year come from the clock at the moment of the change. They limit every
            ' hours query below to rows whose FECHAINICIO falls in the current calendar month.
            Dim anticipomes As Integer = Month(Date.Now)
            Dim anticipoano As Integer = Year(Date.Now)
            Select Case ComboBoxagnptp.Text
                Case "Anticipo"
                    ' Only company "1" gets a calculated limit. Any other company goes straight to
                    ' the Else branch, which shows a fixed 500.
                    If varagempresa2 = "1" Then
                        ' Sums horas2 per company, centre, client, subclient, category, worker and
                        ' department group. Only rows on the 'DIARIO DE CONTRATO' contract are
                        ' counted, and rows with ESTADO F, C or P are dropped. Rows with a null
                        ' ESTADO are kept.
                        Dim Cmd60 As New SqlCommand("select EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE,IDCATEGORIA, IDTRABAJADOR,IDDPTO, SUM(horas2) as horas
                    FROM [PRIVAVIA].[dbo].[RESTAURACION]
                    where month(FECHAINICIO) = @mes and YEAR(fechainicio) = @ano --and parteok = 'S'
                    and IDTRABAJADOR = @trabajador and EMPRESA = @empresa and centro = @centro and TIPOCONTRATO = 'DIARIO DE CONTRATO'
                    AND ((ESTADO <> 'F' and ESTADO <> 'C' AND ESTADO <> 'P' )  OR ESTADO IS NULL)
                    group by EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE,IDCATEGORIA, IDTRABAJADOR,IDDPTO", SqlAgendaanticipo)
                        Cmd60.Parameters.AddWithValue("@mes", anticipomes)
                        Cmd60.Parameters.AddWithValue("@ano", anticipoano)
                        Cmd60.Parameters.AddWithValue("@trabajador", TextBoxAGTTINT.Text)
                        Cmd60.Parameters.AddWithValue("@empresa", Convert.ToString(varagempresa2))
                        Cmd60.Parameters.AddWithValue("@centro", Convert.ToString(primercentroAG))
                        Dim dt60 As New DataTable
                        Dim da60 As New SqlDataAdapter(Cmd60)
                        da60.Fill(dt60)
                        ' With no hours this month the handler stops here. Labelmaxat and the
                        ' amount controls keep whatever state they had before.
                        If dt60.Rows.Count = 0 And varagempresa2 = 1 Then
                            MsgBox("No hay anticipo posible para este trabajador", MsgBoxStyle.Critical)
                            Exit Sub
                        End If

                        Dim ctxcliente, ctxsubcliente, ctxcategoria As Object
                        Dim sumunitario As Decimal = 0
                        ' Each grouped row adds price × hours to sumunitario. The client,
                        ' subclient and category of that row select both the price and any
                        ' replacement hour count.
                        For i = 0 To dt60.Rows.Count - 1
                            ctxcliente = Convert.ToString(dt60.Rows(i)("IDCLIENTE"))
                            ctxsubcliente = Convert.ToString(dt60.Rows(i)("IDSUBCLIENTE"))
                            ctxcategoria = Convert.ToString(dt60.Rows(i)("IDCATEGORIA"))
                            Dim ctxempresa As Object = Convert.ToString(dt60.Rows(i)("EMPRESA"))
                            Dim ctxcentro As Object = Convert.ToString(dt60.Rows(i)("CENTRO"))
                            Dim ctxhoras2 As Object = Convert.ToString(dt60.Rows(i)("horas"))
                            ' For these listed client codes and client/centre pairs, the horas2
                            ' total is replaced by a HORASTOTAL sum taken from RESTAURACION joined
                            ' to PISOS, using the same month, worker, company and contract
                            ' filters.
                            If ctxcliente = "520" Or ctxcliente = "199" Or ctxcliente = "268" Or
                                ctxcliente = "1000" Or (ctxcliente = "268" And ctxcentro = 3) Or (ctxcliente = "1" And ctxcentro = 8) Or
                               (ctxcliente = "1" And ctxcentro = 46) Or (ctxcliente = "1" And ctxcentro = 48) Then
                                Dim CmdMG As New SqlCommand("select  EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE,IDCATEGORIA, IDTRABAJADOR,IDDPTO,SUM(HORASTOTAL) as horas
                                FROM [PRIVAVIA].[dbo].[RESTAURACION] inner join PRIVAVIA.dbo.PISOS on ID= IDPETICION
                                where month(FECHAINICIO) = @mes and YEAR(fechainicio) = @ano and idcliente = @cliente and idsubcliente = @subcliente
                                and IDTRABAJADOR = @trabajador and EMPRESA = @empresa and TIPOCONTRATO = 'DIARIO DE CONTRATO' and centro = @centro
                                AND ((ESTADO <> 'F' and ESTADO <> 'C' AND ESTADO <> 'P' )  OR ESTADO IS NULL)
                                group by EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE,IDCATEGORIA, IDTRABAJADOR,IDDPTO", SqlAgendaanticipo)
                                CmdMG.Parameters.AddWithValue("@mes", anticipomes)
                                CmdMG.Parameters.AddWithValue("@ano", anticipoano)
                                CmdMG.Parameters.AddWithValue("@cliente", ctxcliente)
                                CmdMG.Parameters.AddWithValue("@subcliente", ctxsubcliente)
                                CmdMG.Parameters.AddWithValue("@trabajador", TextBoxAGTTINT.Text)
                                CmdMG.Parameters.AddWithValue("@empresa", Convert.ToString(varagempresa2))
                                CmdMG.Parameters.AddWithValue("@centro", ctxcentro)
                                Dim dtMG As New DataTable
                                Dim daMG As New SqlDataAdapter(CmdMG)
                                daMG.Fill(dtMG)
                                ' An empty joined result ends the handler only while sumunitario
                                ' is still below 1. Once an earlier row has added at least 1, an
                                ' empty result is accepted and this row keeps its horas2 total.
                                If dtMG.Rows.Count = 0 And varagempresa2 = 1 And sumunitario < 1 Then
                                    MsgBox("No hay anticipo posible para este trabajador", MsgBoxStyle.Critical)
                                    Exit Sub
                                Else
                                    If dtMG.Rows.Count > 0 Then
                                        ctxhoras2 = Convert.ToString(dtMG.Rows(0)("horas"))
                                    End If
                                End If
                            End If
                            ' Looks up the unit price for this client, subclient, category,
                            ' company and centre. Only rows flagged ftconcfact = 1 and utunitario
                            ' = 1 are used.
                            Dim cmc66 As New SqlCommand("SELECT distinct [utempresa],[utcentro],[utcliente],[utcencli],[utvalor],ftcategoria
                                FROM [no3001].[dbo].[ucentr]
                                inner join [no3001].[dbo].fcentr on utempresa = ftempresa and ftcentro = utcentro and ftcliente = utcliente and utcencli = ftcencli 
                                and utcategoria = ftcatesalario
                                where utcliente = @cliente and utcencli = @subcliente and ftcategoria = @categoria and utempresa = @empresa
                                and utcentro = @centro and ftconcfact = 1 and utunitario = 1
                                and ([utffinal] is null or [utffinal] >= @fecha)", SqlAgendaanticipo)
                            cmc66.Parameters.AddWithValue("@cliente", ctxcliente)
                            cmc66.Parameters.AddWithValue("@subcliente", ctxsubcliente)
                            cmc66.Parameters.AddWithValue("@categoria", ctxcategoria)
                            cmc66.Parameters.AddWithValue("@empresa", ctxempresa)
                            cmc66.Parameters.AddWithValue("@centro", ctxcentro)
                            ' The current date is passed as @fecha. Price rows count when they
                            ' have no end date or end on or after that value.
                            cmc66.Parameters.AddWithValue("@fecha", Date.Today)
                            Dim dt66 As New DataTable
                            Dim da66 As New SqlDataAdapter(cmc66)
                            da66.Fill(dt66)
                            ' A group with no valid price stops the whole calculation, so one
                            ' unpriced group means no limit is shown at all.
                            If dt66.Rows.Count = 0 And ctxempresa = 1 Then
                                MsgBox("No hay precio para las horas de este trabajador", MsgBoxStyle.Critical)
                                Exit Sub
                            End If
                            ' Only the first returned price is used, even when DISTINCT returns
                            ' more than one utvalor.
                            Dim precioreal As Double = Convert.ToString(dt66.Rows(0)("utvalor"))
                            ' ctxhoras2 holds text, and VB converts it to a number for the
                            ' multiplication. For example, 40 hours at 12.5 adds 500 to
                            ' sumunitario.
                            sumunitario += (precioreal * ctxhoras2)
                        Next
                        Dim dam As Decimal
                        ' The limit is 70% of the priced total. For example, a total of 600 gives
                        ' dam = 420, which falls in the 400 band, so the label shows "400". A
                        ' total of 130 gives 91, which shows "0". Any total of about 714.29 or
                        ' more reaches the 500 cap. A negative dam matches no band, so the label
                        ' keeps its previous text.
                        dam = (sumunitario * 70) / 100
                        If dam >= 500 Then
                            Labelmaxat.Text = "500"
                        End If
                        If dam >= 400 And dam < 500 Then
                            Labelmaxat.Text = "400"
                        End If
                        If dam >= 300 And dam < 400 Then
                            Labelmaxat.Text = "300"
                        End If
                        If dam >= 200 And dam < 300 Then
                            Labelmaxat.Text = "200"
                        End If
                        If dam >= 150 And dam < 200 Then
                            Labelmaxat.Text = "150"
                        End If
                        If dam >= 100 And dam < 150 Then
                            Labelmaxat.Text = "100"
                        End If
                        If dam >= 0 And dam < 100 Then
                            Labelmaxat.Text = "0"
                        End If
                    Else
                        Labelmaxat.Text = "500"
                    End If
                    ' Reached both after a calculated limit and after the fixed 500, so the amount
                    ' entry and its labels become visible in either case.
                    TextBoxagcant.Visible = True
                    Label14.Visible = True
                    Label27.Visible = True
                    Labelmaxat.Visible = True
                ' Only the date controls are shown here. The amount controls keep whatever
                ' visibility they already had.
                Case "Solicitar papeles paro"
                    Labelfp.Visible = True
                    DateTimePickerfp.Visible = True
                ' Every other action hides both the amount controls and the date controls.
                Case Else
                    TextBoxagcant.Visible = False
                    Label14.Visible = False
                    Label27.Visible = False
                    Labelmaxat.Visible = False
                    Labelfp.Visible = False
                    DateTimePickerfp.Visible = False
            End Select
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Handles a click on a name-search result. The list's ValueMember is TRTRABAJADOR, so
    ''' SelectedValue is the worker number. That number is checked against NO3001.dbo.Trabajador for
    ''' the current company and centre. This connection is not in a Using block, so each exit path
    ''' closes it explicitly.
    ''' </summary>
    Private Sub ListBox1ag_Click(sender As Object, e As EventArgs) Handles ListBox1ag.Click

        Dim SqlAgenda As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        SqlAgenda.Open()
        If SqlAgenda.State = ConnectionState.Open Then
            Cursor = System.Windows.Forms.Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        TextBoxAGTTINT.Text = ListBox1ag.SelectedValue
        Dim cmd3 As New SqlCommand("SELECT TRNUMSS,TRNOMBRECOMPLETO,TRNIF,trtrabajador FROM NO3001.dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and 
        trempresa = @empresa and trcentro = @centro", SqlAgenda)
        cmd3.Parameters.AddWithValue("@trabajador", TextBoxAGTTINT.Text)
        cmd3.Parameters.AddWithValue("@empresa", Convert.ToString(varagempresa2))
        cmd3.Parameters.AddWithValue("@centro", primercentroAG)
        Dim da3 As New SqlDataAdapter(cmd3)
        Dim dt3 As New DataTable
        ' A failed query shows a message and closes the connection, leaving the number box with
        ' the clicked value but the name unchanged.
        Try
            da3.Fill(dt3)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            SqlAgenda.Close()
            Exit Sub
        End Try
        If dt3.Rows.Count = 0 Then
            MsgBox("No hay un trabajador con ese número")
            SqlAgenda.Close()
            Exit Sub
        End If
        ComboBoxagnptp.SelectedText = ""
        ' Setting the name raises TextNOMTRA's TextChanged, which reruns the name search and shows
        ' the list for names over 3 characters. Hiding the list on the next line, after that has
        ' happened, keeps it closed.
        TextBoxNOMTRA.Text = Convert.ToString(dt3.Rows(0)("TRNOMBRECOMPLETO"))
        ListBox1ag.Visible = False
        TextBoxcanditti.Text = ""
        TextBoxcandinombre.Text = ""
        SqlAgenda.Close()
    End Sub

    ''' <summary>
    ''' Looks a worker up by number when Enter is pressed. Any other key goes through to the text
    ''' box without being handled here.
    ''' </summary>
    Private Sub TextBoxAGTTINT_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxAGTTINT.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            ' The range tests compare text, not numbers. Any numeric text ordered between "0" and
            ' "999999999" passes, whatever its length.
            If IsNumeric(TextBoxAGTTINT.Text) AndAlso TextBoxAGTTINT.Text > "0" And TextBoxAGTTINT.Text < "999999999" Then
                ListBox1ag.Visible = False
                ' Lookups by number and by name use the SYDANIA connection and its unqualified
                ' TRABAJADOR table. A click in the list reads NO3001.dbo.Trabajador through the
                ' PRIVAVIA connection instead.
                Dim SqlAgendaSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
                SqlAgendaSYDANIA.Open()
                If SqlAgendaSYDANIA.State = ConnectionState.Open Then
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                End If
                ' Excludes workers whose trestructura is 'S' and workers marked as blocked. A null
                ' value in either column counts as allowed.
                Dim Cmd1 As New SqlCommand("SELECT TRNOMBRECOMPLETO, trtrabajador FROM TRABAJADOR WHERE  (trestructura <> 'S' or trestructura is null) AND 
                                      (trabajador.TRtrabajador = @trabajador) AND (TRBLOQUEADO IS NULL OR TRBLOQUEADO = 'N')
                                      and trempresa = @empresa and trcentro = @centro", SqlAgendaSYDANIA)
                Cmd1.Parameters.AddWithValue("@trabajador", TextBoxAGTTINT.Text)
                Cmd1.Parameters.AddWithValue("@empresa", Convert.ToString(varagempresa2))
                Cmd1.Parameters.AddWithValue("@centro", primercentroAG)
                Dim dt1 As New DataTable
                Dim da1 As New SqlDataAdapter(Cmd1)
                da1.Fill(dt1)
                Dim varbuscartra As Integer = dt1.Rows.Count
                If varbuscartra = 0 Then
                    MsgBox("No hay un trabajador con ese número")
                    Cursor = System.Windows.Forms.Cursors.Default
                    SqlAgendaSYDANIA.Close()
                    Exit Sub
                Else
                    ' Setting the name here also raises TextChanged, which runs the name search
                    ' for names longer than 3 characters.
                    TextBoxNOMTRA.Text = Convert.ToString(dt1.Rows(0)("TRNOMBRECOMPLETO"))
                End If
                SqlAgendaSYDANIA.Close()
                Cursor = System.Windows.Forms.Cursors.Default
                ' The Enter key is marked handled only on a successful lookup. Focus then moves to
                ' the action combo so the next step is choosing an action.
                e.Handled = True
                ActiveControl = ComboBoxagnptp
                ComboBoxagnptp.Select()
                ComboBoxagnptp.SelectedText = ""
                ' The candidate fields are cleared so they do not stay filled alongside a chosen
                ' worker.
                TextBoxcanditti.Text = ""
                TextBoxcandinombre.Text = ""
            Else
                MsgBox("Solo numeros", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs a contains-search on worker names as the user types. Each change keeps the form TopMost
    ''' and rebinds ListBox1ag to the new results.
    ''' </summary>
    Private Sub TextBoxNOMTRA_TextChanged(sender As Object, e As EventArgs) Handles TextBoxNOMTRA.TextChanged
        TopMost = True
        ' Names of 3 characters or fewer only hide the list and never query. For example, "Ana"
        ' hides it, while "Anab" runs the search.
        If Len(TextBoxNOMTRA.Text) <= 3 Then
            ListBox1ag.Visible = False
        End If
        If Len(TextBoxNOMTRA.Text) > 3 Then
            ListBox1ag.Visible = True
            Dim SqlAgendaSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
            SqlAgendaSYDANIA.Open()
            If SqlAgendaSYDANIA.State = ConnectionState.Open Then
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            ' The typed text is wrapped in % on both sides, so it matches anywhere in the full
            ' name. Any % or _ the user types also works as a LIKE wildcard. Results are sorted by
            ' name.
            Dim Cmd1 As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null)  AND
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') 
            and trempresa = @empresa and trcentro = @centro 
            ORDER BY TRNOMBRECOMPLETO", SqlAgendaSYDANIA)
            Cmd1.Parameters.AddWithValue("@nombre", TextBoxNOMTRA.Text)
            Cmd1.Parameters.AddWithValue("@empresa", varagempresa2)
            Cmd1.Parameters.AddWithValue("@centro", primercentroAG)
            Dim dt1 As New DataTable
            Dim da1 As New SqlDataAdapter(Cmd1)
            Try
                da1.Fill(dt1)
            Catch ex As Exception
                MsgBox("No se ha podido encontrar al trabajador por nombre", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                SqlAgendaSYDANIA.Close()
                Exit Sub
            End Try
            ' The list displays names but carries worker numbers as its values. ListBox1ag_Click
            ' reads those values through SelectedValue.
            With ListBox1ag
                .DataSource = dt1
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
            End With
            SqlAgendaSYDANIA.Close()
            ' Clearing the action and candidate fields on every search means an action chosen for
            ' one worker does not carry over to the next.
            ComboBoxagnptp.SelectedText = ""
            TextBoxcanditti.Text = ""
            TextBoxcandinombre.Text = ""
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a file and shows it as the background of PictureBoxag, then sets
    ''' Labelagimagen to match.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        dialogo.Filter = "Imagenes JPG|*.jpg|Imagenes PNG|*.png|Imagenes JPEG|*.jpeg|Imagenes PDF|*.PDF"
        If dialogo.ShowDialog() = DialogResult.OK Then
            Try
                ' The old image is disposed only after the new one has loaded. If loading fails,
                ' the previous image stays on screen. A file that Image.FromFile cannot decode,
                ' such as a PDF allowed by the filter, goes to the Catch block.
                Dim imagenanterior As Image = PictureBoxag.BackgroundImage
                PictureBoxag.BackgroundImage = Image.FromFile(dialogo.FileName)
                If imagenanterior IsNot Nothing Then imagenanterior.Dispose()
            Catch ex As Exception
                MsgBox("No se ha podido cargar la imagen", MsgBoxStyle.Critical)
            End Try
        End If
        ' The label is set from the image actually present. This covers a successful load, a
        ' failed load and a cancelled dialog alike.
        If PictureBoxag.BackgroundImage Is Nothing Then
            Labelagimagen.Text = "Sin imagen"
        Else
            Labelagimagen.Text = "Imagen cargada"
        End If
    End Sub

End Class
