' Handles two actions on the ControlEntregas form: withdrawing selected deliveries and exporting
' the pending-uniform grid to Excel. The delete handler works row by row on one open connection.
' For each row it marks the delivery record with state 3, writes a line to the MODIFPETICIONES log
' and removes the linked stock rows, committing each row separately. It then requeries and
' reformats both DataGridViewentu and DataGridViewLisUnfd. The export handler reads only
' DataGridViewLisUnfd, so the columns hidden by the delete handler's formatting are also left out
' of the spreadsheet.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Partial Public Class ControlEntregas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The count from the selected rows feeds both the confirmation text and the empty check. The
    ''' Yes/No prompt comes first, so with nothing selected the user still answers it and then gets
    ''' the no-selection notice.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim reg As Integer
        Dim fila As DataGridViewRow
        Dim seleccionado As Integer

        reg = 0

        For Each filass As DataGridViewRow In DataGridViewentu.SelectedRows
            reg += 1
        Next


        Dim operacion As MsgBoxResult = MsgBox("¿Quieres eliminar los registros seleccionados ( " & reg & " )?", MsgBoxStyle.YesNo, "¿Eliminar?")
        If operacion = MsgBoxResult.No Then
            MsgBox("Operacion cancelada", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End If
        If reg = 0 Then
            MsgBox("No se ha seleccionado nungun registro para eliminar", vbOKOnly)
            Cursor = Cursors.Default
            Exit Sub
        End If
        ' One connection carries every per-row transaction and both reload queries, and the
        ' Finally at the end of the Try block closes it on every exit from that block, including
        ' the Exit Sub paths inside it.
        Dim conec As New SqlConnection(CadenaConexionPrivavia)
        conec.Open()

        If conec.State <> ConnectionState.Open Then
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Try

        ' Each selected row goes through three statements in one transaction. If one
        ' fails, the method exits there: earlier rows stay changed and neither grid is reloaded.
        For Each fila In DataGridViewentu.SelectedRows 'Bucle por cada registro seleccionado en la tabla

            ' CEID is read by name, so it works even though the reloaded grid keeps that column
            ' hidden.
            seleccionado = fila.Cells("CEID").Value
            Dim transaccion As SqlTransaction = conec.BeginTransaction()
            ' The record is not deleted but set to state 3; the reload below lists only CEESTADO =
            ' 1, so marked rows drop out of the grid.
            Dim Comando As New SqlCommand("update CONTROLUNIFORMES set CEESTADO = 3 WHERE CEID = " & seleccionado & "", conec, transaccion)
            ' Fill is used here only to run the UPDATE; the table it fills stays empty.
            Dim Adaptador As New SqlDataAdapter(Comando)
            Dim Tabla As New DataTable

            Comando.CommandTimeout = 100
            Try
                Adaptador.Fill(Tabla)
            Catch ex As Exception
                transaccion.Rollback()
                MsgBox("No se ha podido eliminar el registro" & vbLf & ex.Message, MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            ' UPDLOCK with HOLDLOCK keeps the lock on the range read for MAX until this row's
            ' commit, so another transaction taking the next id has to wait instead of reading the
            ' same maximum.
            Dim ComandoModif As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION),0) IDMODIFICACION FROM MODIFPETICIONES WITH (UPDLOCK, HOLDLOCK)", conec, transaccion)
            Dim AdaptadorModif As New SqlDataAdapter(ComandoModif)
            Dim TablaModif As New DataTable
            AdaptadorModif.Fill(TablaModif)
            ' The new log id is MAX(IDMODIFICACION) + 1, so a highest id of 41 gives 42. On an
            ' empty MODIFPETICIONES, the maximum is read as 0, so the first id is 1.
            Dim idModif As Integer = Convert.ToString(TablaModif.Rows(0).Item("IDMODIFICACION"))

            idModif += 1

            ' Prenda, sexo and talla are joined with no separator, so "CAMISA", "H" and "M" give
            ' "CAMISAHM" in the log text.
            Dim concepto As Object = fila.Cells("CEPRENDA").Value & fila.Cells("CESEXO").Value & fila.Cells("CETALLA").Value
            Dim FechaConcepto As Object = fila.Cells("CEFECHA").Value
            Dim Comand1 As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,MODIFICACION) 
                    VALUES(@idModif,0,@usuario,@fecha,@modificacion)", conec, transaccion)
            ' The id goes in as text and IDPETICION is fixed at 0, because these log lines belong
            ' to no request.
            Comand1.Parameters.AddWithValue("@idModif", CStr(idModif))
            Comand1.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
            ' The modification time is stored as the text of Date.Now in the current culture's
            ' format, not as a typed date.
            Comand1.Parameters.AddWithValue("@fecha", CStr(Date.Now))
            Comand1.Parameters.AddWithValue("@modificacion", CStr("Salida de almacen eliminada de " & concepto & " del dia " & FechaConcepto))
            Dim Adaptador1 As New SqlDataAdapter(Comand1)
            Dim Tabla1 As New DataTable
            Adaptador1.Fill(Tabla1)

            ' Removes the stock movements tied to this delivery; the IS NOT NULL test only matches
            ' rows that carry a delivery id.
            Dim Comand3 As New SqlCommand("DELETE PRIVAVIA.dbo.STOCKENTREGAS WHERE SKCEID = " & seleccionado & " AND SKCEID IS NOT NULL", conec, transaccion)
            Dim Adaptador3 As New SqlDataAdapter(Comand3)
            Dim Tabla3 As New DataTable
            Try
                Adaptador3.Fill(Tabla3)
            Catch ex As Exception
                transaccion.Rollback()
                MsgBox("No se ha podido eliminar de stock entregado", MsgBoxStyle.OkOnly)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            ' Committing per row means each row stands alone: an error on a later row rolls back
            ' only that row.
            transaccion.Commit()

        Next

        ' The reload returns only active deliveries dated today or later, newest first. The
        ' formatting below addresses columns by position, so reordering this SELECT shifts every
        ' header, width and hidden column.
        Dim comando1T As String = "SELECT CEEMPRESA,CETTI,CETRABAJADOR,CEFECHA,CEPRENDA,CESEXO,CETALLA,CEMARCA,CEPRECIO,CEENTREGADOA,CECANTIDAD,CEEMPLEADO,CECODIGOALMACEN,ceid
        FROM PRIVAVIA.dbo.CONTROLUNIFORMES WHERE CEESTADO = 1 and CEFECHA >= @hoy order by CEFECHA desc"
        Dim Comando1 As New SqlCommand(comando1T, conec)
        ' Today's date, without the time, is sent as a date rather than as text.
        Comando1.Parameters.Add("@hoy", SqlDbType.DateTime).Value = Date.Today
        Dim Adaptador2 As New SqlDataAdapter(Comando1)
        Dim Tabla2 As New DataTable

        Comando1.CommandTimeout = 100
        Try
            Adaptador2.Fill(Tabla2)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos de tallas" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        DataGridViewentu.DataSource = Tabla2

        DataGridViewentu.Columns.Item(0).HeaderText = "Emp"
        DataGridViewentu.Columns.Item(0).Width = 80
        DataGridViewentu.Columns.Item(1).HeaderText = "SYDANIA"
        DataGridViewentu.Columns.Item(1).Width = 150
        DataGridViewentu.Columns.Item(2).HeaderText = "Trabajador"
        DataGridViewentu.Columns.Item(2).Width = 80
        DataGridViewentu.Columns.Item(3).HeaderText = "Fecha"
        DataGridViewentu.Columns.Item(3).Width = 50
        DataGridViewentu.Columns.Item(4).HeaderText = "Prenda"
        DataGridViewentu.Columns.Item(4).Width = 120
        DataGridViewentu.Columns.Item(5).HeaderText = "Sexo"
        DataGridViewentu.Columns.Item(5).Width = 120
        DataGridViewentu.Columns.Item(6).HeaderText = "Talla"
        DataGridViewentu.Columns.Item(6).Width = 50
        DataGridViewentu.Columns.Item(7).HeaderText = "Marca"
        DataGridViewentu.Columns.Item(7).Width = 80
        DataGridViewentu.Columns.Item(8).HeaderText = "Precio"
        DataGridViewentu.Columns.Item(8).Width = 50
        DataGridViewentu.Columns.Item(9).HeaderText = "Pedido por"
        DataGridViewentu.Columns.Item(9).Width = 120
        DataGridViewentu.Columns.Item(10).HeaderText = "Cant"
        DataGridViewentu.Columns.Item(10).Width = 120

        ' Columns 11 to 13 (CEEMPLEADO, CECODIGOALMACEN, ceid) stay in the data but are hidden
        ' from the user.
        DataGridViewentu.Columns(11).Visible = False
        DataGridViewentu.Columns(12).Visible = False
        DataGridViewentu.Columns(13).Visible = False

        DataGridViewentu.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewentu.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewentu.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewentu.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewentu.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        ' Lists pending uniform requests (type 14, not yet delivered). When AG2SINCOSTE is 1 the
        ' price shows as 0. The 'dias' column adds up the day lengths of contracts that start, or
        ' end, within the year before today; the end is the planned date, else the real one. For
        ' example, a contract from day 5 to day 15 of a month adds 10. The left join to contra
        ' yields one row per contract, and DISTINCT merges these copies because no contract column
        ' is selected.
        Dim comandT As String = "SELECT  DISTINCT  AG2EMPRESA, AG2IDTRABAJADOR,trnombrecompleto,AG2PRENDA, 
        AG2SEXO, AG2TALLA, AG2CANTPRENDA, '' as coste, CASE
        WHEN AG2SINCOSTE = 1 THEN 0   -- si no tiene coste, fuerza el precio a 0
        ELSE precio                  -- en caso contrario, mantén el precio original
        END AS precio ,EMPLEADO.Nombre, AG2FECHA
        ,isnull((SELECT sum(DATEDIFF(day, ctfechaini, isnull(ctfechafinprev,ctfechafinreal))) from no3001.dbo.contra
        where cttrabajador = AG2IDTRABAJADOR and ctempresa = AG2EMPRESA 
        and (ctfechaini >= DATEADD(year, -1, @hoy) or isnull(ctfechafinprev,ctfechafinreal) >= DATEADD(year, -1, @hoy))),0) as dias,AG2ID, AG2CODALMACEN, AG2SINCOSTE
         ,[AG2IDPRENDA],[AG2IDTALLA],[AG2IDSEXO],AG2NUEVO,AG2ESCURSO,ag2centro,ag2idmarca
        FROM AGENDA2
        INNER JOIN EMPLEADO ON AG2IDEMPLEADO = EMPLEADO.ID
        INNER JOIN NO3001.DBO.trabajador ON AG2IDTRABAJADOR = trtrabajador AND trempresa = AG2EMPRESA
        left JOIN NO3001.DBO.contra ON AG2IDTRABAJADOR = cttrabajador AND ctempresa = AG2EMPRESA
        INNER JOIN PRENDAS ON PRENDA = AG2PRENDA
        WHERE AG2IDTIPO = 14 AND AG2ENTREGADO = 0"

        Dim Comandounif As New SqlCommand(comandT, conec)
        Comandounif.Parameters.Add("@hoy", SqlDbType.DateTime).Value = Date.Today
        Dim Adaptadorc As New SqlDataAdapter(Comandounif)
        Dim Tablac As New DataTable

        Adaptadorc.Fill(Tablac)
        DataGridViewLisUnfd.DataSource = Tablac

        ' Positions here follow the SELECT above: 0 to 11 are shown, with the empty 'coste' column
        ' headed "Cobrar".
        DataGridViewLisUnfd.Columns.Item(0).HeaderText = "Emp"
        DataGridViewLisUnfd.Columns.Item(0).Width = 35
        DataGridViewLisUnfd.Columns.Item(1).HeaderText = "SYDANIA"
        DataGridViewLisUnfd.Columns.Item(1).Width = 60
        DataGridViewLisUnfd.Columns.Item(2).HeaderText = "Trabajador"
        DataGridViewLisUnfd.Columns.Item(2).Width = 220
        DataGridViewLisUnfd.Columns.Item(3).HeaderText = "Prenda"
        DataGridViewLisUnfd.Columns.Item(3).Width = 250
        DataGridViewLisUnfd.Columns.Item(4).HeaderText = "Sexo"
        DataGridViewLisUnfd.Columns.Item(4).Width = 80
        DataGridViewLisUnfd.Columns.Item(5).HeaderText = "Talla"
        DataGridViewLisUnfd.Columns.Item(5).Width = 50
        DataGridViewLisUnfd.Columns.Item(6).HeaderText = "Cant"
        DataGridViewLisUnfd.Columns.Item(6).Width = 40
        DataGridViewLisUnfd.Columns.Item(7).HeaderText = "Cobrar"
        DataGridViewLisUnfd.Columns.Item(7).Width = 80
        DataGridViewLisUnfd.Columns.Item(8).HeaderText = "Precio"
        DataGridViewLisUnfd.Columns.Item(8).Width = 80
        DataGridViewLisUnfd.Columns.Item(9).HeaderText = "Pedido por"
        DataGridViewLisUnfd.Columns.Item(9).Width = 100
        DataGridViewLisUnfd.Columns.Item(10).HeaderText = "Fecha"
        DataGridViewLisUnfd.Columns.Item(10).Width = 80
        DataGridViewLisUnfd.Columns.Item(11).HeaderText = "dias cont"
        DataGridViewLisUnfd.Columns.Item(11).Width = 80
        ' Columns 12 to 21 (AG2ID through ag2idmarca) are ids and flags kept in the data but not
        ' shown.
        DataGridViewLisUnfd.Columns.Item(12).Visible = False
        DataGridViewLisUnfd.Columns.Item(13).Visible = False
        DataGridViewLisUnfd.Columns.Item(14).Visible = False
        DataGridViewLisUnfd.Columns.Item(15).Visible = False
        DataGridViewLisUnfd.Columns.Item(16).Visible = False
        DataGridViewLisUnfd.Columns.Item(17).Visible = False
        DataGridViewLisUnfd.Columns.Item(18).Visible = False
        DataGridViewLisUnfd.Columns.Item(19).Visible = False
        DataGridViewLisUnfd.Columns.Item(20).Visible = False
        DataGridViewLisUnfd.Columns.Item(21).Visible = False

        DataGridViewLisUnfd.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Finally
            conec.Close()
        End Try

    End Sub

    Private Sub PictureBox2expy_Click(sender As Object, e As EventArgs) Handles PictureBox2expy.Click
        Cursor = Cursors.WaitCursor

        ' Starts a new Excel instance through COM interop. The cursor stays as a wait cursor until
        ' the workbook is shown.
        Dim oExcel As New Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet

        oBook = oExcel.Workbooks.Add
        ' Worksheets.Add inserts a new sheet before the active one, and all output goes to that
        ' new sheet.
        oSheet = oBook.Worksheets.Add()

        Dim i As Integer
        Dim j As Integer

        'Recorremos todas las filas, y por cada fila todas las columnas
        'Y vamos escribiendo.


        'cabeceras
        Dim numerocolum As Integer = DataGridViewLisUnfd.ColumnCount
        Dim numerofilas As Integer = DataGridViewLisUnfd.RowCount
        Dim numcolum As Integer
        Dim numfil As Integer

        ' Only visible columns are written, and numcolum moves on only for those, so hidden
        ' columns leave no gaps. With columns 0 to 11 visible, the headers fill Excel columns 1 to
        ' 12 on row 7.
        numcolum = 1
        For i = 1 To numerocolum
            If DataGridViewLisUnfd.Columns(i - 1).Visible = True Then
                oSheet.Cells.Item(7, numcolum) = DataGridViewLisUnfd.Columns(i - 1).HeaderText
                oSheet.Cells.Item(7, numcolum).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                oSheet.Cells.Item(7, numcolum).Font.Bold = True
                numcolum += 1
            End If
        Next


        numfil = 1
        ' Data starts on row 8, under the headers; grid row i goes to sheet row i + 8.
        For i = 0 To numerofilas - 1
            For j = 0 To numerocolum - 1
                ' The same visibility test as the header loop keeps each value under its header;
                ' numfil counts the Excel column here.
                If DataGridViewLisUnfd.Columns(j).Visible = True Then
                    oSheet.Cells.Item(i + 8, numfil) = DataGridViewLisUnfd.Rows(i).Cells(j).Value
                    numfil += 1
                End If

            Next
            ' Resetting to column 1 before the next grid row starts it at the left edge again.
            numfil = 1
        Next

        oSheet.Rows.Item(7).Font.Bold = 1
        oSheet.Rows.Item(7).HorizontalAlignment = 3
        ' AutoFit runs after all values are written, so widths follow the longest text in each
        ' column.
        oSheet.Columns.AutoFit()


        Dim oColumna, oFila As Double
        Dim oCelda = oSheet.Cells(1, 1)
        oColumna = oCelda.Offset(0, 1).Left - oCelda.Left
        Dim oLeft As Single = oCelda.Left + (oColumna / 2) - 120
        If oLeft < 1 Then oLeft = 1
        oFila = oCelda.Offset(1, 0).Top - oCelda.Top
        Dim oTop As Single = oCelda.Top + (oFila / 2) - 77.5
        If oTop < 1 Then oTop = 1

        'TITULO
        With oSheet.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With


        oSheet.Cells(3, 4).value = "CONTROL ENTREGAS"

        Dim path As String = System.IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        ' The logo resource is written to a file in the temporary folder because AddPicture takes a
        ' file path.
        My.Resources.logopegatina2.Save(path)

        ' Places the logo 5 points from the sheet's top-left corner at 100 by 50 points, above the
        ' title and the table.
        oSheet.Shapes.AddPicture(path, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)


        ' The workbook is shown but not saved; the user decides whether to save or close it in
        ' Excel.
        oExcel.Application.Visible = True

        ' Setting the variables to Nothing drops this method's references to the Excel objects;
        ' Excel stays open for the user.
        oSheet = Nothing
        oBook = Nothing
        oExcel = Nothing

        Cursor = Cursors.Default
    End Sub

End Class
