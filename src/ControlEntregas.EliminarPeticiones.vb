' Deletes the agenda requests selected in the requests grid, logs each deletion, and then reloads
' three grids: today's deliveries, available stock for the chosen garment, and pending requests.
' The delete handler opens one connection that every query shares, and its Finally block closes it
' on every exit, including early Exit Sub. Two check boxes keep the new or second-hand choice
' exclusive, and that choice reaches the stock query through NUEVOX. A nested PDF page-event class
' draws a header, footer and company logo on each page a writer starts, using shared values such
' as escursouxx and skempresa2.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32
Imports System.Data.Common
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing

Partial Public Class ControlEntregas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Confirms, deletes each selected AGENDA2 row by AG2ID, commits one MODIFPETICIONES log entry
    ''' per deleted row, then rebinds the grids. The grids are rebound only after the delete loop,
    ''' so SelectedRows does not change while the loop walks it.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim seleccionado As Integer = 0
        Dim sSql As String

        ' Counts the selection by walking SelectedRows. The count is only shown in the prompt and
        ' used to stop on an empty selection.
        Dim i As Integer = 0
        For Each row1 As DataGridViewRow In DataGridViewLisUnfd.SelectedRows
            i = i + 1
        Next
        ' The prompt comes before the empty check. With no rows selected, the user is asked about
        ' 0 records and, on Yes, is then told nothing was selected.
        Dim operacion As MsgBoxResult = MsgBox("¿Quieres eliminar los registros seleccionados ( " & i & " )?", MsgBoxStyle.YesNo, "¿Eliminar?")

        If operacion = MsgBoxResult.No Then
            MsgBox("Operacion cancelada", MsgBoxStyle.Critical, Nothing)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If i = 0 Then
            MsgBox("No se ha seleccionado nungun registro para eliminar")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Opened inside the Try so the Finally block closes it on every way out below, including
        ' each Exit Sub.
        Dim conec As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        Try
        conec.Open()
        ' Open either succeeds or throws, so this Else runs only if the state is not Open
        ' afterwards. Its Exit Sub still passes through Finally.
        If conec.State = ConnectionState.Open Then

        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical, Nothing)
            Exit Sub
        End If

        For Each row As DataGridViewRow In DataGridViewLisUnfd.SelectedRows
            ' AG2ID is a hidden column of the requests grid (column 12 of the requests query
            ' below). The Integer is concatenated into the DELETE text.
            seleccionado = row.Cells("AG2ID").Value
            Dim consultaBorrar As New SqlClient.SqlCommand("delete from AGENDA2 WHERE AG2ID = " & seleccionado & "", conec)
            Dim adaptadorBorrar As New SqlClient.SqlDataAdapter(consultaBorrar)
            Dim dataTableBorrar As New DataTable
            consultaBorrar.CommandTimeout = 100
            Try
                ' Fill is used only to execute the DELETE, which returns no rows, so the table
                ' stays empty. On failure the handler stops: rows deleted in earlier iterations
                ' stay deleted, their log entries are already committed, and the grids are not
                ' refreshed.
                adaptadorBorrar.Fill(dataTableBorrar)

            Catch ex As Exception
                MsgBox("No se ha podido eliminar el registro" & vbLf & ex.Message, MsgBoxStyle.Critical, Nothing)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' The next log id is MAX(IDMODIFICACION) + 1, so a maximum of 41 gives 42. On an empty
            ' table ISNULL turns the NULL maximum into 0, so the first id is 1.
            Dim transaccionLog As SqlClient.SqlTransaction = conec.BeginTransaction()
            ' Inside the transaction, UPDLOCK with HOLDLOCK keeps the lock on MODIFPETICIONES
            ' until Commit. Another session computing the next id waits and cannot read the same
            ' maximum before this insert lands. The DELETE above runs outside this transaction.
            Dim consultaModif As New SqlClient.SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES WITH (UPDLOCK, HOLDLOCK)", conec)
            consultaModif.Transaction = transaccionLog
            Dim adaptadorModif As New SqlClient.SqlDataAdapter(consultaModif)
            Dim dataTableModif As New DataTable
            adaptadorModif.Fill(dataTableModif)
            Dim idModif As Integer = 0
            ' The maximum is turned into text and converted back to Integer on assignment.
            idModif = Convert.ToString(dataTableModif.Rows(0)("IDMODIFICACION"))
            idModif = idModif + 1
            ' Joins the three cells with no separators. The result is used only in the log text.
            Dim prenda As Object = row.Cells("AG2PRENDA").Value & row.Cells("AG2SEXO").Value & row.Cells("AG2TALLA").Value
            Dim fecha As Object = row.Cells("AG2FECHA").Value
            Dim consultaLog As New SqlClient.SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,MODIFICACION) 
                    VALUES(@IDMODIFICACION,0,@USUARIO,@FECHAMOD,@MODIFICACION )", conec)
            consultaLog.Transaction = transaccionLog
            ' Id and timestamp go in as text, and CStr formats the date with the current culture.
            ' IDPETICION is always written as 0.
            consultaLog.Parameters.AddWithValue("@IDMODIFICACION", CStr(idModif))
            consultaLog.Parameters.AddWithValue("@USUARIO", Trim(NOMBREACCESO))
            consultaLog.Parameters.AddWithValue("@FECHAMOD", CStr(Date.Now))
            consultaLog.Parameters.AddWithValue("@MODIFICACION", "Uniforme de agenda eliminado de " & prenda & " del dia " & fecha)
            Dim adaptadorLog As New SqlClient.SqlDataAdapter(consultaLog)
            Dim dataTableLog As New DataTable
            adaptadorLog.Fill(dataTableLog)
            ' Commit ends the lock taken by the SELECT. No Catch covers this logging block, so an
            ' exception here leaves the handler through Finally.
            transaccionLog.Commit()

        Next




        '----------------------------------------------Rellenar grid entregas
        sSql = "SELECT CEEMPRESA,CETTI,CETRABAJADOR,CEFECHA,CEPRENDA,CESEXO,CETALLA,CEMARCA,CEPRECIO,CEENTREGADOA,CECANTIDAD,CEEMPLEADO,CECODIGOALMACEN,ceid
        FROM PRIVAVIA.dbo.CONTROLUNIFORMES WHERE CEESTADO = 1 and CEFECHA >= @hoy order by CEFECHA desc"
        ' @hoy is today's date, without the time, sent as a date rather than as text.
        Dim consultaSELECT As New SqlClient.SqlCommand(sSql, conec)
        ' Date.Today carries midnight, so entries dated today at any hour pass CEFECHA >= @hoy.
        ' Only CEESTADO = 1 rows are listed, newest first.
        consultaSELECT.Parameters.Add("@hoy", SqlDbType.DateTime).Value = Date.Today
        Dim adaptadorSELECT As New SqlClient.SqlDataAdapter(consultaSELECT)
        Dim dataTableSELECT As New DataTable
        consultaSELECT.CommandTimeout = 100
        Try
            adaptadorSELECT.Fill(dataTableSELECT)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos de tallas" & vbLf & ex.Message, MsgBoxStyle.Critical, Nothing)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Column indexes follow the SELECT order. Columns 11 to 13 hidden below are CEEMPLEADO,
        ' CECODIGOALMACEN and ceid, so reordering the SELECT shifts every header and width here.
        DataGridViewentu.DataSource = dataTableSELECT
        DataGridViewentu.Columns(0).HeaderText = "Emp"
        DataGridViewentu.Columns(0).Width = 80
        DataGridViewentu.Columns(1).HeaderText = "SYDANIA"
        DataGridViewentu.Columns(1).Width = 150
        DataGridViewentu.Columns(2).HeaderText = "Trabajador"
        DataGridViewentu.Columns(2).Width = 80
        DataGridViewentu.Columns(3).HeaderText = "Fecha"
        DataGridViewentu.Columns(3).Width = 50
        DataGridViewentu.Columns(4).HeaderText = "Prenda"
        DataGridViewentu.Columns(4).Width = 120
        DataGridViewentu.Columns(5).HeaderText = "Sexo"
        DataGridViewentu.Columns(5).Width = 120
        DataGridViewentu.Columns(6).HeaderText = "Talla"
        DataGridViewentu.Columns(6).Width = 50
        DataGridViewentu.Columns(7).HeaderText = "Marca"
        DataGridViewentu.Columns(7).Width = 80
        DataGridViewentu.Columns(8).HeaderText = "Precio"
        DataGridViewentu.Columns(8).Width = 50
        DataGridViewentu.Columns(9).HeaderText = "Pedido por"
        DataGridViewentu.Columns(9).Width = 120
        DataGridViewentu.Columns(10).HeaderText = "Cant"
        DataGridViewentu.Columns(10).Width = 120
        DataGridViewentu.Columns(11).Visible = False
        DataGridViewentu.Columns(12).Visible = False
        DataGridViewentu.Columns(13).Visible = False

        DataGridViewentu.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewentu.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewentu.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewentu.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewentu.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        '-------------------------------------------------


        If CheckBoxnuevoE.Checked = True Then
            ' "0" selects new stock and "1" second-hand, matching the CASE on SKNUEVO in the stock
            ' query. It is passed as text.
            NUEVOX = "0"
        Else
            NUEVOX = "1"
        End If

        ' Available equals stock entered outside location 3, minus delivered quantities with
        ' CEESTADO 1, minus stock at location 3. Each sum counts only from the query's fixed
        ' cutoff date, and ISNULL makes it 0 when nothing matches. Example: 10 in, 3 delivered and
        ' 2 at location 3 gives 10 - (3 + 2) = 5. Rows are grouped per garment, sex, size, brand
        ' and condition. The subqueries do not filter on brand, so each brand row of the same
        ' garment shows the same figure.
        Dim queryL = "SELECT prendas.PRENDA,case sksexo when 0 then 'FEMENINO' WHEN 1 THEN 'MASCULINO' END as Sexo,tallas.TALLA,MANOMBRE as Marca,
                
               isnull((SELECT SUM([SKCANTIDAD]) 
                FROM [PRIVAVIA].[dbo].[STOCKROPA]
                WHERE SKIDPRODUCTO = @IDPRENDA  and SKTALLA = @IDTALLA  and SKUBICACION <> 3 AND SKSEXO = @IDSEXO AND SKNUEVO = @NUEVO AND SKFECHA >= '18/4/2024' ),0) - (isnull((SELECT SUM([CECANTIDAD]) 
                FROM [PRIVAVIA].[dbo].[CONTROLUNIFORMES]
                WHERE [CEIDPRENDA] = @IDPRENDA and [CEIDTALLA] = @IDTALLA AND CEIDSEXO = @IDSEXO AND CENUEVO = @NUEVO AND [CEESTADO] = 1 AND CEFECHA >= '18/4/2024' ),0) + isnull((SELECT SUM([SKCANTIDAD]) 
                FROM [PRIVAVIA].[dbo].[STOCKROPA]
                WHERE SKIDPRODUCTO = @IDPRENDA  and SKTALLA = @IDTALLA  and SKUBICACION = 3 AND SKSEXO = @IDSEXO AND SKNUEVO = @NUEVO AND SKFECHA >= '18/4/2024' ),0)) as en_Stock

              ,rtrim(prendas.PRENDA) + case sksexo when 0 then 'FEMENINO' WHEN 1 THEN 'MASCULINO' END  + rtrim(tallas.TALLA) + rtrim(MANOMBRE) as cod
              ,case SKNUEVO when 0 then 'Nuevo' WHEN 1 THEN 'Segunda mano' END as Estado
              FROM PRIVAVIA.dbo.STOCKROPA SK
              inner join PRIVAVIA.dbo.PRENDAS on SKIDPRODUCTO = IDPRENDA
              inner join tallas on IDTALLA = SKTALLA
              inner join TIPOMARCA on MAID = SKMARCA
		      where SKIDPRODUCTO = @IDPRENDA AND sksexo = @IDSEXO AND SKTALLA = @IDTALLA AND SKNUEVO = @NUEVO
              group by prendas.PRENDA,sksexo,tallas.TALLA,MANOMBRE,SKNUEVO
              order by prendas.PRENDA,sksexo,tallas.TALLA,MANOMBRE,SKNUEVO"

        Dim consultaStock As New SqlClient.SqlCommand(queryL, conec)
        ' IDPRENDAX, IDTALLAX and IDSEXOX are read as they stand. Prefixing them with "" sends
        ' each as a string parameter.
        consultaStock.Parameters.AddWithValue("@IDPRENDA", "" & IDPRENDAX)
        consultaStock.Parameters.AddWithValue("@IDTALLA", "" & IDTALLAX)
        consultaStock.Parameters.AddWithValue("@IDSEXO", "" & IDSEXOX)
        consultaStock.Parameters.AddWithValue("@NUEVO", "" & NUEVOX)
        Dim adaptadorStock As New SqlClient.SqlDataAdapter(consultaStock)
        Dim dataTableStock As New DataTable
        consultaStock.CommandTimeout = 100
        Try
            adaptadorStock.Fill(dataTableStock)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos de tallas" & vbLf & ex.Message, MsgBoxStyle.Critical, Nothing)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Column 4 is en_Stock, shown as Disponibles. Column 5 is the hidden cod concatenation of
        ' garment, sex, size and brand.
        DataGridViewverdisp.DataSource = dataTableStock

        DataGridViewverdisp.Columns(0).HeaderText = "Prenda"
        DataGridViewverdisp.Columns(0).Width = 150
        DataGridViewverdisp.Columns(1).HeaderText = "Sexo"
        DataGridViewverdisp.Columns(1).Width = 80
        DataGridViewverdisp.Columns(2).HeaderText = "Talla"
        DataGridViewverdisp.Columns(2).Width = 50
        DataGridViewverdisp.Columns(3).HeaderText = "Marca"
        DataGridViewverdisp.Columns(3).Width = 100
        DataGridViewverdisp.Columns(4).HeaderText = "Disponibles"
        DataGridViewverdisp.Columns(4).Width = 80
        DataGridViewverdisp.Columns(5).Visible = False
        DataGridViewverdisp.Columns(6).HeaderText = "Estado"
        DataGridViewverdisp.Columns(6).Width = 100

        DataGridViewverdisp.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewverdisp.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        'mostrar peticiones
        Dim consultaPeticiones As New SqlClient.SqlCommand("SELECT  DISTINCT  AG2EMPRESA, AG2IDTRABAJADOR,trnombrecompleto,AG2PRENDA, 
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
        WHERE AG2IDTIPO = 14 AND AG2ENTREGADO = 0", conec)
        ' Lists only type-14 requests not yet delivered. Price is forced to 0 when AG2SINCOSTE is
        ' 1, and the empty coste column becomes Cobrar. The LEFT JOIN on contra gives one row per
        ' contract of the worker, and DISTINCT folds those copies back into one row per request.
        ' Dias sums the lengths of the worker's contracts that started or ended within the year
        ' before @hoy, using the planned end date if present, else the real end. Example:
        ' contracts of 30 and 45 days give 75.
        consultaPeticiones.Parameters.Add("@hoy", SqlDbType.DateTime).Value = Date.Today
        Dim adaptadorPeticiones As New SqlClient.SqlDataAdapter(consultaPeticiones)
        Dim dataTablePeticiones As New DataTable
        adaptadorPeticiones.Fill(dataTablePeticiones)
        ' Columns 12 to 21, from AG2ID to ag2idmarca, are hidden below. The delete loop reads
        ' AG2ID by name, which works while the column is hidden.
        DataGridViewLisUnfd.DataSource = dataTablePeticiones

        DataGridViewLisUnfd.Columns(0).HeaderText = "Emp"
        DataGridViewLisUnfd.Columns(0).Width = 35
        DataGridViewLisUnfd.Columns(1).HeaderText = "SYDANIA"
        DataGridViewLisUnfd.Columns(1).Width = 60
        DataGridViewLisUnfd.Columns(2).HeaderText = "Trabajador"
        DataGridViewLisUnfd.Columns(2).Width = 220
        DataGridViewLisUnfd.Columns(3).HeaderText = "Prenda"
        DataGridViewLisUnfd.Columns(3).Width = 250
        DataGridViewLisUnfd.Columns(4).HeaderText = "Sexo"
        DataGridViewLisUnfd.Columns(4).Width = 80
        DataGridViewLisUnfd.Columns(5).HeaderText = "Talla"
        DataGridViewLisUnfd.Columns(5).Width = 50
        DataGridViewLisUnfd.Columns(6).HeaderText = "Cant"
        DataGridViewLisUnfd.Columns(6).Width = 40
        DataGridViewLisUnfd.Columns(7).HeaderText = "Cobrar"
        DataGridViewLisUnfd.Columns(7).Width = 80
        DataGridViewLisUnfd.Columns(8).HeaderText = "Precio"
        DataGridViewLisUnfd.Columns(8).Width = 80
        DataGridViewLisUnfd.Columns(9).HeaderText = "Pedido por"
        DataGridViewLisUnfd.Columns(9).Width = 100
        DataGridViewLisUnfd.Columns(10).HeaderText = "Fecha"
        DataGridViewLisUnfd.Columns(10).Width = 80
        DataGridViewLisUnfd.Columns(11).HeaderText = "dias cont"
        DataGridViewLisUnfd.Columns(11).Width = 80
        DataGridViewLisUnfd.Columns(12).Visible = False
        DataGridViewLisUnfd.Columns(13).Visible = False
        DataGridViewLisUnfd.Columns(14).Visible = False
        DataGridViewLisUnfd.Columns(15).Visible = False
        DataGridViewLisUnfd.Columns(16).Visible = False
        DataGridViewLisUnfd.Columns(17).Visible = False
        DataGridViewLisUnfd.Columns(18).Visible = False
        DataGridViewLisUnfd.Columns(19).Visible = False
        DataGridViewLisUnfd.Columns(20).Visible = False
        DataGridViewLisUnfd.Columns(21).Visible = False

        DataGridViewLisUnfd.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        Finally
        ' Runs on every exit from the Try, including Exit Sub and exceptions from the uncaught
        ' Fill calls.
        conec.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets the other box to the opposite value. That change fires the other handler, which sets
    ''' this box to the value it already has, so CheckedChanged stops there and exactly one box
    ''' stays checked.
    ''' </summary>
    Private Sub CheckBoxnuevo_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxnuevoE.CheckedChanged
        If CheckBoxnuevoE.Checked = True Then
            CheckBoxSegManoE.Checked = False
        Else
            CheckBoxSegManoE.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the handler above, so either box can start the exchange.
    ''' </summary>
    Private Sub CheckBoxSegMano_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSegManoE.CheckedChanged
        If CheckBoxSegManoE.Checked = True Then
            CheckBoxnuevoE.Checked = False
        Else
            CheckBoxnuevoE.Checked = True
        End If

    End Sub


    ''' <summary>
    ''' iTextSharp calls OnStartPage each time the writer begins a page, once an instance is set as
    ''' the writer's PageEvent.
    ''' </summary>
    Public Class CClassPDFPageuf
        Inherits PdfPageEventHelper


        Public Overrides Sub OnStartPage(ByVal writer As PdfWriter, ByVal document As Document)

            ' Only assigns these shared fields; this method does not draw them.
            PDFEmpresa = "PRIVAVIA STAFF HOTEL (TRABAJO TEMPORAL)"
            PDFCIF = "B00000000"

            Dim lightColor As New iTextSharp.text.BaseColor(0, 74, 75)
            Dim lightFont As Font = iTextSharp.text.FontFactory.GetFont("Helvetica", 8.0F, iTextSharp.text.Font.NORMAL, lightColor)

            Dim cb As PdfContentByte

            'Creamos a imagen 3
            Dim logo1 As iTextSharp.text.Image

            ' Coordinates are in points from the page's bottom-left corner. x 520 with y from 820
            ' down to 790 puts the contact lines near the top right. Text shows only between
            ' BeginText and EndText.
            Dim cb2 As PdfContentByte = writer.DirectContent
            With cb2
                .BeginText()
                ' The size argument 8 is what applies. Only the BaseFont of the 12-point font
                ' object is used.
                .SetFontAndSize(iTextSharp.text.FontFactory.GetFont("Helvetica-Bold", 12.0F, iTextSharp.text.Font.NORMAL).BaseFont, 8)
                .SetColorFill(BaseColor.BLACK)


                ' With escursouxx at 0 the page gets the contact lines and a logo. Otherwise it
                ' gets only the footer.
                If escursouxx = 0 Then
                    .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Gruposherco", 520, 820, 0)
                    .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 91 000 0000", 520, 810, 0)
                    .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.grupo-ejemplo.example", 520, 800, 0)
                    .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "recepcion@grupo-ejemplo.example", 520, 790, 0)
                End If

                .EndText()
            End With

            cb = writer.DirectContent

            cb.BeginText()
            ' Size 6 applies here, and the teal colour of the font object is dropped because only
            ' its BaseFont is used. The fill is black.
            cb.SetFontAndSize(iTextSharp.text.FontFactory.GetFont("Helvetica", 12.0F, iTextSharp.text.Font.ITALIC, lightColor).BaseFont, 6)
            cb.SetColorFill(BaseColor.BLACK)

            ' Footer lines step down 8 points each (45, 37, 29) at x 65.
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión(" & VERSIONsgt & ")", 65, 45, 0)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & PorraDoc, 65, 37, 0)

            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Trim(VERSIONsgt), 65, 29, 0)

            cb.SetFontAndSize(FontFactory.GetFont("Helvetica", 12.0F, iTextSharp.text.Font.NORMAL).BaseFont, 10)
            cb.SetColorFill(BaseColor.BLACK)

            ' The page text is fixed, so every page reads 1/1.
            cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Página: 1/1", 550, 25, 0.0)
            cb.EndText()

            ' Clears the shared PDFPorra on every page start.
            PDFPorra = ""
            If escursouxx = 0 Then
                ' skempresa2 is compared as a string. Values other than "1", "3", "5" and "6" add
                ' no logo. Each logo sits at y 790, scaled to 4 percent; "6" is at x 25 and the
                ' rest at x 28. The absolute position places the image regardless of the
                ' document's text flow.
                Select Case skempresa2
                    Case "1"
                        logo1 = ImagenPDF.GetInstance(My.Resources.logoETT, Imaging.ImageFormat.Png)
                        logo1.SetAbsolutePosition(28, 790)
                        logo1.ScalePercent(4)
                        document.Add(logo1)
                    Case "3"
                        logo1 = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, Imaging.ImageFormat.Png)
                        logo1.SetAbsolutePosition(28, 790)
                        logo1.ScalePercent(4)
                        document.Add(logo1)
                    Case "5"
                        logo1 = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, Imaging.ImageFormat.Png)
                        logo1.SetAbsolutePosition(28, 790)
                        logo1.ScalePercent(4)
                        document.Add(logo1)
                    Case "6"
                        logo1 = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, Imaging.ImageFormat.Png)
                        logo1.SetAbsolutePosition(25, 790)
                        logo1.ScalePercent(4)
                        document.Add(logo1)
                End Select
            End If


        End Sub
    End Class
    Private Structure stColumna
        Public MargenDerecho As Single
        Public MargenIzquierdo As Single
    End Structure


End Class
