' Saves the room and hour lines entered in the lower grid of a housekeeping request, then shows
' the request's saved lines and totals, and checks a ratio when the form is closed. The save
' handler checks each grid row, works out the weight for each row with a quantity, and inserts it
' into PISOS with the next free id. It marks the RESTAURACION request with status 'S', reloads the
' upper grid and fills the total labels from sums over PISOS. Both handlers read the shared
' request id AsignacionVariables.ResID. The close handler reads the label totals that the save
' handler last wrote.
Partial Public Class PresenciasPisos
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Goes through the rows of DataGridView3PREP in order and stops at the first row that fails a
    ''' check, after closing the connection and restoring the cursor. Rows inserted before that
    ''' point stay in PISOS, because no transaction wraps the loop. If the whole loop finishes, the
    ''' handler reloads DataGridView2PREP and the totals for the current request.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2PREP.Click
        Me.Cursor = Cursors.WaitCursor
        ' One timestamp is taken before the loop, so every line inserted by this click gets the
        ' same FECHA. It is passed as text through CStr.
        Dim fecha As DateTime = DateTime.Now
        Dim row As Integer = 1

        ' One connection serves every command in this handler. Each early Exit Sub closes it
        ' first, and so does the normal end.
        Dim Sqlconex3 As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        Sqlconex3.Open()
        Dim fila As Integer = 0
        '''''''''''''''''''''''''''INSERTAR LINEAS NUEVAS''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim con As Integer = 0
        For con = 0 To DataGridView3PREP.Rows.Count - 1
            ' A row with labor 702 and a quantity must carry room numbers in its observations.
            ' Otherwise saving stops here, before that row is inserted.
            If DataGridView3PREP.Rows(con).Cells("utunitario").Value = "702" And (DataGridView3PREP.Rows(con).Cells("observaciones").Value = "" Or DataGridView3PREP.Rows(con).Cells("observaciones").Value Is Nothing) And DataGridView3PREP.Rows(con).Cells("cantidad").Value > "0" Then
                MsgBox("Fata poner las habitaciones en el cartel (ejemplo: 102,105)")
                Sqlconex3.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            Dim valorobser As Integer
            ' Len gives 0 for a cell holding Nothing, so an empty observations cell skips the
            ' character check below.
            valorobser = Len(DataGridView3PREP.Rows(con).Cells("observaciones").Value)
            If (DataGridView3PREP.Rows(con).Cells("utunitario").Value = "702" Or DataGridView3PREP.Rows(con).Cells("utunitario").Value = "716" Or DataGridView3PREP.Rows(con).Cells("utunitario").Value = "801") And DataGridView3PREP.Rows(con).Cells("cantidad").Value > "0" Then

                If valorobser > 0 Then
                    ' For labors 702, 716 and 801, each character of the observations must be a
                    ' digit or a comma. For example, "102,105" passes, while "102 105" stops at
                    ' the space and aborts the save.
                    For posicion As Integer = 1 To valorobser
                        Dim caracter As Object
                        caracter = Mid(DataGridView3PREP.Rows(con).Cells("observaciones").Value, posicion, 1)
                        If (caracter < "0" Or caracter > "9") And caracter <> "," Then
                            MsgBox("No has metidos las observaciones correctamente, hay que ponerlo en este formato:" & vbCrLf & "101,210,315")
                            Sqlconex3.Close()
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Next
                End If
            End If

            ' A row is saved when it has a quantity above zero. A selected row with no quantity
            ' falls into the empty-quantity branch just below instead.
            If DataGridView3PREP.Rows(con).Selected = True Or DataGridView3PREP.Rows(con).Cells("Cantidad").Value > "0" Then
                Dim Varunid As String = Trim(DataGridView3PREP.Rows(con).Cells("vunombre").Value)
                Dim VaridLabor As String = Trim(DataGridView3PREP.Rows(con).Cells("utunitario").Value)
                Varobserva = Trim(DataGridView3PREP.Rows(con).Cells("observaciones").Value)
                ' Reached only for a selected row with an empty quantity. The branch warns the
                ' user, rebuilds DataGridView2PREP exactly as the end of the handler does, and
                ' exits without saving anything for this row or the rows after it.
                If DataGridView3PREP.Rows(con).Cells("Cantidad").Value = "" Or DataGridView3PREP.Rows(con).Cells("Cantidad").Value Is Nothing Then
                    MsgBox("No hay cantidad en la secección")
                    DataGridView2PREP.Columns.Clear()

                    Dim SqlFecha4 As New SqlClient.SqlCommand("Select distinct  vunombre, pisos.HABITACIONES, horaspisos,habitacion,pisos.OBSERVACIONES, idpeticion, idpisos, [utporindemn] as ratio,utporinc,pisos.IDLABOR as Labor

                    From PRIVAVIA.DBO.PISOS INNER Join no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo inner join
		            PRIVAVIA.DBO.RESTAURACION  on PRIVAVIA.DBO.PISOS.IDPETICION = PRIVAVIA.DBO.RESTAURACION.ID
		            inner join [no3001].[dbo].[ucentr] on utcliente = IDCLIENTE and pisos.IDLABOR = utunitario and utempresa = RESTAURACION.EMPRESA 
                    
		            and utcencli = RESTAURACION.IDSUBCLIENTE
		            Where idpeticion =  @idpeticion  
                    order by vunombre", Sqlconex3)
                    SqlFecha4.Parameters.AddWithValue("@idpeticion", Trim(AsignacionVariables.ResID))

                    Dim da4 As New SqlClient.SqlDataAdapter(SqlFecha4)
                    Dim ds4 As New DataTable


                    da4.Fill(ds4)


                    Me.DataGridView2PREP.DataSource = ds4
                    ' The celda2 column goes in at index 0, so the query's columns shift by one: 1
                    ' is vunombre, 2 HABITACIONES, 3 horaspisos, 4 habitacion and 5 OBSERVACIONES.
                    ' The hidden columns 6 to 10 are idpeticion, idpisos, ratio, utporinc and
                    ' Labor.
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

                    Dim EstiloFuente As Drawing.Font
                    Dim estilo As New DataGridViewCellStyle()
                    EstiloFuente = New Drawing.Font("Courier", 6.5, FontStyle.Regular)

                    estilo.Font = EstiloFuente
                    DataGridView2PREP.Columns.Item(1).DefaultCellStyle = estilo

                    DataGridView2PREP.Columns(0).HeaderCell.Style.BackColor = Color.Orange
                    DataGridView2PREP.Columns(1).HeaderCell.Style.BackColor = Color.Orange
                    DataGridView2PREP.Columns(2).HeaderCell.Style.BackColor = Color.Orange
                    DataGridView2PREP.Columns(3).HeaderCell.Style.BackColor = Color.Orange
                    DataGridView2PREP.Columns(4).HeaderCell.Style.BackColor = Color.Orange
                    DataGridView2PREP.Columns(5).HeaderCell.Style.BackColor = Color.Orange

                    ' Zero values in HABITACIONES and horaspisos are painted white so they look
                    ' blank. A DBNull in HABITACIONES skips the horaspisos check for that row as
                    ' well.
                    For Each filaGrid As DataGridViewRow In DataGridView2PREP.Rows
                        If filaGrid.Cells("HABITACIONES").Value Is DBNull.Value Then
                            Continue For
                        End If
                        If filaGrid.Cells("HABITACIONES").Value = "0" Then
                            filaGrid.Cells("HABITACIONES").Style.ForeColor = Color.White
                        End If
                        If filaGrid.Cells("horaspisos").Value Is DBNull.Value Then
                            Continue For
                        End If
                        If filaGrid.Cells("horaspisos").Value = "0" Then
                            filaGrid.Cells("horaspisos").Style.ForeColor = Color.White
                        End If
                    Next

                    Sqlconex3.Close()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                Dim varHoraCartel As Decimal
                ' The quantity is converted to Decimal here; the earlier checks have already ruled
                ' out an empty cell.
                varHoraCartel = Convert.ToDecimal(DataGridView3PREP.Rows(con).Cells("Cantidad").Value)
                Dim VarperX As Decimal = 1
                Dim varutipo As Object
                varutipo = DataGridView3PREP.Rows(con).Cells("vutipo").Value
                VarRatio = Convert.ToDecimal(DataGridView3PREP.Rows(con).Cells("utporindemn").Value)
                Dim varurapsh As Decimal = 0
                Dim varurapch As Decimal = 0
                ' The labor type decides the target column. For type "V" the quantity is stored as
                ' rooms (HABITACIONES, through @habitaciones). For any other type it is stored as
                ' hours (HORASPISOS, through @param1).
                If varutipo = "V" Then
                    varurapsh = varHoraCartel
                    varurapch = 0
                Else
                    varurapsh = 0
                    varurapch = varHoraCartel
                End If
                ' The new IDPISOS is the current maximum plus one. On an empty table ISNULL gives
                ' 0, so the first line gets id 1.
                Dim SqlFecha3 As New SqlClient.SqlCommand(" SELECT ISNULL(MAX(IDpisos), 0) IDpisos FROM PISOS", Sqlconex3)
                Dim da3 As New SqlClient.SqlDataAdapter(SqlFecha3)
                Dim ds3 As New DataTable
                da3.Fill(ds3)
                Dim numerodeplano As Integer
                numerodeplano = Convert.ToString(ds3.Rows(0)("IDpisos"))
                numerodeplano = numerodeplano + 1

                Dim Varpesohotel As Decimal

                ' VarperX is fixed at 1, so the hotel weight equals the quantity.
                Varpesohotel = varHoraCartel * VarperX


                ' A zero ratio would make the division below fail, so saving stops with a message.
                If VarRatio = 0 Then
                    MsgBox("Falta en ese concepto el ratio del hotel, hay que hablar con Tomás para que lo incluya")
                    Sqlconex3.Close()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                Dim VarpesoFinal As Decimal
                If varutipo = "V" Then
                    ' For rooms, the weight is 8 hours per room scaled by the ratio. For example,
                    ' a quantity of 10 with a ratio of 20 gives 8*10/20 = 4. For hours, the weight
                    ' is the hours themselves.
                    VarpesoFinal = (8 * Varpesohotel) / VarRatio
                Else
                    VarpesoFinal = varurapch
                End If

                Dim VarlineaCartel As String
                Dim varanovaca As Object
                ' The label's text with commas turned into dots is stored as RATIO and copied into
                ' the shared VarRatioCartel2.
                VarlineaCartel = Replace(Label5PREP.Text, ",", ".")
                AsignacionVariables.VarRatioCartel2 = VarlineaCartel

                ' Labor codes are compared as text. Codes from "800" to "850" set CONCILIADO to
                ' "S", except "807", which sets it to "N" like every code outside the range.
                If VaridLabor >= "800" And VaridLabor <= "850" Then
                    If VaridLabor <> "807" Then
                        varanovaca = "S"
                    Else
                        varanovaca = "N"
                    End If
                Else
                    varanovaca = "N"
                End If
                Try
                    Dim Sqlconexins As New SqlClient.SqlCommand("INSERT INTO PISOS (IDPISOS, FECHA,  USUARIO, IDLABOR,HABITACIONES, HORASPISOS,IDPETICION,
                                                    RATIO,PESO, PESOTOTAL,HORASTOTAL,observaciones,CONCILIADO,PLINEA,anovacaciones) 
                                                    VALUES(@idpisos,@fecha,@usuario,
                                                    @idlabor,@habitaciones, @param1,@idpeticion,@param5,
                                                    @param2 ,@param3,@param4,@observaciones ,@conciliado,@plinea,@anovacaciones)", Sqlconex3)
                    ' The INSERT runs through the adapter's Fill; no rows come back, so ds11 stays
                    ' empty.
                    Dim da11 As New SqlClient.SqlDataAdapter(Sqlconexins)
                    Dim ds11 As New DataTable
                    Sqlconexins.Parameters.AddWithValue("@param1", varurapch)
                    Sqlconexins.Parameters.AddWithValue("@param2", VarperX)
                    Sqlconexins.Parameters.AddWithValue("@param3", Varpesohotel)
                    Sqlconexins.Parameters.AddWithValue("@param4", VarpesoFinal)
                    Sqlconexins.Parameters.AddWithValue("@param5", VarlineaCartel)
                    Sqlconexins.Parameters.AddWithValue("@idpisos", CStr(numerodeplano))
                    Sqlconexins.Parameters.AddWithValue("@fecha", CStr(fecha))
                    Sqlconexins.Parameters.AddWithValue("@usuario", Trim(AsignacionVariables.NOMBREACCESO))
                    Sqlconexins.Parameters.AddWithValue("@idlabor", VaridLabor)
                    Sqlconexins.Parameters.AddWithValue("@habitaciones", CStr(varurapsh))
                    Sqlconexins.Parameters.AddWithValue("@idpeticion", If(AsignacionVariables.ResID, ""))
                    Sqlconexins.Parameters.AddWithValue("@observaciones", Convert.ToString(Varobserva))
                    Sqlconexins.Parameters.AddWithValue("@conciliado", Convert.ToString(varanovaca))
                    Sqlconexins.Parameters.AddWithValue("@plinea", Convert.ToString(varlinea1000))
                    Sqlconexins.Parameters.AddWithValue("@anovacaciones", Convert.ToString(anovacas))
                    da11.Fill(ds11)

                    ' After each successful insert, the request is marked with status 'S', which
                    ' is written again for every saved row.
                    Dim Sqlupdate2 As New SqlClient.SqlCommand("update restauracion set status = 'S' from restauracion
                                                    where id = @id", Sqlconex3)
                    Sqlupdate2.Parameters.AddWithValue("@id", If(AsignacionVariables.ResID, ""))
                    Dim daSqlupdate2 As New SqlClient.SqlDataAdapter(Sqlupdate2)
                    Dim dsSqlupdate2 As New DataTable
                    daSqlupdate2.Fill(dsSqlupdate2)


                Catch ex As Exception
                    ' Any exception from the insert or the status update lands here, whatever its
                    ' cause. The user sees the duplicate-work message with the exception text, and
                    ' the remaining rows are not processed.
                    MsgBox("Ya has metido este tipo de trabajo, elimina el que esta si quieres meter alguna modificacion" & vbCrLf & ex.Message)
                    Sqlconex3.Close()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

            End If

        Next

        ''''''''''''''''''''''''''''''''''''''''''''FINAL INSERTAR LINEAS NUEVAS''''''''''''''''''''''''''''''''''''''''
        DataGridView2PREP.Columns.Clear()

        ' Reloads every saved line of the current request, including the ones just inserted. It
        ' uses the same query, layout and zero-hiding as the empty-quantity branch.
        Dim SqlFecha As New SqlClient.SqlCommand("Select distinct vunombre, pisos.HABITACIONES, horaspisos,habitacion,pisos.OBSERVACIONES, idpeticion, idpisos, [utporindemn] as ratio,utporinc,pisos.IDLABOR as Labor

                    From PRIVAVIA.DBO.PISOS INNER Join no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo inner join
		            PRIVAVIA.DBO.RESTAURACION  on PRIVAVIA.DBO.PISOS.IDPETICION = PRIVAVIA.DBO.RESTAURACION.ID
		            inner join [no3001].[dbo].[ucentr] on utcliente = IDCLIENTE and pisos.IDLABOR = utunitario and utempresa = RESTAURACION.EMPRESA
                    
		            and utcencli = RESTAURACION.IDSUBCLIENTE
		            Where idpeticion =  @idpeticion  
                    order by vunombre", Sqlconex3)
        SqlFecha.Parameters.AddWithValue("@idpeticion", Trim(AsignacionVariables.ResID))

        Dim da As New SqlClient.SqlDataAdapter(SqlFecha)
        Dim ds As New DataTable


        da.Fill(ds)

        Me.DataGridView2PREP.DataSource = ds
        ' As above, the inserted celda2 column shifts the query columns to indexes 1 to 10. The
        ' header and visibility settings below depend on that order.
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

        Dim Estilofuente2 As Drawing.Font
        Dim estilo2 As New DataGridViewCellStyle()
        Estilofuente2 = New Drawing.Font("Courier", 6.5, FontStyle.Regular)

        estilo2.Font = Estilofuente2
        DataGridView2PREP.Columns.Item(1).DefaultCellStyle = estilo2

        DataGridView2PREP.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2PREP.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2PREP.Columns(2).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2PREP.Columns(3).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2PREP.Columns(4).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2PREP.Columns(5).HeaderCell.Style.BackColor = Color.Orange
        ' Same zero-hiding pass as in the empty-quantity branch; a DBNull in HABITACIONES also
        ' skips the horaspisos check.
        For Each filaGrid As DataGridViewRow In DataGridView2PREP.Rows
            If filaGrid.Cells("HABITACIONES").Value Is DBNull.Value Then
                Continue For
            End If
            If filaGrid.Cells("HABITACIONES").Value = "0" Then
                filaGrid.Cells("HABITACIONES").Style.ForeColor = Color.White
            End If
            If filaGrid.Cells("horaspisos").Value Is DBNull.Value Then
                Continue For
            End If
            If filaGrid.Cells("horaspisos").Value = "0" Then
                filaGrid.Cells("horaspisos").Style.ForeColor = Color.White
            End If

        Next

        'SECCION PARA SUMA HABITACION Y HORAS
        '****************************************************************************
        Dim SqlFecha1 As New SqlClient.SqlCommand("Select sum(HABITACIONES) as totalHABITACIONES, sum(horaspisos) as totalhoraspisos
                                    , sum(PESOTOTAL) as PESOTOTAL, sum(HORASTOTAL) as HORASTOTAL
                                    From pisos  Where idpeticion = @idpeticion", Sqlconex3)
        ' Sums rooms, hours, total weight and total hours over every PISOS line of the request.
        ' With no lines, SUM gives NULL, and Convert.ToString turns that DBNull into an empty
        ' label.
        SqlFecha1.Parameters.AddWithValue("@idpeticion", Trim(AsignacionVariables.ResID))
        Dim da1 As New SqlClient.SqlDataAdapter(SqlFecha1)
        Dim ds1 As New DataTable
        da1.Fill(ds1)
        Label8PREP.Text = Convert.ToString(ds1.Rows(0)("totalHABITACIONES"))
        Label6PREP.Text = Convert.ToString(ds1.Rows(0)("totalhoraspisos"))
        Label24PREP.Text = Convert.ToString(ds1.Rows(0)("PESOTOTAL"))
        ' Label12PREP, the total of HORASTOTAL, is the value the close handler compares against
        ' Label17PREP.
        Label12PREP.Text = Convert.ToString(ds1.Rows(0)("HORASTOTAL"))
        ' Varobserva is cleared only when the loop completes; an early exit leaves it holding the
        ' last row's observations.
        Varobserva = ""
        Sqlconex3.Close()
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Having a handler, even an empty one, stops the grid from showing its default error dialog
    ''' when a cell value cannot be displayed or converted.
    ''' </summary>
    Private Sub DataGridView2PREP_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView2PREP.DataError

    End Sub

    ''' <summary>
    ''' Closes the form, first asking for a ratio explanation in one case. The grid must have rows,
    ''' no row may have a Labor code at or above "800" as text, Label17PREP must exceed the hours
    ''' total in Label12PREP, and the request must have no OBSERVARATIO1 yet.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Dim varsuma = 0
        Dim vargeneral As Integer
        vargeneral = 0
        ' vargeneral counts every grid row, and varsuma becomes 1 as soon as any row has a Labor
        ' code of "800" or above. A row whose Labor is DBNull is counted but never sets varsuma.
        For Each row As DataGridViewRow In DataGridView2PREP.Rows
            If row.Cells("Labor").Value IsNot DBNull.Value Then
                If row.Cells("Labor").Value >= "800" Then
                    varsuma = 1
                End If
            End If
            vargeneral = vargeneral + 1

        Next
        If varsuma = 0 And vargeneral > 0 Then
            Dim Sqlconex As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
            Sqlconex.Open()
            ' The String-to-Decimal conversion uses the current culture. Swapping dots for commas
            ' lets a value such as "12.5" read as 12.5 where the decimal separator is a comma.
            Dim ratioactual As Decimal = Replace(Label17PREP.Text.Trim, ".", ",")
            Dim varhorascAR As Decimal = Replace(Label12PREP.Text.Trim, ".", ",")
            If ratioactual > varhorascAR Then
                Dim sqlcomradio1 As New SqlClient.SqlCommand("Select OBSERVARATIO1 From RESTAURACION  Where id = @id and OBSERVARATIO1 is not null", Sqlconex)
                sqlcomradio1.Parameters.AddWithValue("@id", Trim(AsignacionVariables.ResID))
                Dim sqladapter As New SqlClient.SqlDataAdapter(sqlcomradio1)
                Dim sqlds As New DataTable
                sqladapter.Fill(sqlds)
                ' No row means OBSERVARATIO1 is still NULL for this request. The request id is
                ' then passed through AsignacionVariables.IDRatio, and DetalleRatio2 is shown as a
                ' modal dialog before the form closes.
                If sqlds.Rows.Count = 0 Then
                    AsignacionVariables.IDRatio = Trim(AsignacionVariables.ResID)
                    DetalleRatio2.ShowDialog()
                    DetalleRatio2.Dispose()
                End If
            End If
            Sqlconex.Close()
        End If
        ' The form is disposed and closed on every path, whether or not the ratio dialog was
        ' shown.
        Me.Dispose()
        Me.Close()
    End Sub

End Class
