' Handles a new client choice in ComboBox1NPC. It loads that client's unblocked sub-centres, binds
' them to ComboBox2NPC, and refills two grids of client requests: validated ones in
' DataGridsolicitados and unvalidated ones in DataGridViewPC. The chosen client, company and
' centre go through AsignacionVariables. The sub-centre result becomes the SQL filter text in
' cadenacliysub and cadenacliysub2, which both request queries append after their own WHERE
' conditions. Sub-centres come from ConexionSYDANIA and requests from ConexionPrivavia, so the
' filter crosses between them as text rather than as a join.
Imports System
Imports System.Windows.Forms.ComboBox
Imports System.Data
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms
Imports itextsharp.text.pdf
Imports iTextSharp.text
Imports System.Deployment.Application
Imports System.Windows.Forms

Partial Public Class PeticionesCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every exit, normal or failed, sets the cursor back to Default. If the second request fill
    ''' fails, the validated grid has already been refilled and the unvalidated grid keeps its
    ''' cleared table.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1NPC.SelectedIndexChanged

        Try
            ' Binding the list in Load raises this event while SelectedValue is still the row itself;
            ' Load builds the filters and fills the grids after it.
            If TypeOf ComboBox1NPC.SelectedValue Is DataRowView Then Exit Sub
            ' Cli is the selected client code and CliE its shown text. The sub-centre query and
            ' the literal filter built below both read Cli back.
            AsignacionVariables.Cli = ComboBox1NPC.SelectedValue
            AsignacionVariables.CliE = ComboBox1NPC.Text
            ' cadenitaA only splices this condition into the sub-centre query; the values arrive
            ' as parameters. It is emptied once that query has run.
            cadenitaA = " ( clientes.clcodigo = @cli
                            and clempresa = @empresa and cclcentro = @centro)"
            ' A sub-centre counts as unblocked when cclbloqueado is 'N' or null. Rows whose name
            ' is in the fixed exclusion list never reach ComboBox2NPC or the request filter.
            Dim subclientes = New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE " & cadenitaA & "  AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
            ' If(value, "") turns Nothing into an empty string, because AddWithValue with Nothing
            ' leaves the parameter unsupplied and the fill would throw.
            subclientes.Parameters.AddWithValue("@cli", If(AsignacionVariables.Cli, ""))
            subclientes.Parameters.AddWithValue("@empresa", If(AsignacionVariables.valorEmpresa, ""))
            subclientes.Parameters.AddWithValue("@centro", If(AsignacionVariables.valorCentro, ""))
            Dim subclientesAdaptador = New SqlDataAdapter(subclientes)
            Dim subclientesTabla = New DataTable
            Try
                subclientesAdaptador.Fill(subclientesTabla)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' All filter state is rebuilt on each selection, so nothing from the previously chosen
            ' client carries into the new queries.
            cadenitaA = ""
            cadenacliysub = ""
            cadenacliysub2 = ""
            valoresCentros.Clear()
            For i As Integer = 0 To subclientesTabla.Rows.Count - 1
                Dim Subclienteparacadena As String
                Dim Clienteparacadena As String
                Dim Empresaparacadena As String
                Dim Centroparacadena As String

                ' Doubling single quotes keeps each value one SQL literal; a code O'B is written
                ' as 'O''B'.
                Subclienteparacadena = Replace(Convert.ToString(subclientesTabla.Rows(i).Item("cclcentrocliente")), "'", "''")
                Clienteparacadena = Replace(AsignacionVariables.Cli, "'", "''")
                Empresaparacadena = Replace(AsignacionVariables.valorEmpresa, "'", "''")
                Centroparacadena = Replace(AsignacionVariables.valorCentro, "'", "''")
                ' The first row also fixes cadenacliysub2 with client, company and centre as
                ' literals; later rows only add OR terms. With three sub-centres this gives
                ' "PCIDSUBCLIENTE = 'x' OR PCIDSUBCLIENTE = 'y' OR PCIDSUBCLIENTE = 'z'".
                If cadenacliysub = "" Then
                    cadenacliysub = " PCIDSUBCLIENTE = '" & Subclienteparacadena & "'"
                    cadenacliysub2 = " and PCIDCLIENTE = '" & Clienteparacadena & "' and PCEMPRESA = '" & Empresaparacadena & "' and PCCENTRO = '" & Centroparacadena & "'"
                Else
                    cadenacliysub = cadenacliysub & " OR PCIDSUBCLIENTE = '" & Subclienteparacadena & "'"
                End If
            Next
            ' With sub-centres 10 and 20 this gives " AND ( PCIDSUBCLIENTE = '10' OR
            ' PCIDSUBCLIENTE = '20')". The parentheses keep the ORs from binding with the
            ' surrounding ANDs. With no sub-centres the sub-centre filter stays empty, and the
            ' request queries are limited only by the client, company and centre filter.
            If cadenacliysub <> "" Then
                cadenacliysub = " AND (" & cadenacliysub & ")"
            Else
                ' With no sub-centres the client filter uses placeholders instead of literals.
                ' Those values must be on each request command before Fill, and ParametrosFiltro
                ' is called on both commands just before their adapters are built.
                cadenacliysub2 = " and PCIDCLIENTE = @pcidcliente and PCEMPRESA = @pcempresa and PCCENTRO = @pccentro"
            End If

            ' Binding a non-empty table selects its first row, so CLI2 and CLIE2 below take the
            ' first sub-centre. With an empty table SelectedValue is Nothing.
            With ComboBox2NPC
                .DataSource = subclientesTabla
                .DisplayMember = "CCLNOMBRE"
                .ValueMember = "cclCENTROCLIENTE"
                .Select()
            End With

            AsignacionVariables.CLI2 = ComboBox2NPC.SelectedValue
            AsignacionVariables.CLIE2 = ComboBox2NPC.Text


        Catch ex As Exception
            ' Any error in the lookup stage stops the handler before either grid is touched.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Empties the table still bound to the grid before a new one replaces it. On the first
        ' fill DataSource is Nothing and the clear is skipped.
        dtLimpia = DataGridsolicitados.DataSource
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If

        ' Only validated ('S'), uncompleted requests, newest start date first. The ID is
        ' left-padded with zeros to eight characters, so 123 becomes replicate('0', 5) + '123' =
        ' '00000123'. The sub-centre OR group and the client filter follow the fixed conditions.
        Dim solicitados = New SqlCommand("SELECT 
            replicate ('0',(8 - len(IDPETCLI))) + convert(varchar, IDPETCLI) as IDPETCLI
            ,[PCLIENTE]
            ,[PCSUBCLIENTE]
            ,[PCCATEGORIA]
            ,[PCFECHAINICIO]
            ,[PCFECHAFIN],[PCHORAENTRADA]
            ,[PCHORASALIDA]
            ,[PCHORAS],[PCCANTIDAD]
            ,[PCFECHA],[PCOBSERVACIONES],[PCCOMPLETADA],PCPROYECTO,[PCUBICACION]
            ,[PCGRUPO],[PCIDCLIENTE]
      ,[PCIDSUBCLIENTE]
      ,[PCCANTIDAD]
      ,[PCIDCATEGORIA],[PCEMPRESA]
      ,[PCCENTRO],PCTIPOCAT FROM [PETICIONESCLIENTES] where pcvalidado = 'S' and PCCOMPLETADA = 'N' " & cadenacliysub & " " & cadenacliysub2 & "  ORDER BY PCFECHAINICIO desc", ConexionPrivavia)
        ' Called on each request command before its fill; see the placeholder case above.
        ParametrosFiltro(solicitados)
        Dim solicitadosAdaptador = New SqlDataAdapter(solicitados)
        Dim solicitadosTabla = New DataTable
        Try
            solicitadosAdaptador.Fill(solicitadosTabla)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Label3NPC shows how many validated requests matched.
        Label3NPC.Text = solicitadosTabla.Rows.Count
        DataGridsolicitados.DataSource = solicitadosTabla


        ' Columns are set by position, which follows the SELECT order, so reordering or adding
        ' fields there shifts every index below. PCCANTIDAD is selected twice; the second copy
        ' sits at index 18.
        DataGridsolicitados.Columns(0).HeaderText = "Nº"
        DataGridsolicitados.Columns(0).Width = 60

        DataGridsolicitados.Columns(1).HeaderText = "Centro"
        DataGridsolicitados.Columns(1).Width = 180

        DataGridsolicitados.Columns(2).HeaderText = "Departamento"
        DataGridsolicitados.Columns(2).Width = 180

        DataGridsolicitados.Columns(3).HeaderText = "Categoria"
        DataGridsolicitados.Columns(3).Width = 160

        DataGridsolicitados.Columns(4).HeaderText = "Inicio"
        DataGridsolicitados.Columns(4).Width = 80

        DataGridsolicitados.Columns(5).HeaderText = "Fin"
        DataGridsolicitados.Columns(5).Width = 80

        DataGridsolicitados.Columns(6).HeaderText = "Entrada"
        DataGridsolicitados.Columns(6).Width = 50

        DataGridsolicitados.Columns(7).HeaderText = "Salida"
        DataGridsolicitados.Columns(7).Width = 50

        DataGridsolicitados.Columns(8).HeaderText = "Horas"
        DataGridsolicitados.Columns(8).Width = 50

        DataGridsolicitados.Columns(9).HeaderText = "Cant"
        DataGridsolicitados.Columns(9).Width = 35

        DataGridsolicitados.Columns(10).HeaderText = "Fecha Pet."
        DataGridsolicitados.Columns(10).Width = 100

        DataGridsolicitados.Columns(11).HeaderText = "Observaciones"
        DataGridsolicitados.Columns(11).Width = 150

        ' Index 12 is PCCOMPLETADA, always 'N' under this query's WHERE.
        DataGridsolicitados.Columns(12).Visible = False

        ' Index 13 is PCPROYECTO, kept in the row data but not shown.
        DataGridsolicitados.Columns(13).Visible = False

        ' Index 14 is PCUBICACION, the only location field shown.
        DataGridsolicitados.Columns(14).HeaderText = "Ubicación"
        DataGridsolicitados.Columns(14).Width = 150

        DataGridsolicitados.Columns(15).HeaderText = "Grupo"
        DataGridsolicitados.Columns(15).Width = 150

        ' Indexes 16 to 22 are the client, sub-centre, category, company and centre codes, the
        ' second quantity and PCTIPOCAT. They stay in the bound rows but are not shown.
        DataGridsolicitados.Columns(16).Visible = False

        DataGridsolicitados.Columns(17).Visible = False

        DataGridsolicitados.Columns(18).Visible = False

        DataGridsolicitados.Columns(19).Visible = False

        DataGridsolicitados.Columns(20).Visible = False

        DataGridsolicitados.Columns(21).Visible = False

        DataGridsolicitados.Columns(22).Visible = False

        ' The loop covers indexes 0 to 21. Index 22 is outside it but is hidden anyway.
        For i As Integer = 0 To 21
            DataGridsolicitados.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next


        ' Same clearing step as above, for the unvalidated grid.
        dtLimpia = DataGridViewPC.DataSource
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If

        ' Same query as the validated one except pcvalidado = 'N'. Both use the same filter
        ' strings, so the two grids always show the same client and sub-centres.
        Dim pendientes = New SqlCommand("SELECT 
            replicate ('0',(8 - len(IDPETCLI))) + convert(varchar, IDPETCLI) as IDPETCLI
            ,[PCLIENTE]
            ,[PCSUBCLIENTE]
            ,[PCCATEGORIA]
            ,[PCFECHAINICIO]
            ,[PCFECHAFIN],[PCHORAENTRADA]
            ,[PCHORASALIDA]
            ,[PCHORAS],[PCCANTIDAD]
            ,[PCFECHA],[PCOBSERVACIONES],[PCCOMPLETADA],PCPROYECTO,[PCUBICACION]
            ,[PCGRUPO],[PCIDCLIENTE]
      ,[PCIDSUBCLIENTE]
      ,[PCCANTIDAD]
      ,[PCIDCATEGORIA],[PCEMPRESA]
      ,[PCCENTRO],PCTIPOCAT FROM [PETICIONESCLIENTES] where  pcvalidado = 'N' and PCCOMPLETADA = 'N' " & cadenacliysub & " " & cadenacliysub2 & " ORDER BY PCFECHAINICIO desc", ConexionPrivavia)
        ParametrosFiltro(pendientes)
        Dim pendientesAdaptador = New SqlDataAdapter(pendientes)
        Dim pendientesTabla = New DataTable
        Try
            ' A failure here leaves the unvalidated grid with its cleared table, while the
            ' validated grid already shows the new client.
            pendientesAdaptador.Fill(pendientesTabla)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' profundidad1 holds the unvalidated count. Unlike the validated count, it is not written
        ' to a label.
        Dim profundidad1 As Integer = pendientesTabla.Rows.Count
        DataGridViewPC.DataSource = pendientesTabla

        ' Same positional layout as DataGridsolicitados, because both grids bind the same SELECT
        ' list. A change to one column setup needs the same change in the other.
        DataGridViewPC.Columns(0).HeaderText = "Nº"
        DataGridViewPC.Columns(0).Width = 60

        DataGridViewPC.Columns(1).HeaderText = "Centro"
        DataGridViewPC.Columns(1).Width = 180

        DataGridViewPC.Columns(2).HeaderText = "Departamento"
        DataGridViewPC.Columns(2).Width = 180

        DataGridViewPC.Columns(3).HeaderText = "Categoria"
        DataGridViewPC.Columns(3).Width = 160

        DataGridViewPC.Columns(4).HeaderText = "Inicio"
        DataGridViewPC.Columns(4).Width = 80

        DataGridViewPC.Columns(5).HeaderText = "Fin"
        DataGridViewPC.Columns(5).Width = 80

        DataGridViewPC.Columns(6).HeaderText = "Entrada"
        DataGridViewPC.Columns(6).Width = 50

        DataGridViewPC.Columns(7).HeaderText = "Salida"
        DataGridViewPC.Columns(7).Width = 50

        DataGridViewPC.Columns(8).HeaderText = "Horas"
        DataGridViewPC.Columns(8).Width = 50

        DataGridViewPC.Columns(9).HeaderText = "Cant"
        DataGridViewPC.Columns(9).Width = 35

        DataGridViewPC.Columns(10).HeaderText = "Fecha Pet."
        DataGridViewPC.Columns(10).Width = 100

        DataGridViewPC.Columns(11).HeaderText = "Observaciones"
        DataGridViewPC.Columns(11).Width = 150

        ' Index 12 is PCCOMPLETADA, fixed to 'N' by the query.
        DataGridViewPC.Columns(12).Visible = False

        DataGridViewPC.Columns(13).Visible = False

        DataGridViewPC.Columns(14).HeaderText = "Ubicación"
        DataGridViewPC.Columns(14).Width = 150

        DataGridViewPC.Columns(15).HeaderText = "Grupo"
        DataGridViewPC.Columns(15).Width = 150

        ' Indexes 16 to 22 hold the same hidden code fields as in the validated grid.
        DataGridViewPC.Columns(16).Visible = False

        DataGridViewPC.Columns(17).Visible = False

        DataGridViewPC.Columns(18).Visible = False

        DataGridViewPC.Columns(19).Visible = False

        DataGridViewPC.Columns(20).Visible = False

        DataGridViewPC.Columns(21).Visible = False

        DataGridViewPC.Columns(22).Visible = False

        ' As above, index 22 is left out of the colouring but is hidden.
        For i As Integer = 0 To 21
            DataGridViewPC.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' Reached only after both grids were filled; the error paths reset the cursor themselves
        ' before leaving.
        Me.Cursor = Cursors.Default
    End Sub

End Class
