' Handles the search and copy actions of this form: typing in the client box, pressing Enter in
' the worker box and picking a service line each run a parameterized SQL query and bind or copy
' the rows found. The three shared routines do the same work for NuevaPeticion, which passes in
' its own controls. Results flow back through ByRef arguments and through fields such as Cli,
' CLI2, valorEmpresacpcl and valorCentroCPcl. The copy button fills those fields from a selected
' grid row, and the category lookup then reads them. Enter-key handlers move focus along a fixed
' chain of fields.
Imports System.Data.SqlClient

Partial Public Class RecepcionNuevaPeticion
    Inherits System.Windows.Forms.Form

    Private Sub TextBox8_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox8RNPE.TextChanged
        ' Passes this form's own fields; cadenitaA goes ByRef so the reset inside the shared
        ' routine reaches the form.
        BuscarClientes(Me, ListBox3RNPE, TextBox8RNPE, ConexionPrivavia, ConexionSYDANIA, cadenitaA,
            valorEmpresacpcl, valorCentroCPcl)
    End Sub

    ''' <summary>
    ''' The client search of TextBox8, here and in NuevaPeticion (each screen hands over its own
    ''' controls, connections and company and centre values).
    ''' </summary>
    Friend Shared Sub BuscarClientes(pantalla As Form, ListBox3RNPE As ListBox, TextBox8RNPE As TextBox,
            ConexionPrivavia As SqlConnection, ConexionSYDANIA As SqlConnection, ByRef cadenitaA As Object,
            valorEmpresacpcl As Object, valorCentroCPcl As Object)
        ' Searches only from the third character on: typing "AB" does nothing, while "ABC" queries
        ' names containing ABC anywhere, since the pattern is '%' + text + '%'.
        If Len(TextBox8RNPE.Text) > 2 Then
            pantalla.Cursor = Cursors.Default
            ListBox3RNPE.Visible = True


            pantalla.TopMost = True
            Dim moe As Integer
            moe = 0
            cadenitaA = ""
            ' With varAutorizado equal to "S", the search covers every unblocked client of the
            ' given company and centre on ConexionSYDANIA; any other value limits it to clients
            ' linked to IDEmpleado on ConexionPrivavia.
            If varAutorizado = "S" Then
                moe = 1
                ' The typed text goes in as a parameter, so quotes are matched literally instead
                ' of ending the SQL string, while a typed % or _ still acts as a LIKE wildcard.
                Dim conse As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
                conse.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresacpcl))
                conse.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroCPcl))
                conse.Parameters.AddWithValue("@nombre", TextBox8RNPE.Text)
                Dim dt4 As New DataTable
                Dim da4 As New SqlDataAdapter(conse)
                Try
                    ' Fill opens the connection if it is closed and closes it again afterwards; on
                    ' an error the list keeps its previous contents.
                    da4.Fill(dt4)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                    pantalla.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' Binding through DataSource replaces any earlier result, with CLCODIGO as the
                ' SelectedValue and CLNOMBRE as the visible text; Select then moves focus to the
                ' list.
                With ListBox3RNPE
                    .DataSource = dt4
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                    .Select()
                End With
                If dt4.Rows.Count > 0 Then
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If
            Else


                ' This first query only checks that the employee has at least one client and
                ' sub-client assignment present in the no3001 tables; its rows are counted, never
                ' shown.
                Dim conse As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                conse.Parameters.AddWithValue("@idempleado", IDEmpleado)
                Dim da As New SqlDataAdapter(conse)
                Dim dt As New DataTable
                Try
                    da.Fill(dt)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    pantalla.Cursor = Cursors.Default

                    Exit Sub
                End Try

                ' An employee with no assignment gets a message, and the list keeps whatever it
                ' showed before.
                If dt.Rows.Count = 0 Then
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                    pantalla.Cursor = Cursors.Default
                    Exit Sub
                Else

                    ' The join on DETALLEEMPLEADOS by IDEMPLEADO keeps only clients assigned to
                    ' this employee in the same company and centre; DISTINCT collapses the repeats
                    ' produced when one client has several assignment rows.
                    Dim conse2 As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3001.dbo.clientes inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' and IDEMPLEADO = @idempleado ORDER BY CLNOMBRE", ConexionPrivavia)
                    conse2.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresacpcl))
                    conse2.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroCPcl))
                    conse2.Parameters.AddWithValue("@nombre", TextBox8RNPE.Text)
                    conse2.Parameters.AddWithValue("@idempleado", IDEmpleado)
                    Dim dt2 As New DataTable
                    Dim da2 As New SqlDataAdapter(conse2)
                    Try
                        da2.Fill(dt2)
                    Catch ex As Exception
                        MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                        pantalla.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    With ListBox3RNPE
                        .DataSource = dt2
                        .DisplayMember = "CLNOMBRE"
                        .ValueMember = "CLCODIGO"
                        .Select()
                    End With
                    If dt2.Rows.Count > 0 Then
                        If cadenitaA <> "" Then
                            cadenitaA = " AND (" & cadenitaA & ")"
                        End If
                    End If

                End If


            End If

            pantalla.Cursor = Cursors.Default
        End If
    End Sub


    ''' <summary>
    ''' Stores the selected value of ComboBox2RNPEx in valorCentroNP, which the copy button also
    ''' sets from the same combo.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs)
        valorCentroNP = ComboBox2RNPEx.SelectedValue
    End Sub

    ''' <summary>
    ''' Checking hides the second date picker and unchecking shows it again; its Value is left
    ''' unchanged either way.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox2RNPE.CheckedChanged
        If CheckBox2RNPE.Checked = True Then
            DateTimePicker2RNPE.Visible = False
        Else
            DateTimePicker2RNPE.Visible = True

        End If
    End Sub

    ''' <summary>
    ''' Show opens BuscarTrabajadorV2 without waiting for it, so Label23 gets ResTrabajador as it
    ''' stands at the moment of the click, not what is picked in that window.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As System.Object, e As System.EventArgs)
        BuscarTrabajadorV2.Show()
        Label23.Text = ResTrabajador
    End Sub

    Private Sub TextBox16_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox16RNPE.KeyPress
        ' ResTrabajadorSYDANIA and ResTrabajador go ByRef so the worker found is stored back in
        ' this form's fields.
        BuscarTrabajador(Me, e, ListBox1RNPE, TextBox16RNPE, TextBox7RNPE, PictureBox2RNPE, valorEmpresacpcl,
            ResTrabajadorSYDANIA, ResTrabajador)
    End Sub

    ''' <summary>
    ''' The worker lookup of TextBox16 on Enter, here and in NuevaPeticion (each screen hands over its
    ''' own controls, company value and the fields that keep the worker found).
    ''' </summary>
    Friend Shared Sub BuscarTrabajador(pantalla As Form, e As KeyPressEventArgs, ListBox1RNPE As ListBox,
            TextBox16RNPE As TextBox, TextBox7RNPE As TextBox, PictureBox2RNPE As PictureBox,
            valorEmpresacpcl As Object, ByRef ResTrabajadorSYDANIA As String, ByRef ResTrabajador As String)
        ' Acts only on Enter (character 13); every other key reaches the text box untouched.
        If e.KeyChar = Chr(13) Then

            ListBox1RNPE.Visible = False
            ' This local connection hides the form-level ConexionSYDANIA inside this handler.
            Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
            ' Because the connection is opened here, Fill leaves it open, and it stays open until
            ' the Close further down.
            ConexionSYDANIA.Open()

            If ConexionSYDANIA.State = ConnectionState.Open Then
                pantalla.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            ' Matches the typed worker number exactly within the company and leaves out rows whose
            ' trestructura is 'S'; a null trestructura is kept, because a plain <> 'S' alone would
            ' reject nulls.
            Dim conse5 As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRcodigo,trtrabajador,trnumss FROM TRABAJADOR WHERE  (trestructura <> 'S' or trestructura is null) AND 
                                      (trabajador.TRtrabajador = @trabajador) and trempresa = @empresa", ConexionSYDANIA)
            conse5.Parameters.AddWithValue("@trabajador", TextBox16RNPE.Text)
            conse5.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresacpcl))
            Dim tabl5 As New DataTable
            Dim adap5 As New SqlDataAdapter(conse5)
            adap5.Fill(tabl5)
            Dim nResultados5 As Integer = tabl5.Rows.Count
            If nResultados5 = 0 Then
                'No se encontraron resultados
                MsgBox("No hay un trabajador con ese número")
                pantalla.Cursor = Cursors.Default
                Exit Sub
            Else
                'Se encontraron resultados
                TextBox7RNPE.Text = Convert.ToString(tabl5.Rows(0)("TRNOMBRECOMPLETO"))
                ' Only the first row is read if several workers share the number; the full name
                ' goes to both TextBox7RNPE and ResTrabajador, and the trtrabajador column goes to
                ' ResTrabajadorSYDANIA.
                NumSS = Convert.ToString(tabl5.Rows(0)("TRNUMSS"))
                ResTrabajadorSYDANIA = Convert.ToString(tabl5.Rows(0)("trtrabajador"))
                ResTrabajador = Convert.ToString(tabl5.Rows(0)("TRNOMBRECOMPLETO"))
            End If
            ConexionSYDANIA.Close()
            pantalla.Cursor = Cursors.Default
            ' Marking the key handled keeps the Enter out of the text box, and focus then jumps to
            ' PictureBox2RNPE as the next step.
            e.Handled = True

            pantalla.ActiveControl = PictureBox2RNPE
            PictureBox2RNPE.Select()


        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus from TextBox4RNPE to the project box; Handled keeps the Enter out of the
    ''' text box itself.
    ''' </summary>
    Private Sub TextBox4_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4RNPE.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = TextBoxproyRNPE
            TextBoxproyRNPE.Select()

        End If
    End Sub

    ''' <summary>
    ''' Same Enter-to-next-field pattern, from TextBox5RNPE to ComboBox4RNPE.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5RNPE.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = ComboBox4RNPE
            ComboBox4RNPE.Select()

        End If
    End Sub

    ''' <summary>
    ''' Same pattern, from TextBox6RNPE to TextBox1RNPE.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6RNPE.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = TextBox1RNPE
            TextBox1RNPE.Select()
        End If
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox5RNPE.SelectedIndexChanged
        ' Cli goes ByRef, but the shared routine only reads it.
        ListarCategoriasDeLinea(Me, ComboBox5RNPE, ListBox5RNPE, ConexionSYDANIA, Cli, valorEmpresacpcl,
            valorCentroCPcl)
    End Sub

    ''' <summary>
    ''' The categories of the picked service line, here and in NuevaPeticion (each screen hands over
    ''' its own controls, connection, client and company and centre values).
    ''' </summary>
    Friend Shared Sub ListarCategoriasDeLinea(pantalla As Form, ComboBox5RNPE As ComboBox,
            ListBox5RNPE As ListBox, ConexionSYDANIA As SqlConnection, ByRef Cli As String,
            valorEmpresacpcl As Object, valorCentroCPcl As Object)
        ' Ignores selection changes raised before ValueMember is set, when SelectedValue would not
        ' yet be a line code.
        If ComboBox5RNPE.ValueMember <> "" Then
            ' The chosen line code is kept in VarLinea and sent as @linea below.
            VarLinea = ComboBox5RNPE.SelectedValue

            ' Lists each category reachable through servpreciosfac and ucentr for the chosen line,
            ' client, sub-client (CLI2), company and centre; category code '0' is left out, and
            ' DISTINCT collapses repeats from several matching rows.
            Dim Cmd = New SqlCommand("SELECT   distinct  catego.cacodigo, catego.canombre, [slicencli],[slicliente]
            From [servlineas] INNER Join [dbo].[servpreciosfac] on [spfempresa] = [sliempresa] and [spfcentro] = [slicentro]
            inner join catego on [spfcatepuesto] = cacodigo 
            inner join ucentr on [utconcfact] = [spfconcfact] and utempresa = [spfempresa] and [utcentro] = [spfcentro] and [utcliente] = [slicliente]
            and [utcencli] = [slicencli] and spflinea = slilinea
            Where [slicliente] = @cliente and [sliempresa] = @empresa and [slicentro] = @centro and [slicencli] = @subcliente 
            and cacodigo <> '0' and [slilinea] = @linea
            order by canombre", ConexionSYDANIA)
            ' If(Cli, "") sends an empty string when Cli is Nothing, so @cliente always carries a
            ' value and simply matches no client.
            Cmd.Parameters.AddWithValue("@cliente", If(Cli, ""))
            Cmd.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresacpcl))
            Cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroCPcl))
            Cmd.Parameters.AddWithValue("@subcliente", CLI2)
            Cmd.Parameters.AddWithValue("@linea", VarLinea)
            Dim da1 As New SqlDataAdapter(Cmd)
            Dim dt1 As New DataTable
            Try
                da1.Fill(dt1)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                pantalla.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' The list is shown before binding, so an empty result shows an empty list instead of
            ' hiding it.
            ListBox5RNPE.Visible = True
            With ListBox5RNPE
                .DataSource = dt1
                .DisplayMember = "canombre"
                .ValueMember = "cacodigo"
            End With
        End If

    End Sub

    ''' <summary>
    ''' Copies the selected grid request into the entry fields, then offers to mark that request as
    ''' completed.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox4RNPE.Click
        Dim selectcount As Integer
        selectcount = 0
        ' Counts selected rows by scanning every row; with nothing selected it stops here, before
        ' any question is asked.
        For i = 0 To DataGridViewPetCli.Rows.Count - 1
            If DataGridViewPetCli.Rows(i).Selected = True Then
                selectcount = selectcount + 1
            End If
        Next

        If selectcount = 0 Then
            MsgBox("Ninguna peticiçon seleccionada", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        Dim Result As MsgBoxResult
        Result = MsgBox("SE VA A COPIAR LA PETICION SELECCIONADA", vbYesNo, "¿Es correcto?")

        Dim idpetcli

        If Result = MsgBoxResult.Yes Then
            Me.Cursor = Cursors.WaitCursor

            Dim Fila As DataGridViewSelectedRowCollection = DataGridViewPetCli.SelectedRows

            ' Each selected row overwrites the same fields, so with several selected the one
            ' lowest in the grid wins, and idpetcli and PCPetiCli end up with its IDPETCLI.
            For i = 0 To DataGridViewPetCli.Rows.Count - 1
                If DataGridViewPetCli.Rows(i).Selected = True Then
                    idpetcli = Trim(DataGridViewPetCli.Rows(i).Cells("IDPETCLI").Value)
                    ' Setting TextBox8RNPE.Text raises TextChanged, so the client search runs here
                    ' with the company and centre held before this row's pcEMPRESA and pcCENTRO
                    ' are copied in; the lists it opens are hidden again at the end of the row.
                    TextBox8RNPE.Text = Trim(DataGridViewPetCli.Rows(i).Cells("PCLIENTE").Value)
                    TextBox9RNPE.Text = Trim(DataGridViewPetCli.Rows(i).Cells("pcsubcliente").Value)
                    TextBox10RNPE.Text = Trim(DataGridViewPetCli.Rows(i).Cells("pccategoria").Value)
                    ' Cli, CLI2 and CAT receive the codes, and the text boxes show the same codes;
                    ' Cli and CLI2 are what the category lookup later sends as client and
                    ' sub-client.
                    Cli = Trim(DataGridViewPetCli.Rows(i).Cells("pcIDcliente").Value)
                    TextBox11RNPE.Text = Trim(DataGridViewPetCli.Rows(i).Cells("pcIDcliente").Value)
                    CLI2 = Trim(DataGridViewPetCli.Rows(i).Cells("pcIDsubcliente").Value)
                    TextBox3RNPE.Text = Trim(DataGridViewPetCli.Rows(i).Cells("pcIDsubcliente").Value)
                    CAT = Trim(DataGridViewPetCli.Rows(i).Cells("pcIDcategoria").Value)
                    TextBox15RNPE.Text = Trim(DataGridViewPetCli.Rows(i).Cells("pcIDcategoria").Value)
                    ' Trim turns the cell value into a string, which is converted back to a Date
                    ' on assignment.
                    DateTimePicker1RNPE.Value = Trim(DataGridViewPetCli.Rows(i).Cells("pcfechainicio").Value)
                    DateTimePicker2RNPE.Value = Trim(DataGridViewPetCli.Rows(i).Cells("pcfechafin").Value)

                    MaskedTextBox1RNPE.Text = Trim(DataGridViewPetCli.Rows(i).Cells("pchoraentrada").Value)
                    MaskedTextBox2RNPE.Text = Trim(DataGridViewPetCli.Rows(i).Cells("pchorasalida").Value)

                    TextBox2RNPE.Text = Trim(DataGridViewPetCli.Rows(i).Cells("pcHORAS").Value)
                    TextBox1RNPE.Text = Trim(DataGridViewPetCli.Rows(i).Cells("PCUBICACION").Value)
                    TextBox6RNPE.Text = Trim(DataGridViewPetCli.Rows(i).Cells("pcobservaciones").Value)
                    valorEmpresacpcl = Trim(DataGridViewPetCli.Rows(i).Cells("pcEMPRESA").Value)
                    valorCentroCPcl = Trim(DataGridViewPetCli.Rows(i).Cells("pcCENTRO").Value)

                    ' Project and group may be null in the grid, so they are checked against
                    ' DBNull and cleared instead of being passed to Trim.
                    If DataGridViewPetCli.Rows(i).Cells("pcproyecto").Value IsNot DBNull.Value Then
                        TextBoxproyRNPE.Text = Trim(DataGridViewPetCli.Rows(i).Cells("pcproyecto").Value)
                    Else
                        TextBoxproyRNPE.Text = ""
                    End If
                    If DataGridViewPetCli.Rows(i).Cells("pcgrupo").Value IsNot DBNull.Value Then
                        TextBox4RNPE.Text = Trim(DataGridViewPetCli.Rows(i).Cells("pcgrupo").Value)
                    Else
                        TextBox4RNPE.Text = ""
                    End If
                    ' The combo text is fixed to "Aplicacion", and ComboBox4RNPE is cleared
                    ' whatever the copied row held.
                    ComboBox3RNPE.Text = "Aplicacion"
                    CantidadRNPE.Text = Trim(DataGridViewPetCli.Rows(i).Cells("PCCANTIDAD").Value)
                    PCPetiCli = Trim(DataGridViewPetCli.Rows(i).Cells("IDPETCLI").Value)
                    ListBox2RNPE.Visible = False
                    ListBox3RNPE.Visible = False
                    ListBox4RNPE.Visible = False
                    ListBox5RNPE.Visible = False
                    ComboBox4RNPE.Text = ""
                    valorCentroNP = ComboBox2RNPEx.SelectedValue
                End If
            Next
        End If
        ' Asked whether or not the copy was confirmed.
        Dim Result10 As MsgBoxResult
        Result10 = MsgBox("¿Quieres comunicar al cliente que la petición ha sido procesada?", vbYesNo, "Comunicación al cliente")
        If Result10 = MsgBoxResult.Yes Then

            ' Marks the request with the last IDPETCLI read above as completed (PCCOMPLETADA =
            ' 'S'); Fill runs the UPDATE, and the table stays empty because it returns no rows.
            Dim Comando As New SqlCommand("UPDATE PETICIONESCLIENTES SET PCCOMPLETADA = 'S' FROM [PETICIONESCLIENTES] where IDPETCLI = @idpetcli", ConexionPrivavia)
            Comando.Parameters.AddWithValue("@idpetcli", Convert.ToString(idpetcli))
            Dim da As New SqlDataAdapter(Comando)
            Dim dt As New DataTable
            Try
                da.Fill(dt)
            Catch ex As Exception
                MsgBox("No se ha podido procesar la peticion del cliente", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default

                Exit Sub
            End Try


            MsgBox("Se ha comunicado al clientes que la petición ha sido procesada", MsgBoxStyle.Critical)


        End If

        Me.Cursor = Cursors.Default
        ' Focus returns to TextBox7RNPE once both questions are answered.
        TextBox7RNPE.Select()

    End Sub

End Class
