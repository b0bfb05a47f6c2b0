' Deletes the piso labor rows picked in a grid, logs each deletion in MODIFPETICIONES and
' refreshes the grid, the status of the request and the totals labels. Another handler checks a
' row's room list and quantity, and for utunitario "702" fills the Carteles grid with one row per
' unit, each holding one room number. Two combo handlers copy their selected value into form-level
' variables. The delete handler opens one connection, reuses it for every command and disposes it
' in Finally.
Imports System.Data.SqlClient

Partial Public Class PresenciasPisos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are handled one at a time: the log row is inserted before the delete, so a failed
    ''' delete still leaves its log entry. The handler then shows a message and exits, which leaves
    ''' later selected rows untouched while earlier deletions stay in place, since no transaction
    ''' groups them.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4PREP.Click
        Me.Cursor = Cursors.WaitCursor
        Dim inicio As DateTime = DateTime.Now()
        Dim np As Integer = 1
        Dim conn As New SqlConnection(CadenaConexionPrivavia)
        Try
        conn.Open()
        ' Holds the idpeticion of the last selected row processed; the grid reload and the status
        ' update below both use it.
        Dim id

        For Each row As DataGridViewRow In DataGridView2PREP.Rows
            If row.Cells("des").Selected = True Then
                Dim varidlabor As String = Trim(row.Cells("idpisos").Value)
                Dim varnombrelabor As String = Trim(row.Cells("vunombre").Value)
                id = Trim(row.Cells("idpeticion").Value)
                ' The next log id is the current maximum plus one, and ISNULL gives 0 on an empty
                ' table, so the first entry gets 1 and a maximum of 41 gives 42.
                Dim tbip As New Data.SqlClient.SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", conn)
                Dim dsip1 As New SqlClient.SqlDataAdapter(tbip)
                Dim dt As New Data.DataTable
                dsip1.Fill(dt)
                Dim idmod As Integer = Convert.ToString(dt.Rows(0)("IDMODIFICACION"))
                idmod = idmod + 1
                Dim nqt As New Data.SqlClient.SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,MODIFICACION) 
                    VALUES('" & idmod & "',@idpeticion,@usuario,
                    @fechamod,@modificacion)", conn)
                nqt.Parameters.AddWithValue("@idpeticion", id)
                nqt.Parameters.AddWithValue("@usuario", AsignacionVariables.NOMBREACCESO & "")
                ' CStr formats the timestamp with the current culture, so the stored text follows
                ' the machine's date format.
                nqt.Parameters.AddWithValue("@fechamod", CStr(DateTime.Now))
                nqt.Parameters.AddWithValue("@modificacion", "Labor " & varnombrelabor & " eliminada de pisos")
                ' Fill is used only to run the INSERT; the DataTable it fills stays empty. The
                ' DELETE and UPDATE below run the same way.
                Dim dsp As New Data.SqlClient.SqlDataAdapter(nqt)
                Dim dta As New Data.DataTable
                dsp.Fill(dta)
                Try
                    Dim nqtpi As New Data.SqlClient.SqlCommand("delete from PISOS where idpisos = @idpisos", conn)
                    nqtpi.Parameters.AddWithValue("@idpisos", varidlabor)
                    Dim dspi As New Data.SqlClient.SqlDataAdapter(nqtpi)
                    Dim dtapi As New Data.DataTable
                    dspi.Fill(dtapi)

                Catch ex As Exception
                    MsgBox("Error al eliminar el trabajo " & varnombrelabor & "")
                    ' Returning from here still runs the outer Finally, which disposes the
                    ' connection and resets the cursor again.
                    conn.Close()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            End If

        Next

        ' Clearing both grids' columns removes the celda2 column and the generated ones, so
        ' rebinding regenerates them and celda2 is inserted only once.
        DataGridView2PREP.Columns.Clear()
        DataGridView1PREP.Columns.Clear()

        Dim Tabla_emp As String
        ' The select order fixes the column indexes used below. The joins pull the labor name from
        ' valuni and the ratios from ucentr, and a piso row appears only if it matches all of
        ' them.
        Tabla_emp = "Select distinct  vunombre, pisos.HABITACIONES, horaspisos,habitacion,pisos.OBSERVACIONES, idpeticion, idpisos, [utporindemn] as ratio,utporinc,pisos.IDLABOR as Labor

                    From PRIVAVIA.DBO.PISOS INNER Join no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo inner join
		            PRIVAVIA.DBO.RESTAURACION  on PRIVAVIA.DBO.PISOS.IDPETICION = PRIVAVIA.DBO.RESTAURACION.ID
		            inner join [no3001].[dbo].[ucentr] on utcliente = IDCLIENTE and pisos.IDLABOR = utunitario and utempresa = RESTAURACION.EMPRESA 
                    
		            and utcencli = RESTAURACION.IDSUBCLIENTE
		            Where idpeticion =  @idpeticion  
                    order by vunombre"
        Dim da As New SqlClient.SqlCommand(Tabla_emp, conn)
        da.Parameters.AddWithValue("@idpeticion", Trim(id))
        Dim dp As New SqlClient.SqlDataAdapter(da)
        Dim ds As New DataTable
        dp.Fill(ds)
        ' When no labor rows remain for the request, its RESTAURACION row gets status 'N'.
        If ds.Rows.Count = 0 Then
            Dim nqt As New Data.SqlClient.SqlCommand("update restauracion set status = 'N' from restauracion
                                           where id = @id", conn)
            nqt.Parameters.AddWithValue("@id", Convert.ToString(id))
            Dim dsp As New Data.SqlClient.SqlDataAdapter(nqt)
            Dim dta As New Data.DataTable
            dsp.Fill(dta)
        End If


        DataGridView2PREP.DataSource = ds
        ' With celda2 at index 0, the query columns shift to 1–10: vunombre, HABITACIONES,
        ' horaspisos, habitacion and OBSERVACIONES are shown, and idpeticion, idpisos, ratio,
        ' utporinc and Labor are hidden.
        DataGridView2PREP.Columns.Insert(0, celda2)
        DataGridView2PREP.Columns.Item(1).HeaderText = "Trabajo"
        DataGridView2PREP.Columns.Item(1).Width = 200
        DataGridView2PREP.Columns.Item(2).HeaderText = "Hbta"
        DataGridView2PREP.Columns.Item(2).Width = 40
        DataGridView2PREP.Columns.Item(3).HeaderText = "Horas"
        DataGridView2PREP.Columns.Item(3).Width = 50
        DataGridView2PREP.Columns.Item(4).HeaderText = "Habit"
        DataGridView2PREP.Columns.Item(4).Width = 50
        DataGridView2PREP.Columns.Item(5).HeaderText = "Observaciones"
        DataGridView2PREP.Columns.Item(5).Width = 190
        DataGridView2PREP.Columns.Item(6).Visible = False
        DataGridView2PREP.Columns.Item(7).Visible = False
        DataGridView2PREP.Columns.Item(8).Visible = False
        DataGridView2PREP.Columns.Item(9).Visible = False
        DataGridView2PREP.Columns.Item(10).Visible = False
        Dim style As New DataGridViewCellStyle
        style.Font = New Font("Courier", 6.5, FontStyle.Regular)
        DataGridView2PREP.Columns(1).DefaultCellStyle = style

        DataGridView2PREP.Columns.Item(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2PREP.Columns.Item(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2PREP.Columns.Item(2).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2PREP.Columns.Item(3).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2PREP.Columns.Item(4).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2PREP.Columns.Item(5).HeaderCell.Style.BackColor = Color.Orange

        ' Zero values are drawn in white. horaspisos is only examined when HABITACIONES is not
        ' null.
        For Each row As DataGridViewRow In DataGridView2PREP.Rows
            If Not row.Cells("HABITACIONES").Value Is DBNull.Value Then
                If row.Cells("HABITACIONES").Value = "0" Then
                    row.Cells("HABITACIONES").Style.ForeColor = Color.White
                End If
                If Not row.Cells("horaspisos").Value Is DBNull.Value Then
                    If row.Cells("horaspisos").Value = "0" Then
                        row.Cells("horaspisos").Style.ForeColor = Color.White
                    End If
                End If
            End If
        Next

        ' Totals are keyed by AsignacionVariables.ResID rather than id. SUM over no rows still
        ' returns one row of NULLs, so Rows(0) exists and the labels get empty text.
        Dim sqk As New SqlCommand("Select sum(HABITACIONES) as totalHABITACIONES, sum(horaspisos) as totalhoraspisos
                                    , sum(PESOTOTAL) as PESOTOTAL, sum(HORASTOTAL) as HORASTOTAL
                                    From pisos  Where idpeticion = @idpeticion", conn)
        sqk.Parameters.AddWithValue("@idpeticion", Trim(AsignacionVariables.ResID))
        Dim dsqk As New SqlDataAdapter(sqk)
        Dim dtqk As New DataTable
        dsqk.Fill(dtqk)
        Label8PREP.Text = Convert.ToString(dtqk.Rows(0)("totalHABITACIONES"))
        Label6PREP.Text = Convert.ToString(dtqk.Rows(0)("totalhoraspisos"))
        Label24PREP.Text = Convert.ToString(dtqk.Rows(0)("PESOTOTAL"))
        Label12PREP.Text = Convert.ToString(dtqk.Rows(0)("HORASTOTAL"))


        Dim HORASTOT As Decimal
        ' A NULL HORASTOTAL becomes an empty string that fails to convert; the empty Catch then
        ' leaves HORASTOT at 0.
        Try
            HORASTOT = Convert.ToString(dtqk.Rows(0)("HORASTOTAL"))
        Catch ex As Exception

        End Try
        Dim horasEnteras As Integer
        ' Example: HORASTOTAL 7.30 gives horasEnteras 7, operando 0.30, operando1 30 and operando2 0.5, so
        ' the fraction is read as minutes.
        horasEnteras = System.Math.Truncate(HORASTOT)
        Dim operando As Decimal
        Dim operando1 As Decimal
        Dim operando2 As Decimal
        operando = HORASTOT - horasEnteras
        operando1 = operando * 100
        operando2 = operando1 / 60

        Finally
            conn.Dispose()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs each time the current cell turns dirty. For a "702" row with observations, it checks
    ''' the observations and the quantity before filling Carteles. After that, for any row, it
    ''' checks that Cantidad has an allowed fraction.
    ''' </summary>
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1PREP.CurrentCellDirtyStateChanged
        Dim varRowi As Integer
        varRowi = DataGridView1PREP.CurrentRow.Index

        If DataGridView1PREP.Rows(varRowi).Cells("utunitario").Value = "702" And Not DataGridView1PREP.Rows(varRowi).Cells("observaciones").Value Is Nothing Then
            AsignacionVariables.VarRatioCartel = "1"

            ' The outer test already excludes Nothing, so in practice this catches only an empty
            ' string.
            If DataGridView1PREP.Rows(varRowi).Cells("observaciones").Value = "" Or DataGridView1PREP.Rows(varRowi).Cells("observaciones").Value Is Nothing Then
                MsgBox("Fata poner las habitaciones")
                Exit Sub
            Else
                Dim lon As Integer
                Dim caracter
                lon = Len(DataGridView1PREP.Rows(varRowi).Cells("observaciones").Value)
                If lon > 0 Then

                    ' Only digits and commas pass, so "101,210,315" is accepted and "101 210"
                    ' fails at the space.
                    For i = 1 To lon
                        caracter = Mid(DataGridView1PREP.Rows(varRowi).Cells("observaciones").Value, i, 1)
                        If (caracter < "0" Or caracter > "9") And caracter <> "," Then
                            MsgBox("No has metidos las observaciones correctamente, hay que ponerlo en este formato:
101,210,315")
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Next

                End If
                Dim vate As Object
                vate = DataGridView1PREP.Rows(varRowi).Cells("observaciones").Value
                Try
                    ' canti is form-level state. Non-numeric text throws, and that is reported as
                    ' "Solo numeros".
                    canti = Convert.ToInt16(DataGridView1PREP.Rows(varRowi).Cells("Cantidad").Value)
                    If canti < 1 Then
                        MsgBox("No has metido la cantidad correctamente")
                        Me.Cursor = Cursors.Default
                        Exit Sub

                    End If
                Catch ex As Exception
                    MsgBox("Solo numeros")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                AsignacionVariables.VarRatioCartel2 = Label5PREP.Text
                ' sss is the scan position in the observations, cds is where the current number
                ' starts, and ncc runs one ahead of that number's length.
                Dim sss As Integer = 1
                Dim ncc As Integer = 1
                Dim cds As Integer = 1
                Carteles.TopMost = True
                Carteles.Show()
                PictureBox3PREP.Enabled = False
                colHabita2.Name = "Cant"
                colObserva2.Name = "Compensación"
                pruchek2.Name = "Labor"
                colHoras2.Name = "Habit"
                colObserva2.Width = 250
                colHabita2.Width = 25
                pruchek2.Width = 100
                colHoras2.Width = 40
                ' The columns are added once, with pruchek2 as the marker; later calls clear the
                ' rows and add canti new ones.
                If Not Carteles.DataGridView1.Columns.Contains(pruchek2) Then
                    Carteles.DataGridView1.Columns.Add(pruchek2)

                    Carteles.DataGridView1.Columns.Add(colHabita2)
                    Carteles.DataGridView1.Columns.Add(colHoras2)
                    Carteles.DataGridView1.Columns.Add(colObserva2)
                End If
                Carteles.DataGridView1.Rows.Clear()
                Carteles.DataGridView1.Rows.Add(canti)

                For i = 0 To 3
                    Carteles.DataGridView1.Columns.Item(i).HeaderCell.Style.BackColor = Color.Orange
                Next


                ' Each Carteles row gets characters 2–20 of vunombre and the next number from the
                ' observations. For "101,210", row 0 stops at the comma with ncc 3, so Habit is
                ' Mid(s,1,3) = "101" and cds becomes 5. Row 1 runs past the end, where Mid returns
                ' "", so Habit is Mid(s,5,3) = "210".
                For x5 = 0 To canti - 1
                    Carteles.DataGridView1.Rows(x5).Cells("Labor").Value = Mid(DataGridView1PREP.Rows(varRowi).Cells("vunombre").Value, 2, 19)
                    Carteles.DataGridView1.Rows(x5).Cells("Cant").Value = "1"

                    ' The five-step scan reaches a delimiter only when the number has at most four
                    ' digits.
                    For i = 1 To 5
                        Dim o = Mid(DataGridView1PREP.Rows(varRowi).Cells("Observaciones").Value, sss, 1)
                        If o = "," Or o = "" Then
                            ncc = ncc - 1
                            Carteles.DataGridView1.Rows(x5).Cells("Habit").Value = Mid(DataGridView1PREP.Rows(varRowi).Cells("Observaciones").Value, cds, ncc)
                            cds = cds + ncc + 1
                            sss = sss + 1
                            ncc = 1
                            Exit For
                        End If
                        sss = sss + 1
                        ncc = ncc + 1

                    Next

                Next

            End If
        End If
        If Not DataGridView1PREP.Rows(varRowi).Cells("Cantidad").Value Is Nothing Then
            ' Replacing dots with commas makes the subtraction and the string comparisons below
            ' parse the value as a comma-decimal number under the current culture. Thus "2.75"
            ' becomes 2,75, Int gives 2 and cant2 is 0.75, which passes, while 2,3 leaves 0.3 and
            ' resets the cell to "0".
            DataGridView1PREP.Rows(varRowi).Cells("Cantidad").Value = Replace(DataGridView1PREP.Rows(varRowi).Cells("Cantidad").Value, ".", ",")
            Dim cant1 As Object
            cant1 = Int(DataGridView1PREP.Rows(varRowi).Cells("Cantidad").Value)
            Dim cant2 As Object
            cant2 = DataGridView1PREP.Rows(varRowi).Cells("Cantidad").Value - cant1
            ' The fraction check is skipped when idcliente is "124" or valorEmpresa is "3".
            If idcliente <> "124" And valorEmpresa <> "3" Then
                If cant2 <> "0,50" And cant2 <> "0,25" And cant2 <> "0,75" And cant2 <> "0,0" Then
                    MsgBox("No has metido la cantidad correctamente, solo se permiten fraciones de 0,25 0,50 o 0,75 ")
                    Me.Cursor = Cursors.Default
                    DataGridView1PREP.Rows(varRowi).Cells("Cantidad").Value = "0"
                End If
            End If
        End If
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5PREP.SelectedIndexChanged

        ' Copies the selected value into the form-level VarLinea.
        VarLinea = ComboBox5PREP.SelectedValue
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2PREP.SelectedIndexChanged

        ' Copies the selected value into the form-level varlinea1000.
        varlinea1000 = ComboBox2PREP.SelectedValue

    End Sub
End Class
