' Handles the contract form's filters and lookups. Picking a client centre in ComboBox3DC reads
' that centre's zone, then loads the contract lines active on FechainicioDC into ComboBox1DC and
' sets VarLineaDC and VarContraServDC from the shown line. The date picker writes FechainicioDC as
' day/month/year text for that lookup. The filter button builds Cadena1 from the chosen year and
' month, fills the grid with the matching presences for NEXODC, and then empties Cadena1. Another
' button appends Cadena1 as it stands, joins the presences' day-and-hours text and writes it into
' the contract's function field. Two functions post a Telegram message about a removed presence.
Partial Public Class DatosContrato
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' If the comparison throws, for example when SelectedValue is not yet a number during binding,
    ''' the handler quietly does nothing.
    ''' </summary>
    Private Sub ComboBox3DC_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox3DC.SelectedValueChanged
        Try
            If ComboBox3DC.SelectedValue < 0 Then Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try

        ' Finds the centre for the client code typed in TextBox11DC under the current company and
        ' centre. It skips blocked centres and a fixed set of placeholder names. Only the first
        ' returned row is used.
        Dim comandoc As New SqlClient.SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE,cclzona FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @clcodigo) AND ( CLEMPRESA = @clempresa AND CLCENTRO = @clcentro ) 
                        and cclCENTROCLIENTE = @cclcentrocliente AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        comandoc.Parameters.AddWithValue("@clcodigo", TextBox11DC.Text)
        comandoc.Parameters.AddWithValue("@clempresa", valorEmpresaDC)
        comandoc.Parameters.AddWithValue("@clcentro", valorCentroDC)
        comandoc.Parameters.AddWithValue("@cclcentrocliente", Convert.ToString(ComboBox3DC.SelectedValue))
        Dim adaptadorc As New SqlClient.SqlDataAdapter(comandoc)
        Dim tablaTTIc As New DataTable
        Try
            adaptadorc.Fill(tablaTTIc)

        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' With no matching centre the handler stops silently, so VarZona and the line variables
        ' keep whatever they held before.
        If tablaTTIc.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        VarZona = Convert.ToString(tablaTTIc.Rows(0)("cclzona"))

        Dim Cadena As String = ""
        Dim CadenaEmpresa As String
        Dim CadenaCliente As String

        ' Cadena is the same text in both branches; only the parameter values differ. A non-empty
        ' zone is split by position: its first character is the company and the next three are the
        ' client, so "2045" gives company "2" and client "045". A shorter zone just yields shorter
        ' pieces. An empty zone falls back to the form's company and the typed client code.
        If VarZona <> "" Then
            Cadena = "sliempresa = @sliempresa AND slicliente = @slicliente"
            CadenaEmpresa = Mid(VarZona, 1, 1)
            CadenaCliente = Mid(VarZona, 2, 3)

        Else
            Cadena = "sliempresa = @sliempresa AND slicliente = @slicliente"
            CadenaEmpresa = valorEmpresaDC
            CadenaCliente = TextBox11DC.Text
        End If

        Dim vzona = VarZona
        ' Only positive centre values look up lines; a value of zero leaves ComboBox1DC and the
        ' line variables untouched.
        If ComboBox3DC.SelectedValue > 0 Then
            Try
                ' Returns the lines active on FechainicioDC: they start on or before it and have
                ' either no planned end or a planned end on or after it. Cadena is fixed text, so
                ' every value still travels as a parameter. The date is sent as text, so the
                ' server's conversion of the day/month/year string decides how it is read.
                Dim comandoPres As New SqlClient.SqlCommand("SELECT [sliempresa]
      ,[slicentro]
      ,[sliservcontra]
      ,[slilinea]
      ,[slicliente]
      ,[slicencli]
      ,[sliobservaciones]
        FROM [no3001].[dbo].[servlineas]
        where " & Cadena & " AND slicentro = @slicentro  AND 
         ((slifechaini <= @fechaini and slifechafinprev is null) or 
        (slifechaini <= @fechaini and [slifechafinprev] >= @fechaini))

        order by sliempresa, slicliente", ConexionPrivavia)
                comandoPres.Parameters.AddWithValue("@sliempresa", CadenaEmpresa)
                comandoPres.Parameters.AddWithValue("@slicliente", CadenaCliente)
                comandoPres.Parameters.AddWithValue("@slicentro", valorCentroDC)
                comandoPres.Parameters.AddWithValue("@fechaini", FechainicioDC)
                Dim tablaPres As New DataTable
                Dim adaptadorPres As New SqlClient.SqlDataAdapter(comandoPres)
                adaptadorPres.Fill(tablaPres)

                If tablaPres.Rows.Count > 0 Then
                    ComboBox1DC.Visible = True
                    With ComboBox1DC
                        ' Binding the table selects its first row, which raises
                        ' ComboBox1DC_SelectedIndexChanged; the assignments below then read that
                        ' same first row again.
                        .DataSource = tablaPres
                        .DisplayMember = "sliobservaciones"
                        .ValueMember = "slilinea"
                        .Select()
                    End With

                    VarLineaDC = ComboBox1DC.SelectedValue
                    ' VarContraServDC starts from the first row, the line shown first. Picking
                    ' another line in ComboBox1DC updates both VarLineaDC and VarContraServDC.
                    VarContraServDC = Convert.ToString(tablaPres.Rows(0)("sliservcontra"))


                Else
                    MsgBox("No tiene linea de contratación, no se puede crear esta presencia", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If


            Catch ex As Exception
                ' Any failure while querying or binding lands here, including a line table that
                ' lacks the expected columns.
                MsgBox("No tiene linea de contratación", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the year and month filter in Cadena1, loads the matching presences into the grid and
    ''' then clears Cadena1 again.
    ''' </summary>
    Private Sub PictureBox8_Click(sender As Object, e As EventArgs) Handles PictureBox8DC.Click

        Cadena1 = ""

        ANNO = ComboBox5DC.SelectedItem

        ' Cadena1 was emptied just above, so the year condition is always the first piece and
        ' every month case below takes its appending branch.
        If Cadena1 = "" Then
            Cadena1 = " AND YEAR(fechainicio)=@anno "
        Else
            Cadena1 = Cadena1 & " AND YEAR(fechainicio)=@anno"
        End If

        ' Turns the month name into its number for both MES and the filter. "MARZO", for example,
        ' gives MES "3" and appends " AND MONTH(fechainicio)='3'". With no matching item, only the
        ' year filter applies and MES keeps its previous value.
        Select Case ComboBox7DC.SelectedItem
            Case "ENERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='1'"
                    MES = "1"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='1'"
                    MES = "1"
                End If
            Case "FEBRERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='2'"
                    MES = "2"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='2'"
                    MES = "2"
                End If
            Case "MARZO"
                MES = "3"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='3'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='3'"
                End If
            Case "ABRIL"
                MES = "4"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='4'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='4'"
                End If
            Case "MAYO"
                MES = "5"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='5'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='5'"
                End If
            Case "JUNIO"
                MES = "6"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='6'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='6'"
                End If
            Case "JULIO"
                MES = "7"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='7'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='7'"
                End If
            Case "AGOSTO"
                MES = "8"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='8'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='8'"
                End If
            Case "SEPTIEMBRE"
                MES = "9"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='9'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='9'"
                End If
            Case "OCTUBRE"
                MES = "10"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='10'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='10'"
                End If
            Case "NOVIEMBRE"
                MES = "11"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='11'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='11'"
                End If
            Case "DICIEMBRE"
                MES = "12"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='12'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='12'"
                End If
        End Select
        ' Presences of NEXODC's diary contract, leaving out states F and C but keeping rows with
        ' no state, narrowed by Cadena1 and ordered by date. The grid formatting below addresses
        ' columns by position, so it depends on the order of this SELECT list.
        Dim comando As New SqlClient.SqlCommand("Select cliente, subcliente,FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,proyecto,id, nexo,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, idpadre,contrato,observaciones
                                    FROM RESTAURACION WHERE NEXO = @nexo and TIPOCONTRATO = 'DIARIO DE CONTRATO'
                                     AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)" & Cadena1 & " 
                                    order by FECHAINICIO", ConexionPrivavia)
        comando.Parameters.AddWithValue("@nexo", Trim(NEXODC))
        ' @anno is read from the combo again rather than from ANNO.
        comando.Parameters.AddWithValue("@anno", Convert.ToString(ComboBox5DC.SelectedItem))

        Dim adaptador As New SqlClient.SqlDataAdapter(comando)
        Dim tablaSYDANIA As New DataTable
        Try
            adaptador.Fill(tablaSYDANIA)
        Catch ex As Exception
            MsgBox("No se ha podido mostrar los registros", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ' Cadena1 is cleared on both the failure and the success path. Any later query that
            ' appends it therefore starts without this filter.
            Cadena1 = ""
            Exit Sub
        End Try

        Cadena1 = ""
        DataGridView1DC.DataSource = tablaSYDANIA

        ' The columns follow the SELECT list: 0–8 run from cliente to proyecto, 9–18 (id through
        ' contrato) are hidden, and 19 is observaciones.
        DataGridView1DC.Columns(0).HeaderText = "Cliente"
        DataGridView1DC.Columns(0).Width = 260
        DataGridView1DC.Columns(1).HeaderText = "Subcliente"
        DataGridView1DC.Columns(1).Width = 210
        DataGridView1DC.Columns(2).HeaderText = "Fecha"
        DataGridView1DC.Columns(2).Width = 75
        DataGridView1DC.Columns(3).HeaderText = "Entrada"
        DataGridView1DC.Columns(3).Width = 55
        DataGridView1DC.Columns(4).HeaderText = "Salida"
        DataGridView1DC.Columns(4).Width = 55
        DataGridView1DC.Columns(5).HeaderText = "Horas"
        DataGridView1DC.Columns(5).Width = 50
        DataGridView1DC.Columns(6).HeaderText = "Ubicación"
        DataGridView1DC.Columns(6).Width = 150
        DataGridView1DC.Columns(7).HeaderText = "Grupo"
        DataGridView1DC.Columns(7).Width = 150
        DataGridView1DC.Columns(8).HeaderText = "Proyecto"
        DataGridView1DC.Columns(8).Width = 100
        DataGridView1DC.Columns(9).Visible = False
        DataGridView1DC.Columns(10).Visible = False
        DataGridView1DC.Columns(11).Visible = False
        DataGridView1DC.Columns(12).Visible = False
        DataGridView1DC.Columns(13).Visible = False
        DataGridView1DC.Columns(14).Visible = False
        DataGridView1DC.Columns(15).Visible = False
        DataGridView1DC.Columns(16).Visible = False
        DataGridView1DC.Columns(17).Visible = False
        DataGridView1DC.Columns(18).Visible = False
        DataGridView1DC.Columns(19).HeaderText = "Observación interna"
        DataGridView1DC.Columns(19).Width = 150

        ' Only the visible columns get the orange header.
        DataGridView1DC.Columns(19).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(2).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(3).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(4).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(5).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(6).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(7).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(8).HeaderCell.Style.BackColor = Color.Orange

    End Sub

    ''' <summary>
    ''' Madrid sets centre "1" and hides the selector and its label, so the choice can't be changed
    ''' again on this form. "Servicios internos" sets "99" and leaves the selector visible. Any
    ''' other item leaves valorCentroDC as it was.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2DC.SelectedIndexChanged
        Select Case ComboBox2DC.SelectedItem

            Case "Madrid"
                valorCentroDC = "1"
                Label1.Visible = False
                ComboBox2DC.Visible = False
            Case "Servicios internos"
                valorCentroDC = "99"

        End Select
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1DC.ValueChanged
        ' The date is cut by position from the Value's string form: characters 1–2, 4–5 and 7–10.
        ' This gives day, month and year only when the current culture prints a two-digit day, a
        ' two-digit month and a four-digit year in that order; the time part is dropped.
        Dim dia As String = Mid(DateTimePicker1DC.Value, 1, 2)
        Dim elmes As String = Mid(DateTimePicker1DC.Value, 4, 2)
        Dim ano As String = Mid(DateTimePicker1DC.Value, 7, 4)
        FechainicioDC = ""
        FechainicioDC = dia & "/" & elmes & "/" & ano

    End Sub
    ''' <summary>
    ''' Writes a readable schedule of the filtered presences into the contract they belong to.
    ''' Company, centre and contract are taken from the first row only, so every row is treated as
    ''' part of that one contract.
    ''' </summary>
    Private Sub PictureBox9_Click(sender As Object, e As EventArgs) Handles PictureBox9DC.Click
        Me.Cursor = Cursors.WaitCursor
        ' Each row becomes "weekday d/m/yyyy Horario de entry a exit". The weekday name comes from
        ' DATENAME in the server session's language. Casting to nchar pads the values, which the
        ' rtrim calls strip before joining.
        Dim comando As New SqlClient.SqlCommand("SELECT  rtrim(cast(DATENAME(dw,FECHAINICIO) as nchar)) + ' '+  rtrim(cast(DATEPART(day,FECHAINICIO) as nchar)) + '/'+  rtrim(cast(DATEPART(month,FECHAINICIO) as nchar))
        + '/'+  rtrim(cast(DATEPART(year,FECHAINICIO) as nchar)) + ' Horario de '+  rtrim(cast(HORAENTRADA as nchar)) + ' a '+  rtrim(cast(HORASALIDA as nchar)) as ELtext, contrato, empresa,centro
        FROM  restauracion 
        WHERE NEXO = @nexo and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) " & Cadena1 & " 
        order by FECHAINICIO,HORAENTRADA", ConexionPrivavia)
        comando.Parameters.AddWithValue("@nexo", Trim(NEXODC))

        Dim adaptador As New SqlClient.SqlDataAdapter(comando)
        Dim TablaIN As New DataTable
        Try
            adaptador.Fill(TablaIN)

        Catch ex As Exception
            MsgBox("No se ha podido localizar las presencias", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Dim eltext As String = ""
        ' Joins the rows with ", ", so rows A, B and C give "A, B, C". With zero rows the loop
        ' adds nothing and the check below stops the handler.
        For j As Integer = 0 To TablaIN.Rows.Count - 1
            If eltext = "" Then
                eltext = Convert.ToString(TablaIN.Rows(j)("ELtext"))
            Else
                eltext = eltext & ", " & Convert.ToString(TablaIN.Rows(j)("ELtext"))
            End If
        Next

        If TablaIN.Rows.Count = 0 Then
            MsgBox("No se ha podido localizar las presencias", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim laempresa As String = Convert.ToString(TablaIN.Rows(0)("empresa"))
        Dim elcentro As String = Convert.ToString(TablaIN.Rows(0)("centro"))
        Dim ElCon As String = Convert.ToString(TablaIN.Rows(0)("contrato"))

        ' A first row without a contract number stops the handler before any update is made.
        If ElCon = "" Then
            MsgBox("No se ha encontrar el contrato", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' The update runs against ConexionSYDANIA, while the presences were read through
        ' ConexionPrivavia. If no contract matches, nothing changes, no error is raised and the
        ' success message still shows.
        Dim ComandoCon As New SqlClient.SqlCommand("update contra set ctfuncion = @ctfuncion from contra
                                        where  CtEMPRESA = @ctempresa AND CtCENTRO = @ctcentro AND CTCONTRATO = @ctcontrato", ConexionSYDANIA)
        ComandoCon.Parameters.AddWithValue("@ctfuncion", Trim(eltext))
        ComandoCon.Parameters.AddWithValue("@ctempresa", laempresa)
        ComandoCon.Parameters.AddWithValue("@ctcentro", elcentro)
        ComandoCon.Parameters.AddWithValue("@ctcontrato", ElCon)

        Dim adaptadorCon As New SqlClient.SqlDataAdapter(ComandoCon)
        Dim tablaSYDANIACon As New DataTable

        Try
            ' Fill runs the UPDATE even though it returns no rows, so tablaSYDANIACon stays empty.
            adaptadorCon.Fill(tablaSYDANIACon)

        Catch ex As Exception
            MsgBox("No se ha podido actualizar los horarios en el contrato", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Me.Cursor = Cursors.Default
        MsgBox("Actualizados los horarios en el contrato", MsgBoxStyle.Information)

    End Sub
    ''' <summary>
    ''' Builds a notice about a removed presence and sends it as a GET to the Telegram sendMessage
    ''' endpoint under the base URL in My.Settings.TelegramApi. No return value is set, so callers
    ''' get Nothing.
    ''' </summary>
    Public Function MandaMensajeSupervisionp(ElCli As String, Lahora As String, Eldia As String, LaPet As String) As Object
        Dim token As String = "<TELEGRAM_BOT_TOKEN_SUPERVISION>"
        Dim chat_id As String = "<TELEGRAM_CHAT_ID_SUPERVISION>"
        ' EscapeDataString percent-encodes the whole text, so spaces, accents and characters such
        ' as & in the client or request don't split the query string.
        Dim mensaje = Uri.EscapeDataString("Presencia eliminada del contrato " & ElCli & " de " & Lahora & " del dia " & Eldia & ". Hay que modificar el contrato. (petición: " & LaPet & ")")
        Dim url As String
        url = My.Settings.TelegramApi & "/bot" & token & "/sendMessage?chat_id=" & chat_id & " &text=" & mensaje
        Dim requestWebC As System.Net.HttpWebRequest
        requestWebC = DirectCast(System.Net.HttpWebRequest.Create(url), Net.HttpWebRequest)
        Dim responseC As System.Net.HttpWebResponse
        Try
            ' The response is closed to free the connection. A network error, or an error HTTP
            ' status, which HttpWebRequest raises as a WebException, ends in the message box
            ' instead of propagating.
            responseC = DirectCast(requestWebC.GetResponse(), Net.HttpWebResponse)
            responseC.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM RESTAURACION")
        End Try
    End Function
    ''' <summary>
    ''' Same as MandaMensajeSupervisionp but sent with a different token and chat; only the failure
    ''' message text differs.
    ''' </summary>
    Public Function MandaMensajeAdminp(ElCli As String, Lahora As String, Eldia As String, LaPet As String) As Object
        Dim token As String = "<TELEGRAM_BOT_TOKEN_ADMIN>"
        Dim chat_id As String = "<TELEGRAM_CHAT_ID_ADMIN>"
        Dim mensaje = Uri.EscapeDataString("Presencia eliminada del contrato " & ElCli & " de " & Lahora & " del dia " & Eldia & ". Hay que modificar el contrato. (petición: " & LaPet & ")")
        Dim url As String
        url = My.Settings.TelegramApi & "/bot" & token & "/sendMessage?chat_id=" & chat_id & " &text=" & mensaje
        Dim requestWebC As System.Net.HttpWebRequest
        requestWebC = DirectCast(System.Net.HttpWebRequest.Create(url), Net.HttpWebRequest)
        Dim responseC As System.Net.HttpWebResponse
        Try
            responseC = DirectCast(requestWebC.GetResponse(), Net.HttpWebResponse)
            responseC.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM")
        End Try
    End Function

    ''' <summary>
    ''' Keeps VarLineaDC and VarContraServDC on the line the user picks. When the combo is bound to
    ''' a DataTable each item is a DataRowView. If SelectedItem is not one, such as when the
    ''' selection is cleared, VarContraServDC keeps its previous value while VarLineaDC still takes
    ''' SelectedValue.
    ''' </summary>
    Private Sub ComboBox1DC_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1DC.SelectedIndexChanged
        VarLineaDC = ComboBox1DC.SelectedValue
        Dim filaLinea As DataRowView = TryCast(ComboBox1DC.SelectedItem, DataRowView)
        If filaLinea IsNot Nothing Then
            VarContraServDC = Convert.ToString(filaLinea("sliservcontra"))
        End If
    End Sub


End Class
