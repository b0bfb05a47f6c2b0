' Lets the user pick a client and then one of its sub-clients, and loads what depends on that
' choice. A click in ListBox3 builds the set of sub-client codes the user may see and keeps it in
' the two fields below as a SQL fragment plus its parameter values. It then lists those
' sub-clients in ListBox4. Typing more than two characters in TextBox9 re-queries ListBox4 by name
' using that stored fragment, so the client click has to come first or the fragment still matches
' nothing. A click in ListBox4 goes to the shared ElegirSubcliente, which fills the name, zone and
' fax, then the categories in ListBox5, and for companies other than "1" the active contract lines
' in ComboBox5.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Printing

Partial Public Class RecepcionNuevaPeticion
    Inherits System.Windows.Forms.Form

    ' Centre filter of the client last chosen (clicked, or typed by its code) and the values of
    ' its placeholders, reused by the sub-client search.
    Private filtroSubclientesRNP As String = " AND 1 = 0"
    Private valoresSubclientesRNP As New List(Of String)

    ''' <summary>
    ''' Sets Cli from the clicked client and works out which of its sub-client centres the user may
    ''' see. Authorized users ("S") get every centre of the client in cencli; other users get only
    ''' those linked to IDEmpleado in DETALLEEMPLEADOS. It then fills ListBox4 with the allowed
    ''' sub-clients and saves the filter for the later searches in TextBox9.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3RNPE.Click
        Cli = ListBox3RNPE.SelectedValue
        ' Reset before any query so that if this click ends early, the TextBox9 search for
        ' non-authorized users matches no rows rather than the previous client's sub-clients.
        filtroSubclientesRNP = " AND 1 = 0"
        Dim sqlcDatos As SqlClient.SqlCommand
        Dim dadDatos As SqlClient.SqlDataAdapter
        Dim dtDatos As DataTable
        Dim valoresCentroCliente As New List(Of String)
        Cursor = Cursors.WaitCursor
        ' Both branches fill the same controls and build the same fragment; they differ only in
        ' the source query and in the column names used for company and centre.
        If varAutorizado = "S" Then
            sqlcDatos = New SqlClient.SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
                inner join no3001.dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cli and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            sqlcDatos.Parameters.AddWithValue("@cli", If(Cli, ""))
            sqlcDatos.Parameters.AddWithValue("@empresa", If(valorEmpresacpcl, ""))
            sqlcDatos.Parameters.AddWithValue("@centro", If(valorCentroCPcl, ""))
            dadDatos = New SqlClient.SqlDataAdapter(sqlcDatos)
            dtDatos = New DataTable
            Try
                dadDatos.Fill(dtDatos)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            ' No rows ends the click with ListBox3 still visible and the fragment left at " AND 1
            ' = 0".
            If dtDatos.Rows.Count = 0 Then
                MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End If
            TextBox8RNPE.Text = Convert.ToString(dtDatos.Rows(0).Item("CLNOMBRE"))
            TextBox11RNPE.Text = Convert.ToString(dtDatos.Rows(0).Item("CLCODIGO"))
            ListBox3RNPE.Visible = False
            ' Each row whose code, company and centre equal the chosen ones adds one OR term. The
            ' placeholder index is the list count before the value is added, so names and values
            ' stay paired.
            For _rows = 0 To dtDatos.Rows.Count - 1
                If TextBox11RNPE.Text = Convert.ToString(dtDatos.Rows(_rows).Item("clcodigo")) And valorEmpresacpcl = Convert.ToString(dtDatos.Rows(_rows).Item("CLEMPRESA")) And valorCentroCPcl = Convert.ToString(dtDatos.Rows(_rows).Item("CLCENTRO")) Then
                    If cadenitaA = "" Then
                        ' For example, two matching rows with centres "5" and "8" give "
                        ' cclCENTROCLIENTE = @centrocliente0  or cclCENTROCLIENTE =
                        ' @centrocliente1 " and the values ["5", "8"].
                        cadenitaA = " cclCENTROCLIENTE = @centrocliente" & valoresCentroCliente.Count & " "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = @centrocliente" & valoresCentroCliente.Count & " "
                    End If
                    valoresCentroCliente.Add(Convert.ToString(dtDatos.Rows(_rows).Item("cclcentrocliente")))

                End If
            Next
        Else
            Dim idemple
            Dim sqlcDatos2 As SqlClient.SqlCommand
            Dim dadDatos2 As SqlClient.SqlDataAdapter
            Dim dtDatos2 As DataTable

            ' The employee condition is spliced into the WHERE text, while its value still goes in
            ' as the @idempleado parameter.
            idemple = "idempleado = @idempleado and"

            sqlcDatos2 = New SqlClient.SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where " & idemple & " idcliente = @cli and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            sqlcDatos2.Parameters.AddWithValue("@idempleado", IDEmpleado)
            sqlcDatos2.Parameters.AddWithValue("@cli", If(Cli, ""))
            sqlcDatos2.Parameters.AddWithValue("@empresa", If(valorEmpresacpcl, ""))
            sqlcDatos2.Parameters.AddWithValue("@centro", If(valorCentroCPcl, ""))
            dadDatos2 = New SqlClient.SqlDataAdapter(sqlcDatos2)
            dtDatos2 = New DataTable
            Try
                dadDatos2.Fill(dtDatos2)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            If dtDatos2.Rows.Count = 0 Then
                MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End If
            TextBox8RNPE.Text = Convert.ToString(dtDatos2.Rows(0).Item("CLNOMBRE"))
            TextBox11RNPE.Text = Convert.ToString(dtDatos2.Rows(0).Item("CLCODIGO"))
            ListBox3RNPE.Visible = False
            For _rows = 0 To dtDatos2.Rows.Count - 1
                If TextBox11RNPE.Text = Convert.ToString(dtDatos2.Rows(_rows).Item("clcodigo")) And valorEmpresacpcl = Convert.ToString(dtDatos2.Rows(_rows).Item("EMPRESA")) And valorCentroCPcl = Convert.ToString(dtDatos2.Rows(_rows).Item("centro")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = @centrocliente" & valoresCentroCliente.Count & " "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = @centrocliente" & valoresCentroCliente.Count & " "
                    End If
                    valoresCentroCliente.Add(Convert.ToString(dtDatos2.Rows(_rows).Item("cclcentrocliente")))

                End If
            Next
        End If
        ' Wraps the OR terms so they combine with the other AND conditions as one group. If no row
        ' matched, cadenitaA stays empty and adds no sub-client restriction.
        If cadenitaA <> "" Then
            cadenitaA = " AND (" & cadenitaA & ")"
        End If
        ' Saves the fragment and its values for TextBox9_TextChanged, which rebuilds its own query
        ' and binds the same names again.
        filtroSubclientesRNP = cadenitaA
        valoresSubclientesRNP = valoresCentroCliente
        Dim sqlcDatosF As SqlClient.SqlCommand
        Dim dadDatosF As SqlClient.SqlDataAdapter
        Dim dtDatosF As DataTable
        ' Aquí obtenemos los valores únicos para predecir 
        sqlcDatosF = New SqlClient.SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro ) " & cadenitaA & " " & cadenitaA & " AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        sqlcDatosF.Parameters.AddWithValue("@cli", If(Cli, ""))
        sqlcDatosF.Parameters.AddWithValue("@empresa", If(valorEmpresacpcl, ""))
        sqlcDatosF.Parameters.AddWithValue("@centro", If(valorCentroCPcl, ""))
        ' Binds one parameter per placeholder in cadenitaA, using the same indexes produced by the
        ' loop above.
        For n = 0 To valoresCentroCliente.Count - 1
            sqlcDatosF.Parameters.AddWithValue("@centrocliente" & n, valoresCentroCliente(n))
        Next
        dadDatosF = New SqlClient.SqlDataAdapter(sqlcDatosF)
        dtDatosF = New DataTable


        Try
            dadDatosF.Fill(dtDatosF)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Cleared only after the list query succeeds. The next client click then starts its OR
        ' chain from empty.
        cadenitaA = ""

        ListBox4RNPE.Visible = True

        With ListBox4RNPE
            ' The list shows sub-client names, and its SelectedValue is the cclCENTROCLIENTE code
            ' that ElegirSubcliente later reads.
            .DataSource = dtDatosF
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Text = "Selecciona Subcliente"
            .Select()
        End With

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs on every change to TextBox9, including the change ElegirSubcliente makes when it writes
    ''' the chosen sub-client's name here.
    ''' </summary>
    Private Sub TextBox9_TextChanged(sender As Object, e As EventArgs) Handles TextBox9RNPE.TextChanged
        ' The project field is shown for client code "72" but is not hidden here for other
        ' clients.
        If TextBox11RNPE.Text = "72" Then

            Labelproy.Visible = True
            TextBoxproyRNPE.Visible = True
        End If
        ' Searches only once more than two characters are typed. Shorter text leaves ListBox4 with
        ' its previous contents.
        If Len(TextBox9RNPE.Text) > 2 Then
            ListBox4RNPE.Visible = True
            TopMost = True

            valorCentroNP = ComboBox2RNPEx.SelectedValue

            ' The extra fields TextBox12 to TextBox14 and their labels are shown only for client
            ' "267" and are hidden for any other code.
            If TextBox11RNPE.Text = "267" Then
                TextBox12RNPE.Visible = True
                TextBox13RNPE.Visible = True
                Label25.Visible = True
                Label26.Visible = True
                TextBox14RNPE.Visible = True
                Label25.Visible = True
            Else
                TextBox12RNPE.Visible = False
                TextBox13RNPE.Visible = False
                Label25.Visible = False
                Label26.Visible = False
                TextBox14RNPE.Visible = False
                Label25.Visible = False
            End If
            Dim sqlcDatosF As SqlClient.SqlCommand
            Dim dadDatosF As SqlClient.SqlDataAdapter
            Dim dtDatosF As DataTable
            ' Aquí obtenemos los valores únicos para predecir 
            sqlcDatosF = New SqlClient.SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) " & If(varAutorizado = "S", "", filtroSubclientesRNP) & " AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and CCLNOMBRE  LIKE '%' + @texto + '%' ORDER BY CCLNOMBRE", ConexionSYDANIA)
            sqlcDatosF.Parameters.AddWithValue("@cli", If(Cli, ""))
            sqlcDatosF.Parameters.AddWithValue("@empresa", If(valorEmpresacpcl, ""))
            sqlcDatosF.Parameters.AddWithValue("@centro", If(valorCentroCPcl, ""))
            ' The typed text goes in as a parameter, and the '%' wildcards are joined on the
            ' server side, so "ab" matches any name containing "ab".
            sqlcDatosF.Parameters.AddWithValue("@texto", TextBox9RNPE.Text)
            ' Placeholder values are bound even when the fragment is not used. Their names must
            ' match what ListBox3_Click wrote into filtroSubclientesRNP.
            For n = 0 To valoresSubclientesRNP.Count - 1
                sqlcDatosF.Parameters.AddWithValue("@centrocliente" & n, valoresSubclientesRNP(n))
            Next
            dtDatosF = New DataTable
            dadDatosF = New SqlClient.SqlDataAdapter(sqlcDatosF)

            Try
                dadDatosF.Fill(dtDatosF)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            With ListBox4RNPE
                ' Rebinding replaces the items of ListBox4, so any earlier selection in it is
                ' lost.
                .DataSource = dtDatosF
                .DisplayMember = "CCLNOMBRE"
                .ValueMember = "cclCENTROCLIENTE"
            End With

            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub ListBox4_Click(sender As Object, e As EventArgs) Handles ListBox4RNPE.Click
        ElegirSubcliente(Me, ListBox4RNPE, TextBox3RNPE, TextBox9RNPE, ListBox5RNPE, ComboBox5RNPE,
            ComboBox4RNPE, DateTimePicker1RNPE, ConexionPrivavia, ConexionSYDANIA, Cli, valorEmpresacpcl,
            valorCentroCPcl)
    End Sub

    ''' <summary>
    ''' The sub-client picked in ListBox4, here and in NuevaPeticion (each screen hands over its own
    ''' controls, connections, client and company and centre values). TCentro is the type of the
    ''' screen's centre value, read in place: TextBox9's search, run from here, may change it.
    ''' </summary>
    Friend Shared Sub ElegirSubcliente(Of TCentro)(pantalla As Form, ListBox4RNPE As ListBox,
            TextBox3RNPE As TextBox, TextBox9RNPE As TextBox, ListBox5RNPE As ListBox,
            ComboBox5RNPE As ComboBox, ComboBox4RNPE As ComboBox, DateTimePicker1RNPE As DateTimePicker,
            ConexionPrivavia As SqlClient.SqlConnection, ConexionSYDANIA As SqlClient.SqlConnection, ByRef Cli As String,
            valorEmpresacpcl As Object, ByRef valorCentroCPcl As TCentro)
        ' The chosen code is read before anything else, because writing TextBox9 below rebinds
        ' ListBox4 through its TextChanged handler and replaces its items.
        CLI2 = ListBox4RNPE.SelectedValue
        TextBox3RNPE.Text = ListBox4RNPE.SelectedValue
        Dim sqlcDatosF As SqlClient.SqlCommand
        Dim dadDatosF As SqlClient.SqlDataAdapter
        Dim dtDatosF As DataTable
        ' Aquí obtenemos los valores únicos para predecir 
        sqlcDatosF = New SqlClient.SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE, cencli.cclzona,cencli.cclfax FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' AND  cencli.cclCENTROCLIENTE  = @cli2", ConexionSYDANIA)
        ' Looks up the single chosen sub-client under the same name and blocked-flag rules as the
        ' lists, to get its name, zone and fax.
        sqlcDatosF.Parameters.AddWithValue("@cli", If(Cli, ""))
        sqlcDatosF.Parameters.AddWithValue("@empresa", If(valorEmpresacpcl, ""))
        sqlcDatosF.Parameters.AddWithValue("@centro", If(valorCentroCPcl, ""))
        sqlcDatosF.Parameters.AddWithValue("@cli2", If(CLI2, ""))
        dadDatosF = New SqlClient.SqlDataAdapter(sqlcDatosF)
        dtDatosF = New DataTable
        Try
            dadDatosF.Fill(dtDatosF)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            pantalla.Cursor = Cursors.Default
            Exit Sub
        End Try
        '****************************************   Rellenamos Zona Y Zona Fax Automaticamente  *******************************************************
        Try
            ' If the query returned no row, Rows(0) throws and the method stops quietly, leaving
            ' ListBox4 open. On this form, writing the name also fires the TextBox9 search.
            TextBox9RNPE.Text = Convert.ToString(dtDatosF.Rows(0).Item("cCLNOMBRE"))
            VarZona = Convert.ToString(dtDatosF.Rows(0).Item("cclzona"))
            Varzonafax = Convert.ToString(dtDatosF.Rows(0).Item("cclfax"))
        Catch ex As Exception
            pantalla.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Hidden only after TextBox9 is written, because that search sets ListBox4 visible again
        ' whenever the name has more than two characters.
        ListBox4RNPE.Visible = False
        '********************************************************  RECEPCION PETICION  *****************************************************************************************************************************************************************************************************
        If valorEmpresacpcl = "1" Then
            ' For company "1", categories come from fcentr for this client and sub-client, with no
            ' contract line involved.
            Dim sqlcDatoscP As SqlClient.SqlCommand
            Dim dadDatoscP As SqlClient.SqlDataAdapter
            Dim dtDatoscP As DataTable
            sqlcDatoscP = New SqlClient.SqlCommand("SELECT   distinct  catego.cacodigo, catego.canombre, fcentr.ftcencli, fcentr.ftcliente
                                    From catego INNER Join fcentr On catego.cacodigo = fcentr.ftcategoria
                                    Where (fcentr.ftcencli = @cli2) AND (fcentr.ftcliente = @cli) AND 
                                    (fcentr.ftempresa = @empresa) AND 
                                    (fcentr.ftcentro = @centro)", ConexionSYDANIA)
            sqlcDatoscP.Parameters.AddWithValue("@cli2", If(CLI2, ""))
            sqlcDatoscP.Parameters.AddWithValue("@cli", If(Cli, ""))
            sqlcDatoscP.Parameters.AddWithValue("@empresa", If(valorEmpresacpcl, ""))
            sqlcDatoscP.Parameters.AddWithValue("@centro", If(valorCentroCPcl, ""))
            dadDatoscP = New SqlClient.SqlDataAdapter(sqlcDatoscP)
            dtDatoscP = New DataTable
            Try
                dadDatoscP.Fill(dtDatoscP)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                pantalla.Cursor = Cursors.Default
                Exit Sub
            End Try
            ListBox5RNPE.Visible = True
            With ListBox5RNPE
                .DataSource = dtDatoscP
                .DisplayMember = "canombre"
                .ValueMember = "cacodigo"
            End With
        Else
            ' ********************   Aqui Queremos ver las lineas de contrato activas *****************************************
            Dim sqlcLinCo As SqlClient.SqlCommand
            Dim dtLinCo As DataTable
            ' Busca elos servicios exisntes para ese cliente 
            Try
                ' This is a string comparison, so an empty code or "0" skips the lookup, and
                ' VarLinea then keeps whatever value it already held.
                If CLI2 > "0" Then
                    sqlcLinCo = New SqlClient.SqlCommand("SELECT [sliempresa]
      ,[slicentro]
      ,[sliservcontra]
      ,[slilinea]
      ,[slicliente]
      ,[slicencli]
      ,[sliobservaciones]
        FROM [no3001].[dbo].[servlineas]
        where sliempresa = @empresa AND slicentro = @centro AND slicliente = @cli AND slicencli = @cli2 
        and  ((slifechaini <= @fecha and slifechafinprev is null) or 
        (slifechaini <= @fecha and [slifechafinprev] >= @fecha))
        order by sliempresa, slicliente", ConexionPrivavia)
                    sqlcLinCo.Parameters.AddWithValue("@empresa", If(valorEmpresacpcl, ""))
                    sqlcLinCo.Parameters.AddWithValue("@centro", If(valorCentroCPcl, ""))
                    sqlcLinCo.Parameters.AddWithValue("@cli", If(Cli, ""))
                    sqlcLinCo.Parameters.AddWithValue("@cli2", If(CLI2, ""))
                    ' A line counts as active on the picked date when it has started by then and
                    ' either has no planned end or ends on or after that date.
                    sqlcLinCo.Parameters.AddWithValue("@fecha", DateTimePicker1RNPE.Value)
                    dtLinCo = New DataTable
                    Dim adapDatos As New SqlClient.SqlDataAdapter(sqlcLinCo)
                    adapDatos.Fill(dtLinCo)
                    With ComboBox5RNPE
                        .DataSource = dtLinCo
                        .DisplayMember = "sliobservaciones"
                        .ValueMember = "slilinea"
                    End With
                    ' The first active line becomes the default. With no active line, Rows(0)
                    ' throws, and the catch reports the error and stops before categories are
                    ' loaded, though ComboBox5 is already bound to the empty table.
                    VarLinea = Convert.ToString(dtLinCo.Rows(0).Item("slilinea"))
                    VarContraServ = Convert.ToString(dtLinCo.Rows(0).Item("sliservcontra"))
                End If
            Catch ex As Exception
                MsgBox("Error al buscar lineas de contratación activas", MsgBoxStyle.Critical)
                pantalla.Cursor = Cursors.Default
                Exit Sub
            End Try

            Dim sqlcDatoscP As SqlClient.SqlCommand
            Dim dadDatoscP As SqlClient.SqlDataAdapter
            Dim dtDatoscP As DataTable
            ' Categories priced for the chosen contract line, through servpreciosfac and ucentr,
            ' leaving out category code '0'.
            sqlcDatoscP = New SqlClient.SqlCommand("SELECT   distinct  catego.cacodigo, catego.canombre, [slicencli],[slicliente]
            From [servlineas] INNER Join [dbo].[servpreciosfac] on [spfempresa] = [sliempresa] and [spfcentro] = [slicentro]
            inner join catego on [spfcatepuesto] = cacodigo 
            inner join ucentr on [utconcfact] = [spfconcfact] and utempresa = [spfempresa] and [utcentro] = [spfcentro] and [utcliente] = [slicliente]
            and [utcencli] = [slicencli]
            Where [slicliente] = @cli and [sliempresa] = @empresa and [slicentro] = @centro and [slicencli] = @cli2 
            and cacodigo <> '0' and [slilinea] = @linea
            order by canombre", ConexionSYDANIA)
            sqlcDatoscP.Parameters.AddWithValue("@cli", If(Cli, ""))
            sqlcDatoscP.Parameters.AddWithValue("@empresa", If(valorEmpresacpcl, ""))
            sqlcDatoscP.Parameters.AddWithValue("@centro", If(valorCentroCPcl, ""))
            sqlcDatoscP.Parameters.AddWithValue("@cli2", If(CLI2, ""))
            sqlcDatoscP.Parameters.AddWithValue("@linea", If(VarLinea, ""))
            dadDatoscP = New SqlClient.SqlDataAdapter(sqlcDatoscP)
            dtDatoscP = New DataTable

            Try
                dadDatoscP.Fill(dtDatoscP)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                pantalla.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' In this branch ListBox5 is filled but not made visible here, unlike the company "1"
            ' branch.
            With ListBox5RNPE
                .DataSource = dtDatoscP
                .DisplayMember = "canombre"
                .ValueMember = "cacodigo"
            End With
        End If
        pantalla.Cursor = Cursors.Default
        ' Moves focus to ComboBox4 once the category list is ready.
        ComboBox4RNPE.Select()
    End Sub

End Class
