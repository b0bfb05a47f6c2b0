' Manages appointment-availability windows in the DISPONIBILIDADCITAS table: the form lists
' windows whose end date has not passed, adds new ones and deletes selected ones. Each database
' handler opens its own connection, runs every command through SqlDataAdapter.Fill, and closes the
' connection before each return after opening it. After an insert or delete, the grid's old table
' is emptied and the same listing query is bound again, with the same captions, widths and hidden
' id column. The two date pickers keep the range ordered by moving the other picker when one
' crosses it. Pressing Enter in the hour boxes moves focus from the start hour to the end hour and
' then to the add button.
Imports System.Data.SqlClient


Public Class DisponibilidadCitas

    ''' <summary>
    ''' Holds a reference to the grid's current DataTable, used only to empty it before a fresh
    ''' listing is bound.
    ''' </summary>
    Dim dtLimpia As New DataTable
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)

    Private Sub DisponibilidadCitas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
        ConexionPrivavia.Open()
        ' The current date-time is turned into text using the current culture and placed inside
        ' the SQL literal, so the server has to read that format for the filter to work; windows
        ' whose end date has already passed are left out.
        Dim ComandoLEER As New SqlCommand("SELECT DCTFECHAINICIO,DCTFECHAFIN,DCTHORAINICIO,DCTHORAFIN, DCTID FROM PRIVAVIA.dbo.DISPONIBILIDADCITAS
        WHERE DCTFECHAFIN >= '" & Date.Now & "'", ConexionPrivavia)
        Dim AdaptadorLEER As New SqlDataAdapter(ComandoLEER)
        Dim TablaLEER As New DataTable
        Try
            AdaptadorLEER.Fill(TablaLEER)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try
        ' Column indexes follow the SELECT list. Index 4 is DCTID; it is hidden but kept because
        ' the delete handler reads it by name.
        DataGridViewDCT.DataSource = TablaLEER
        DataGridViewDCT.Columns(0).HeaderText = "Inicio"
        DataGridViewDCT.Columns(0).Width = 100
        DataGridViewDCT.Columns(1).HeaderText = "Fin"
        DataGridViewDCT.Columns(1).Width = 100
        DataGridViewDCT.Columns(2).HeaderText = "H. Inicio"
        DataGridViewDCT.Columns(2).Width = 80
        DataGridViewDCT.Columns(3).HeaderText = "H. Fin"
        DataGridViewDCT.Columns(3).Width = 80
        DataGridViewDCT.Columns(4).Visible = False
        For c = 0 To 3
            DataGridViewDCT.Columns(c).HeaderCell.Style.BackColor = Color.Orange
        Next
        ConexionPrivavia.Close()
    End Sub

    Private Sub DateTimePicker1VPPIS_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerDCTDESDE.ValueChanged
        Dim diaDesde, diaHasta, mesDesde, mesHasta, anioDesde, anioHasta, disde, dhasta As String
        ' Mid turns each picker's Date into culture-formatted text. Positions 1, 4 and 7 pick the
        ' day, month and year only when that text reads dd/MM/yyyy. Rebuilding as yyyyMMdd makes
        ' string order match date order: day 31 of month 01 against day 01 of month 02 gives 0131
        ' < 0201, while day-first text would put 31 after 01.
        diaDesde = Mid(DateTimePickerDCTDESDE.Value, 1, 2)
        diaHasta = Mid(DateTimePickerDCTHASTA.Value, 1, 2)
        mesDesde = Mid(DateTimePickerDCTDESDE.Value, 4, 2)
        mesHasta = Mid(DateTimePickerDCTHASTA.Value, 4, 2)
        anioDesde = Mid(DateTimePickerDCTDESDE.Value, 7, 4)
        anioHasta = Mid(DateTimePickerDCTHASTA.Value, 7, 4)
        disde = anioDesde & mesDesde & diaDesde
        dhasta = anioHasta & mesHasta & diaHasta
        ' When the start moves past the end, the end is set to the start's date, with no time of
        ' day. That assignment raises the other picker's handler, which finds the two equal and
        ' changes nothing.
        If disde > dhasta Then
            disde = diaDesde & "/" & mesDesde & "/" & anioDesde
            DateTimePickerDCTHASTA.Value = CDate(disde)
            Exit Sub
        End If
    End Sub

    Private Sub DateTimePicker2VPPIS_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerDCTHASTA.ValueChanged
        Dim diaDesde, diaHasta, mesDesde, mesHasta, anioDesde, anioHasta, disde, dhasta As String
        diaDesde = Mid(DateTimePickerDCTDESDE.Value, 1, 2)
        diaHasta = Mid(DateTimePickerDCTHASTA.Value, 1, 2)
        mesDesde = Mid(DateTimePickerDCTDESDE.Value, 4, 2)
        mesHasta = Mid(DateTimePickerDCTHASTA.Value, 4, 2)
        anioDesde = Mid(DateTimePickerDCTDESDE.Value, 7, 4)
        anioHasta = Mid(DateTimePickerDCTHASTA.Value, 7, 4)
        disde = anioDesde & mesDesde & diaDesde
        dhasta = anioHasta & mesHasta & diaHasta
        ' This mirrors the start-picker handler: an end earlier than the start pulls the start
        ' back to the end's date.
        If dhasta < disde Then
            dhasta = diaHasta & "/" & mesHasta & "/" & anioHasta
            DateTimePickerDCTDESDE.Value = CDate(dhasta)
            Exit Sub
        End If
    End Sub

    Private Sub PictureBox3PREP_Click(sender As Object, e As EventArgs) Handles PictureBox3PREP.Click
        Dim disde, dhasta As Date
        Dim hdesde, hhasta As String
        ' .Date drops the time of day, so a start of today passes the check below. The end is not
        ' compared with today; the picker handlers keep it at or after the start.
        disde = DateTimePickerDCTDESDE.Value.Date
        dhasta = DateTimePickerDCTHASTA.Value.Date
        'COMPROBAMOS QUE LA FECHA NO SEA INFERIOR AL DIA DE HOY
        If disde < Date.Today Then
            MsgBox("La fecha no puede ser inferior al dia de hoy")
            Exit Sub
        End If
        hdesde = Trim(MaskedTextBoxdcthi.Text)
        Dim resultado3 As Integer = hdesde.Length
        ' Only a trimmed length of five or more passes. The string "5" is converted to a number
        ' for the comparison. The Enter handlers use the same rule.
        If resultado3 < "5" Or resultado3 = "1" Then
            MsgBox("LA HORA INICIO DEBE TENER 4 CIFRAS")
            ActiveControl = MaskedTextBoxdcthi
            MaskedTextBoxdcthi.Select()
            Exit Sub
        End If
        hhasta = Trim(MaskedTextBoxdcthf.Text)
        Dim resultado4 As Integer = hhasta.Length
        If resultado4 < "5" Or resultado4 = "1" Then
            MsgBox("LA HORA FIN DEBE TENER 4 CIFRAS")
            ActiveControl = MaskedTextBoxdcthf
            MaskedTextBoxdcthf.Select()
            Exit Sub
        End If
        'COMPRUEBO QUE LA NUEVA DISPONIBILIDAD NO MACHAQUE LAS OTRAS Y QUE LOS RANGOS DE HORAS NO SE CRUCEN
        Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
        ConexionPrivavia.Open()
        ' A slot interferes if its date range and its hour range both overlap those of an existing
        ' row. The comparisons are inclusive, so on the same dates a new
        ' 13:00-15:00 is rejected against an existing 09:00-13:00.
        Dim ComandoLEER As New SqlCommand("SELECT * FROM PRIVAVIA.dbo.DISPONIBILIDADCITAS
        where (@desde <= DCTFECHAFIN and @hasta >= DCTFECHAINICIO)
        and (@horainicio <= DCTHORAFIN and @horafin >= DCTHORAINICIO)", ConexionPrivavia)
        ' The hours are sent as the raw mask text, not the trimmed copies checked above.
        ' Parameters are matched by name, so the order in which they are added does not matter.
        ComandoLEER.Parameters.AddWithValue("@desde", disde)
        ComandoLEER.Parameters.AddWithValue("@horainicio", MaskedTextBoxdcthi.Text)
        ComandoLEER.Parameters.AddWithValue("@hasta", dhasta)
        ComandoLEER.Parameters.AddWithValue("@horafin", MaskedTextBoxdcthf.Text)
        Dim AdaptadorLEER As New SqlDataAdapter(ComandoLEER)
        Dim TablaLEER As New DataTable
        Try
            AdaptadorLEER.Fill(TablaLEER)
        Catch ex As Exception
            MsgBox("No se ha podido comprobar la disponibilidad", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try
        ' Any row returned counts as an overlap; the insert goes ahead only with zero rows. The
        ' check and the insert are separate commands, with no transaction around them.
        If TablaLEER.Rows.Count > 0 Then
            MsgBox("Esta disponibilidad interfiere con otra ya puesta o esta repetida", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End If
        'INSERTO EL NUEVO REGISTRO
        Dim ComandoINSERTAR As New SqlCommand("INSERT INTO PRIVAVIA.dbo.DISPONIBILIDADCITAS (DCTFECHAINICIO,DCTFECHAFIN,DCTHORAINICIO,DCTHORAFIN)
        VALUES (@desde,@hasta, @horainicio, @horafin)", ConexionPrivavia)
        ' DCTID is not in the column list, so its value comes from the database. Fill runs the
        ' INSERT only for its effect; no result set comes back, so TablaINSERTAR stays empty.
        ComandoINSERTAR.Parameters.AddWithValue("@desde", disde)
        ComandoINSERTAR.Parameters.AddWithValue("@hasta", dhasta)
        ComandoINSERTAR.Parameters.AddWithValue("@horainicio", MaskedTextBoxdcthi.Text)
        ComandoINSERTAR.Parameters.AddWithValue("@horafin", MaskedTextBoxdcthf.Text)
        Dim AdaptadorINSERTAR As New SqlDataAdapter(ComandoINSERTAR)
        Dim TablaINSERTAR As New DataTable
        Try
            AdaptadorINSERTAR.Fill(TablaINSERTAR)
        Catch ex As Exception
            MsgBox("No se ha podido añadir la disponibilidad", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try
        'LIMPIAMOS EL GRID
        dtLimpia = DataGridViewDCT.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If
        'MOSTRAMOS EL CAMBIO EN EL GRID
        Dim ComandoLEER2 As New SqlCommand("SELECT DCTFECHAINICIO,DCTFECHAFIN,DCTHORAINICIO,DCTHORAFIN, DCTID FROM PRIVAVIA.dbo.DISPONIBILIDADCITAS
        WHERE DCTFECHAFIN >= '" & Date.Now & "'", ConexionPrivavia)
        Dim AdaptadorLEER2 As New SqlDataAdapter(ComandoLEER2)
        Dim TablaLEER2 As New DataTable
        Try
            AdaptadorLEER2.Fill(TablaLEER2)
        Catch ex As Exception
            MsgBox("NO SE HA PODIDO MOSTRAR LAS DISPONIBILIDADES", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try
        DataGridViewDCT.DataSource = TablaLEER2
        DataGridViewDCT.Columns(0).HeaderText = "Inicio"
        DataGridViewDCT.Columns(0).Width = 100
        DataGridViewDCT.Columns(1).HeaderText = "Fin"
        DataGridViewDCT.Columns(1).Width = 100
        DataGridViewDCT.Columns(2).HeaderText = "H. Inicio"
        DataGridViewDCT.Columns(2).Width = 80
        DataGridViewDCT.Columns(3).HeaderText = "H. Fin"
        DataGridViewDCT.Columns(3).Width = 80
        DataGridViewDCT.Columns(4).Visible = False
        For c = 0 To 3
            DataGridViewDCT.Columns(c).HeaderCell.Style.BackColor = Color.Orange
        Next
        ConexionPrivavia.Close()
    End Sub

    Private Sub MaskedTextBoxdcthi_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBoxdcthi.KeyPress
        ' Enter is consumed. If the start hour passes the length rule, focus moves to the end-hour
        ' box; otherwise focus stays on the start-hour box for correction.
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            Dim hora As String
            hora = Trim(MaskedTextBoxdcthi.Text)
            Dim resultado4 As Integer = hora.Length
            If resultado4 < "5" Or resultado4 = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                ActiveControl = MaskedTextBoxdcthi
                MaskedTextBoxdcthi.Select()
                Exit Sub
            Else
                ActiveControl = MaskedTextBoxdcthf
                MaskedTextBoxdcthf.Select()
            End If
            Exit Sub
        End If
    End Sub
    Private Sub MaskedTextBoxdcthf_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBoxdcthf.KeyPress
        ' This works like the start-hour handler, but a valid end hour sends focus to the add
        ' picture box.
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            Dim hora As String
            hora = Trim(MaskedTextBoxdcthf.Text)
            Dim resultado4 As Integer = hora.Length
            If resultado4 < "5" Or resultado4 = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                ActiveControl = MaskedTextBoxdcthf
                MaskedTextBoxdcthf.Select()
                Exit Sub
            Else
                ActiveControl = PictureBox3PREP
                PictureBox3PREP.Select()
            End If
            Exit Sub
        End If
    End Sub

    Private Sub PictureBox4PREP_Click(sender As Object, e As EventArgs) Handles PictureBox4PREP.Click
        'ELIMINACION
        Dim Fila1 As Object
        Dim ContadorFilasSeleccionadas As Integer = 0
        'CONTAMOS LAS FILAS MARCADAS QUE QUIERO BORRAR
        For Each row As DataGridViewRow In DataGridViewDCT.SelectedRows
            ContadorFilasSeleccionadas = ContadorFilasSeleccionadas + 1
        Next
        'HACEMOS LOS BORRADOS
        If ContadorFilasSeleccionadas = 0 Then
            MsgBox("No has seleccionado nada")
        Else
            Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
            ConexionPrivavia.Open()
            'PARA CADA FILA MARCADA BORRO EL REGISTRO
            For Each row2 As DataGridViewRow In DataGridViewDCT.SelectedRows
                ' Trim turns the id cell's value into a string, so @id is sent as text and the
                ' server compares it with DCTID.
                Fila1 = Trim(row2.Cells.Item("DCTID").Value)
                Dim ComandoBORRAR As New SqlCommand("delete from PRIVAVIA.dbo.DISPONIBILIDADCITAS where DCTID = @id", ConexionPrivavia)
                ComandoBORRAR.Parameters.AddWithValue("@id", Fila1)
                Dim AdaptadorBORRAR As New SqlDataAdapter(ComandoBORRAR)
                Dim TablaBORRAR As New DataTable
                Try
                    AdaptadorBORRAR.Fill(TablaBORRAR)
                Catch ex As Exception
                    MsgBox("No se ha podido eliminar la disponibilidad", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    ConexionPrivavia.Close()
                    Exit Sub
                End Try
            Next
            'LIMPIAMOS EL GRID
            dtLimpia = DataGridViewDCT.DataSource
            If dtLimpia IsNot Nothing Then
                dtLimpia.Rows.Clear()
            End If
            'VOLVEMOS A CARGAR EL GRID CON LA ULTIMA MODIFICACIÓN
            Dim ComandoLEER2 As New SqlCommand("SELECT DCTFECHAINICIO,DCTFECHAFIN,DCTHORAINICIO,DCTHORAFIN, DCTID FROM PRIVAVIA.dbo.DISPONIBILIDADCITAS
        WHERE DCTFECHAFIN >= '" & Date.Now & "'", ConexionPrivavia)
            Dim AdaptadorLEER2 As New SqlDataAdapter(ComandoLEER2)
            Dim TablaLEER2 As New DataTable
            Try
                AdaptadorLEER2.Fill(TablaLEER2)
            Catch ex As Exception
                MsgBox("NO SE HA PODIDO MOSTRAR LAS DISPONIBILIDADES", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                ConexionPrivavia.Close()
                Exit Sub
            End Try
            DataGridViewDCT.DataSource = TablaLEER2
            DataGridViewDCT.Columns(0).HeaderText = "Inicio"
            DataGridViewDCT.Columns(0).Width = 100
            DataGridViewDCT.Columns(1).HeaderText = "Fin"
            DataGridViewDCT.Columns(1).Width = 100
            DataGridViewDCT.Columns(2).HeaderText = "H. Inicio"
            DataGridViewDCT.Columns(2).Width = 80
            DataGridViewDCT.Columns(3).HeaderText = "H. Fin"
            DataGridViewDCT.Columns(3).Width = 80
            DataGridViewDCT.Columns(4).Visible = False
            For c = 0 To 3
                DataGridViewDCT.Columns(c).HeaderCell.Style.BackColor = Color.Orange
            Next
            ' The count reported is the number of rows selected; every delete has succeeded by the
            ' time this line is reached.
            MsgBox("Se han eliminado " & ContadorFilasSeleccionadas & " registros con éxito")
            ConexionPrivavia.Close()
        End If
    End Sub
End Class
