' Handlers on a partial form that look up contract lines for a client centre, list and summarise
' "DIARIO DE CONTRATO" rows, and send Telegram notices. Choosing a centre in ComboBox3DC reads its
' zone and fax through ConexionSYDANIA, then loads active servlineas rows through ConexionPrivavia
' into ComboBox1DC, setting VarLinea and VarContraServ. The line query's reference date is
' USUARIOTXT, which only the date picker handler writes, so a date should be picked before a
' centre. PictureBox8DC builds a year and month filter in the shared Cadena1, fills the grid and
' empties Cadena1 again. PictureBox9DC appends Cadena1 as it stands, joins the schedules of open
' rows into one text and writes it to the contract's ctfuncion.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.Mail
Imports System.Net
Partial Public Class DatosContrato2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every value change of the centre combo, including those raised while it is being
    ''' bound. Any SelectedValue that cannot be compared with a number makes the comparison throw,
    ''' and the handler then exits quietly, for instance a row view seen before ValueMember exists.
    ''' Negative values exit at once.
    ''' </summary>
    Private Sub ComboBox3DC_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox3DC.SelectedValueChanged
        Try
            If ComboBox3DC.SelectedValue < 0 Then
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        ' Fetches the chosen client centre's name, zone and fax. Only rows whose cclbloqueado is
        ' 'N' or null are returned, and a fixed set of placeholder names is excluded.
        Dim Sql As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE,cclzona,cclfax FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @codigo) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro ) 
                        and cclCENTROCLIENTE = @centrocliente AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        Sql.Parameters.AddWithValue("@codigo", TextBox11DC.Text)
        ' When valorEmpresa is Nothing, an empty string is sent instead. The same applies to
        ' valorCentro on the next line.
        Sql.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        Sql.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        Sql.Parameters.AddWithValue("@centrocliente", Convert.ToString(ComboBox3DC.SelectedValue))
        Dim SDA As New SqlDataAdapter(Sql)
        Dim dbDataSet As New DataTable
        Try
            SDA.Fill(dbDataSet)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Only the first returned row is read, and nothing in this handler guards the case of no
        ' rows. VarZona and Varzonafax are form-level values that stay set after the handler ends.
        VarZona = Convert.ToString(dbDataSet.Rows(0).Item("cclzona"))
        Varzonafax = Convert.ToString(dbDataSet.Rows(0).Item("cclfax"))
        Dim BuscAux As String = ""
        Dim BuscEmpresa As String = ""
        Dim BuscCliente As String = ""
        ' A non-empty zone encodes the company and client used to find contract lines. Example:
        ' zone "2045" gives company "2" and client "045", while zone "2" gives client "". With no
        ' zone, the form's own company and client code are used. The WHERE text is the same in
        ' both branches; only the parameter values differ.
        If VarZona <> "" Then
            BuscAux = "sliempresa = @sliempresa AND slicliente = @slicliente"
            BuscEmpresa = Mid(VarZona, 1, 1)
            BuscCliente = Mid(VarZona, 2, 3)
        Else
            BuscAux = "sliempresa = @sliempresa AND slicliente = @slicliente"
            BuscEmpresa = If(valorEmpresa, "")
            BuscCliente = TextBox11DC.Text
        End If

        Dim VAQueZona = VarZona

        ' Only strictly positive centre values load lines. A value of 0 passes the first check but
        ' stops here, leaving ComboBox1DC, VarLinea and VarContraServ as they were.
        If ComboBox3DC.SelectedValue > 0 Then

            Try

                ' The database name is built from ModoSG, so the same query reads servlineas from
                ' whichever database that value selects. A line is active on @fecha when it
                ' started on or before that day and either has no planned end or ends on or after
                ' it. Rows come back ordered by company and client, so row 0 is the first line
                ' shown in the combo.
                Dim Sql2 As New SqlCommand("SELECT [sliempresa]
      ,[slicentro]
      ,[sliservcontra]
      ,[slilinea]
      ,[slicliente]
      ,[slicencli]
      ,[sliobservaciones]
        FROM [no3" & ModoSG & "].[dbo].[servlineas]
        where " & BuscAux & " AND slicentro = @centro  AND 
         ((slifechaini <= @fecha and slifechafinprev is null) or 
        (slifechaini <= @fecha and [slifechafinprev] >= @fecha))

        order by sliempresa, slicliente", ConexionPrivavia)
                Sql2.Parameters.AddWithValue("@sliempresa", BuscEmpresa)
                Sql2.Parameters.AddWithValue("@slicliente", BuscCliente)
                Sql2.Parameters.AddWithValue("@centro", If(valorCentro, ""))
                ' USUARIOTXT is passed as a day/month/year string, not a Date. If the date picker
                ' has never fired, it holds whatever value it already had.
                Sql2.Parameters.AddWithValue("@fecha", USUARIOTXT & "")
                Dim dt2 As New DataTable
                Dim ad2 As New SqlDataAdapter(Sql2)
                ad2.Fill(dt2)

                ' With no active line, a presence cannot be created. The user is told and the
                ' previous combo contents are kept.
                If dt2.Rows.Count > 0 Then

                    ComboBox1DC.Visible = True
                    With ComboBox1DC
                        ' DataSource is assigned before DisplayMember and ValueMember. Any
                        ' SelectedIndexChanged raised during the assignment therefore runs before
                        ' slilinea is the value member.
                        .DataSource = dt2
                        .DisplayMember = "sliobservaciones"
                        .ValueMember = "slilinea"
                        .Select()
                    End With
                    ' Read again here, after ValueMember is set, so VarLinea holds the slilinea of
                    ' the first row rather than anything stored while binding.
                    VarLinea = ComboBox1DC.SelectedValue
                    ' VarContraServ also starts from the first row. Picking another line later
                    ' updates both values.
                    VarContraServ = Convert.ToString(dt2.Rows(0).Item("sliservcontra"))

                Else
                    MsgBox("No tiene linea de contratación, no se puede crear esta presencia", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub

                End If

            Catch ex As Exception
                ' Any failure in the line query or the binding ends up here, including a
                ' connection error. The handler stops with a message.
                MsgBox("No tiene linea de contratación", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
        End If
    End Sub

    Private Sub PictureBox8_Click(sender As Object, e As EventArgs) Handles PictureBox8DC.Click

        ' Cadena1 is cleared first, so the test below always takes its first branch and the filter
        ' starts with the year clause.
        Cadena1 = ""

        ' ANNO keeps the chosen year for other code on the form. The filter embeds the combo's
        ' text directly.
        ANNO = ComboBox5DC.SelectedItem
        If Cadena1 = "" Then

            Cadena1 = " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "' "

        Else
            Cadena1 = Cadena1 & " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "'"

        End If

        ' Maps a Spanish month name to its number. It stores that number in MES and appends a
        ' MONTH clause. Example: year Y with "MARZO" gives " AND YEAR(fechainicio)='Y'  AND
        ' MONTH(fechainicio)='3'". When no listed name is selected, MES is left unchanged and the
        ' listing covers the whole year.
        Select Case ComboBox7DC.SelectedItem

            Case Is = "ENERO"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='1'"
                    MES = "1"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='1'"
                    MES = "1"
                End If
            Case Is = "FEBRERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='2'"
                    MES = "2"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='2'"
                    MES = "2"

                End If
            Case Is = "MARZO"
                MES = "3"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='3'"

                Else

                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='3'"

                End If

            Case Is = "ABRIL"
                MES = "4"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='4'"

                Else

                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='4'"


                End If

            Case Is = "MAYO"
                MES = "5"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='5'"

                Else

                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='5'"


                End If

            Case Is = "JUNIO"
                MES = "6"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='6'"

                Else

                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='6'"

                End If

            Case Is = "JULIO"
                MES = "7"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='7'"

                Else

                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='7'"


                End If
            Case Is = "AGOSTO"
                MES = "8"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='8'"

                Else

                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='8'"

                End If

            Case Is = "SEPTIEMBRE"
                MES = "9"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='9'"

                Else

                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='9'"


                End If



            Case Is = "OCTUBRE"
                MES = "10"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='10'"

                Else

                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='10'"

                End If

            Case Is = "NOVIEMBRE"
                MES = "11"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='11'"

                Else

                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='11'"

                End If

            Case Is = "DICIEMBRE"
                MES = "12"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='12'"

                Else

                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='12'"

                End If

        End Select


        ' The column order here is relied on by the grid setup below, which addresses columns by
        ' position 0 to 19. Adding, removing or reordering a selected column means updating those
        ' indexes.
        Dim Com3 As New SqlCommand("Select cliente, subcliente,FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,proyecto,id, nexo,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, idpadre,contrato,observaciones
                                    FROM RESTAURACION WHERE NEXO = @nexo and TIPOCONTRATO = 'DIARIO DE CONTRATO'" & Cadena1 & " 
                                    order by FECHAINICIO", ConexionPrivavia)
        ' NEXO is trimmed so that trailing spaces do not stop it matching.
        Com3.Parameters.AddWithValue("@nexo", Trim(NEXO))

        Dim SDA As New SqlDataAdapter(Com3)
        Dim dbDataSet As New DataTable
        Try
            SDA.Fill(dbDataSet)
        Catch ex As Exception
            MsgBox("No se ha podido mostrar los registros", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            ' Cleared on failure as well, so no filter from this click remains in Cadena1.
            Cadena1 = ""

            Exit Sub
        End Try
        ' Emptied after a successful load too. PictureBox9DC, which appends Cadena1 to its own
        ' query, sees an empty filter afterwards unless other code sets it again.
        Cadena1 = ""

        DataGridView1DC.DataSource = dbDataSet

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
        ' Columns 9 to 18 (id, nexo, the six NOVO fields, idpadre and contrato) are hidden but
        ' still in the bound table. Code reading grid rows can still use them.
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
        ' Only the visible columns get the orange header, and column 19 is the last visible one.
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

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2DC.SelectedIndexChanged
        Select Case ComboBox2DC.SelectedItem
            ' Choosing Madrid fixes the centre to "1" and hides the selector and its label. The
            ' centre cannot be changed again from this combo. "Servicios internos" sets "99" and
            ' leaves it visible. Any other item leaves valorCentro unchanged.
            Case "Madrid"
                valorCentro = "1"
                Label1.Visible = False
                ComboBox2DC.Visible = False
            Case "Servicios internos"
                valorCentro = "99"

        End Select
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1DC.ValueChanged
        ' Mid converts the Date to text in the current culture and slices fixed positions.
        ' Positions 1–2 are the day, 4–5 the month and 7–10 the year. This holds only for a
        ' dd/MM/yyyy-style layout. The local MES hides the MES used by the listing filter, which
        ' this handler does not change.
        Dim DIA = Mid(DateTimePicker1DC.Value, 1, 2)
        Dim MES = Mid(DateTimePicker1DC.Value, 4, 2)
        Dim ANO = Mid(DateTimePicker1DC.Value, 7, 4)

        USUARIOTXT = ""
        USUARIOTXT = DIA & "/" & MES & "/" & ANO
    End Sub

    Private Sub PictureBox9_Click(sender As Object, e As EventArgs) Handles PictureBox9DC.Click
        Cursor = Cursors.WaitCursor


        ' Builds one text per row: weekday name, then day/month/year, then "Horario de" entry "a"
        ' exit. DATENAME returns the weekday in the server session's language. Rows with ESTADO
        ' 'F' or 'C' are left out, and a null ESTADO is kept. Ordering by date then entry time
        ' makes the joined text chronological.
        Dim Com3 As New SqlCommand("SELECT  rtrim(cast(DATENAME(dw,FECHAINICIO) as nchar)) + ' '+  rtrim(cast(DATEPART(day,FECHAINICIO) as nchar)) + '/'+  rtrim(cast(DATEPART(month,FECHAINICIO) as nchar))
  + '/'+  rtrim(cast(DATEPART(year,FECHAINICIO) as nchar)) + ' Horario de '+  rtrim(cast(HORAENTRADA as nchar)) + ' a '+  rtrim(cast(HORASALIDA as nchar)) as ELtext, contrato, empresa,centro
  FROM  restauracion 
  WHERE NEXO = @nexo and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) " & Cadena1 & " 
                                    order by FECHAINICIO,HORAENTRADA", ConexionPrivavia)
        Com3.Parameters.AddWithValue("@nexo", Trim(NEXO))

        Dim SDA As New SqlDataAdapter(Com3)
        Dim dbDataSet As New DataTable
        Try
            SDA.Fill(dbDataSet)
        Catch ex As Exception
            MsgBox("No se ha podido localizar las presencias", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        Dim LosHorarios As String = ""
        ' Joins the row texts with ", ". Example: texts A, B and C give "A, B, C". No rows give
        ' "".
        For x = 0 To dbDataSet.Rows.Count - 1

            If LosHorarios = "" Then
                LosHorarios = Convert.ToString(dbDataSet.Rows(x).Item("ELtext"))
            Else
                LosHorarios = LosHorarios & ", " & Convert.ToString(dbDataSet.Rows(x).Item("ELtext"))


            End If

        Next

        If dbDataSet.Rows.Count = 0 Then
            MsgBox("No se ha podido localizar las presencias", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End If
        ' Company, centre and contract are taken from the first row only. All rows are treated as
        ' belonging to that one contract.
        Dim EsaEmpresa = Convert.ToString(dbDataSet.Rows(0).Item("empresa"))
        Dim EsCentro = Convert.ToString(dbDataSet.Rows(0).Item("centro"))

        Dim ElContrato = Convert.ToString(dbDataSet.Rows(0).Item("contrato"))
        If ElContrato = "" Then
            MsgBox("No se ha encontrar el contrato", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        Else


            ' Overwrites ctfuncion of the matching contract with the full joined schedule text.
            Dim Sql As New SqlCommand("update contra set ctfuncion = @funcion from contra
                                        where  CtEMPRESA = @empresa AND CtCENTRO = @centro AND CTCONTRATO = @contrato", ConexionSYDANIA)
            Sql.Parameters.AddWithValue("@funcion", Trim(LosHorarios))
            Sql.Parameters.AddWithValue("@empresa", EsaEmpresa)
            Sql.Parameters.AddWithValue("@centro", EsCentro)
            Sql.Parameters.AddWithValue("@contrato", ElContrato)

            Dim SDA3 As New SqlDataAdapter(Sql)
            Dim dbDataSet3 As New DataTable
            Try
                ' Fill executes the UPDATE and returns no rows. Its only use here is to run the
                ' command and surface errors to the Catch.
                SDA3.Fill(dbDataSet3)
            Catch ex As Exception
                MsgBox("No se ha podido actualizar los horarios en el contrato", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            Cursor = Cursors.Default
            MsgBox("Actualizados los horarios en el contrato", MsgBoxStyle.Information)
        End If

    End Sub
    ''' <summary>
    ''' Sends a fixed Spanish notice about a presence removed from a contract to a Telegram chat. It
    ''' issues a GET to the sendMessage method under My.Settings.TelegramApi. The text is
    ''' concatenated into the URL as is. Failures show a message box instead of propagating. No
    ''' value is ever returned, so callers receive Nothing.
    ''' </summary>
    Public Function MandaMensajeSupervisionp(ElCli As String, Lahora As String, Eldia As String, LaPet As String)
        Dim GRUPOTELEGRAM = "<TELEGRAM_CHAT_ID_SUPERVISION>"
        Dim TOKENTELEGRAM = "<TELEGRAM_BOT_TOKEN_SUPERVISION>"

        Dim textMensaje As String = ("Presencia eliminada del contrato " & ElCli & " de " & Lahora & " del dia " & Eldia & ". Hay que modificar el contrato. (petición: " & LaPet & ")")
        Dim LinkMen As String
        LinkMen = My.Settings.TelegramApi & "/bot" & TOKENTELEGRAM & "/sendMessage?chat_id=" & GRUPOTELEGRAM & " &text=" & textMensaje

        Dim request As System.Net.HttpWebRequest
        request = HttpWebRequest.Create(LinkMen)
        Dim response As System.Net.HttpWebResponse
        Try
            ' Only the request's success matters. The response is closed immediately to release
            ' the connection.
            response = request.GetResponse()
            response.Close()

        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM RESTAURACION")
        End Try

    End Function
    ''' <summary>
    ''' Same message and request as MandaMensajeSupervisionp, but sent with a different bot and
    ''' chat. It shows a different failure message.
    ''' </summary>
    Public Function MandaMensajeAdminp(ElCli As String, Lahora As String, Eldia As String, LaPet As String)
        Dim GRUPOTELEGRAM = "<TELEGRAM_CHAT_ID_ADMIN>"
        Dim TOKENTELEGRAM = "<TELEGRAM_BOT_TOKEN_ADMIN>"

        Dim textMensaje As String = ("Presencia eliminada del contrato " & ElCli & " de " & Lahora & " del dia " & Eldia & ". Hay que modificar el contrato. (petición: " & LaPet & ")")
        Dim LinkMen As String
        LinkMen = My.Settings.TelegramApi & "/bot" & TOKENTELEGRAM & "/sendMessage?chat_id=" & GRUPOTELEGRAM & " &text=" & textMensaje

        Dim request As System.Net.HttpWebRequest
        request = HttpWebRequest.Create(LinkMen)
        Dim response As System.Net.HttpWebResponse
        Try
            response = request.GetResponse()
            response.Close()

        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM")
        End Try

    End Function

    ''' <summary>
    ''' Keeps VarLinea and VarContraServ in step with the user's choice of contract line.
    ''' </summary>
    Private Sub ComboBox1DC_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1DC.SelectedIndexChanged


        ' Once ComboBox1DC is bound with ValueMember "slilinea", this is that row's line number.
        VarLinea = ComboBox1DC.SelectedValue
        ' TryCast gives Nothing when the selected item is not a row view, for example when nothing
        ' is selected. VarContraServ then keeps its previous value.
        Dim FilaLinea = TryCast(ComboBox1DC.SelectedItem, DataRowView)
        If FilaLinea IsNot Nothing Then
            VarContraServ = Convert.ToString(FilaLinea.Item("sliservcontra"))
        End If

    End Sub


End Class
