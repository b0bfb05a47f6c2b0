' When the sub-client centre chosen in ComboBox3DC changes, this handler first reads that centre's
' zone code from the ConexionSYDANIA database and keeps it in VarZona. It then derives a company
' and client key, either from the zone code or, when the zone is blank, from the current company
' and TextBox11DC. With that key it loads the contract lines active on @fecha from the
' ConexionPrivavia database into ComboBox1DC. It leaves the chosen line in VarLinea and the first
' row's service contract in VarContraServ. Each failure shows a message, resets the cursor and
' returns early.
Imports System.Data.SqlClient

Partial Public Class DatosContrato2
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox3DC_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3DC.SelectedIndexChanged
        Try
            ' A SelectedValue that cannot be compared as a number makes this comparison throw, and
            ' the Catch then ends the handler without any message.
            If ComboBox3DC.SelectedValue < 0 Then
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try

        ' Blocked centres and centres with placeholder names are excluded, and only the first
        ' returned row's cclzona is used below.
        Dim CommandZonaCodigo As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE,cclzona FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @clcodigo) AND ( CLEMPRESA = @clempresa AND CLCENTRO = @clcentro ) 
                        and cclCENTROCLIENTE = @cclcentrocliente AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        ' Appending "" turns Nothing into an empty string, so every parameter always gets a string
        ' value.
        CommandZonaCodigo.Parameters.AddWithValue("@clcodigo", TextBox11DC.Text & "")
        CommandZonaCodigo.Parameters.AddWithValue("@clempresa", AsignacionVariables.valorEmpresa & "")
        CommandZonaCodigo.Parameters.AddWithValue("@clcentro", AsignacionVariables.valorCentro & "")
        CommandZonaCodigo.Parameters.AddWithValue("@cclcentrocliente", ComboBox3DC.SelectedValue & "")
        Dim DataAdapterZona As New SqlDataAdapter(CommandZonaCodigo)
        Dim DataTableZona As New DataTable
        Try
            DataAdapterZona.Fill(DataTableZona)
        Catch ex As Exception
            ' A failed query gets the same message as a missing zone.
            MsgBox("No tiene la zona metida, habla con informática o Rodrigo para que la añada", vbCritical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        If DataTableZona.Rows.Count > 0 Then
            ' Convert.ToString turns a DBNull zone into "", which sends the code to the fallback
            ' branch below.
            VarZona = Convert.ToString(DataTableZona.Rows(0)("cclzona"))
        Else
            MsgBox("No tiene la zona metida, habla con informática o Rodrigo para que la añada", vbCritical)
            Cursor = Cursors.Default
            Exit Sub
        End If

        Dim ConsultaZona As String = ""
        Dim ZonaEmpresa As String = ""
        Dim ZonaCliente As String = ""

        If VarZona <> "" Then
            ConsultaZona = "sliempresa = @sliempresa AND slicliente = @slicliente"
            ' The first character is the company and the next three are the client; for example,
            ' "1234" gives "1" and "234", while "12" gives "1" and "2".
            ZonaEmpresa = Mid(VarZona, 1, 1)
            ZonaCliente = Mid(VarZona, 2, 3)
        Else
            ' Both branches use the same filter text and differ only in the values bound to it.
            ConsultaZona = "sliempresa = @sliempresa AND slicliente = @slicliente"
            ZonaEmpresa = valorEmpresa & ""
            ZonaCliente = TextBox11DC.Text & ""
        End If

        Dim varzona2 As Object = VarZona

        ' A value of 0 passes the first check but stops here, so VarZona is updated while no lines
        ' are loaded.
        If ComboBox3DC.SelectedValue > 0 Then
            Dim CommandLinContra As SqlCommand

            Try
                ' The database name is built from ModoSG. A line counts as active when it starts
                ' on or before @fecha and either has no planned end or ends on or after it.
                CommandLinContra = New SqlCommand("SELECT [sliempresa]
      ,[slicentro]
      ,[sliservcontra]
      ,[slilinea]
      ,[slicliente]
      ,[slicencli]
      ,[sliobservaciones]
        FROM [no3" & ModoSG & "].[dbo].[servlineas]
        where " & ConsultaZona & " AND slicentro = @slicentro and
         ((slifechaini <= @fecha and slifechafinprev is null) or 
        (slifechaini <= @fecha and [slifechafinprev] >= @fecha))

        order by sliempresa, slicliente", ConexionPrivavia)
                CommandLinContra.Parameters.AddWithValue("@sliempresa", ZonaEmpresa)
                CommandLinContra.Parameters.AddWithValue("@slicliente", ZonaCliente)
                CommandLinContra.Parameters.AddWithValue("@slicentro", AsignacionVariables.valorCentro & "")
                CommandLinContra.Parameters.AddWithValue("@fecha", USUARIOTXT & "")
                Dim DataTableLinCon As New DataTable
                Dim DataAdaptapterLinCon As New SqlDataAdapter(CommandLinContra)
                DataAdaptapterLinCon.Fill(DataTableLinCon)

                If DataTableLinCon.Rows.Count > 0 Then
                    ComboBox1DC.Visible = True
                    With ComboBox1DC
                        ' Binding selects the first row, so VarLinea starts as that row's
                        ' slilinea.
                        .DataSource = DataTableLinCon
                        .DisplayMember = "sliobservaciones"
                        .ValueMember = "slilinea"
                        .Select()
                    End With
                    VarLinea = ComboBox1DC.SelectedValue
                    ' This starts from the first row; choosing another line in the list updates it.
                    VarContraServ = Convert.ToString(DataTableLinCon.Rows(0)("sliservcontra"))
                Else
                    ' With no lines, VarLinea and VarContraServ keep whatever values they held
                    ' before.
                    MsgBox("No tiene linea de contratación, no se puede crear esta presencia", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            Catch ex As Exception
                ' Errors from the query, the fill or the binding all end here.
                MsgBox("No tiene linea de contratación", vbCritical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
        End If
    End Sub
End Class
