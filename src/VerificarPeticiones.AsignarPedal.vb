' Records a pending request as a "pedal" and keeps the request grid sorted and highlighted. On
' confirmation, Button6_Click reads a unit price from the CadenaConexionSYDANIA database, takes
' the next PEDALES id, inserts the pedal row and updates the request in Restauracion through
' CadenaConexionPrivavia. It uses form-level values (Resfechaini, Cli, ResID, HorasDia and others)
' that must be filled before it runs. The grid handlers work together: DataBindingComplete
' switches columns to programmatic sorting, so header clicks reach ColumnHeaderMouseClick, which
' sorts and then restyles every row from its cell values.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers

Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class VerificarPeticiones
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the pedal record from the selected request held in form fields, and writes nothing
    ''' unless the user answers Yes.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs)

        Dim dia As String
        Dim mm As String
        Dim ano As String

        ' Resfechaini is expected in dd/mm/yyyy layout: characters 1-2, 4-5 and 7-10 are rejoined
        ' with slashes, so anything after the tenth character, such as a time part, is dropped.
        dia = Mid(Resfechaini, 1, 2)
        mm = Mid(Resfechaini, 4, 2)
        ano = Mid(Resfechaini, 7, 4)

        USUARIOTXT = ""
        USUARIOTXT = dia + "/" + mm + "/" + ano

        ' If no listed city is selected, valorCentro and valorEmpresa keep whatever values they
        ' held before, and both the price lookup and the insert use them.
        Select Case ComboBox5VPADM.SelectedItem
            Case "Madrid"
                valorCentro = "1"
                valorEmpresa = "1"
            Case "Guadalajara"
                valorCentro = "19"
                valorEmpresa = "1"
            Case "Malaga"
                valorCentro = "2"
                valorEmpresa = "1"
            Case "Sevilla"
                valorCentro = "3"
                valorEmpresa = "1"
            Case "Barcelona"
                valorCentro = "8"
                valorEmpresa = "1"
            Case "Valencia"
                valorCentro = "46"
                valorEmpresa = "1"
            Case "Bilbao"
                valorCentro = "48"
                valorEmpresa = "1"
        End Select


        Dim msg As MsgBoxResult = MsgBox("SE VA A ASIGNAR COMO ** PEDAL ** ESTA PETICION DE " + ResTrabajador, MsgBoxStyle.YesNo, "¿ ESTA SEGURO ?")

        If msg = MsgBoxResult.Yes Then

            Dim servidor3 As SqlConnection
            servidor3 = New SqlConnection(CadenaConexionSYDANIA)
            servidor3.Open()

            ' Takes the highest ucpdvalor among tariff rows matching client, subclient, category,
            ' company and centre with ucpdunitario = 3; MAX returns one row even when nothing
            ' matches, with a NULL price.
            Dim Comando2 As New SqlCommand("SELECT max(ucpdvalor) as precio FROM catego INNER JOIN
                      cpd ON catego.cacodigo = cpd.cpdcatepuesto AND catego.cacodigo = cpd.cpdcatesalario INNER JOIN
                      ucpd ON cpd.cpdempresa = ucpd.ucpdempresa AND cpd.cpdcentro = ucpd.ucpdcentro AND cpd.cpdcodigo = ucpd.ucpdcodigo
                    WHERE     (ucpd.ucpdunitario = 3) AND (cpd.cpdcliente = @cli) AND (cpd.cpdcencli = @subcli) AND (catego.cacodigo = @categoria) 
                    AND (cpd.cpdempresa = @empresa) AND (cpd.cpdcentro = @centro)", servidor3)
            Comando2.Parameters.AddWithValue("@cli", If(Cli, ""))
            Comando2.Parameters.AddWithValue("@subcli", If(residsubcliente, ""))
            Comando2.Parameters.AddWithValue("@categoria", If(residcategoria, ""))
            Comando2.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            Comando2.Parameters.AddWithValue("@centro", If(valorCentro, ""))

            Dim da4 As New SqlDataAdapter(Comando2)
            Dim tabla4 As New DataTable()
            da4.Fill(tabla4)
            servidor3.Close()

            Dim Precio As Decimal
            Dim TOTALTTI As Decimal


            Try
                ' A NULL price converts to an empty string, which fails the Decimal conversion and
                ' lands in the Catch, so Precio and TOTALTTI both stay 0 and the insert still
                ' happens.
                Precio = Convert.ToString(tabla4.Rows(0)("precio"))
                ' Total is hours times unit price, e.g. 8 hours at 12.50 gives 100.00.
                TOTALTTI = HorasDia * Precio
            Catch ex As Exception
                MsgBox("No encuentra precio")
                Precio = "0"
            End Try


            Dim servidor2 As SqlConnection
            servidor2 = New SqlConnection(CadenaConexionPrivavia)
            Dim dr As SqlDataReader
            Dim consulta1 As String
            servidor2.Open()

            ' The new id is the current maximum plus one, so PEDALES must already hold at least
            ' one row for the conversion below to yield a number.
            Dim ComandoObtenerID As New SqlCommand(" Select MAX(IDPEDAL) IDPEDAL FROM PEDALES", servidor2)

            Dim da2 As New SqlDataAdapter(ComandoObtenerID)
            Dim tabla2 As New DataTable()
            da2.Fill(tabla2)

            Dim ResIDPedal As Integer

            ResIDPedal = Convert.ToString(tabla2.Rows(0)("IDPEDAL"))
            ResIDPedal = ResIDPedal + 1


            Dim Comando3 As New SqlCommand("INSERT INTO PEDALES  (IDPEDAL, FECHAP, QUIENLOCREA, IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, EMPRESA,CENTRO, IDPEDIDO,
                                          horas, IDTRABAJADOR, TRABAJADOR,DEPARTAMENTO,ENTRADA,SALIDA,PRECIO,TOTAL,proyecto) 
                                            VALUES(@idpedal, @fechap, @quienlocrea, @idcliente, @idsubcliente, @idcategoria, @cliente, @subcliente,
                                            @categoria, @empresa, @centro, @idpedido, @param1, @idtrabajador,
                                            @trabajador, @departamento, @entrada, @salida, @param2, @param3, @proyecto)", servidor2)

            ' Fill is used only to run the INSERT; it returns no rows, so tabla3 stays empty.
            Dim da3 As New SqlDataAdapter(Comando3)
            Dim tabla3 As New DataTable()
            ' Most text parameters fall back to an empty string when the source field is Nothing,
            ' so AddWithValue always receives a value; the numeric parameters are passed as they
            ' are.
            Comando3.Parameters.AddWithValue("@idpedal", CStr(ResIDPedal))
            Comando3.Parameters.AddWithValue("@fechap", If(USUARIOTXT, ""))
            Comando3.Parameters.AddWithValue("@quienlocrea", If(NOMBREACCESO, ""))
            Comando3.Parameters.AddWithValue("@idcliente", If(Cli, ""))
            Comando3.Parameters.AddWithValue("@idsubcliente", If(residsubcliente, ""))
            Comando3.Parameters.AddWithValue("@idcategoria", If(residcategoria, ""))
            Comando3.Parameters.AddWithValue("@cliente", If(Rescliente, ""))
            Comando3.Parameters.AddWithValue("@subcliente", If(Ressubcliente, ""))
            Comando3.Parameters.AddWithValue("@categoria", If(Rescategoria, ""))
            Comando3.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            Comando3.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            Comando3.Parameters.AddWithValue("@idpedido", If(ResID, ""))
            Comando3.Parameters.AddWithValue("@idtrabajador", If(ResTrabajadorSYDANIA, ""))
            Comando3.Parameters.AddWithValue("@trabajador", If(ResTrabajador, ""))
            Comando3.Parameters.AddWithValue("@departamento", If(Dpto, ""))
            Comando3.Parameters.AddWithValue("@entrada", If(Reshoraini, ""))
            Comando3.Parameters.AddWithValue("@salida", If(Reshorafin, ""))
            Comando3.Parameters.AddWithValue("@proyecto", If(VarProyecto, ""))
            Comando3.Parameters.AddWithValue("@param1", HorasDia)
            Comando3.Parameters.AddWithValue("@param2", Precio)
            Comando3.Parameters.AddWithValue("@param3", TOTALTTI)
            da3.Fill(tabla3)

            ' Marks the originating request with estado 'L' once its pedal row exists, using the
            ' same open connection as the insert.
            Dim Comando4 As New SqlCommand("update Restauracion set estado = 'L'
                                        FROM Restauracion where id = @id", servidor2)
            Comando4.Parameters.AddWithValue("@id", If(ResID, ""))

            Dim da5 As New SqlDataAdapter(Comando4)
            Dim tabla5 As New DataTable()
            da5.Fill(tabla5)

            servidor2.Close()

            Exit Sub
        End If

    End Sub


    ''' <summary>
    ''' Sorts by the clicked column, then walks every row to reapply read-only flags, colours and
    ''' checkbox marks from that row's own values, so the formatting follows each row to its new
    ''' position.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1VPADM.ColumnHeaderMouseClick
        Dim newColumn As DataGridViewColumn = DataGridView1VPADM.Columns(e.ColumnIndex)

        Dim oldColumn As DataGridViewColumn = DataGridView1VPADM.SortedColumn
        Dim newSortOrder As ListSortDirection

        ' Descending is chosen only when the clicked column is the one already sorted and the grid
        ' reports SortOrder None; every other click sorts ascending.
        If oldColumn IsNot Nothing Then
            ' Sort the same column again, reversing the SortOrder.
            If ((oldColumn Is newColumn) _
                        AndAlso (DataGridView1VPADM.SortOrder = Windows.Forms.SortOrder.None)) Then

                newSortOrder = ListSortDirection.Descending
            Else
                newSortOrder = ListSortDirection.Ascending
            End If
        Else
            newSortOrder = ListSortDirection.Ascending
        End If

        ' Sort the selected column.
        Try
            DataGridView1VPADM.Sort(newColumn, newSortOrder)

            ' Set the column header SortGlyphDirection.
            If newSortOrder = ListSortDirection.Ascending Then
                newColumn.HeaderCell.SortGlyphDirection = _
                    Windows.Forms.SortOrder.None
            Else
                newColumn.HeaderCell.SortGlyphDirection = _
                    Windows.Forms.SortOrder.Ascending
            End If
        Catch ex As Exception

        End Try


        For Each row1 As DataGridViewRow In DataGridView1VPADM.Rows

            ' Rows whose CONTROLPARTE is "3" get locked times and hours and a dark green hours
            ' cell; other rows are unlocked again.
            If Convert.ToString(row1.Cells("CONTROLPARTE").Value) = "3" Then

                row1.Cells("HORAENTRADA2").ReadOnly = True
                row1.Cells("HORASALIDA2").ReadOnly = True
                row1.Cells("HORAS2").ReadOnly = True
                row1.Cells("HORAS2").Style.BackColor = Color.DarkGreen
                row1.Cells("HORAS2").Style.ForeColor = Color.White
            Else

                row1.Cells("CONTROLPARTE").ReadOnly = False
                row1.Cells("HORASALIDA2").ReadOnly = False
                row1.Cells("HORAS2").ReadOnly = False
            End If


            Dim horasFila As Decimal
            ' Runs after the block above, so a row with more than 12 hours (e.g. 13) turns orange
            ' even if it was just set dark green; empty or non-numeric hours leave the colours
            ' unchanged.
            If Decimal.TryParse(Convert.ToString(row1.Cells("HORAS2").Value), horasFila) AndAlso horasFila > 12 Then
                row1.Cells("HORAS2").Style.BackColor = Color.Orange
                row1.Cells("HORAS2").Style.ForeColor = Color.Black
            End If


            ' The REC and YA checkboxes are only ever set to True here, never cleared, so a box
            ' that is already ticked stays ticked.
            If Convert.ToString(row1.Cells("PARTEPENDIENTE").Value) = "N" Then
                Dim CheckBoxCell2 As DataGridViewCheckBoxCell = CType(row1.Cells("REC"), DataGridViewCheckBoxCell)
                CheckBoxCell2.Value = True
            End If

            If Convert.ToString(row1.Cells("PARTEOK").Value) = "S" Then
                Dim CheckBoxCell2 As DataGridViewCheckBoxCell = CType(row1.Cells("YA"), DataGridViewCheckBoxCell)
                CheckBoxCell2.Value = True
            End If

        Next

        Button1VPADM.Select()
        CadenaVP1 = ""
    End Sub

    ''' <summary>
    ''' Runs after each rebinding, so newly created columns also become Programmatic; their headers
    ''' then no longer sort on their own and ColumnHeaderMouseClick does the sorting.
    ''' </summary>
    Private Sub dataGridView1_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView1VPADM.DataBindingComplete
        For Each column As DataGridViewColumn In DataGridView1VPADM.Columns
            column.SortMode = DataGridViewColumnSortMode.Programmatic
        Next
    End Sub

    ''' <summary>
    ''' Unchecked shows ComboBox3VPADM and its label; checked hides both.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

        If CheckBox1.Checked = False Then
            ComboBox3VPADM.Visible = True
            Label8.Visible = True
        Else
            ComboBox3VPADM.Visible = False
            Label8.Visible = False
        End If
    End Sub

End Class
