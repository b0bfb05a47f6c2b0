' Ties a search, a read-only detail view and a posting step together, each handler opening its own
' SQL Server connection. Every handler first turns the company and month combo text into codes
' held in shared fields, and the search also maps the branch name. Those codes are spliced into
' the SQL, while the year text goes in as a parameter. The search sorts each client into the
' pending or the invoiced grid by whether a CLIENTESFACTURADOSOUT row exists for the month and
' year. It leaves company, branch, client and sub-client in hidden grid columns that the later
' handlers read by name, so it has to run first.
Imports System.Data.SqlClient
''' <summary>
''' Form for the monthly invoicing check. The search fills the pending and invoiced client grids.
''' Clicking a row header shows that client's detail and totals, and PictureBox3PREP posts the
''' selected pending client to servmovtos and marks it in CLIENTESFACTURADOSOUT.
''' </summary>
Public Class PuntearFacturacion

    ''' <summary>
    ''' State shared between handlers: company code, branch code, the two month filters and the
    ''' month number. Each keeps its last value when a combo holds text that matches no case.
    ''' </summary>
    Dim valorCentrpttEF
    ''' <summary>
    ''' Declared without a type, so it holds an Object. The code is kept as text and spliced into
    ''' SQL as a bare number, so "5" becomes rr.EMPRESA = 5, CCFOEMPRESA = 5 and SUBSTRING(zona,1,1)
    ''' = 5 in both client queries.
    ''' </summary>
    Dim valorEmpresapttEF
    Dim Cadena1ETTF
    Dim Cadena1ETTF2
    ''' <summary>
    ''' Of these fields, MesF is the only one the posting and row-header handlers read after setting
    ''' it. Those handlers take company, branch, client and sub-client from the selected grid row
    ''' instead of from the other fields.
    ''' </summary>
    Dim MesF

    ''' <summary>
    ''' Sends Nothing or an empty string as SQL NULL; any other string passes through unchanged, so
    ''' "12" stays "12".
    ''' </summary>
    Private Shared Function ValorSql(valor As String) As Object
        ' Grid cells and detail values arrive here as strings. Turning an empty one into DBNull
        ' means SQL Server receives NULL, and because an equality test against NULL is never true,
        ' an empty key matches no row in any join or WHERE that uses it.
        If String.IsNullOrEmpty(valor) Then
            Return DBNull.Value
        End If
        Return valor
    End Function

    ''' <summary>
    ''' Runs when the form first loads. It maps whatever text ComboBox3emp already holds to a
    ''' company code and fills the branch list, then presets the year and month combos from today's
    ''' date, so a search can run at once without the user choosing a period.
    ''' </summary>
    Private Sub PuntearFacturacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Company codes: OUTSOURCING 3, ALDETALLE 5, GALVONOR 6, HORECA 9. Each company also
        ' limits which branches can be listed.
        Select Case ComboBox3emp.Text
            ' OUTSOURCING and GALVONOR offer Madrid alone and leave the branch combo's visibility
            ' unchanged. ALDETALLE and HORECA also make Label1 and the branch combo visible.
            Case "OUTSOURCING"
                valorEmpresapttEF = "3"
                ComboBox2PETTF.Items.Clear()
                ComboBox2PETTF.Items.Add("Madrid")

            ' At load this company lists Madrid, Malaga and Sevilla. A later change of company
            ' through the combo lists only Malaga and Sevilla and preselects Malaga.
            Case "ALDETALLE"
                valorEmpresapttEF = "5"
                Label1.Visible = True
                ComboBox2PETTF.Visible = True
                ComboBox2PETTF.Items.Clear()
                ComboBox2PETTF.Items.Add("Madrid")
                ComboBox2PETTF.Items.Add("Malaga")
                ComboBox2PETTF.Items.Add("Sevilla")
                ' Select only moves focus to the branch combo. No branch text is set here, so the
                ' branch code is decided later, when the search maps whatever name the combo then
                ' shows.
                ComboBox2PETTF.Select()
            Case "GALVONOR"
                valorEmpresapttEF = "6"
                ComboBox2PETTF.Items.Clear()
                ComboBox2PETTF.Items.Add("Madrid")
            ' HORECA offers Barcelona as its only branch, which the search maps to branch code 8.
            Case "HORECA"
                valorEmpresapttEF = "9"
                Label1.Visible = True
                ComboBox2PETTF.Visible = True
                ComboBox2PETTF.Items.Clear()
                ComboBox2PETTF.Items.Add("Barcelona")
                ComboBox2PETTF.Select()
        End Select


        Dim mesPTTEXcel As Integer
        Dim annoPTTEXcel As Integer

        ' Defaults the month and year to today's date.
        mesPTTEXcel = Month(Date.Now)
        annoPTTEXcel = Year(Date.Now)
        ' The Integer is converted to text implicitly, so 2024 becomes "2024". The year combo
        ' stays free text, and every later query binds that text as @anno and leaves the
        ' conversion to SQL Server.
        ComboBox5PETTF.Text = annoPTTEXcel

        ' Month() returns 1 to 12, and each Case string is compared with it as a number.
        Select Case mesPTTEXcel
            Case "1"
                ' Each name set here is one the other handlers test in their month Select Case, so
                ' the search understands the preset month without the user touching the combo. In
                ' March the preset is MARZO, and the search then sets MesF to "3".
                ComboBox7PETTF.Text = "ENERO"
            Case "2"
                ComboBox7PETTF.Text = "FEBRERO"
            Case "3"
                ComboBox7PETTF.Text = "MARZO"
            Case "4"
                ComboBox7PETTF.Text = "ABRIL"
            Case "5"
                ComboBox7PETTF.Text = "MAYO"
            Case "6"
                ComboBox7PETTF.Text = "JUNIO"
            Case "7"
                ComboBox7PETTF.Text = "JULIO"
            Case "8"
                ComboBox7PETTF.Text = "AGOSTO"
            Case "9"
                ComboBox7PETTF.Text = "SEPTIEMBRE"
            Case "10"
                ComboBox7PETTF.Text = "OCTUBRE"
            Case "11"
                ComboBox7PETTF.Text = "NOVIEMBRE"
            Case "12"
                ComboBox7PETTF.Text = "DICIEMBRE"
        End Select
    End Sub

    ''' <summary>
    ''' Search handler: rebuilds the codes and filters from the combos, then fills both client grids
    ''' over one connection.
    ''' </summary>
    Private Sub PictureBox1PETT_Click(sender As Object, e As EventArgs) Handles PictureBox1PETT.Click

        ' Read from the combo text on every click, so a typed company counts even when
        ' SelectedIndexChanged did not fire.
        Select Case ComboBox3emp.Text
            Case "OUTSOURCING"
                valorEmpresapttEF = "3"
            Case "ALDETALLE"
                valorEmpresapttEF = "5"
            Case "GALVONOR"
                valorEmpresapttEF = "6"
            Case "HORECA"
                valorEmpresapttEF = "9"
        End Select
        ' Each handled failure path below and the normal end of the handler restore the default
        ' cursor before leaving.
        Me.Cursor = Cursors.WaitCursor

        ' Branch codes: Madrid 1, Guadalajara 19, Malaga 2, Sevilla 3, Barcelona 8. Text that
        ' matches no case keeps the previous code.
        Select Case ComboBox2PETTF.Text
            Case "Madrid"
                valorCentrpttEF = "1"
            Case "Guadalajara"
                valorCentrpttEF = "19"
            Case "Malaga"
                valorCentrpttEF = "2"
            Case "Sevilla"
                valorCentrpttEF = "3"
            Case "Barcelona"
                ' Barcelona is the only branch HORECA lists, so a HORECA search filters rr.centro
                ' = 8 and asks the PISOS subquery for branch 8 as well.
                valorCentrpttEF = "8"

        End Select

        ' These are reset before appending, so each filter holds exactly one year clause and one
        ' month clause. Cadena1ETTF2 starts with AND because it follows other conditions inside
        ' the EXISTS, while Cadena1ETTF opens the outer WHERE. Only this handler runs these two
        ' strings.
        Cadena1ETTF2 = " AND YEAR(rt.fechainicio) = @anno "
        Cadena1ETTF = " YEAR(rr.fechainicio) = @anno "
        ' MesF can only be 1 to 12 from this list, which is why it is spliced into the SQL as a
        ' bare number.
        Select Case ComboBox7PETTF.Text

            ' Each case appends the same month to both filters as a quoted literal, and SQL Server
            ' converts it to an int for the comparison. For example, MARZO adds
            ' MONTH(rr.fechainicio) = '3' and MONTH(rt.fechainicio) = '3'. If the month text
            ' matches no case, both open-work filters keep only the year test, so they cover the
            ' whole year.
            Case "ENERO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '1'"
                MesF = "1"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '1'"
            Case "FEBRERO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '2'"
                MesF = "2"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '2'"
            Case "MARZO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '3'"
                MesF = "3"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '3'"
            Case "ABRIL"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '4'"
                MesF = "4"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '4'"
            Case "MAYO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '5'"
                MesF = "5"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '5'"
            Case "JUNIO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '6'"
                MesF = "6"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '6'"
            Case "JULIO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '7'"
                MesF = "7"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '7'"
            Case "AGOSTO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '8'"
                MesF = "8"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '8'"
            Case "SEPTIEMBRE"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '9'"
                MesF = "9"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '9'"
            Case "OCTUBRE"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '10'"
                MesF = "10"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '10'"
            Case "NOVIEMBRE"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '11'"
                MesF = "11"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '11'"
            Case "DICIEMBRE"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '12'"
                MesF = "12"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '12'"
        End Select

        ' One connection serves both grid queries in turn. It is opened here and closed on each
        ' failure exit as well as at the end.
        Dim ConexionEXCELETTffa As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ConexionEXCELETTffa.Open()

        ' Pending clients are those with open work in the month for the chosen company and branch.
        ' Open means ESTADO is neither F nor C, or is null; the null test is needed because a
        ' comparison with null is never true. The client must also have a PISOS request filed
        ' under empresa 1 whose zona starts with the company code and carries the client id in
        ' characters 2 to 4. Finally, there must be no CLIENTESFACTURADOSOUT marker yet for this
        ' month and year.
        Dim InfoEntre = "select distinct rr.empresa,rr.centro,rr.IDCLIENTE,clnombre,rr.IDsubCLIENTE from RESTAURACION rr
        inner join no3001.dbo.clientes on clempresa = rr.EMPRESA and clcentro = rr.CENTRO and clcodigo = rr.IDCLIENTE
        where " & Cadena1ETTF & " 
        AND ((rr.ESTADO <> 'F' and rr.ESTADO <> 'C')  OR rr.ESTADO IS NULL)
        and rr.EMPRESA = " & valorEmpresapttEF & "  and rr.centro = " & valorCentrpttEF & " 
        and EXISTS (select IDPETICION from PISOS
        inner join RESTAURACION rt on rt.id = idpeticion where rt.EMPRESA = 1 and rt.centro = " & valorCentrpttEF & " 
        " & Cadena1ETTF2 & " 
        AND ((rt.ESTADO <> 'F' and rt.ESTADO <> 'C')  OR rt.ESTADO IS NULL)
        and SUBSTRING(zona,1,1) = " & valorEmpresapttEF & " and SUBSTRING(zona,2,3) = rr.IDCLIENTE
        and rt.CENTRO = " & valorCentrpttEF & " )
        and not EXISTS (SELECT * FROM PRIVAVIA.dbo.CLIENTESFACTURADOSOUT
		where CCFOEMPRESA = " & valorEmpresapttEF & " and CCFOCENTRO = " & valorCentrpttEF & " and CCFOIDCLIENTE = rr.IDCLIENTE and CCFOIDSUBCLIENTE = rr.IDSUBCLIENTE and CCFOMES = " & MesF & " and CCFOYEAR = @anno)
        order by clnombre"

        ' The command is bound to a connection that is already open. SqlDataAdapter.Fill uses an
        ' open connection as it is and leaves it open afterwards, which lets the invoiced query
        ' below run on the same connection.
        Dim strPetticionETTEntre As New SqlCommand(InfoEntre, ConexionEXCELETTffa)
        Dim AdaptadorETTEntre As New SqlDataAdapter(strPetticionETTEntre)
        ' A new DataTable is made on every search, so the grid never mixes rows from two searches.
        Dim TablaETTEntre As New DataTable
        ' CommandTimeout is in seconds, so the query may run for 100 s before it fails.
        strPetticionETTEntre.CommandTimeout = 100
        ' @anno is the year combo text, and SQL Server converts it to compare with YEAR(). Text
        ' that is not a number makes the fill fail, and the error is shown.
        strPetticionETTEntre.Parameters.AddWithValue("@anno", ComboBox5PETTF.Text)
        Try
            ' Fill adds one row per distinct combination of company, branch, client, name and
            ' sub-client. An empty result still gives the table its five columns, so the grid
            ' binds and the column settings below find indexes 0 to 4 even when no client is
            ' pending.
            AdaptadorETTEntre.Fill(TablaETTEntre)
        Catch ex As Exception
            ' The connection has to be closed here because Exit Sub skips the Close at the end of
            ' the handler.
            ConexionEXCELETTffa.Close()
            ' Chr(10) is a line feed, so the server's message appears on its own line below the
            ' fixed text.
            MsgBox("No se ha podido obtener los clientes" & Chr(10) & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Indexes 0 to 4 follow the select list: empresa, centro, IDCLIENTE, clnombre,
        ' IDsubCLIENTE. The hidden columns are still read by name when a row is picked.
        DataGridPETT1F.DataSource = TablaETTEntre
        DataGridPETT1F.Columns(0).Visible = False
        DataGridPETT1F.Columns(1).Visible = False
        DataGridPETT1F.Columns(2).HeaderText = "ID"
        DataGridPETT1F.Columns(2).Width = 40
        ' Only the id and name are shown, so a client with two sub-clients appears as two rows
        ' that look alike. They differ only in the hidden IDsubCLIENTE, which is what posting and
        ' the detail use.
        DataGridPETT1F.Columns(3).HeaderText = "Cliente"
        DataGridPETT1F.Columns(3).Width = 260
        DataGridPETT1F.Columns(4).Visible = False
        ' This is the same query as the pending list, with EXISTS in place of NOT EXISTS. A client
        ' that passes the other filters therefore appears in one grid or the other, never both.
        ' Edit the two queries together.
        Dim infounir = "select distinct rr.empresa,rr.centro,rr.IDCLIENTE,clnombre,rr.IDsubCLIENTE from RESTAURACION rr
        inner join no3001.dbo.clientes on clempresa = rr.EMPRESA and clcentro = rr.CENTRO and clcodigo = rr.IDCLIENTE
        where " & Cadena1ETTF & " 
        AND ((rr.ESTADO <> 'F' and rr.ESTADO <> 'C')  OR rr.ESTADO IS NULL)
        and rr.EMPRESA = " & valorEmpresapttEF & "  and rr.centro = " & valorCentrpttEF & " 
        and EXISTS (select IDPETICION from PISOS
        inner join RESTAURACION rt on rt.id = idpeticion where rt.EMPRESA = 1 and rt.centro = " & valorCentrpttEF & " 
        " & Cadena1ETTF2 & " 
        AND ((rt.ESTADO <> 'F' and rt.ESTADO <> 'C')  OR rt.ESTADO IS NULL)
        and SUBSTRING(zona,1,1) = " & valorEmpresapttEF & " and SUBSTRING(zona,2,3) = rr.IDCLIENTE
        and rt.CENTRO = " & valorCentrpttEF & " )
        and EXISTS (SELECT * FROM PRIVAVIA.dbo.CLIENTESFACTURADOSOUT
		where CCFOEMPRESA = " & valorEmpresapttEF & " and CCFOCENTRO = " & valorCentrpttEF & " and CCFOIDCLIENTE = rr.IDCLIENTE and CCFOIDSUBCLIENTE = rr.IDSUBCLIENTE and CCFOMES = " & MesF & " and CCFOYEAR = @anno)
        order by clnombre"

        ' The second command runs on the same open connection, and only after the pending query
        ' has succeeded, since a failure there has already left the handler.
        Dim strPetticionETTEntra As New SqlCommand(infounir, ConexionEXCELETTffa)
        Dim AdaptadorETTEntra As New SqlDataAdapter(strPetticionETTEntra)
        Dim TablaETTEntra As New DataTable
        ' CommandTimeout belongs to each command, so the 100-second limit has to be set again for
        ' this one.
        strPetticionETTEntra.CommandTimeout = 100
        ' Each SqlCommand has its own parameter collection, so @anno must be bound again even
        ' though the text is the same as for the pending query.
        strPetticionETTEntra.Parameters.AddWithValue("@anno", ComboBox5PETTF.Text)
        Try
            AdaptadorETTEntra.Fill(TablaETTEntra)
        Catch ex As Exception
            ' When this query fails, the pending grid keeps the rows it was just given, while the
            ' invoiced grid keeps whatever the previous search put there.
            ConexionEXCELETTffa.Close()
            MsgBox("No se ha podido obtener los clientes facturados" & Chr(10) & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Same layout as the pending grid, because both queries share one select list.
        DataGridViewpisfac1f.DataSource = TablaETTEntra
        DataGridViewpisfac1f.Columns(0).Visible = False
        DataGridViewpisfac1f.Columns(1).Visible = False
        DataGridViewpisfac1f.Columns(2).HeaderText = "ID"
        DataGridViewpisfac1f.Columns(2).Width = 40
        DataGridViewpisfac1f.Columns(3).HeaderText = "Cliente"
        DataGridViewpisfac1f.Columns(3).Width = 260
        DataGridViewpisfac1f.Columns(4).Visible = False

        Me.Cursor = Cursors.Default
        ' The grids keep working after Close, because each DataTable now holds its own copy of the
        ' rows and no further reads go to the server.
        ConexionEXCELETTffa.Close()
    End Sub

    ''' <summary>
    ''' Posts the selected pending client: it inserts one servmovtos movement for each detail row of
    ''' the month, then writes the invoiced marker.
    ''' </summary>
    Private Sub PictureBox3PREP_Click(sender As Object, e As EventArgs) Handles PictureBox3PREP.Click

        ' conteo ends equal to the number of selected rows and serves only the empty check below.
        Dim conteo As Integer = 0

        For Each row As DataGridViewRow In DataGridPETT1F.SelectedRows
            conteo = conteo + 1
        Next

        ' Nothing is posted unless a row is selected.
        If conteo = 0 Then
            MsgBox("No se ha seleccionado ningun cliente", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' From here on, each handled exit resets this cursor before its message box, and so does
        ' the success path.
        Me.Cursor = Cursors.WaitCursor

        Select Case ComboBox3emp.Text
            Case "OUTSOURCING"
                valorEmpresapttEF = "3"
            Case "ALDETALLE"
                valorEmpresapttEF = "5"
            Case "GALVONOR"
                valorEmpresapttEF = "6"
            Case "HORECA"
                valorEmpresapttEF = "9"
        End Select

        ' Only MesF from this block is used in this handler.
        Select Case ComboBox7PETTF.Text

            Case "ENERO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '1'"
                MesF = "1"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '1'"
            Case "FEBRERO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '2'"
                MesF = "2"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '2'"
            Case "MARZO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '3'"
                MesF = "3"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '3'"
            Case "ABRIL"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '4'"
                MesF = "4"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '4'"
            Case "MAYO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '5'"
                MesF = "5"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '5'"
            Case "JUNIO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '6'"
                MesF = "6"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '6'"
            Case "JULIO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '7'"
                MesF = "7"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '7'"
            Case "AGOSTO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '8'"
                MesF = "8"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '8'"
            Case "SEPTIEMBRE"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '9'"
                MesF = "9"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '9'"
            Case "OCTUBRE"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '10'"
                MesF = "10"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '10'"
            Case "NOVIEMBRE"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '11'"
                MesF = "11"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '11'"
            Case "DICIEMBRE"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '12'"
                MesF = "12"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '12'"
        End Select

        ' Month start as day/month/year text, for example 1/3/2024 for MARZO 2024. It becomes the
        ' movement date, and it also excludes ucentr rows whose utffinal falls before it.
        Dim fechaF = "1" & "/" & MesF & "/" & ComboBox5PETTF.Text
        ' These keys are declared outside the loop because the marker insert after the loop reads
        ' them. They start empty, and the check above ensures the loop runs at least once and
        ' overwrites them.
        Dim idclienteget As String = ""
        Dim idsubclienteget As String = ""
        Dim empresaget As String = ""
        Dim centroget As String = ""
        Dim empresaget1 As String = ""
        Dim ConexionEXCELETTEE As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ConexionEXCELETTEE.Open()
        ' Every command below is created with this transaction, because SqlClient refuses to run a
        ' command on a connection with a pending local transaction unless the command is enlisted
        ' in it. Nothing is committed until all movements and the marker have been written.
        Dim transaccionFac As SqlTransaction = ConexionEXCELETTEE.BeginTransaction()

        ' DataGridPETT1F has MultiSelect off, so this loop runs at most once and the marker below
        ' uses this row's keys. The hidden columns empresa, centro, idcliente and idsubcliente are
        ' read by name, so the client queries must keep returning them.
        For Each row As DataGridViewRow In DataGridPETT1F.SelectedRows
            ' Value is an Object and is narrowed to String implicitly, so an int key of 12 becomes
            ' "12" before ValorSql and AddWithValue turn it back into a parameter.
            idclienteget = row.Cells("idcliente").Value
            idsubclienteget = row.Cells("idsubcliente").Value
            empresaget = row.Cells("empresa").Value
            ' centro is the branch the search filtered on through rr.centro, so it equals the
            ' branch code of the search that filled the grid.
            centroget = row.Cells("centro").Value

            ' Billable detail for one client, built from four blocks joined by UNION ALL. Labours
            ' 700-799 and 800-899 (except 807) count HABITACIONES, 600-699 counts HORASTOTAL, and
            ' 807 counts HORAS2. In the 807 block, the contract and unit lookups are fixed to
            ' empresa 6. The 800-899 and 807 blocks drop rows with no utconcfact, while the
            ' 600-799 blocks keep them with a null concept. The left joins keep a row even when no
            ' tariff matches, and ISNULL then gives it price 0.
            Dim infoEXCELPrivavia = "SELECT empresa, centro,[scocodigo],[PLINEA], 0 as contador,400 as trabajador,
idcategoria,0 as cencepto,[utconcfact],@fecha as fecha,'M' as origen,
sum(pisos.[HABITACIONES]) as cantidad,isnull([spfvalor],0) as precio

,pisos.[IDLABOR]
       
       FROM [PRIVAVIA].[dbo].[RESTAURACION]
  inner join PISOS on ID = IDPETICION
  left join [no3001].[dbo].[servcontratos] on [scoempresa] = @empresa and [scocentro] = @centro
  and [scocliente] = @idcliente --and scocencli = @idsubcliente
  left join[no3001].[dbo].[ucentr] on [utempresa] = @empresa and utcentro = @centro and utcliente = @idcliente and utcencli = @idsubcliente
  and [utcategoria] = idcategoria and utunitario = pisos.[IDLABOR] and (utffinal is null or utffinal >= @fecha)
  left join [no3001].[dbo].[servpreciosfac] on spfempresa = @empresa and spfservcontra = [scocodigo] and idcategoria = [spfcatepuesto]
  and [spflinea] = PISOS.PLINEA and [spfcentro] = @centro and [spfconcfact] = [utconcfact] 

  where 
  (PISOS.IDLABOR >= 700 and PISOS.IDLABOR <= 799)  and 
  month(FECHAINICIO) = " & MesF & " and YEAR(FECHAINICIO) = @anno
  AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
  and SUBSTRING(zona,2,3) = CAST(@idcliente AS int) and SUBSTRING(zona,1,1) = CAST(@empresa AS int)
  and TIPOCONTRATO = 'DIARIO DE CONTRATO'
  and CENTRO = @centro
  group by pisos.[IDLABOR],[PLINEA],[scocodigo],idcategoria,[utconcfact],[spfvalor],empresa,centro

  union all

  SELECT empresa,centro,[scocodigo],[PLINEA], 0 as contador,400 as trabajador,
idcategoria,0 as cencepto,[utconcfact],@fecha as fecha,'M' as origen,
sum(pisos.HORASTOTAL) as cantidad,isnull([spfvalor],0) as precio

,pisos.[IDLABOR]
       
       FROM [PRIVAVIA].[dbo].[RESTAURACION]
  inner join PISOS on ID = IDPETICION
  left join [no3001].[dbo].[servcontratos] on [scoempresa] = @empresa and [scocentro] = @centro
  and [scocliente] = @idcliente --and scocencli = @idsubcliente
  left join[no3001].[dbo].[ucentr] on [utempresa] = @empresa and utcentro = @centro and utcliente = @idcliente and utcencli = @idsubcliente
  and [utcategoria] = idcategoria and utunitario = pisos.[IDLABOR] and (utffinal is null or utffinal >= @fecha)
  left join [no3001].[dbo].[servpreciosfac] on spfempresa = @empresa and spfservcontra = [scocodigo] and idcategoria = [spfcatepuesto]
  and [spflinea] = PISOS.PLINEA and [spfcentro] = @centro and [spfconcfact] = [utconcfact] 

  where 
  (PISOS.IDLABOR >= 600 and PISOS.IDLABOR <= 699)  and 
  month(FECHAINICIO) = " & MesF & " and YEAR(FECHAINICIO) = @anno
  AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
  and SUBSTRING(zona,2,3) = CAST(@idcliente AS int) and SUBSTRING(zona,1,1) = CAST(@empresa AS int)
  and TIPOCONTRATO = 'DIARIO DE CONTRATO'
  and CENTRO = @centro
  group by pisos.[IDLABOR],[PLINEA],[scocodigo],idcategoria,[utconcfact],[spfvalor],empresa,centro
  
  union all

  SELECT empresa,centro,[scocodigo],[PLINEA], 0 as contador,400 as trabajador,
idcategoria,0 as cencepto,[utconcfact],@fecha as fecha,'M' as origen,
sum(pisos.[HABITACIONES]) as cantidad,isnull([spfvalor],0) as precio

,pisos.[IDLABOR]
       
       FROM [PRIVAVIA].[dbo].[RESTAURACION]
  inner join PISOS on ID = IDPETICION
  left join [no3001].[dbo].[servcontratos] on [scoempresa] = @empresa and [scocentro] = @centro
  and [scocliente] = @idcliente --and scocencli = @idsubcliente
  left join[no3001].[dbo].[ucentr] on [utempresa] = @empresa and utcentro = @centro and utcliente = @idcliente and utcencli = @idsubcliente
  and [utcategoria] = idcategoria and utunitario = pisos.[IDLABOR] and (utffinal is null or utffinal >= @fecha)
  left join [no3001].[dbo].[servpreciosfac] on spfempresa = @empresa and spfservcontra = [scocodigo] and idcategoria = [spfcatepuesto]
  and [spflinea] = PISOS.PLINEA and [spfcentro] = @centro and [spfconcfact] = [utconcfact] 

  where 
  (PISOS.IDLABOR >= 800 and PISOS.IDLABOR <= 899)  and PISOS.IDLABOR <> 807  and 
  month(FECHAINICIO) = " & MesF & " and YEAR(FECHAINICIO) = @anno
  AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
  and SUBSTRING(zona,2,3) = CAST(@idcliente AS int) and SUBSTRING(zona,1,1) = CAST(@empresa AS int)
  and TIPOCONTRATO = 'DIARIO DE CONTRATO'
  and CENTRO = @centro AND [utconcfact] IS NOT NULL
  group by pisos.[IDLABOR],[PLINEA],[scocodigo],idcategoria,[utconcfact],[spfvalor],empresa,centro
  
  union all

  SELECT empresa,centro,[scocodigo],[PLINEA], 0 as contador,400 as trabajador,
idcategoria,0 as cencepto,[utconcfact],@fecha as fecha,'M' as origen,
sum(HORAS2) as cantidad,isnull([spfvalor],0) as precio

,pisos.[IDLABOR]
       
       FROM [PRIVAVIA].[dbo].[RESTAURACION]
  inner join PISOS on ID = IDPETICION
  left join [no3001].[dbo].[servcontratos] on [scoempresa] = 6 and [scocentro] = @centro
  and [scocliente] = @idcliente --and scocencli = @idsubcliente
  left join[no3001].[dbo].[ucentr] on [utempresa] = 6 and utcentro = @centro and utcliente = @idcliente and utcencli = @idsubcliente
  and [utcategoria] = idcategoria and utunitario = pisos.[IDLABOR] and (utffinal is null or utffinal >= @fecha)
  left join [no3001].[dbo].[servpreciosfac] on spfempresa = @empresa and spfservcontra = [scocodigo] and idcategoria = [spfcatepuesto]
  and [spflinea] = PISOS.PLINEA and [spfcentro] = @centro and [spfconcfact] = [utconcfact] 

  where 
  PISOS.IDLABOR = 807  and 
  month(FECHAINICIO) = " & MesF & " and YEAR(FECHAINICIO) = @anno
  AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
  and SUBSTRING(zona,2,3) = CAST(@idcliente AS int) and SUBSTRING(zona,1,1) = CAST(@empresa AS int)
  and TIPOCONTRATO = 'DIARIO DE CONTRATO'
  and CENTRO = @centro AND [utconcfact] IS NOT NULL
  group by pisos.[IDLABOR],[PLINEA],[scocodigo],idcategoria,[utconcfact],[spfvalor],empresa,centro"

            ' The detail query has to carry transaccionFac like every command on this connection,
            ' even though it only reads.
            Dim strPetticionETTEEXCEL As New SqlCommand(infoEXCELPrivavia, ConexionEXCELETTEE, transaccionFac)
            Dim AdaptadorETTEEXCEL As New SqlDataAdapter(strPetticionETTEEXCEL)
            Dim TablaETTEEXCEL As New DataTable
            strPetticionETTEEXCEL.CommandTimeout = 100
            ' @fecha goes in as the day/month/year text, and SQL Server turns it into a date where
            ' it meets utffinal. That conversion follows the server's date format setting, so
            ' 1/3/2024 is read as 1 March only under a day-first setting.
            strPetticionETTEEXCEL.Parameters.AddWithValue("@fecha", fechaF)
            ' The year text converts to int when it meets YEAR(FECHAINICIO), so text that is not a
            ' number makes this Fill fail and the error is shown.
            strPetticionETTEEXCEL.Parameters.AddWithValue("@anno", ComboBox5PETTF.Text)
            ' @empresa and @idcliente are cast to int in the query and compared with pieces of
            ' zona. For example, empresa "5" and client "12" require zona to start with 5 and its
            ' characters 2 to 4 to read as the number 12.
            strPetticionETTEEXCEL.Parameters.AddWithValue("@empresa", ValorSql(empresaget))
            strPetticionETTEEXCEL.Parameters.AddWithValue("@centro", ValorSql(centroget))
            strPetticionETTEEXCEL.Parameters.AddWithValue("@idcliente", ValorSql(idclienteget))
            ' @idsubcliente appears only in the ucentr join, so the sub-client narrows the unit
            ' and concept lookup but not which PISOS rows are counted.
            strPetticionETTEEXCEL.Parameters.AddWithValue("@idsubcliente", ValorSql(idsubclienteget))
            Try
                AdaptadorETTEEXCEL.Fill(TablaETTEEXCEL)
            Catch ex As Exception
                ConexionEXCELETTEE.Close()
                MsgBox("No se ha podido obtener los clientes" & Chr(10) & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' Inserts one movement per detail row. If the detail is empty, no movements are
            ' inserted, but the marker below is still written.
            For i As Integer = 0 To (TablaETTEEXCEL.Rows.Count - 1)
                ' scocodigo is the contract found by the servcontratos join. When no contract
                ' matched, it comes back null, Convert.ToString gives "", and ValorSql sends NULL,
                ' so @contrato is NULL for both the counter and the insert and the counter starts
                ' at 1.
                Dim CategoriaExcel As String = Convert.ToString(TablaETTEEXCEL.Rows(i).Item("scocodigo"))
                ' idcategoria is stored as the movement's smvpuestoconcepto.
                Dim puestoExcel As String = Convert.ToString(TablaETTEEXCEL.Rows(i).Item("idcategoria"))
                ' PLINEA is stored as smvservlinea and, together with the contract, scopes the
                ' counter below.
                Dim lineaExcel As String = Convert.ToString(TablaETTEEXCEL.Rows(i).Item("PLINEA"))
                ' unidadExcel carries utconcfact, which is bound as @concepto for smvconcepto when
                ' it is not empty.
                Dim unidadExcel As String = Convert.ToString(TablaETTEEXCEL.Rows(i).Item("utconcfact"))
                ' The leading commas let each fragment slot into the column list and the values
                ' list as one extra item, giving ...,smvtrabajconcepto,smvconcepto and ...,0
                ' ,@concepto.
                Dim concepto1 As String = ",smvconcepto"
                Dim concepto2 As String = ",@concepto"
                ' When utconcfact is empty, both the smvconcepto column and its value are dropped
                ' from the insert, so that column is not written at all; @concepto is still added
                ' but goes unused.
                If Convert.ToString(TablaETTEEXCEL.Rows(i).Item("utconcfact")) = "" Then
                    concepto1 = ""
                    concepto2 = ""
                End If
                ' Convert.ToString and CDec both use the current culture, so the decimal survives
                ' the text round trip; 8.5 stays 8.5. Because of ISNULL in the query the price is
                ' never null, and a row without a tariff gives 0.
                Dim precio = CDec(Convert.ToString(TablaETTEEXCEL.Rows(i).Item("precio")))
                ' unidades is the sum for the group. For example, three PISOS rows of 4, 5 and 3
                ' rooms under labour 705 give 12.
                Dim unidades As Decimal = CDec(Convert.ToString(TablaETTEEXCEL.Rows(i).Item("cantidad")))

                Dim origenexcel As String = "N"
                ' The price decides smvomitir: a zero price stores 'S', and any other price stores
                ' 'N'. A zero can also come from ISNULL when no tariff was found.
                If precio = 0 Then
                    origenexcel = "S"
                End If

                ' Gets the next movement number within contract, line, company and branch; if the
                ' highest smvlinea is 7, the new row gets 8. It is read again for every detail
                ' row, so two rows with the same contract and line get 8 and 9, because each
                ' insert is already visible to the next MAX on this connection.
                Dim infosmovtosmaxcontadorexcel As String = "SELECT ISNULL(MAX(smvlinea), 0) + 1 as contador  FROM [no3001].[dbo].[servmovtos]  where 
                smvservcontra = @contrato   and smvservlinea = @linea and smvempresa = @empresa
                and smvcentro = @centro"

                Dim strPetticionsmvcontadorexcel As New SqlCommand(infosmovtosmaxcontadorexcel, ConexionEXCELETTEE, transaccionFac)
                Dim Adaptadorsmvcontadorexcel As New SqlDataAdapter(strPetticionsmvcontadorexcel)
                Dim Tablasmvcontadorexcel As New DataTable
                strPetticionsmvcontadorexcel.CommandTimeout = 100
                ' The contract and line come from the detail row, while company and branch come
                ' from the picked client. The counter therefore runs per contract line within that
                ' company and branch.
                strPetticionsmvcontadorexcel.Parameters.AddWithValue("@contrato", ValorSql(CategoriaExcel))
                strPetticionsmvcontadorexcel.Parameters.AddWithValue("@linea", ValorSql(lineaExcel))
                strPetticionsmvcontadorexcel.Parameters.AddWithValue("@empresa", ValorSql(empresaget))
                strPetticionsmvcontadorexcel.Parameters.AddWithValue("@centro", ValorSql(centroget))
                Try
                    Adaptadorsmvcontadorexcel.Fill(Tablasmvcontadorexcel)
                Catch ex As Exception
                    ConexionEXCELETTEE.Close()
                    MsgBox("No se ha podido el maximo del contador" & Chr(10) & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' Rows(0) is always there, because an aggregate without GROUP BY returns exactly
                ' one row, and ISNULL turns the no-match case into 1.
                Dim conta1exs As String = Convert.ToString(Tablasmvcontadorexcel.Rows(0).Item("contador"))

                ' The fixed values are worker 400, origin 'M', discount 0 and invoiced 'N'. The
                ' price goes into both smvprecio and smvprefac. Every movement is dated on day 1
                ' of the month. The only value spliced into the text is origenexcel, which can
                ' only be 'S' or 'N'.
                Dim infosmovtosaddexcel = "insert into no3001.dbo.servmovtos (smvempresa,smvcentro,smvservcontra,smvservlinea,smvlinea,smvtrabajador,smvpuestoconcepto,smvtrabajconcepto" & concepto1 & "
                ,smvfecha,smvorigen,smvunidad,smvprecio,smvpordto,smvomitir,smvfacturada,smvcliente,smvcencli,smvprefac,smvdtofac,smvhorasprodttc)
                values (@empresa,@centro,@contrato,@linea,@contador,400,@puesto,0 " & concepto2 & ",@fecha,'M',@param1,@param2,0 
                ,'" & origenexcel & "','N',@idcliente,@idsubcliente,@param2,0,0)"

                Dim strPetticionsmvaddexcel As New SqlCommand(infosmovtosaddexcel, ConexionEXCELETTEE, transaccionFac)
                Dim Adaptadorsmvaddexcel As New SqlDataAdapter(strPetticionsmvaddexcel)
                Dim Tablasmvaddexcel As New DataTable
                strPetticionsmvaddexcel.CommandTimeout = 100
                ' The parameters are added inside the Try, so a failure while binding is reported
                ' with the same message as a failed insert.
                Try
                    ' unidades and precio are Decimal, so AddWithValue types @param1 and @param2
                    ' as decimal parameters rather than text.
                    strPetticionsmvaddexcel.Parameters.AddWithValue("@param1", unidades)
                    strPetticionsmvaddexcel.Parameters.AddWithValue("@param2", precio)
                    ' The movement date is the same month-start text, so the stored smvfecha
                    ' depends on the server turning it into a date the same way the detail query
                    ' did. The totals later find these movements through month(smvfecha) and
                    ' year(smvfecha).
                    strPetticionsmvaddexcel.Parameters.AddWithValue("@fecha", fechaF)
                    strPetticionsmvaddexcel.Parameters.AddWithValue("@empresa", ValorSql(empresaget))
                    strPetticionsmvaddexcel.Parameters.AddWithValue("@centro", ValorSql(centroget))
                    strPetticionsmvaddexcel.Parameters.AddWithValue("@contrato", ValorSql(CategoriaExcel))
                    strPetticionsmvaddexcel.Parameters.AddWithValue("@linea", ValorSql(lineaExcel))
                    ' The counter goes in as the text read back from MAX.
                    strPetticionsmvaddexcel.Parameters.AddWithValue("@contador", ValorSql(conta1exs))
                    ' @puesto takes idcategoria from the detail row, and a null category reaches
                    ' SQL as NULL through ValorSql.
                    strPetticionsmvaddexcel.Parameters.AddWithValue("@puesto", ValorSql(puestoExcel))
                    strPetticionsmvaddexcel.Parameters.AddWithValue("@concepto", ValorSql(unidadExcel))
                    ' The client and sub-client written on each movement come from the picked grid
                    ' row, because the detail rows carry no client columns.
                    strPetticionsmvaddexcel.Parameters.AddWithValue("@idcliente", ValorSql(idclienteget))
                    strPetticionsmvaddexcel.Parameters.AddWithValue("@idsubcliente", ValorSql(idsubclienteget))
                    ' Fill is used here only to execute the insert; no rows come back, so the
                    ' table stays empty.
                    Adaptadorsmvaddexcel.Fill(Tablasmvaddexcel)
                Catch ex As Exception
                    ConexionEXCELETTEE.Close()
                    MsgBox("No se ha podido añadir los registros en facturacion" & Chr(10) & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            Next

        Next

        ' Marks the client as invoiced for the month and year, so from then on the search lists it
        ' under Facturados instead of Pendientes. It runs only after every movement insert has
        ' succeeded; any earlier error exits first and closes the connection, which rolls back the
        ' movements already inserted and leaves the client pending.
        Dim insertfacturado1 = "insert into PRIVAVIA.dbo.CLIENTESFACTURADOSOUT (CCFOEMPRESA,CCFOCENTRO,CCFOIDCLIENTE,CCFOIDSUBCLIENTE,CCFOMES,CCFOYEAR)
                values (@empresa,@centro,@idcliente,@idsubcliente," & MesF & ",@anno)"

        ' The marker is enlisted in the same transaction, so it and the movements are committed
        ' together.
        Dim strPetticioninsertfacturado As New SqlCommand(insertfacturado1, ConexionEXCELETTEE, transaccionFac)
        Dim Adaptador1insertfacturado As New SqlDataAdapter(strPetticioninsertfacturado)
        Dim Tablainsertfacturado As New DataTable
        strPetticioninsertfacturado.CommandTimeout = 100
        ' It is bound from the same year text the search uses for CCFOYEAR = @anno, so the next
        ' search for this month and year finds the marker and lists the client as invoiced.
        strPetticioninsertfacturado.Parameters.AddWithValue("@anno", ComboBox5PETTF.Text)
        ' These keys were read in the loop from the selected row, so the marker names the client
        ' whose movements were just inserted.
        strPetticioninsertfacturado.Parameters.AddWithValue("@empresa", ValorSql(empresaget))
        strPetticioninsertfacturado.Parameters.AddWithValue("@centro", ValorSql(centroget))
        strPetticioninsertfacturado.Parameters.AddWithValue("@idcliente", ValorSql(idclienteget))
        strPetticioninsertfacturado.Parameters.AddWithValue("@idsubcliente", ValorSql(idsubclienteget))
        Try
            Adaptador1insertfacturado.Fill(Tablainsertfacturado)
        Catch ex As Exception
            ConexionEXCELETTEE.Close()
            MsgBox("No se ha podido añadir los registros en clientes facturados" & Chr(10) & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Me.Cursor = Cursors.Default
        ' Until Commit the inserts are uncommitted. Commit makes the movements and the marker
        ' permanent and ends the transaction before the connection is closed.
        transaccionFac.Commit()
        ConexionEXCELETTEE.Close()
        ' The grids are not refreshed here, so the posted client stays in the pending grid until
        ' the next search moves it to the invoiced grid.
        MsgBox("Facturada con exito")
    End Sub

    ''' <summary>
    ''' Shows the billable detail and month totals for the pending client chosen by its row header;
    ''' nothing is written.
    ''' </summary>
    Private Sub DataGridPETT1F_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridPETT1F.RowHeaderMouseClick

        ' This is the same empty-selection check as in posting, so nothing is read from the server
        ' when no row is selected.
        Dim conteo As Integer = 0

        For Each row As DataGridViewRow In DataGridPETT1F.SelectedRows
            conteo = conteo + 1
        Next

        If conteo = 0 Then
            MsgBox("No se ha seleccionado ningun cliente", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Of this block, the handler reads only MesF, which goes into the detail and totals SQL as
        ' a bare number.
        Select Case ComboBox7PETTF.Text

            Case "ENERO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '1'"
                MesF = "1"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '1'"
            Case "FEBRERO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '2'"
                MesF = "2"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '2'"
            Case "MARZO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '3'"
                MesF = "3"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '3'"
            Case "ABRIL"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '4'"
                MesF = "4"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '4'"
            Case "MAYO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '5'"
                MesF = "5"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '5'"
            Case "JUNIO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '6'"
                MesF = "6"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '6'"
            Case "JULIO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '7'"
                MesF = "7"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '7'"
            Case "AGOSTO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '8'"
                MesF = "8"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '8'"
            Case "SEPTIEMBRE"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '9'"
                MesF = "9"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '9'"
            Case "OCTUBRE"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '10'"
                MesF = "10"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '10'"
            Case "NOVIEMBRE"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '11'"
                MesF = "11"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '11'"
            Case "DICIEMBRE"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '12'"
                MesF = "12"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '12'"
        End Select

        ' This is the same month-start text as in posting, so the ucentr cut-off on utffinal here
        ' matches the one posting would apply.
        Dim fechaF = "1" & "/" & MesF & "/" & ComboBox5PETTF.Text
        Dim idclienteget As String = ""
        Dim idsubclienteget As String = ""
        Dim empresaget As String = ""
        Dim centroget As String = ""
        Dim empresaget1 As String = ""
        ' The handler only reads, so it opens its own connection without a transaction.
        Dim ConexionEXCELETTEE As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ConexionEXCELETTEE.Open()

        ' Each pass replaces the detail grid and the three total labels, so the last selected row
        ' is the one left on screen.
        For Each row As DataGridViewRow In DataGridPETT1F.SelectedRows
            idclienteget = row.Cells("idcliente").Value
            idsubclienteget = row.Cells("idsubcliente").Value
            empresaget = row.Cells("empresa").Value
            ' These hidden columns were filled by the search, so the detail uses the company and
            ' branch the search filtered on.
            centroget = row.Cells("centro").Value

            ' These are the same four blocks as the posting query, plus a total column equal to
            ' price times quantity; for example, 12 units at 8.50 give 102.00. This version keeps
            ' 800-899 and 807 rows with no utconcfact, and it prices 807 with spfempresa 6 instead
            ' of @empresa. The rows shown here are therefore not always the rows posted.
            Dim infoEXCELPrivavia = "SELECT empresa, centro,[scocodigo],[PLINEA], 0 as contador,400 as trabajador,
        idcategoria,0 as cencepto,[utconcfact],@fecha as fecha,'M' as origen,
        sum(pisos.[HABITACIONES]) as cantidad,isnull([spfvalor],0) as precio

        ,pisos.[IDLABOR], isnull([spfvalor],0) * sum(pisos.[HABITACIONES]) as total

               FROM [PRIVAVIA].[dbo].[RESTAURACION]
          inner join PISOS on ID = IDPETICION
          left join [no3001].[dbo].[servcontratos] on [scoempresa] = @empresa and [scocentro] = @centro
          and [scocliente] = @idcliente --and scocencli = @idsubcliente
          left join[no3001].[dbo].[ucentr] on [utempresa] = @empresa and utcentro = @centro and utcliente = @idcliente and utcencli = @idsubcliente
          and [utcategoria] = idcategoria and utunitario = pisos.[IDLABOR] and (utffinal is null or utffinal >= @fecha)
          left join [no3001].[dbo].[servpreciosfac] on spfempresa = @empresa and spfservcontra = [scocodigo] and idcategoria = [spfcatepuesto]
          and [spflinea] = PISOS.PLINEA and [spfcentro] = @centro and [spfconcfact] = [utconcfact] 

          where 
          (PISOS.IDLABOR >= 700 and PISOS.IDLABOR <= 799)  and 
          month(FECHAINICIO) = " & MesF & " and YEAR(FECHAINICIO) = @anno
          AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
          and SUBSTRING(zona,2,3) = CAST(@idcliente AS int) and SUBSTRING(zona,1,1) = CAST(@empresa AS int)
          and TIPOCONTRATO = 'DIARIO DE CONTRATO'
          and CENTRO = @centro
          group by pisos.[IDLABOR],[PLINEA],[scocodigo],idcategoria,[utconcfact],[spfvalor],empresa,centro

          union all

          SELECT empresa,centro,[scocodigo],[PLINEA], 0 as contador,400 as trabajador,
        idcategoria,0 as cencepto,[utconcfact],@fecha as fecha,'M' as origen,
        sum(pisos.HORASTOTAL) as cantidad,isnull([spfvalor],0) as precio

        ,pisos.[IDLABOR], isnull([spfvalor],0) * sum(pisos.HORASTOTAL) as total

               FROM [PRIVAVIA].[dbo].[RESTAURACION]
          inner join PISOS on ID = IDPETICION
          left join [no3001].[dbo].[servcontratos] on [scoempresa] = @empresa and [scocentro] = @centro
          and [scocliente] = @idcliente --and scocencli = @idsubcliente
          left join[no3001].[dbo].[ucentr] on [utempresa] = @empresa and utcentro = @centro and utcliente = @idcliente and utcencli = @idsubcliente
          and [utcategoria] = idcategoria and utunitario = pisos.[IDLABOR] and (utffinal is null or utffinal >= @fecha)
          left join [no3001].[dbo].[servpreciosfac] on spfempresa = @empresa and spfservcontra = [scocodigo] and idcategoria = [spfcatepuesto]
          and [spflinea] = PISOS.PLINEA and [spfcentro] = @centro and [spfconcfact] = [utconcfact] 

          where 
          (PISOS.IDLABOR >= 600 and PISOS.IDLABOR <= 699)  and 
          month(FECHAINICIO) = " & MesF & " and YEAR(FECHAINICIO) = @anno
          AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
          and SUBSTRING(zona,2,3) = CAST(@idcliente AS int) and SUBSTRING(zona,1,1) = CAST(@empresa AS int)
          and TIPOCONTRATO = 'DIARIO DE CONTRATO'
          and CENTRO = @centro
          group by pisos.[IDLABOR],[PLINEA],[scocodigo],idcategoria,[utconcfact],[spfvalor],empresa,centro

          union all

          SELECT empresa,centro,[scocodigo],[PLINEA], 0 as contador,400 as trabajador,
        idcategoria,0 as cencepto,[utconcfact],@fecha as fecha,'M' as origen,
        sum(pisos.[HABITACIONES]) as cantidad,isnull([spfvalor],0) as precio

        ,pisos.[IDLABOR], isnull([spfvalor],0) * sum(pisos.[HABITACIONES]) as total

               FROM [PRIVAVIA].[dbo].[RESTAURACION]
          inner join PISOS on ID = IDPETICION
          left join [no3001].[dbo].[servcontratos] on [scoempresa] = @empresa and [scocentro] = @centro
          and [scocliente] = @idcliente --and scocencli = @idsubcliente
          left join[no3001].[dbo].[ucentr] on [utempresa] = @empresa and utcentro = @centro and utcliente = @idcliente and utcencli = @idsubcliente
          and [utcategoria] = idcategoria and utunitario = pisos.[IDLABOR] and (utffinal is null or utffinal >= @fecha)
          left join [no3001].[dbo].[servpreciosfac] on spfempresa = @empresa and spfservcontra = [scocodigo] and idcategoria = [spfcatepuesto]
          and [spflinea] = PISOS.PLINEA and [spfcentro] = @centro and [spfconcfact] = [utconcfact] 

          where 
          (PISOS.IDLABOR >= 800 and PISOS.IDLABOR <= 899)  and PISOS.IDLABOR <> 807  and 
          month(FECHAINICIO) = " & MesF & " and YEAR(FECHAINICIO) = @anno
          AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
          and SUBSTRING(zona,2,3) = CAST(@idcliente AS int) and SUBSTRING(zona,1,1) = CAST(@empresa AS int)
          and TIPOCONTRATO = 'DIARIO DE CONTRATO'
          and CENTRO = @centro
          group by pisos.[IDLABOR],[PLINEA],[scocodigo],idcategoria,[utconcfact],[spfvalor],empresa,centro

          union all

          SELECT empresa,centro,[scocodigo],[PLINEA], 0 as contador,400 as trabajador,
        idcategoria,0 as cencepto,[utconcfact],@fecha as fecha,'M' as origen,
        sum(HORAS2) as cantidad,isnull([spfvalor],0) as precio

        ,pisos.[IDLABOR], isnull([spfvalor],0) * sum(horas2) as total

               FROM [PRIVAVIA].[dbo].[RESTAURACION]
          inner join PISOS on ID = IDPETICION
          left join [no3001].[dbo].[servcontratos] on [scoempresa] = 6 and [scocentro] = @centro
          and [scocliente] = @idcliente --and scocencli = @idsubcliente
          left join[no3001].[dbo].[ucentr] on [utempresa] = 6 and utcentro = @centro and utcliente = @idcliente and utcencli = @idsubcliente
          and [utcategoria] = idcategoria and utunitario = pisos.[IDLABOR] and (utffinal is null or utffinal >= @fecha)
          left join [no3001].[dbo].[servpreciosfac] on spfempresa = 6 and spfservcontra = [scocodigo] and idcategoria = [spfcatepuesto]
          and [spflinea] = PISOS.PLINEA and [spfcentro] = @centro and [spfconcfact] = [utconcfact] 

          where 
          PISOS.IDLABOR = 807  and 
          month(FECHAINICIO) = " & MesF & " and YEAR(FECHAINICIO) = @anno
          AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
          and SUBSTRING(zona,2,3) = CAST(@idcliente AS int) and SUBSTRING(zona,1,1) = CAST(@empresa AS int)
          and TIPOCONTRATO = 'DIARIO DE CONTRATO'
          and CENTRO = @centro
          group by pisos.[IDLABOR],[PLINEA],[scocodigo],idcategoria,[utconcfact],[spfvalor],empresa,centro"

            Dim strPetticionETTEEXCEL As New SqlCommand(infoEXCELPrivavia, ConexionEXCELETTEE)
            Dim AdaptadorETTEEXCEL As New SqlDataAdapter(strPetticionETTEEXCEL)
            Dim TablaETTEEXCEL As New DataTable
            strPetticionETTEEXCEL.CommandTimeout = 100
            ' @fecha both limits ucentr through utffinal and fills the constant fecha column,
            ' which is hidden below as column 9.
            strPetticionETTEEXCEL.Parameters.AddWithValue("@fecha", fechaF)
            strPetticionETTEEXCEL.Parameters.AddWithValue("@anno", ComboBox5PETTF.Text)
            strPetticionETTEEXCEL.Parameters.AddWithValue("@empresa", ValorSql(empresaget))
            strPetticionETTEEXCEL.Parameters.AddWithValue("@centro", ValorSql(centroget))
            strPetticionETTEEXCEL.Parameters.AddWithValue("@idcliente", ValorSql(idclienteget))
            ' It is bound for the ucentr join, the only place the sub-client is used in this
            ' query.
            strPetticionETTEEXCEL.Parameters.AddWithValue("@idsubcliente", ValorSql(idsubclienteget))
            Try
                AdaptadorETTEEXCEL.Fill(TablaETTEEXCEL)
            Catch ex As Exception
                ConexionEXCELETTEE.Close()
                MsgBox("No se ha podido obtener los clientes" & Chr(10) & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' The column indexes follow the SELECT order: 0 empresa, 1 centro, 2 scocodigo, 3
            ' PLINEA, 4 contador, 5 trabajador, 6 idcategoria, 7 cencepto, 8 utconcfact, 9 fecha,
            ' 10 origen, 11 cantidad, 12 precio, 13 IDLABOR, 14 total. Adding or reordering select
            ' columns shifts every header and width set below.
            DataGridViewdetfac.DataSource = TablaETTEEXCEL
            DataGridViewdetfac.Columns(0).Visible = False
            DataGridViewdetfac.Columns(1).Visible = False
            ' Column 2 is scocodigo, the contract whose totals the labels below show when it is
            ' the first row.
            DataGridViewdetfac.Columns(2).HeaderText = "contrato"
            DataGridViewdetfac.Columns(2).Width = 40
            DataGridViewdetfac.Columns(3).HeaderText = "Linea"
            DataGridViewdetfac.Columns(3).Width = 40
            ' contador and trabajador are the constants 0 and 400 from the query, so they are
            ' hidden.
            DataGridViewdetfac.Columns(4).Visible = False
            DataGridViewdetfac.Columns(5).Visible = False
            ' Catg is idcategoria, the value posting stores as smvpuestoconcepto.
            DataGridViewdetfac.Columns(6).HeaderText = "Catg"
            DataGridViewdetfac.Columns(6).Width = 40
            DataGridViewdetfac.Columns(7).Visible = False
            ' ConFac is utconcfact, the value posting stores in smvconcepto. An empty cell means
            ' posting either leaves smvconcepto out or, for labours 800 to 899, skips the row.
            DataGridViewdetfac.Columns(8).HeaderText = "ConFac"
            DataGridViewdetfac.Columns(8).Width = 40
            DataGridViewdetfac.Columns(9).Visible = False
            DataGridViewdetfac.Columns(10).Visible = False
            ' Cantidad is the summed rooms or hours for the row's labour, line, category and
            ' tariff group.
            DataGridViewdetfac.Columns(11).HeaderText = "Cantidad"
            DataGridViewdetfac.Columns(11).Width = 80
            ' A zero price here can come from ISNULL when no tariff matched, and posting would
            ' store such a row with smvomitir 'S'.
            DataGridViewdetfac.Columns(12).HeaderText = "Precio"
            DataGridViewdetfac.Columns(12).Width = 80
            ' Labor is IDLABOR, which decides the row's block and what its quantity sums: rooms
            ' for 700 to 899 except 807, hours for 600 to 699, and HORAS2 for 807.
            DataGridViewdetfac.Columns(13).HeaderText = "Labor"
            DataGridViewdetfac.Columns(13).Width = 80
            ' Total is computed per row in SQL and is never summed by this form. The labels below
            ' are filled from servmovtos instead, so they show what has been posted rather than
            ' this detail.
            DataGridViewdetfac.Columns(14).HeaderText = "Total"
            DataGridViewdetfac.Columns(14).Width = 100

            ' The contract comes from the first detail row only, so the totals cover that one
            ' contract and not every contract in the grid.
            Dim contrato As String = If(TablaETTEEXCEL.Rows.Count > 0, Convert.ToString(TablaETTEEXCEL.Rows(0).Item("scocodigo")), "")


            ' Totals for the contract in the month. The 'M' row sums origins M and A and feeds
            ' Total desde ETT; the 'P' row sums every other origin and feeds Total desde
            ' Outsorcing. Because of ISNULL, each branch returns 0 when nothing matches, so both
            ' rows always come back. Movements with a null smvorigen fall into neither row.
            Dim infoTT = "SELECT        isnull(sum(smvunidad * smvprecio),0) as total,'M' as smvorigen
            FROM no3001.dbo.servmovtos
            WHERE        smvempresa = @empresa and smvcentro = @centro and smvservcontra = @contrato and month(smvfecha) = " & MesF & "  and year(smvfecha) = @anno and (smvorigen = 'M' or smvorigen = 'A')
            union all 
            SELECT        isnull(sum(smvunidad * smvprecio),0) as total,'P' as smvorigen
            FROM no3001.dbo.servmovtos
            WHERE        smvempresa = @empresa and smvcentro = @centro and smvservcontra = @contrato and month(smvfecha) = " & MesF & "  and year(smvfecha) = @anno and (smvorigen <> 'M' and smvorigen <> 'A')"

            Dim strPetticionTotales As New SqlCommand(infoTT, ConexionEXCELETTEE)
            Dim AdaptadorTotales As New SqlDataAdapter(strPetticionTotales)
            Dim TablaTotales As New DataTable
            strPetticionTotales.CommandTimeout = 100
            ' The year is bound as text while MesF is spliced in, the same split as in the client
            ' queries.
            strPetticionTotales.Parameters.AddWithValue("@anno", ComboBox5PETTF.Text)
            strPetticionTotales.Parameters.AddWithValue("@empresa", ValorSql(empresaget))
            strPetticionTotales.Parameters.AddWithValue("@centro", ValorSql(centroget))
            strPetticionTotales.Parameters.AddWithValue("@contrato", ValorSql(contrato))
            Try
                AdaptadorTotales.Fill(TablaTotales)
            Catch ex As Exception
                ConexionEXCELETTEE.Close()
                MsgBox("No se ha podido sacar los totales" & Chr(10) & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' Decimal locals start at 0, so a total whose row is missing would stay 0.
            Dim Totett As Decimal
            Dim Totout As Decimal

            For i As Integer = 0 To (TablaTotales.Rows.Count - 1)
                If Convert.ToString(TablaTotales.Rows(i).Item("smvorigen")) = "M" Then
                    ' The two rows are told apart by the smvorigen label set in the query, not by
                    ' their position.
                    Totett = CDec(Convert.ToString(TablaTotales.Rows(i).Item("total")))
                Else
                    ' Any row not labelled M is taken as the P row, so Totout receives the total
                    ' for the other origins.
                    Totout = CDec(Convert.ToString(TablaTotales.Rows(i).Item("total")))
                End If
            Next

            ' For example, 1200.5 and 300 show as 1200.50, 300.00 and 1500.50; the "0.00" format
            ' always gives two decimals.
            Dim TotalGen As Decimal = Totett + Totout
            Label1totett.Text = Totett.ToString("0.00")
            Label1totout.Text = Totout.ToString("0.00")
            ' TotalGen is added from the unrounded totals, and each label rounds on its own. So
            ' 0.004 and 0.004 show as 0.00 and 0.00, with a total of 0.01.
            Label1tatalg.Text = TotalGen.ToString("0.00")

            ' This handler never sets the wait cursor, so this line only puts the default back.
            Me.Cursor = Cursors.Default
            ConexionEXCELETTEE.Close()
        Next
    End Sub

    ''' <summary>
    ''' Changing company reloads the branch list and preselects one of its branches, so the branch
    ''' shown belongs to the new company.
    ''' </summary>
    Private Sub ComboBox3emp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3emp.SelectedIndexChanged
        ' Unlike Load, each case here also sets the branch text, so the next search maps a branch
        ' code without the user choosing one. Picking HORECA, for example, shows Barcelona, and
        ' the search then uses branch 8.
        Select Case ComboBox3emp.Text
            Case "OUTSOURCING"
                valorEmpresapttEF = "3"
                ComboBox2PETTF.Items.Clear()
                ComboBox2PETTF.Items.Add("Madrid")
                ' The search maps the branch by this text, so setting it here decides the branch
                ' code of the next search.
                ComboBox2PETTF.Text = "Madrid"
                ' Focus moves to the branch combo so the user can change the preselected branch
                ' next.
                ComboBox2PETTF.Select()
            Case "ALDETALLE"
                valorEmpresapttEF = "5"
                Label1.Visible = True
                ComboBox2PETTF.Visible = True
                ComboBox2PETTF.Items.Clear()
                ComboBox2PETTF.Items.Add("Malaga")
                ComboBox2PETTF.Items.Add("Sevilla")
                ' Malaga maps to branch 2 at search time, and Sevilla, the other choice, maps to
                ' 3.
                ComboBox2PETTF.Text = "Malaga"
                ComboBox2PETTF.Select()
            Case "GALVONOR"
                valorEmpresapttEF = "6"
                ComboBox2PETTF.Items.Clear()
                ComboBox2PETTF.Items.Add("Madrid")
                ComboBox2PETTF.Text = "Madrid"
                ComboBox2PETTF.Select()
            Case "HORECA"
                valorEmpresapttEF = "9"
                Label1.Visible = True
                ComboBox2PETTF.Visible = True
                ComboBox2PETTF.Items.Clear()
                ComboBox2PETTF.Items.Add("Barcelona")
                ComboBox2PETTF.Text = "Barcelona"
                ComboBox2PETTF.Select()
        End Select
    End Sub

    ''' <summary>
    ''' Same display as for a pending client, but for a client already marked as invoiced.
    ''' </summary>
    Private Sub DataGridViewpisfac1f_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewpisfac1f.RowHeaderMouseClick
        ' This handler counts the invoiced grid's selection, not the pending one.
        Dim conteo As Integer = 0

        For Each row As DataGridViewRow In DataGridViewpisfac1f.SelectedRows
            conteo = conteo + 1
        Next

        If conteo = 0 Then
            MsgBox("No se ha seleccionado ningun cliente", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Select Case ComboBox7PETTF.Text

            Case "ENERO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '1'"
                MesF = "1"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '1'"
            Case "FEBRERO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '2'"
                MesF = "2"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '2'"
            Case "MARZO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '3'"
                MesF = "3"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '3'"
            Case "ABRIL"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '4'"
                MesF = "4"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '4'"
            Case "MAYO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '5'"
                MesF = "5"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '5'"
            Case "JUNIO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '6'"
                MesF = "6"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '6'"
            Case "JULIO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '7'"
                MesF = "7"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '7'"
            Case "AGOSTO"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '8'"
                MesF = "8"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '8'"
            Case "SEPTIEMBRE"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '9'"
                MesF = "9"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '9'"
            Case "OCTUBRE"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '10'"
                MesF = "10"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '10'"
            Case "NOVIEMBRE"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '11'"
                MesF = "11"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '11'"
            Case "DICIEMBRE"
                Cadena1ETTF = Cadena1ETTF & " AND MONTH(rr.fechainicio) = '12'"
                MesF = "12"
                Cadena1ETTF2 = Cadena1ETTF2 & " AND MONTH(rt.fechainicio) = '12'"
        End Select

        ' The date is built the same way as for pending clients, so both views apply the same
        ' ucentr cut-off.
        Dim fechaF = "1" & "/" & MesF & "/" & ComboBox5PETTF.Text
        Dim idclienteget As String = ""
        Dim idsubclienteget As String = ""
        Dim empresaget As String = ""
        Dim centroget As String = ""
        Dim empresaget1 As String = ""
        Dim ConexionEXCELETTEE As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ConexionEXCELETTEE.Open()

        For Each row As DataGridViewRow In DataGridViewpisfac1f.SelectedRows
            ' The invoiced grid carries the same hidden key columns, because its query shares the
            ' pending query's select list.
            idclienteget = row.Cells("idcliente").Value
            idsubclienteget = row.Cells("idsubcliente").Value
            empresaget = row.Cells("empresa").Value
            centroget = row.Cells("centro").Value

            ' This is the same query as the pending-client detail, so the two copies have to be
            ' edited together.
            Dim infoEXCELPrivavia = "SELECT empresa, centro,[scocodigo],[PLINEA], 0 as contador,400 as trabajador,
        idcategoria,0 as cencepto,[utconcfact],@fecha as fecha,'M' as origen,
        sum(pisos.[HABITACIONES]) as cantidad,isnull([spfvalor],0) as precio

        ,pisos.[IDLABOR], isnull([spfvalor],0) * sum(pisos.[HABITACIONES]) as total

               FROM [PRIVAVIA].[dbo].[RESTAURACION]
          inner join PISOS on ID = IDPETICION
          left join [no3001].[dbo].[servcontratos] on [scoempresa] = @empresa and [scocentro] = @centro
          and [scocliente] = @idcliente --and scocencli = @idsubcliente
          left join[no3001].[dbo].[ucentr] on [utempresa] = @empresa and utcentro = @centro and utcliente = @idcliente and utcencli = @idsubcliente
          and [utcategoria] = idcategoria and utunitario = pisos.[IDLABOR] and (utffinal is null or utffinal >= @fecha)
          left join [no3001].[dbo].[servpreciosfac] on spfempresa = @empresa and spfservcontra = [scocodigo] and idcategoria = [spfcatepuesto]
          and [spflinea] = PISOS.PLINEA and [spfcentro] = @centro and [spfconcfact] = [utconcfact] 

          where 
          (PISOS.IDLABOR >= 700 and PISOS.IDLABOR <= 799)  and 
          month(FECHAINICIO) = " & MesF & " and YEAR(FECHAINICIO) = @anno
          AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)

          and SUBSTRING(zona,2,3) = CAST(@idcliente AS int) and SUBSTRING(zona,1,1) = CAST(@empresa AS int)
          and TIPOCONTRATO = 'DIARIO DE CONTRATO'
          and CENTRO = @centro
          group by pisos.[IDLABOR],[PLINEA],[scocodigo],idcategoria,[utconcfact],[spfvalor],empresa,centro

          union all

          SELECT empresa,centro,[scocodigo],[PLINEA], 0 as contador,400 as trabajador,
        idcategoria,0 as cencepto,[utconcfact],@fecha as fecha,'M' as origen,
        sum(pisos.HORASTOTAL) as cantidad,isnull([spfvalor],0) as precio

        ,pisos.[IDLABOR], isnull([spfvalor],0) * sum(pisos.HORASTOTAL) as total

               FROM [PRIVAVIA].[dbo].[RESTAURACION]
          inner join PISOS on ID = IDPETICION
          left join [no3001].[dbo].[servcontratos] on [scoempresa] = @empresa and [scocentro] = @centro
          and [scocliente] = @idcliente --and scocencli = @idsubcliente
          left join[no3001].[dbo].[ucentr] on [utempresa] = @empresa and utcentro = @centro and utcliente = @idcliente and utcencli = @idsubcliente
          and [utcategoria] = idcategoria and utunitario = pisos.[IDLABOR] and (utffinal is null or utffinal >= @fecha)
          left join [no3001].[dbo].[servpreciosfac] on spfempresa = @empresa and spfservcontra = [scocodigo] and idcategoria = [spfcatepuesto]
          and [spflinea] = PISOS.PLINEA and [spfcentro] = @centro and [spfconcfact] = [utconcfact] 

          where 
          (PISOS.IDLABOR >= 600 and PISOS.IDLABOR <= 699)  and 
          month(FECHAINICIO) = " & MesF & " and YEAR(FECHAINICIO) = @anno
          AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
          and SUBSTRING(zona,2,3) = CAST(@idcliente AS int) and SUBSTRING(zona,1,1) = CAST(@empresa AS int)
          and TIPOCONTRATO = 'DIARIO DE CONTRATO'
          and CENTRO = @centro
          group by pisos.[IDLABOR],[PLINEA],[scocodigo],idcategoria,[utconcfact],[spfvalor],empresa,centro

          union all

          SELECT empresa,centro,[scocodigo],[PLINEA], 0 as contador,400 as trabajador,
        idcategoria,0 as cencepto,[utconcfact],@fecha as fecha,'M' as origen,
        sum(pisos.[HABITACIONES]) as cantidad,isnull([spfvalor],0) as precio

        ,pisos.[IDLABOR], isnull([spfvalor],0) * sum(pisos.[HABITACIONES]) as total

               FROM [PRIVAVIA].[dbo].[RESTAURACION]
          inner join PISOS on ID = IDPETICION
          left join [no3001].[dbo].[servcontratos] on [scoempresa] = @empresa and [scocentro] = @centro
          and [scocliente] = @idcliente --and scocencli = @idsubcliente
          left join[no3001].[dbo].[ucentr] on [utempresa] = @empresa and utcentro = @centro and utcliente = @idcliente and utcencli = @idsubcliente
          and [utcategoria] = idcategoria and utunitario = pisos.[IDLABOR] and (utffinal is null or utffinal >= @fecha)
          left join [no3001].[dbo].[servpreciosfac] on spfempresa = @empresa and spfservcontra = [scocodigo] and idcategoria = [spfcatepuesto]
          and [spflinea] = PISOS.PLINEA and [spfcentro] = @centro and [spfconcfact] = [utconcfact] 

          where 
          (PISOS.IDLABOR >= 800 and PISOS.IDLABOR <= 899)  and PISOS.IDLABOR <> 807  and 
          month(FECHAINICIO) = " & MesF & " and YEAR(FECHAINICIO) = @anno
          AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
          and SUBSTRING(zona,2,3) = CAST(@idcliente AS int) and SUBSTRING(zona,1,1) = CAST(@empresa AS int)
          and TIPOCONTRATO = 'DIARIO DE CONTRATO'
          and CENTRO = @centro
          group by pisos.[IDLABOR],[PLINEA],[scocodigo],idcategoria,[utconcfact],[spfvalor],empresa,centro

          union all

          SELECT empresa,centro,[scocodigo],[PLINEA], 0 as contador,400 as trabajador,
        idcategoria,0 as cencepto,[utconcfact],@fecha as fecha,'M' as origen,
        sum(HORAS2) as cantidad,isnull([spfvalor],0) as precio

        ,pisos.[IDLABOR], isnull([spfvalor],0) * sum(horas2) as total

               FROM [PRIVAVIA].[dbo].[RESTAURACION]
          inner join PISOS on ID = IDPETICION
          left join [no3001].[dbo].[servcontratos] on [scoempresa] = 6 and [scocentro] = @centro
          and [scocliente] = @idcliente --and scocencli = @idsubcliente
          left join[no3001].[dbo].[ucentr] on [utempresa] = 6 and utcentro = @centro and utcliente = @idcliente and utcencli = @idsubcliente
          and [utcategoria] = idcategoria and utunitario = pisos.[IDLABOR] and (utffinal is null or utffinal >= @fecha)
          left join [no3001].[dbo].[servpreciosfac] on spfempresa = 6 and spfservcontra = [scocodigo] and idcategoria = [spfcatepuesto]
          and [spflinea] = PISOS.PLINEA and [spfcentro] = @centro and [spfconcfact] = [utconcfact] 

          where 
          PISOS.IDLABOR = 807  and 
          month(FECHAINICIO) = " & MesF & " and YEAR(FECHAINICIO) = @anno
          AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
          and SUBSTRING(zona,2,3) = CAST(@idcliente AS int) and SUBSTRING(zona,1,1) = CAST(@empresa AS int)
          and TIPOCONTRATO = 'DIARIO DE CONTRATO'
          and CENTRO = @centro
          group by pisos.[IDLABOR],[PLINEA],[scocodigo],idcategoria,[utconcfact],[spfvalor],empresa,centro"

            ' An invoiced client's detail is recomputed from RESTAURACION and PISOS, not read back
            ' from servmovtos. It shows the current source rows, which may differ from what was
            ' posted.
            Dim strPetticionETTEEXCEL As New SqlCommand(infoEXCELPrivavia, ConexionEXCELETTEE)
            Dim AdaptadorETTEEXCEL As New SqlDataAdapter(strPetticionETTEEXCEL)
            Dim TablaETTEEXCEL As New DataTable
            strPetticionETTEEXCEL.CommandTimeout = 100
            strPetticionETTEEXCEL.Parameters.AddWithValue("@fecha", fechaF)
            strPetticionETTEEXCEL.Parameters.AddWithValue("@anno", ComboBox5PETTF.Text)
            strPetticionETTEEXCEL.Parameters.AddWithValue("@empresa", ValorSql(empresaget))
            strPetticionETTEEXCEL.Parameters.AddWithValue("@centro", ValorSql(centroget))
            strPetticionETTEEXCEL.Parameters.AddWithValue("@idcliente", ValorSql(idclienteget))
            strPetticionETTEEXCEL.Parameters.AddWithValue("@idsubcliente", ValorSql(idsubclienteget))
            Try
                AdaptadorETTEEXCEL.Fill(TablaETTEEXCEL)
            Catch ex As Exception
                ConexionEXCELETTEE.Close()
                MsgBox("No se ha podido obtener los clientes" & Chr(10) & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' Same column layout as the pending-client detail; it depends on the SELECT order.
            DataGridViewdetfac.DataSource = TablaETTEEXCEL
            DataGridViewdetfac.Columns(0).Visible = False
            DataGridViewdetfac.Columns(1).Visible = False
            DataGridViewdetfac.Columns(2).HeaderText = "contrato"
            DataGridViewdetfac.Columns(2).Width = 40
            DataGridViewdetfac.Columns(3).HeaderText = "Linea"
            DataGridViewdetfac.Columns(3).Width = 40
            DataGridViewdetfac.Columns(4).Visible = False
            DataGridViewdetfac.Columns(5).Visible = False
            DataGridViewdetfac.Columns(6).HeaderText = "Catg"
            DataGridViewdetfac.Columns(6).Width = 40
            DataGridViewdetfac.Columns(7).Visible = False
            DataGridViewdetfac.Columns(8).HeaderText = "ConFac"
            DataGridViewdetfac.Columns(8).Width = 40
            DataGridViewdetfac.Columns(9).Visible = False
            DataGridViewdetfac.Columns(10).Visible = False
            DataGridViewdetfac.Columns(11).HeaderText = "Cantidad"
            DataGridViewdetfac.Columns(11).Width = 80
            DataGridViewdetfac.Columns(12).HeaderText = "Precio"
            DataGridViewdetfac.Columns(12).Width = 80
            DataGridViewdetfac.Columns(13).HeaderText = "Labor"
            DataGridViewdetfac.Columns(13).Width = 80
            DataGridViewdetfac.Columns(14).HeaderText = "Total"
            DataGridViewdetfac.Columns(14).Width = 100

            ' As above, only the first detail row's contract is totalled.
            Dim contrato As String = If(TablaETTEEXCEL.Rows.Count > 0, Convert.ToString(TablaETTEEXCEL.Rows(0).Item("scocodigo")), "")


            ' This is the same totals query as for pending clients. The movements posted by this
            ' form carry origin M and so count in the ETT total.
            Dim infoTT = "SELECT        isnull(sum(smvunidad * smvprecio),0) as total,'M' as smvorigen
            FROM no3001.dbo.servmovtos
            WHERE        smvempresa = @empresa and smvcentro = @centro and smvservcontra = @contrato and month(smvfecha) = " & MesF & "  and year(smvfecha) = @anno and (smvorigen = 'M' or smvorigen = 'A')
            union all 
            SELECT        isnull(sum(smvunidad * smvprecio),0) as total,'P' as smvorigen
            FROM no3001.dbo.servmovtos
            WHERE        smvempresa = @empresa and smvcentro = @centro and smvservcontra = @contrato and month(smvfecha) = " & MesF & "  and year(smvfecha) = @anno and (smvorigen <> 'M' and smvorigen <> 'A')"

            Dim strPetticionTotales As New SqlCommand(infoTT, ConexionEXCELETTEE)
            Dim AdaptadorTotales As New SqlDataAdapter(strPetticionTotales)
            Dim TablaTotales As New DataTable
            strPetticionTotales.CommandTimeout = 100
            strPetticionTotales.Parameters.AddWithValue("@anno", ComboBox5PETTF.Text)
            strPetticionTotales.Parameters.AddWithValue("@empresa", ValorSql(empresaget))
            strPetticionTotales.Parameters.AddWithValue("@centro", ValorSql(centroget))
            strPetticionTotales.Parameters.AddWithValue("@contrato", ValorSql(contrato))
            Try
                AdaptadorTotales.Fill(TablaTotales)
            Catch ex As Exception
                ConexionEXCELETTEE.Close()
                MsgBox("No se ha podido sacar los totales" & Chr(10) & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim Totett As Decimal
            Dim Totout As Decimal

            For i As Integer = 0 To (TablaTotales.Rows.Count - 1)
                If Convert.ToString(TablaTotales.Rows(i).Item("smvorigen")) = "M" Then
                    Totett = CDec(Convert.ToString(TablaTotales.Rows(i).Item("total")))
                Else
                    Totout = CDec(Convert.ToString(TablaTotales.Rows(i).Item("total")))
                End If
            Next

            Dim TotalGen As Decimal = Totett + Totout
            Label1totett.Text = Totett.ToString("0.00")
            Label1totout.Text = Totout.ToString("0.00")
            Label1tatalg.Text = TotalGen.ToString("0.00")

            Me.Cursor = Cursors.Default
            ConexionEXCELETTEE.Close()
        Next
    End Sub
End Class
