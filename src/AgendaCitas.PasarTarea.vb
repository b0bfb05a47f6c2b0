' Handles the actions of the appointment-agenda form: moving a selected appointment to a new date
' and quarter-hour slot, turning a selected appointment into a task row with an optional attached
' picture, and helping the user type start and end times. Each database action reads the single
' selected row of DataGridViewcitas and checks the input with message boxes. It then opens a
' SqlConnection on CadenaConexionPrivavia and runs a parameterised command through a
' SqlDataAdapter. The picture lives in PictureBoxagg: Button2 loads it through CargarImagen, and
' Button1 turns it into PNG bytes with imagenabite for the insert. The two time boxes work as a
' pair: Enter in the start box fills the end box with the start plus 15 minutes, and Enter in the
' end box checks that time and moves focus on.
Imports System.Data.SqlClient
Partial Public Class AgendaCitas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reschedules the selected appointment. It needs exactly one selected row, a date after today,
    ''' a start on a quarter hour, and a 15-minute slot that fits inside one availability window; it
    ''' then updates CITASAGENDA and reports the new date and times.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim idc
        Dim lineas As Integer = 0
        ' Counts the selected rows and keeps the CTID of the last one visited; the count drives
        ' the exactly-one check below.
        For Each fila As DataGridViewRow In DataGridViewcitas.SelectedRows         'Recorremos las  filas seleccionadas y comprobamos si hay alguna linea marcada
            lineas = lineas + 1
            idc = Trim(fila.Cells("CTID").Value)
        Next fila

        If lineas = 0 Then                                                         'Si no hay ninguna linea marcada
            MsgBox("Ninguna cita seleccionada", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If lineas > 1 Then
            MsgBox("Selecciona solo una cita", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim dia1 As String
        Dim mes1 As String
        Dim ano1 As String
        Dim nuevafecha As String
        ' Splits the picker's value after it is implicitly converted to text, relying on day-first
        ' dd/mm/yyyy positions; nuevafecha rebuilds the same date as text for the comparison and
        ' the update.
        dia1 = Mid(DateTimePickercbct.Value, 1, 2)
        mes1 = Mid(DateTimePickercbct.Value, 4, 2)
        ano1 = Mid(DateTimePickercbct.Value, 7, 4)
        nuevafecha = dia1 + "/" + mes1 + "/" + ano1


        ' The rebuilt date has no time part, so it sits at midnight and today's date is never
        ' later than Now; only tomorrow onward passes.
        If CDate(nuevafecha) <= Now Then
            MsgBox("La fecha tiene que ser superior a hoy o selecleciona un dia disponible (en azul)", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim hora1 = Mid(MaskedTextBoxcbct.Text, 1, 2)
        Dim mins1 = Mid(MaskedTextBoxcbct.Text, 4, 2)
        Dim horafi As String
        Dim mi
        ' Minutes must be 00, 15, 30 or 45 because the end time is worked out by the Select Case
        ' below, which handles only these four values.
        If mins1 <> "00" And mins1 <> "15" And mins1 <> "30" And mins1 <> "45" Then
            MsgBox("La hora tiene que ir en franjas de 15 minutos", MsgBoxStyle.Critical)
            Exit Sub
        End If


        Dim conn As New SqlConnection(CadenaConexionPrivavia)                                                  'Creamos la conexion
        conn.Open()  'Abrimos la conexion

        'Comprobamos que la hora esta disponible
        horafi = hora1
        ' Appointments last 15 minutes: mi is the next quarter and 45 rolls into the next hour.
        ' For example, a start of 10:45 gives horafi 11 and nuevahora "11:00", while 10:15 gives
        ' "10:30".
        Select Case mins1
            Case "00"
                mi = "15"
            Case "15"
                mi = "30"
            Case "30"
                mi = "45"
            Case "45"
                mi = "00"
                horafi = 1 + horafi
        End Select
        Dim nuevahora As Object = horafi + ":" & mi

        ' A slot is free only when both its start and its end fall between DCTHORAINICIO and
        ' DCTHORAFIN of the same availability row; the times are passed as text parameters.
        Dim sqlcomm As New SqlCommand("SELECT * FROM PRIVAVIA.dbo.DISPONIBILIDADCITAS
            where (@horainicio between DCTHORAINICIO and DCTHORAFIN ) 
            and (@horafin between DCTHORAINICIO and DCTHORAFIN)", conn)
        sqlcomm.Parameters.AddWithValue("@horainicio", MaskedTextBoxcbct.Text)
        sqlcomm.Parameters.AddWithValue("@horafin", nuevahora)

        Dim da As New SqlDataAdapter(sqlcomm)               'Creamos un adaptador con los datos del SqlCommand
        Dim dt As New DataTable                             'Creamos un datatable
        Try
            da.Fill(dt)                                     'Llenamos el datatable con los datos obtenidos en elSqlCommand
        Catch ex As Exception
            MsgBox("No se ha podido ver si la hora esta disponible", MsgBoxStyle.Critical)
            ' Every early exit after conn.Open closes the connection itself, since there is no
            ' Using block.
            Me.Cursor = Cursors.Default
            conn.Close()
            Exit Sub
        End Try

        ' If no availability row matches, the slot is refused and nothing is updated.
        If dt.Rows.Count = 0 Then
            MsgBox("La hora NO esta disponible", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            conn.Close()                                    'Cerramos la conexion
            Exit Sub
        Else
            ' Moves the appointment identified by the CTID read from the selected row to the new
            ' date, start and end.
            Dim sqlcomm1 As New SqlCommand("update CITASAGENDA set CTFECHA = @fecha,CTHORAINICIO = @horainicio
        ,CTHORAFIN = @horafin where CTID = @id", conn)
            sqlcomm1.Parameters.AddWithValue("@fecha", nuevafecha)
            sqlcomm1.Parameters.AddWithValue("@horainicio", MaskedTextBoxcbct.Text)
            sqlcomm1.Parameters.AddWithValue("@horafin", nuevahora)
            sqlcomm1.Parameters.AddWithValue("@id", idc)

            Dim da1 As New SqlDataAdapter(sqlcomm1)               'Creamos un adaptador con los datos del SqlCommand
            Dim dt1 As New DataTable                             'Creamos un datatable
            Try
                ' Fill is used only to run the UPDATE; it returns no rows and dt1 stays empty.
                da1.Fill(dt1)                                     'Llenamos el datatable con los datos obtenidos en elSqlCommand
            Catch ex As Exception
                MsgBox("No se ha podido ver si la hora esta disponible", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                conn.Close()
                Exit Sub
            End Try
            conn.Close()
            MsgBox("Cita cambiada al dia " & nuevafecha & " y de " & MaskedTextBoxcbct.Text & " a " & nuevahora & "", MsgBoxStyle.OkOnly)
        End If
    End Sub

    ''' <summary>
    ''' Shows the date and start time of the selected appointment in both labels; with several rows
    ''' selected, the last one visited wins.
    ''' </summary>
    Private Sub DataGridViewcitas_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewcitas.RowHeaderMouseClick
        Dim dia
        Dim hora
        For Each fila As DataGridViewRow In DataGridViewcitas.SelectedRows         'Recorremos las  filas seleccionadas y comprobamos si hay alguna linea marcada
            dia = Trim(fila.Cells("ctfecha").Value)
            ' Builds a DateTime from the start value's Ticks, so the label prints that time of day
            ' as a DateTime.
            hora = New DateTime(CLng(fila.Cells("CTHORAINICIO").Value.Ticks))

        Next fila
        LabelCitaSeleccb.Text = "Fecha: " & dia & " Y hora: " & hora
        LabelCitaSeleccb2.Text = "Fecha: " & dia & " Y hora: " & hora
    End Sub


    ''' <summary>
    ''' Copies the selected appointment (worker, note, date, company, centre) into a new agenda2
    ''' task, adding the picture from PictureBoxagg when there is one.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim lineas As Integer = 0
        Dim trabajc
        Dim obsc
        Dim fechc
        Dim empresac
        Dim centroc

        ' Follows the same exactly-one-row rule as rescheduling; the values come from the last
        ' selected row.
        For Each fila As DataGridViewRow In DataGridViewcitas.SelectedRows         'Recorremos las  filas seleccionadas y comprobamos si hay alguna linea marcada
            lineas = lineas + 1
            trabajc = Trim(fila.Cells("CTIDTRABAJADOR").Value)
            obsc = Trim(fila.Cells("CTOBSERVACION").Value)
            fechc = Trim(fila.Cells("CTfecha").Value)
            empresac = Trim(fila.Cells("CTempresa").Value)
            centroc = Trim(fila.Cells("CTcentro").Value)

        Next fila

        If lineas = 0 Then                                                         'Si no hay ninguna linea marcada
            MsgBox("Ninguna cita seleccionada", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If lineas > 1 Then
            MsgBox("Selecciona solo una cita", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The image column and its parameter are added to the insert text together, or both left
        ' empty, so the column list and the values list keep the same length.
        Dim nombreimagen As String
        nombreimagen = ",agimagen"
        Dim nombreimagen2 As String
        nombreimagen2 = ",@imagen"
        If PictureBoxagg.BackgroundImage Is Nothing Then
            nombreimagen = ""
            nombreimagen2 = ""
        Else
            ' Reloads the picture from the file last chosen in the dialog before saving it.
            CargarImagen(dialogo.FileName)
        End If

        Dim conn As New SqlConnection(CadenaConexionPrivavia)                                                  'Creamos la conexion
        conn.Open()  'Abrimos la conexion

        ' The employee comes from IDEmpleado and the other ids are fixed literals in the
        ' statement, so only the six listed parameters and the optional image vary.
        Dim sqlcomm As New SqlCommand("insert into agenda2 (AG2IDEMPLEADO,AG2IDPARAQUIEN,AG2IDTRABAJADOR,AG2EMPRESA,AG2IDTIPO
        ,AG2IDRECEPCION,AG2OBSERVACION,AG2IDORIGEN,AG2FECHA,AG2CENTRO " & nombreimagen & ")
        values (@idempleado,'13',@trabajador,@empresa,'4',
        '8',@observacion,'13',@fecha,@centro " & nombreimagen2 & ")", conn)
        sqlcomm.Parameters.AddWithValue("@idempleado", IDEmpleado)
        sqlcomm.Parameters.AddWithValue("@trabajador", trabajc)
        sqlcomm.Parameters.AddWithValue("@empresa", empresac)
        sqlcomm.Parameters.AddWithValue("@observacion", obsc)
        sqlcomm.Parameters.AddWithValue("@fecha", fechc)
        sqlcomm.Parameters.AddWithValue("@centro", centroc)

        Dim dt As New DataTable                             'Creamos un datatable
        Dim da As New SqlDataAdapter(sqlcomm)               'Creamos un adaptador con los datos del SqlCommand

        If PictureBoxagg.BackgroundImage Is Nothing Then

        Else
            ' The picture is sent as PNG bytes typed as SqlDbType.Image, and only when it exists,
            ' to match the optional column above.
            sqlcomm.Parameters.Add("@Imagen", SqlDbType.Image).Value = imagenabite(PictureBoxagg.BackgroundImage)
        End If

        Try
            ' Fill runs the INSERT; on failure the exception text is shown and the connection is
            ' closed before leaving.
            da.Fill(dt)                                     'Llenamos el datatable con los datos obtenidos en elSqlCommand

        Catch ex As Exception

            MsgBox("Error al insertar la nueva tarea" & vbLf & ex.Message)
            conn.Close()                                    'Cerramos la conexion
            Exit Sub
        End Try
        MsgBox("Cita pasada a tarea con éxito")
        conn.Close()                                    'Cerramos la conexion


    End Sub
    ''' <summary>
    ''' Replaces the picture with one read fully into memory, so the file on disk is not held open
    ''' by the Image.
    ''' </summary>
    Private Sub CargarImagen(ruta As String)
        Dim anterior As Image = PictureBoxagg.BackgroundImage
        PictureBoxagg.BackgroundImage = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(ruta)))
        ' The old image is disposed only after the new one is assigned, so the box never shows a
        ' disposed image.
        If anterior IsNot Nothing Then anterior.Dispose()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' The dialog offers four filters, and the chosen file is decoded through Image.FromStream
        ' in CargarImagen.
        dialogo.Filter = "Imagenes JPG|*.jpg|Imagenes PNG|*.png|Imagenes JPEG|*.jpeg|Imagenes PDF|*.PDF"

        If dialogo.ShowDialog = Windows.Forms.DialogResult.OK Then
            CargarImagen(dialogo.FileName)
        End If

        ' The label shows whether a picture is now present, including one kept from an earlier
        ' load when the dialog is cancelled.
        If PictureBoxagg.BackgroundImage Is Nothing Then
            Labelagimageng.Text = "Sin imagen"
        Else
            Labelagimageng.Text = "Imagen cargada"
        End If

    End Sub

    ''' <summary>
    ''' On Enter in the start box, checks the start time, fills the end box with the start plus 15
    ''' minutes, and moves focus to the end box.
    ''' </summary>
    Private Sub MaskedTextBoxnchora_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBoxnchora.KeyPress
        If (e.KeyChar = ChrW(Keys.Return)) Then
            e.Handled = True
            Dim horai As String
            horai = Trim(MaskedTextBoxnchora.Text)
            Dim val As Integer = horai.Length
            ' The length is compared with string literals that VB converts to numbers. Any trimmed
            ' text shorter than five characters, that is anything short of a full HH:MM, is
            ' refused and focus stays here.
            If val < "5" Or val = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = Me.MaskedTextBoxnchora
                Me.MaskedTextBoxnchora.Select()
            Else
                Dim hora1 As String
                Dim mins1 As String
                Dim hora2 As String
                Dim mins2 As String
                hora1 = Mid(MaskedTextBoxnchora.Text, 1, 2)
                mins1 = Mid(MaskedTextBoxnchora.Text, 4, 2)
                hora2 = Mid(MaskedTextBoxnchoraf.Text, 1, 2)
                mins2 = Mid(MaskedTextBoxnchoraf.Text, 4, 2)

                If mins1 <> "00" And mins1 <> "15" And mins1 <> "30" And mins1 <> "45" Then
                    MsgBox("La hora tiene que ir en franjas de 15 minutos", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                Dim horafi As String
                Dim mi
                horafi = hora1
                Select Case mins1
                    Case "00"
                        mi = "15"
                    Case "15"
                        mi = "30"
                    Case "30"
                        mi = "45"
                    Case "45"
                        mi = "00"
                        ' Format keeps two digits, so 09:45 gives horafi "10" and puts "10:00" in
                        ' the end box.
                        horafi = Format(CInt(horafi) + 1, "00")
                End Select

                Dim nuevahora As Object = horafi + ":" & mi
                MaskedTextBoxnchoraf.Text = nuevahora
                Me.ActiveControl = Me.MaskedTextBoxnchoraf
                Me.MaskedTextBoxnchoraf.Select()
            End If
        End If
    End Sub
    ''' <summary>
    ''' On Enter in the end box, checks that the end is on a quarter hour and not before the start,
    ''' rewrites it as HH:MM, and moves focus to ComboBoxempnc.
    ''' </summary>
    Private Sub MaskedTextBoxnchoraf_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBoxnchoraf.KeyPress


        If (e.KeyChar = ChrW(Keys.Return)) Then
            e.Handled = True


            Dim horai As String
            horai = Trim(MaskedTextBoxnchoraf.Text)
            Dim val As Integer = horai.Length
            If val < "5" Or val = "1" Then
                MsgBox("LA HORA FIN DEBE TENER 4 CIFRAS")
                Me.ActiveControl = Me.MaskedTextBoxnchoraf
                Me.MaskedTextBoxnchoraf.Select()
            Else


                Dim hora1 As String
                Dim mins1 As String
                Dim hora2 As String
                Dim mins2 As String
                hora1 = Mid(MaskedTextBoxnchora.Text, 1, 2)
                mins1 = Mid(MaskedTextBoxnchora.Text, 4, 2)
                hora2 = Mid(MaskedTextBoxnchoraf.Text, 1, 2)
                mins2 = Mid(MaskedTextBoxnchoraf.Text, 4, 2)

                If mins2 <> "00" And mins2 <> "15" And mins2 <> "30" And mins2 <> "45" Then
                    MsgBox("La hora tiene que ir en franjas de 15 minutos", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                Dim total1 As String
                Dim total2 As String
                ' Joining hours and minutes gives four-digit strings, so text comparison follows
                ' time order, as in "0930" against "1000"; an end equal to the start passes.
                total1 = hora1 & mins1
                total2 = hora2 & mins2
                If total2 < total1 Then
                    MsgBox("La hora de inicio tiene que se nenor que la hora fin", MsgBoxStyle.Critical)
                    Exit Sub
                End If

                Dim nuevahora As String = hora2 & ":" & mins2
                MaskedTextBoxnchoraf.Text = nuevahora
                Me.ActiveControl = Me.ComboBoxempnc
                Me.ComboBoxempnc.Select()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clears the worker fields and hides ListBox1ag, then stores the code for the chosen centre in
    ''' CTCENTRO1; a name not in the list leaves the previous code in place.
    ''' </summary>
    Private Sub ComboBoxCTCentro_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxCTCentro.SelectedIndexChanged
        TextBoxNOMTRA.Text = ""
        TextBoxnctra.Text = ""
        ListBox1ag.Visible = False


        Select Case ComboBoxCTCentro.Text
            Case "Madrid"
                CTCENTRO1 = "1"
            Case "Guadalajara"
                CTCENTRO1 = "19"
            Case "Malaga"
                CTCENTRO1 = "2"
            Case "Sevilla"
                CTCENTRO1 = "3"
            Case "Barcelona"
                CTCENTRO1 = "8"
            Case "Servicios internos"
                CTCENTRO1 = "99"
            Case "Bilbao"
                CTCENTRO1 = "48"

            Case "Valencia"
                CTCENTRO1 = "46"
        End Select
    End Sub

    ''' <summary>
    ''' The picture as PNG bytes for the image column of the insert.
    ''' </summary>
    Private Function imagenabite(ByVal Imagen As Image) As Byte()
        Dim mstream As New System.IO.MemoryStream()
        ' Always encodes as PNG, whatever format the picture was loaded from.
        Imagen.Save(mstream, System.Drawing.Imaging.ImageFormat.Png)
        Return mstream.ToArray()
    End Function

End Class
