' Loads the garment and size names into the two pickers, shows the brand of the chosen garment and
' lists the stock entries. Saving turns the chosen names back into IDPRENDA, IDMARCA and IDTALLA
' by looking them up again, inserts one STOCKROPA row and then reloads the list. Every lookup
' matches on the text shown in a picker, so a name with no matching row stops the save. Each query
' uses its own connection built from CadenaConexionPrivavia.
Imports System.Data.SqlClient

''' <summary>
''' Records garments entering the stock (STOCKROPA, the table ControlEntregas and ControlAlmacenvb
''' count the stock from) and lists the entries, newest first.
''' </summary>
Public Class Entregas

    Private Sub Entregas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both fills share this connection. SqlDataAdapter.Fill opens a closed connection and
        ' closes it again afterwards.
        Dim cn As New SqlConnection(CadenaConexionPrivavia)
        Dim dtF As New DataTable
        Dim dtT As New DataTable
        Try
            Call New SqlDataAdapter(New SqlCommand("SELECT PRENDA FROM PRENDAS order by prenda", cn)).Fill(dtF)
            Call New SqlDataAdapter(New SqlCommand("SELECT talla FROM tallas", cn)).Fill(dtT)
        Catch ex As Exception
            MsgBox("No se ha podido ENCONTRAR LAS PRENDAS" & vbLf & ex.Message, MsgBoxStyle.Critical)
            ' On failure the pickers keep their designer items and the entry list stays empty.
            Exit Sub
        End Try
        ' The pickers are sorted, so they take the names as items rather than a DataSource; the
        ' designer's sample items are cleared first.
        ComboBoxgtprenda.Items.Clear()
        ComboBoxuftalla.Items.Clear()
        For Each r As DataRow In dtF.Rows
            ComboBoxgtprenda.Items.Add(Convert.ToString(r("PRENDA")))
        Next
        For Each r As DataRow In dtT.Rows
            ComboBoxuftalla.Items.Add(Convert.ToString(r("talla")))
        Next
        ListarEntradas()
    End Sub

    ''' <summary>
    ''' The brand box is read-only: it shows the brand of the chosen garment (PRENDAS.IDMARCA), which
    ''' is the brand the entry is recorded with.
    ''' </summary>
    Private Sub ComboBoxgtprenda_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxgtprenda.SelectedIndexChanged
        ' Matches on the picker's text, so a name typed by hand is also looked up.
        Dim cm As New SqlCommand("SELECT MANOMBRE FROM TIPOMARCA inner join PRENDAS on IDMARCA = MAID WHERE PRENDA = @PRENDA", New SqlConnection(CadenaConexionPrivavia))
        cm.Parameters.AddWithValue("@PRENDA", ComboBoxgtprenda.Text)
        Dim dt As New DataTable
        Call New SqlDataAdapter(cm).Fill(dt)
        ' A garment with no TIPOMARCA row for its IDMARCA leaves the brand box blank.
        TextBoxtxtmarca.Text = If(dt.Rows.Count > 0, Trim(Convert.ToString(dt.Rows(0)(0))), "")
    End Sub

    ''' <summary>
    ''' Records the entry: garment and size by their names, as ControlEntregas finds them, sex
    ''' FEMENINO as 0 and any other as 1, new (SKNUEVO 0), in stock (skestado 0) at the warehouse
    ''' (location 2). Quantity and price go as numbers.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' IsNumeric accepts decimals, and CInt then rounds half to even. For example, "2.5" is
        ' stored as 2 and "3.5" as 4.
        If Not IsNumeric(TextBoxufcant.Text) OrElse Not IsNumeric(TextBoxeuprecio.Text) Then
            MsgBox("Solo numeros", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim cn As New SqlConnection(CadenaConexionPrivavia)

        ' If several garments share a name, the first row returned supplies both ids.
        Dim cmF As New SqlCommand("SELECT IDPRENDA, IDMARCA FROM PRENDAS WHERE PRENDA = @PRENDA", cn)
        cmF.Parameters.AddWithValue("@PRENDA", ComboBoxgtprenda.Text)
        Dim dtF As New DataTable
        Call New SqlDataAdapter(cmF).Fill(dtF)
        ' Stops the save when the text in the picker names no garment, such as a typo.
        If dtF.Rows.Count = 0 Then
            MsgBox("No se ha podido encontrar la prenda", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim cmT As New SqlCommand("SELECT IDTALLA FROM TALLAS WHERE TALLA = @TALLA", cn)
        cmT.Parameters.AddWithValue("@TALLA", ComboBoxuftalla.Text)
        Dim dtT As New DataTable
        Call New SqlDataAdapter(cmT).Fill(dtT)
        If dtT.Rows.Count = 0 Then
            MsgBox("No se ha podido encontrar la talla", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' SKNUEVO goes as the text '0'. The in-stock state 0 and location 2 are fixed in the SQL.
        Dim cm As New SqlCommand("INSERT INTO PRIVAVIA.dbo.STOCKROPA (SKIDPRODUCTO, sksexo, SKTALLA, skcantidad, SKMARCA, SKPRECIO, SKFECHA, SKDESCRPCION, SKNUEVO, skestado, skubicacion)
            VALUES (@prenda, @sexo, @talla, @cantidad, @marca, @precio, @fecha, @observacion, '0', 0, 2)", cn)
        cm.Parameters.AddWithValue("@prenda", Convert.ToString(dtF.Rows(0)("IDPRENDA")))
        ' Only the exact text FEMENINO gives 0. Anything else, including an empty box, is stored
        ' as 1, which the list shows as MASCULINO.
        cm.Parameters.AddWithValue("@sexo", If(ComboBoxufsexo.Text.Trim = "FEMENINO", "0", "1"))
        cm.Parameters.AddWithValue("@talla", Convert.ToString(dtT.Rows(0)("IDTALLA")))
        cm.Parameters.AddWithValue("@cantidad", CInt(TextBoxufcant.Text))
        cm.Parameters.AddWithValue("@marca", dtF.Rows(0)("IDMARCA"))
        cm.Parameters.AddWithValue("@precio", CDec(TextBoxeuprecio.Text))
        ' Only the date part is kept, so every entry made on a given day carries midnight as its
        ' time.
        cm.Parameters.Add("@fecha", SqlDbType.DateTime).Value = DateTimePickerENTUNIF.Value.Date
        cm.Parameters.AddWithValue("@observacion", TextBoxsobsu.Text)
        Try
            cn.Open()
            cm.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("No se ha podido añadir al stock" & vbLf & ex.Message, MsgBoxStyle.Critical)
            ' The Finally block still closes the connection before the sub exits, and the form
            ' keeps what was typed so the entry can be retried.
            Exit Sub
        Finally
            cn.Close()
        End Try

        ' Garment, size, sex, price and date stay as they were, which suits several entries in a
        ' row. Only the quantity and the notes reset.
        TextBoxufcant.Text = "1"
        TextBoxsobsu.Text = ""
        ListarEntradas()
    End Sub

    Private Sub ListarEntradas()
        ' The inner joins drop entries whose garment or size row is missing. The left join keeps
        ' entries with an unknown brand and leaves Marca empty. A sksexo value other than 0 or 1
        ' shows an empty Sexo.
        Dim cm As New SqlCommand("SELECT SKFECHA,prendas.PRENDA,case sksexo when 0 then 'FEMENINO' WHEN 1 THEN 'MASCULINO' END as Sexo,tallas.TALLA,MANOMBRE,skcantidad,SKPRECIO,SKDESCRPCION
            FROM PRIVAVIA.dbo.STOCKROPA
            inner join PRIVAVIA.dbo.PRENDAS on SKIDPRODUCTO = IDPRENDA
            inner join tallas on IDTALLA = SKTALLA
            left join TIPOMARCA on MAID = SKMARCA
            order by SKFECHA desc", New SqlConnection(CadenaConexionPrivavia))
        Dim dt As New DataTable
        Call New SqlDataAdapter(cm).Fill(dt)
        DataGridViewLisUnfd.DataSource = dt
        ' Headers and widths are set by position, so they depend on the column order of the SELECT
        ' above.
        DataGridViewLisUnfd.Columns(0).HeaderText = "Fecha"
        DataGridViewLisUnfd.Columns(1).HeaderText = "Prenda"
        DataGridViewLisUnfd.Columns(1).Width = 250
        DataGridViewLisUnfd.Columns(2).HeaderText = "Sexo"
        DataGridViewLisUnfd.Columns(3).HeaderText = "Talla"
        DataGridViewLisUnfd.Columns(4).HeaderText = "Marca"
        DataGridViewLisUnfd.Columns(5).HeaderText = "Cant"
        DataGridViewLisUnfd.Columns(6).HeaderText = "Precio"
        DataGridViewLisUnfd.Columns(7).HeaderText = "Observación"
        DataGridViewLisUnfd.Columns(7).Width = 300
    End Sub

End Class
