' Imports an Excel sheet into a grid and uses it to rewrite the hour and minute of existing clock
' records in SQL Server. Loading the workbook fills the shared table dtExcel and adds TimeSpan
' copies of the two new-time columns, so either update button works only after a load. Each update
' empties the staging table FIRMASPARAACTUALIZAR, bulk-copies dtExcel into it, and runs one
' set-based UPDATE that joins FIRMAS through RESTAURACION to the staged rows. btnUpdate changes
' 'Salida' records from HORANUEVAS, and Button1 changes 'Entrada' records from HORANUEVAE.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class ModificarHoras
    ''' <summary>
    ''' Shared by all three handlers and reused across loads; Clear removes rows but keeps columns,
    ''' so the added _TS columns survive a second load.
    ''' </summary>
    Private dtExcel As New DataTable
    ''' <summary>
    ''' Holds the path of the last workbook chosen; it is set only when the dialog returns OK.
    ''' </summary>
    Private excelFilePath As String = ""
    ''' <summary>
    ''' Read once when the form is built, so a change to AsignacionVariables afterwards does not
    ''' reach this form.
    ''' </summary>
    Private ReadOnly sqlConnStr As String = AsignacionVariables.CadenaConexionPrivavia

    ''' <summary>
    ''' Uses the ACE OLE DB provider; HDR=YES makes the first sheet row the column names, which
    ''' later code reads by name (EMPRESA, HORANUEVAE, HORANUEVAS and so on).
    ''' </summary>
    Private Function GetExcelConnectionString(filePath As String) As String
        Return "Provider=Microsoft.ACE.OLEDB.12.0;" &
                   "Data Source=" & filePath & ";" &
                   "Extended Properties='Excel 12.0 Xml;HDR=YES;'"
    End Function

    Private Sub btnLoadExcel_Click(sender As Object, e As EventArgs) Handles btnLoadExcel.Click
        Dim ofd As New OpenFileDialog With {.Filter = "Archivos Excel|*.xls;*.xlsx;*.xlsm"}
        If ofd.ShowDialog() = DialogResult.OK Then
            excelFilePath = ofd.FileName
            Try
                Dim excelConnStr As String = GetExcelConnectionString(excelFilePath)
                Using oleConn As New OleDbConnection(excelConnStr)
                    oleConn.Open()
                    ' Reads the worksheet named Hoja1; if the workbook has no such sheet, Open or
                    ' Fill throws and the Catch below shows the message.
                    Dim query As String = "SELECT * FROM [Hoja1$]"
                    Using oleAdapter As New OleDbDataAdapter(query, oleConn)
                        ' Clearing first makes a new load replace the previous rows instead of
                        ' appending to them.
                        dtExcel.Clear()
                        oleAdapter.Fill(dtExcel)
                    End Using
                End Using

                ' Agregar columnas TimeSpan para el bulk insert
                If Not dtExcel.Columns.Contains("HORANUEVAE_TS") Then
                    dtExcel.Columns.Add("HORANUEVAE_TS", GetType(TimeSpan))
                End If
                If Not dtExcel.Columns.Contains("HORANUEVAS_TS") Then
                    dtExcel.Columns.Add("HORANUEVAS_TS", GetType(TimeSpan))
                End If

                ' Each cell is turned into text and parsed with the current culture, so both real
                ' Excel times and typed text work; for example "08:45" parses to today at 08:45
                ' and TimeOfDay gives 08:45:00.
                For Each row As DataRow In dtExcel.Rows
                    ' Convertir HORANUEVAE a TimeSpan
                    If Not IsDBNull(row("HORANUEVAE")) Then
                        Dim dtTemp As DateTime
                        ' A value that fails to parse leaves the _TS cell as DBNull, which is
                        ' copied as NULL and then skipped by the IS NOT NULL filter in the UPDATE.
                        If DateTime.TryParse(row("HORANUEVAE").ToString(), dtTemp) Then
                            row("HORANUEVAE_TS") = dtTemp.TimeOfDay
                        End If
                    End If

                    ' Convertir HORANUEVAS a TimeSpan
                    If Not IsDBNull(row("HORANUEVAS")) Then
                        Dim dtTemp As DateTime
                        If DateTime.TryParse(row("HORANUEVAS").ToString(), dtTemp) Then
                            row("HORANUEVAS_TS") = dtTemp.TimeOfDay
                        End If
                    End If
                Next

                ' Bound after the _TS columns are filled, so the grid also shows the converted
                ' times.
                datagridExcelMH.DataSource = dtExcel
                MessageBox.Show("Datos importados correctamente", "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Error al leer el archivo Excel: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        ' dtExcel is created with the form, so before any load this check fails on the row count.
        If dtExcel Is Nothing OrElse dtExcel.Rows.Count = 0 Then
            MessageBox.Show("Primero debe cargar el archivo Excel.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Try
            Using sqlConn As New SqlConnection(sqlConnStr)
                sqlConn.Open()

                ' Emptying the staging table first makes only the current file's rows take part in
                ' the join below.
                Dim delCmd As New SqlCommand("DELETE FROM PRIVAVIA.dbo.FIRMASPARAACTUALIZAR", sqlConn)
                delCmd.ExecuteNonQuery()

                ' Cargar los datos del DataTable al servidor con SqlBulkCopy
                Using bulkCopy As New SqlBulkCopy(sqlConn)
                    bulkCopy.DestinationTableName = "PRIVAVIA.dbo.FIRMASPARAACTUALIZAR"

                    ' Mapear columnas entre el DataTable y la tabla de destino
                    bulkCopy.ColumnMappings.Add("EMPRESA", "EMPRESA")
                    bulkCopy.ColumnMappings.Add("CENTRO", "CENTRO")
                    bulkCopy.ColumnMappings.Add("FECHA", "FECHA")
                    bulkCopy.ColumnMappings.Add("IDTRABAJADOR", "IDTRABAJADOR")
                    ' Para columnas TimeSpan, utiliza los TimeSpan convertidos:
                    bulkCopy.ColumnMappings.Add("HORANUEVAE_TS", "HORANUEVAE")
                    bulkCopy.ColumnMappings.Add("HORANUEVAS_TS", "HORANUEVAS")

                    ' Escribir el DataTable al destino
                    bulkCopy.WriteToServer(dtExcel)
                End Using

                ' Ahora, para cada fila del DataTable, actualizamos los registros de la tabla FIRMAS
                ' mediante un JOIN con RESTAURACION y la nueva tabla auxiliar FIRMASPARAACTUALIZAR.
                Dim updateQuery As String =
"UPDATE f
SET f.HORAREAL = TIMEFROMPARTS(
                      DATEPART(HOUR, TRY_CAST(p.HORANUEVAS AS time)),    -- Nueva hora
                      DATEPART(MINUTE, TRY_CAST(p.HORANUEVAS AS time)),  -- Nuevo minuto
                      DATEPART(SECOND, f.HORAREAL),                      -- Conserva segundos
                      DATEPART(MILLISECOND, f.HORAREAL) * 10000,         -- Conserva milisegundos
                      7                                                -- Precisión para el tipo time
                  )
FROM PRIVAVIA.dbo.FIRMAS f
INNER JOIN RESTAURACION r 
    ON r.id = f.IDPEDIDO
INNER JOIN PRIVAVIA.dbo.FIRMASPARAACTUALIZAR p 
    ON CAST(f.fecha AS date) = CAST(p.fecha AS date)
       AND r.IDTRABAJADOR = p.IDTRABAJADOR
WHERE r.EMPRESA = p.EMPRESA
  AND r.CENTRO = p.CENTRO
  AND f.TIPO = 'Salida'
  AND p.HORANUEVAS IS NOT NULL;"

                ' Keeps the seconds and fraction of f.HORAREAL and takes hour and minute from the
                ' staged time, e.g. HORAREAL 17:02:31 with HORANUEVAS 18:30 becomes 18:30:31. Rows
                ' match on calendar date (both sides cast to date), worker, company and centre.
                Dim cmdUpdate As New SqlCommand(updateQuery, sqlConn)
                ' The count is the number of FIRMAS rows changed, which can differ from the
                ' sheet's row count when a row matches none or several records.
                Dim affectedRows As Integer = cmdUpdate.ExecuteNonQuery()
                MessageBox.Show("Actualización completada. Filas afectadas: " & affectedRows.ToString(), "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Using
        Catch ex As Exception
            ' Any failure in opening, deleting, copying or updating ends up here, and the Using
            ' block still closes the connection.
            MessageBox.Show("Error durante la actualización: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same steps as btnUpdate_Click, but it stages the same data and updates 'Entrada' records
    ''' from HORANUEVAE instead of 'Salida' records from HORANUEVAS.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If dtExcel Is Nothing OrElse dtExcel.Rows.Count = 0 Then
            MessageBox.Show("Primero debe cargar el archivo Excel.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Try
            Using sqlConn As New SqlConnection(sqlConnStr)
                sqlConn.Open()

                ' Clears what either update handler staged before, so the two buttons never mix
                ' rows from different runs.
                Dim delCmd As New SqlCommand("DELETE FROM PRIVAVIA.dbo.FIRMASPARAACTUALIZAR", sqlConn)
                delCmd.ExecuteNonQuery()

                ' Cargar los datos del DataTable al servidor con SqlBulkCopy
                Using bulkCopy As New SqlBulkCopy(sqlConn)
                    bulkCopy.DestinationTableName = "PRIVAVIA.dbo.FIRMASPARAACTUALIZAR"

                    ' Mapear columnas entre el DataTable y la tabla de destino
                    bulkCopy.ColumnMappings.Add("EMPRESA", "EMPRESA")
                    bulkCopy.ColumnMappings.Add("CENTRO", "CENTRO")
                    bulkCopy.ColumnMappings.Add("FECHA", "FECHA")
                    bulkCopy.ColumnMappings.Add("IDTRABAJADOR", "IDTRABAJADOR")
                    ' Para columnas TimeSpan, utiliza los TimeSpan convertidos:
                    bulkCopy.ColumnMappings.Add("HORANUEVAE_TS", "HORANUEVAE")
                    bulkCopy.ColumnMappings.Add("HORANUEVAS_TS", "HORANUEVAS")

                    ' Escribir el DataTable al destino
                    bulkCopy.WriteToServer(dtExcel)
                End Using

                ' Ahora, para cada fila del DataTable, actualizamos los registros de la tabla FIRMAS
                ' mediante un JOIN con RESTAURACION y la nueva tabla auxiliar FIRMASPARAACTUALIZAR.
                Dim updateQuery As String =
"UPDATE f
SET f.HORAREAL = TIMEFROMPARTS(
                      DATEPART(HOUR, TRY_CAST(p.HORANUEVAE AS time)),    -- Nueva hora
                      DATEPART(MINUTE, TRY_CAST(p.HORANUEVAE AS time)),  -- Nuevo minuto
                      DATEPART(SECOND, f.HORAREAL),                      -- Conserva segundos
                      DATEPART(MILLISECOND, f.HORAREAL) * 10000,         -- Conserva milisegundos
                      7                                                -- Precisión para el tipo time
                  )
FROM PRIVAVIA.dbo.FIRMAS f
INNER JOIN RESTAURACION r 
    ON r.id = f.IDPEDIDO
INNER JOIN PRIVAVIA.dbo.FIRMASPARAACTUALIZAR p 
    ON CAST(f.fecha AS date) = CAST(p.fecha AS date)
       AND r.IDTRABAJADOR = p.IDTRABAJADOR
WHERE r.EMPRESA = p.EMPRESA
  AND r.CENTRO = p.CENTRO
  AND f.TIPO = 'Entrada'
  AND p.HORANUEVAE IS NOT NULL;"

                ' Same UPDATE shape as the exit version; only TIPO 'Entrada' rows with a non-null
                ' HORANUEVAE are changed, keeping their existing seconds.
                Dim cmdUpdate As New SqlCommand(updateQuery, sqlConn)
                Dim affectedRows As Integer = cmdUpdate.ExecuteNonQuery()
                MessageBox.Show("Actualización completada. Filas afectadas: " & affectedRows.ToString(), "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Using
        Catch ex As Exception
            MessageBox.Show("Error durante la actualización: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
