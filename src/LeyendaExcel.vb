' Maintains a legend table of short codes with descriptions, RGB colours and four 0/1 flags, shown
' in DataGridViewLTU. On load, and after each insert or delete, the table is read back with the
' same SELECT and the grid columns are set up the same way. The add and delete handlers then tint
' each code cell with its stored colour. The colour picked in the dialog is shown in PanelColor,
' and the add handler reads the RGB values back from that panel. Each handler opens its own
' connection and closes it before returning.
Imports System.Data.SqlClient
Public Class LeyendaExcel


    ''' <summary>
    ''' RGBLR, RGBLG and RGBLB hold the red, green and blue bytes (0–255) of the chosen colour,
    ''' declared as Object, and are written to the insert as strings.
    ''' </summary>
    Private RGBLR
    Private RGBLG, RGBLB As Object
    Private RGBLA As Object 'opacidad 
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            PanelColor.BackColor = ColorDialog1.Color
            ' These values are overwritten from PanelColor when an entry is saved, so the panel's
            ' colour is what gets stored.
            RGBLR = PanelColor.BackColor.R
            RGBLG = PanelColor.BackColor.G
            RGBLB = PanelColor.BackColor.B
        End If
    End Sub

    ''' <summary>
    ''' Panelleyz is visible only when VarAcceso equals the string "10"; any other value hides it.
    ''' </summary>
    Private Sub LeyendaExcel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'selecionamos todos los turnos que hay
        If (VarAcceso <> "10") Then
            Panelleyz.Visible = False
        Else
            Panelleyz.Visible = True
        End If

        ' The connection is opened here rather than by Fill, so the error branch below must close
        ' it before leaving.
        Dim Cn As New SqlConnection(CadenaConexionPrivavia)
        Cn.Open()

        Dim Selectleyenda As New SqlCommand("SELECT CULYNOMBRE,CULYDESCRIPCION,CULYRGB1,CULYRGB2,CULYRGB3,CULYID
        FROM PRIVAVIA.dbo.CUADRANTELEYENDA order by CULYNOMBRE", Cn)
        Dim DAleyenda As New SqlDataAdapter(Selectleyenda)
        Dim DTleyenda As New DataTable
        Try

            ' If the read fails, the user sees a message and the grid keeps whatever it was bound
            ' to before.
            DAleyenda.Fill(DTleyenda)
        Catch ex As Exception
            MsgBox("No se ha podido obtener la leyenda", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Cn.Close()
            Exit Sub

        End Try

        ' Column indices follow the SELECT list: 0 code, 1 description, 2–4 red/green/blue, 5
        ' CULYID. Reordering the SELECT shifts every index used here and in the tinting loops.
        DataGridViewLTU.DataSource = DTleyenda
        DataGridViewLTU.Columns(0).HeaderText = "Sigla"
        DataGridViewLTU.Columns(0).Width = 50

        DataGridViewLTU.Columns(1).HeaderText = "Descripción"
        DataGridViewLTU.Columns(1).Width = 180
        DataGridViewLTU.Columns(2).Visible = False
        DataGridViewLTU.Columns(3).Visible = False
        DataGridViewLTU.Columns(4).Visible = False
        DataGridViewLTU.Columns(5).Visible = False

        DataGridViewLTU.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Headers 0 to 2 turn orange. Column 2 is hidden, so only the code and description headers
        ' show it.
        For i = 0 To 2
            DataGridViewLTU.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        Cn.Close()
    End Sub
    ''' <summary>
    ''' Paints each row's code cell with its stored colour. For example, stored values 0, 128, 255
    ''' give Color.FromArgb(0, 128, 255), an opaque blue. A value outside 0–255 makes FromArgb
    ''' throw.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim rojo, verde, AZUL As Object
        Dim TOTAL As Integer
        TOTAL = DataGridViewLTU.Rows.Count
        For i As Integer = 0 To TOTAL - 1
            rojo = DataGridViewLTU.Rows(i).Cells(2).Value
            verde = DataGridViewLTU.Rows(i).Cells(3).Value
            AZUL = DataGridViewLTU.Rows(i).Cells(4).Value
            DataGridViewLTU.Rows(i).Cells(0).Style.BackColor = Color.FromArgb(rojo, verde, AZUL)

        Next

    End Sub
    Private Sub PictureBox3PREP_Click(sender As Object, e As EventArgs) Handles PictureBox3PREP.Click
        Dim horas, DIApuesto, libranza, habita As Integer
        Dim CnselectTMP As SqlConnection

        ' Reading from the panel means its current colour is saved even if the colour dialog was
        ' never opened.
        RGBLR = PanelColor.BackColor.R
        RGBLG = PanelColor.BackColor.G
        RGBLB = PanelColor.BackColor.B


        ' Each checkbox becomes 1 when checked and 0 otherwise; the flags are sent as strings "1"
        ' or "0".
        If CheckBoxLHo.Checked = True Then
            horas = 1
        Else
            horas = 0
        End If
        If CheckBoxDia.Checked = True Then
            DIApuesto = 1
        Else
            DIApuesto = 0
        End If
        If CheckBoxLLIB.Checked = True Then
            libranza = 1
        Else
            libranza = 0
        End If
        If CheckBoxLHA.Checked = True Then
            habita = 1
        Else
            habita = 0
        End If
        ' The hours and rooms flags cannot both be 1. The entry is rejected before any database
        ' work is done.
        If habita = 1 And horas = 1 Then
            MsgBox("No puede ser horas y habitaciones a la vez", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim TOTA As Integer
        Dim rojo, verde, AZUL As Object
        Dim TOTA2 As Integer

        TOTA = DataGridViewLTU.Rows.Count
        ' Duplicates are checked against the rows already in the grid, not against the table,
        ' using the trimmed code text. Typing "AB " is compared as "AB".
        For I As Integer = 0 To TOTA - 1
            If DataGridViewLTU.Rows(I).Cells(0).Value = Trim(TextBoxLSIG.Text) Then

                MsgBox("No se puede repetir las siglas", MsgBoxStyle.Critical)
                Exit Sub

            End If
        Next

        ' The connection is opened only after both checks pass, so a rejected entry touches
        ' nothing.
        CnselectTMP = New SqlConnection(CadenaConexionPrivavia)
        CnselectTMP.Open()
        ' RTRIM LTRIM quitar espacios
        Dim InsertTudt As New SqlCommand("insert into PRIVAVIA.dbo.CUADRANTELEYENDA 
        (CULYNOMBRE,CULYDESCRIPCION,CULYRGB1,CULYRGB2,CULYRGB3,CULYCONTHOR,CULYCONTHABITA,CULYCONTDIAS,CULYCONTLIB)
        values (@nombre,@descripcion,@rgb1,@rgb2,
        @rgb3,@conthor,@conthabita,@contdias,@contlib)", CnselectTMP)
        InsertTudt.Parameters.AddWithValue("@nombre", Trim(TextBoxLSIG.Text))
        InsertTudt.Parameters.AddWithValue("@descripcion", Trim(TextBoxLdes.Text))
        InsertTudt.Parameters.AddWithValue("@rgb1", CStr(RGBLR))
        InsertTudt.Parameters.AddWithValue("@rgb2", CStr(RGBLG))
        InsertTudt.Parameters.AddWithValue("@rgb3", CStr(RGBLB))
        InsertTudt.Parameters.AddWithValue("@conthor", CStr(horas))
        InsertTudt.Parameters.AddWithValue("@conthabita", CStr(habita))
        InsertTudt.Parameters.AddWithValue("@contdias", CStr(DIApuesto))
        InsertTudt.Parameters.AddWithValue("@contlib", CStr(libranza))
        Dim daL As New SqlDataAdapter(InsertTudt)
        Dim DTL As New DataTable

        Try
            ' Fill runs the INSERT. It returns no rows, so DTL stays empty. On failure the method
            ' returns without reloading the grid.
            daL.Fill(DTL)
        Catch ex As Exception
            MsgBox("No se ha podido añadir a la leyenda", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            CnselectTMP.Close()

            Exit Sub
        End Try
        ' The table is read again on the still-open connection so the new entry appears in code
        ' order.
        Dim Selectleyenda As New SqlCommand("SELECT CULYNOMBRE,CULYDESCRIPCION,CULYRGB1,CULYRGB2,CULYRGB3,CULYID
        FROM PRIVAVIA.dbo.CUADRANTELEYENDA order by CULYNOMBRE", CnselectTMP)
        Dim DAleyenda As New SqlDataAdapter(Selectleyenda)
        Dim DTleyenda As New DataTable
        Try

            DAleyenda.Fill(DTleyenda)
        Catch ex As Exception
            MsgBox("No se ha podido obtener la leyenda", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            CnselectTMP.Close()
            Exit Sub
        End Try


        ' Resetting DataSource rebuilds the columns, so headers, widths and hidden columns are set
        ' again here.
        DataGridViewLTU.DataSource = DTleyenda
        DataGridViewLTU.Columns(0).HeaderText = "Sigla"
        DataGridViewLTU.Columns(0).Width = 50

        DataGridViewLTU.Columns(1).HeaderText = "Descripción"
        DataGridViewLTU.Columns(1).Width = 180
        DataGridViewLTU.Columns(2).Visible = False
        DataGridViewLTU.Columns(3).Visible = False
        DataGridViewLTU.Columns(4).Visible = False
        DataGridViewLTU.Columns(5).Visible = False

        DataGridViewLTU.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        For i = 0 To 2
            DataGridViewLTU.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        ' Cell colours are lost when the grid is rebound, so every code cell is tinted again from
        ' columns 2–4.
        TOTA2 = DataGridViewLTU.Rows.Count
        For II As Integer = 0 To TOTA2 - 1
            rojo = DataGridViewLTU.Rows(II).Cells(2).Value
            verde = DataGridViewLTU.Rows(II).Cells(3).Value
            AZUL = DataGridViewLTU.Rows(II).Cells(4).Value
            DataGridViewLTU.Rows(II).Cells(0).Style.BackColor = Color.FromArgb(rojo, verde, AZUL)

        Next

        CnselectTMP.Close()
    End Sub

    ''' <summary>
    ''' Deletes every selected legend row by its CULYID, then reloads and recolours the grid.
    ''' </summary>
    Private Sub PictureBox4PREP_Click(sender As Object, e As EventArgs) Handles PictureBox4PREP.Click

        Dim DataGv As Object
        Dim SELEC As Integer
        SELEC = 0

        Dim rojo, verde, AZUL As Object
        Dim TOTA As Integer
        Dim CnELTUT As SqlConnection
        ' Selected rows are only counted here; with none selected, the user gets a message and no
        ' connection is opened.
        For Each row As DataGridViewRow In DataGridViewLTU.SelectedRows
            SELEC = SELEC + 1
        Next

        If SELEC = 0 Then
            MsgBox("No has seleccionado nada")
            Exit Sub
        End If
        CnELTUT = New SqlConnection(CadenaConexionPrivavia)
        CnELTUT.Open()
        For Each row As DataGridViewRow In DataGridViewLTU.SelectedRows
            ' The id is read by column name, not index, then trimmed and sent as a string
            ' parameter.
            DataGv = Trim(row.Cells("CULYID").Value)


            Dim DeleteLeyenda As New SqlCommand("delete from PRIVAVIA.dbo.CUADRANTELEYENDA where CULYID = @id", CnELTUT)
            DeleteLeyenda.Parameters.AddWithValue("@id", CStr(DataGv))
            Dim DaDeleLeyenda As New SqlDataAdapter(DeleteLeyenda)
            Dim DtDeleteLeyenda As New DataTable

            Try
                ' Each DELETE runs on its own. If one fails, the loop stops and the rows already
                ' deleted stay deleted, and the grid is not refreshed.
                DaDeleLeyenda.Fill(DtDeleteLeyenda)
            Catch ex As Exception
                MsgBox("No se ha podido eliminar la leyenda", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                CnELTUT.Close()
                Exit Sub
            End Try

        Next
        ' The reload uses the same SELECT as the load, so the column indices below match those set
        ' up there.
        Dim selectLeyenda As New SqlCommand("SELECT CULYNOMBRE,CULYDESCRIPCION,CULYRGB1,CULYRGB2,CULYRGB3,CULYID
        FROM PRIVAVIA.dbo.CUADRANTELEYENDA order by CULYNOMBRE", CnELTUT)
        Dim Dalee As New SqlDataAdapter(selectLeyenda)
        Dim DTsele As New DataTable

        Try
            Dalee.Fill(DTsele)
        Catch ex As Exception
            MsgBox("No se ha podido obtener la leyenda", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            CnELTUT.Close()
            Exit Sub
        End Try

        DataGridViewLTU.DataSource = DTsele
        DataGridViewLTU.Columns(0).HeaderText = "Sigla"
        DataGridViewLTU.Columns(0).Width = 50

        DataGridViewLTU.Columns(1).HeaderText = "Descripción"
        DataGridViewLTU.Columns(1).Width = 180
        DataGridViewLTU.Columns(2).Visible = False
        DataGridViewLTU.Columns(3).Visible = False
        DataGridViewLTU.Columns(4).Visible = False
        DataGridViewLTU.Columns(5).Visible = False

        DataGridViewLTU.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        For i = 0 To 2
            DataGridViewLTU.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        ' As after an insert, rebinding clears the cell styles, so each code cell gets its stored
        ' colour again.
        TOTA = DataGridViewLTU.Rows.Count
        For I As Integer = 0 To TOTA - 1
            rojo = DataGridViewLTU.Rows(I).Cells(2).Value
            verde = DataGridViewLTU.Rows(I).Cells(3).Value
            AZUL = DataGridViewLTU.Rows(I).Cells(4).Value
            DataGridViewLTU.Rows(I).Cells(0).Style.BackColor = Color.FromArgb(rojo, verde, AZUL)

        Next

        CnELTUT.Close()

    End Sub
End Class
