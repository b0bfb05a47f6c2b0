' Sends SEPE responses for the rows selected in the grid, one row at a time. For each row it
' reloads the response record joined with the worker data and, for a nonzero code, looks up the
' error description. It then writes a one-page PDF to a network share, emails it as an attachment
' and marks the record as sent. The progress bar and percentage label move forward after each row.
' ElValorEmpresa, nombrecli, nombreMes, ELMes and ELMail are form-level fields rather than locals,
' so each row overwrites what the previous row left in them. After the batch, the grid is queried
' again with the filters chosen in the combo boxes, text box and check boxes, and then recoloured.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports iTextSharp.text.pdf
Imports System.Data.OleDb
Imports Newtonsoft.Json.Linq
Imports iTextSharp.text
Imports Microsoft.ReportViewer.WinForms
Partial Public Class ControlEnvioSEPE
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The whole batch runs inside this click handler: it counts the selected rows, asks for
    ''' confirmation, processes each selected row, then reloads the grid. A failure while reading a
    ''' record, looking up an error text or updating the sent flag shows a message and leaves the
    ''' handler at once, skipping the remaining rows and the reload. A PDF failure is rethrown out
    ''' of the handler.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click


        ' cantidad first counts the selected rows, which sizes the progress bar and fills the
        ' confirmation text, and it is reset before the send loop. errorsepe and idsepe are
        ' declared without a type, and errorsepe keeps its value across rows because it is set
        ' only when a row has a nonzero code.
        Dim cantidad As Integer = 0
        Dim errorsepe, idsepe

        ' The loop walks every row and tests Selected, so rows are counted, and later sent, in
        ' grid order from top to bottom.
        For i As Integer = 0 To DataGridViewsepe.Rows.Count - 1
            If DataGridViewsepe.Rows(i).Selected Then

                cantidad = cantidad + 1

            End If

        Next
        ' With nothing selected the handler only shows this message, because the reload below also
        ' sits inside the Else.
        If cantidad = 0 Then
            MsgBox("Nada que enviar")
        Else
            ProgressBar1.Maximum = cantidad
            ProgressBar1.Visible = True
            ProgressBar1.Value = 0

            Dim resp As MsgBoxResult
            resp = MsgBox("Se van a enviar " & cantidad & " registros", MsgBoxStyle.YesNo, "¿Esta seguro?")

            ' The wait cursor is set before the answer is checked. If the user answers No, the
            ' loop is skipped but the code after it still runs: the bar is forced to full, the
            ' completion message appears and the grid is reloaded, and the normal cursor is
            ' restored at the end.
            Cursor = Cursors.WaitCursor
            If resp = MsgBoxResult.Yes Then
                Dim enviados
                cantidad = 0

                For i As Integer = 0 To DataGridViewsepe.Rows.Count - 1
                    If DataGridViewsepe.Rows(i).Selected Then
                        ' The idsepe cell keys both the record query and the final update for this
                        ' row, so the column must stay in the grid's data even though it is
                        ' hidden.
                        idsepe = Trim(DataGridViewsepe.Rows(i).Cells.Item("idsepe").Value)
                        enviados = Trim(DataGridViewsepe.Rows(i).Cells.Item("RESULTADO").Value)

                        Dim drr As SqlCommand

                        ' The full record is reloaded by idsepe and joined to the worker table on
                        ' company and NIF, which adds the worker name, email and representative
                        ' surname fields that the grid does not carry. The worker database name is
                        ' built by concatenating ModoSG, because a database name cannot be passed
                        ' as a SQL parameter; only idsepe is parameterised.
                        drr = New SqlCommand("SELECT ENVIADO,[FECHAENVIO],[DNI],[trnombrecompleto] ,[USUARIO],[MESENVIO],[ANOENVIO],[EMPRESA],[CIF],[CIFNOMBRE],[EMPCIF] ,[EMPCCC],[EMPERE],[CODIGOERROR],[RESULTADO]," & _
                                                                                         "
                    [PERIODO],[HUELLA],IDSEPE,enviadotra, tremail,cifape1,cifape2
                    FROM [PRIVAVIA].[dbo].[ENVIOSEPE] inner join no3" & ModoSG & ".dbo.trabajador on trempresa = empresa and trnif = dni  WHERE idsepe = @idsepe", ConexionSYDANIA)
                        drr.Parameters.AddWithValue("@idsepe", idsepe)

                        Dim s As New SqlDataAdapter(drr)
                        Dim dts As New DataTable
                        Try
                            s.Fill(dts)
                        Catch ex As Exception
                            MsgBox("No se ha podido encontrar los datos del trabajador", MsgBoxStyle.Critical)
                            Exit Sub
                        End Try
                        Dim errores As String
                        ' Only the first result row is used, since one row per idsepe is expected
                        ' from the join. ElValorEmpresa, ELMail and ELMes come from this database
                        ' row, so the company abbreviations written into the grid cells do not
                        ' affect them.
                        errores = Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("CODIGOERROR")))
                        ElValorEmpresa = Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("empresa")))

                        ELMail = Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("tremail")))
                        ELMes = Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("MESENVIO")))
                        ' A trimmed code of "0" means the response was processed without
                        ' incidence. Any other code needs its description from ERRORSEPE, for both
                        ' the PDF line and the mail body. If no description row exists, Rows(0)
                        ' throws inside the Try, which shows the message and stops the batch.
                        If Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("CODIGOERROR"))) <> "0" Then
                            Dim ertt As SqlCommand
                            ertt = New SqlCommand("SELECT descripcion FROM ERRORSEPE  WHERE codigosepe = @codigosepe", ConexionPrivavia)
                            ertt.Parameters.AddWithValue("@codigosepe", Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("CODIGOERROR"))))


                            Dim Ase As New SqlDataAdapter(ertt)
                            Dim asedt As New DataTable
                            Try
                                Ase.Fill(asedt)
                                errorsepe = Microsoft.VisualBasic.Trim(Convert.ToString(asedt.Rows(0)("descripcion")))

                            Catch ex As Exception
                                MsgBox("No se ha podido encontrar el codigo de error", MsgBoxStyle.Critical)
                                Exit Sub
                            End Try

                        End If

                        Dim ruta As String = My.Application.Info.DirectoryPath.ToString

                        ' The file name joins dni, empresa, anoenvio, mesenvio and idsepe with
                        ' underscores. For example, DNI X0000000T, company 3, month 04 and record
                        ' 57 give Documento SEPE_X0000000T_3_<year>_04_57.pdf in the enviosSEPE
                        ' folder of the share named by rutacapIP. Because idsepe is part of the
                        ' name, each record has its own file, and sending the same record again
                        ' overwrites it.
                        Dim ruta10 As String = "\\" & rutacapIP & "\datos\shercocap\administracion\enviosSEPE\Documento SEPE_" & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("dni"))) & "_" & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("empresa"))) & "_" & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("anoenvio"))) & "_" & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("mesenvio"))) & "_" & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("idsepe"))) & ".pdf"

                        Dim color1 As New BaseColor(218, 141, 27)
                        Dim color2 As New BaseColor(0, 74, 75)
                        Dim color3 As New BaseColor(139, 18, 2)
                        Dim docpdf As New Document(PageSize.A4)

                        ' Only aColumnas(0) is filled, and its left 60 and right 530 values bound
                        ' the single text column used for the whole page.
                        Dim aColumnas(1) As stColumna
                        Dim longTitulo As Integer
                        Dim longTabla As Integer

                        longTitulo = 0 : longTabla = 0
                        ' writer and cb start as Nothing so that the Finally can clear them even
                        ' when GetInstance fails.
                        Dim writer As PdfWriter = Nothing

                        Dim cb As PdfContentByte = Nothing
                        Try
                            ' The FileStream uses FileShare.None, so if the file for this record
                            ' is still open elsewhere, GetInstance fails and the Catch below
                            ' reports it.
                            writer = PdfWriter.GetInstance(docpdf, New FileStream(ruta10, FileMode.Create, FileAccess.Write, FileShare.None))



                            docpdf.AddTitle("XXXXX")
                            docpdf.AddAuthor("XXXXX")
                            docpdf.AddCreationDate()
                            docpdf.AddSubject("XXXXXX")
                            ' These margins are left and right 28.5 pt, top 90 pt and bottom 35
                            ' pt. The body text is placed by ColumnText at absolute coordinates,
                            ' so its position comes from SetSimpleColumn, not from these margins.
                            docpdf.SetMargins(28.5F, 28.5F, 90, 35)

                            Dim Fuente5 As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, 0, iTextSharp.text.BaseColor.BLACK)

                            Dim Fuente6 As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, 0, color3)

                            Dim Fuente7 As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, 0, color2)
                            Dim Fuente8 As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 7, 0, iTextSharp.text.BaseColor.BLACK)
                            Dim pie As New CClassPDFPage
                            ' The page event is attached before Open, so it is already in place
                            ' when the first page starts.
                            writer.PageEvent = pie

                            docpdf.Open()

                            ' DirectContent is available only after Open. All content goes through
                            ' this one ColumnText rather than through docpdf.Add.
                            cb = writer.DirectContent
                            Dim ct As New ColumnText(cb)
                            aColumnas(0).MargenIzquierdo = 60
                            aColumnas(0).MargenDerecho = 530

                            ' Three blank lines push the heading further down from the top of the
                            ' column.
                            ct.AddElement(iTextSharp.text.Chunk.NEWLINE)
                            ct.AddElement(iTextSharp.text.Chunk.NEWLINE)
                            ct.AddElement(iTextSharp.text.Chunk.NEWLINE)

                            ' The company code picks the name shown in the PDF heading and the
                            ' mail. A code other than 1, 3, 5 or 6 leaves nombrecli as it was, for
                            ' example from the previous row.
                            Select Case ElValorEmpresa
                                Case "1"
                                    nombrecli = "PRIVAVIA STAFF HOTEL (TRABAJO TEMPORAL)"
                                Case "3"
                                    nombrecli = "PRIVAVIA OUTSOURCING"
                                Case "5"
                                    nombrecli = "PRIVAVIA AL DETALLE"
                                Case "6"
                                    nombrecli = "GALVONOR DREAMS"
                            End Select
                            Dim razon1 As String
                            razon1 = Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("cifnombre"))) & " " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("cifape1"))) & " " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("cifape2")))


                            ct.AddElement(New iTextSharp.text.Paragraph("                         RESPUESTA DEL SEPE A " & nombrecli, iTextSharp.text.FontFactory.GetFont("Helvetica", 13)))
                            ct.AddElement(New iTextSharp.text.Paragraph("(INFORMACION EXTRAIDA DEL FICHERO ORIGINAL DE LA RESPUESTA ENVIADA POR EL SEPE A " & nombrecli & ")", iTextSharp.text.FontFactory.GetFont("Helvetica", 9)))
                            ct.AddElement(iTextSharp.text.Chunk.NEWLINE)
                            ct.AddElement(New iTextSharp.text.Paragraph("Datos representante", iTextSharp.text.FontFactory.GetFont("Helvetica", 8)))
                            ct.AddElement(New iTextSharp.text.Paragraph("CIF: " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("cif"))), iTextSharp.text.FontFactory.GetFont("Helvetica", 7)))
                            ct.AddElement(New iTextSharp.text.Paragraph("Nombre: " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("cifnombre"))) & " " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("cifape1"))) & " " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("cifape2"))), iTextSharp.text.FontFactory.GetFont("Helvetica", 7)))

                            ct.AddElement(iTextSharp.text.Chunk.NEWLINE)
                            ct.AddElement(New iTextSharp.text.Paragraph("Datos empresa", iTextSharp.text.FontFactory.GetFont("Helvetica", 8)))
                            ct.AddElement(New iTextSharp.text.Paragraph("CIF: " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("empcif"))), iTextSharp.text.FontFactory.GetFont("Helvetica", 7)))
                            ct.AddElement(New iTextSharp.text.Paragraph("Nombre: " & nombrecli, iTextSharp.text.FontFactory.GetFont("Helvetica", 7)))

                            ct.AddElement(New iTextSharp.text.Paragraph("CCC: " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("EMPCCC"))), iTextSharp.text.FontFactory.GetFont("Helvetica", 7)))
                            ct.AddElement(New iTextSharp.text.Paragraph("ERE: " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("empere"))), iTextSharp.text.FontFactory.GetFont("Helvetica", 7)))

                            ct.AddElement(iTextSharp.text.Chunk.NEWLINE)
                            ct.AddElement(New iTextSharp.text.Paragraph("Trabajador/a: " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("trnombrecompleto"))), iTextSharp.text.FontFactory.GetFont("Helvetica", 7)))

                            ct.AddElement(New iTextSharp.text.Paragraph("DNI/NIE: " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("DNI"))), iTextSharp.text.FontFactory.GetFont("Helvetica", 7)))
                            ' The code line appears only for a nonzero code and uses the errorsepe
                            ' text fetched above for this same row.
                            If Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("CODIGOERROR"))) <> "0" Then
                                ct.AddElement(New iTextSharp.text.Paragraph("Código: " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("CODIGOERROR"))) & " " & errorsepe, iTextSharp.text.FontFactory.GetFont("Helvetica", 7)))

                            End If
                            ct.AddElement(New iTextSharp.text.Paragraph("Periodos de actividad: " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("periodo"))), iTextSharp.text.FontFactory.GetFont("Helvetica", 7)))
                            ct.AddElement(iTextSharp.text.Chunk.NEWLINE)

                            ct.AddElement(New iTextSharp.text.Paragraph("Este documento ha sido extraído literal del trabajador " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("trnombrecompleto")) & ", de la respuesta realizada por el (servicio público de empleo estatal) SEPE, cumpliendo el texto fielmente la notificación de actividades del trabajador proporcionadas por el propio SEPE siendo el número de documento/huella:"), iTextSharp.text.FontFactory.GetFont("Helvetica", 10)))

                            ct.AddElement(New iTextSharp.text.Paragraph("Huella: " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("huella"))), iTextSharp.text.FontFactory.GetFont("Helvetica", 10)))
                            ' Everything goes into one justified column (alignment 3 is
                            ' Element.ALIGN_JUSTIFIED) with 20 pt leading, running from x 60 to
                            ' 530 and from y 80 up to the full page height. Go is called once, so
                            ' text that does not fit is not carried onto a second page.
                            ct.SetSimpleColumn(aColumnas(0).MargenDerecho, 80, aColumnas(0).MargenIzquierdo, docpdf.PageSize.Height, 20F, 3)
                            longTitulo = ct.Go()

                            ' Closing the document flushes and closes the file. This must happen
                            ' before the Attachment below opens the same path.
                            docpdf.Close()
                        Catch ex As Exception
                            ' On failure a partly written file is removed: the document is closed
                            ' first if still open, events are pumped, and then the file is
                            ' deleted. The wrapped exception leaves the handler, so any remaining
                            ' selected rows are not processed.
                            If File.Exists(ruta10) Then
                                If docpdf.IsOpen Then docpdf.Close()
                                My.Application.DoEvents()
                                File.Delete(ruta10)
                            End If
                            Throw New Exception("Error al generar archivo PDF (" & ex.Message & ")")
                        Finally
                            cb = Nothing : writer = Nothing
                            docpdf = Nothing
                        End Try

                        Cursor = Cursors.Default
                        ' The two-digit MESENVIO value becomes the Spanish month name used in the
                        ' mail text. A value without a leading zero, such as "4", matches no case
                        ' and leaves nombreMes unchanged.
                        Select Case ELMes
                            Case "01"
                                nombreMes = "enero"
                            Case "02"
                                nombreMes = "febrero"
                            Case "03"
                                nombreMes = "marzo"
                            Case "04"
                                nombreMes = "abril"
                            Case "05"
                                nombreMes = "mayo"
                            Case "06"
                                nombreMes = "junio"
                            Case "07"
                                nombreMes = "julio"
                            Case "08"
                                nombreMes = "agosto"
                            Case "09"
                                nombreMes = "septiembre"
                            Case "10"
                                nombreMes = "octubre"
                            Case "11"
                                nombreMes = "noviembre"
                            Case "12"
                                nombreMes = "diciembre"

                        End Select

                        ' Of these values, only strDestinoFaldon, strAltura2 and strAnchura2 reach
                        ' the body: they place the footer banner at 800 wide and 200 high.
                        Dim strDestinoCumple As String = "http://www.empresa.example/wp-content/uploads/2020/09/cumple.jpg"

                        Dim strDestinoFaldon As String = "http://www.empresa.example/wp-content/uploads/2022/01/faldon2022.jpg"
                        Dim strDestinoOK As String = "http://www.empresa.example/wp-content/uploads/2019/12/OK.png"
                        Dim strDestinoCancelar As String = "http://www.empresa.example/wp-content/uploads/2019/12/cancelar.png"

                        Dim strAnchura As String = "800"

                        Dim strAltura As String = "500"
                        Dim strAnchura2 As String = "800"

                        Dim strAltura2 As String = "200"
                        Dim strVentana As String = "_blank"
                        Dim strHrefPrivacidad As String = "http://www.empresa.example/politica-de-privacidad/"
                        Dim size As String = "1"
                        Dim cid As String = ""
                        Dim Dedonde As String = ""
                        Dim Dedondeid As String = ""
                        Dim OK As New SmtpClient


                        Dim ELCorreo As New MailMessage
                        ' The Attachment opens ruta10 when it is constructed, which is why the PDF
                        ' had to be closed first. A new client, message and attachment are created
                        ' for every row, and the port, host and password come from My.Settings.
                        Dim Attachs As New Attachment(ruta10)
                        With OK
                            .Port = My.Settings.SmtpPort
                            .Host = My.Settings.MailEmpresa
                            .Credentials = New Net.NetworkCredential("comunicaciones@empresa.example", My.Settings.ClaveCorreoComunicaciones)
                            .EnableSsl = True
                        End With
                        With ELCorreo
                            .From = New MailAddress("comunicaciones@empresa.example")
                            ' Each message goes to the single fixed address given here, not to the
                            ' address read into ELMail.
                            .To.Add(Microsoft.VisualBasic.Trim("destinatario@empresa.example"))

                            .Subject = "Documentación del SEPE"
                            ' ISO-8859-1 body encoding covers the accented Spanish characters in
                            ' the text.
                            .BodyEncoding = System.Text.Encoding.GetEncoding("iso-8859-1")

                            ' A nonzero code selects the text that quotes the code and its
                            ' description and asks the worker to present the attached document in
                            ' person. Code "0" selects the confirmation that the file was
                            ' processed correctly, which also names the company from nombrecli.
                            ' Both texts use nombreMes and the trimmed worker name.
                            If Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("CODIGOERROR"))) <> "0" Then


                                .Body = "<strong>DOCUMENTO INFORMATIVO<br/>A : " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("trnombrecompleto"))) & "<br/><br/>" &
                                   "Lo primero lamento que en estos momentos no tengas solucionado el abono por parte del SEPE.<br/>Desde la empresa hemos procedido a realizar un nuevo envió con los días de inactividad, días libres y los días de actividad del mes correspondiente.<br/>" &
                              "La respuesta de los ficheros enviados es :<br/><br/>" & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("CODIGOERROR"))) & " " & errorsepe & "<br/><br/>" &
                                   "Por ello hemos realizado la consulta al Servicio de empresas de envíos xml del SEPE, y la respuesta ha sido la siguiente:<br/>Nos indican " &
                              "que una vez que han procesado correctamente un fichero no hay posibilidad de sustituirlo. La única forma de poder completar la información del mes, es presentar " &
                              "el documento adjunto con la huella digital, y con ello puedan completar y procesar todos los datos.<br/>Adjunto el documento del  periodo de actividad del mes de " & Microsoft.VisualBasic.Trim(nombreMes) & " para que los presentes en la oficina del INEM y " &
                               "se pueda actualizar, según nos comunican desde el INEM tiene que presentarlo el propio trabajador.<br/>Cualquier duda nos dices.<br/><br/>" &
                              "Tel: 91 555 0100 <br/>" &
                              "E-mail: contacto@empresa.example<br/>"

                            Else
                                .Body = "<strong>DOCUMENTO INFORMATIVO<br/>A : " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("trnombrecompleto"))) & "<br/><br/>" &
                                   "Estimado " & Microsoft.VisualBasic.Trim(Convert.ToString(dts.Rows(0)("trnombrecompleto"))) & ", desde la empresa <font color=""#008587"">" & Microsoft.VisualBasic.Trim(nombrecli) & "</font>, se le adjunta la respuesta de la información de la documentación presentada sobre el periodo de actividad de mes de " & Microsoft.VisualBasic.Trim(nombreMes) & " al SEPE (Servicio Público de Empleo Estatal) con motivo de los ERTE " &
                              "(Expediente de Regulación Temporal de Empleo) en el cual se encuentra la empresa y usted como trabajador de esta.<br/>" &
                                     "El Documento ha sido PROCESADO CORRECTAMENTE por el SEPE.<br/>" &
                                   "No obstante, si tuviera cualquier duda, por favor póngase en contacto con nosotros para poder ayudarle.<br/>" &
                                    "Quedamos a su entera disposición.<br/><br/>" &
                                                         "Tel: 91 555 0100 <br/>E-mail: contacto@empresa.example<br/>"

                            End If


                            ' The footer, banner image and data-protection notice are appended to
                            ' whichever body was chosen, so IsBodyHtml must stay True for the tags
                            ' to render.
                            .Body = .Body & "</TABLE><font size = " & size & ">" & "<font face= ""Verdana, Arial, Helvetica, sans-serif""" & "<font color = ""Teal"">" & "<font style = ""font-style: italic""" & "<br/>" & "<img src= " & strDestinoFaldon & " height=" & strAltura2 & " width=" & strAnchura2 & " /><br/>" &
                                                     "AVISO<br/>El presente correo electrónico y ficheros adjuntos son confidenciales, siendo para el uso exclusivo del destinatario arriba mencionado." &
                                                     " Si usted lee este mensaje y no es el destinatario señalado, le informamos que está totalmente prohibida cualquier divulgación, distribución o reproducción de esta comunicación, y le rogamos que nos lo notifique, " &
                                                     "nos devuelva el mensaje original a la dirección arriba mencionada y borre el mensaje.<br/><br/>PROTECCIÓN DE DATOS – Responsable: PRIVAVIA Finalidad. Envío " &
                                                     "de información, respuesta a consultas y contactos genéricos, mientras dure nuestra relación y tengamos su consentimiento. Destinatarios. No se cederán datos a terceros salvo obligación legal. Derechos. Puede ejercer los derechos de acceso, rectificación, supresión y oposición, " &
                                                     "limitar el tratamiento de sus datos, o directamente oponerse al tratamiento, o ejercer el derecho a la portabilidad de los mismos. Todo ello, mediante escrito, acompañado de copia de documento oficial que le identifique, " &
                                                     "dirigido al RESPONSABLE. En caso de disconformidad con el tratamiento, también tiene derecho a presentar una reclamación ante la Agencia Española de Protección de Datos. " &
                                                     "También podrá oponerse a nuestros envíos de comunicaciones comerciales (Art.21.2 de la LSSI) a través de la siguiente dirección de correo electrónico: datos@empresa.example</strong>"


                            .IsBodyHtml = True
                            .Priority = MailPriority.Normal
                            .Attachments.Add(Attachs)
                        End With
                        Try
                            ' Any exception from Send is caught and discarded, so the update below
                            ' runs whatever the outcome of Send.
                            OK.Send(ELCorreo)
                        Catch ex As Exception

                        End Try
                        Dim drEnvio As SqlCommand

                        ' The update sets ENVIADO to 'S' and ENVIADOTRA to the current date and
                        ' time as text from CStr, which follows the machine's culture settings. It
                        ' runs through an adapter Fill, which executes the update and leaves
                        ' dtsEnvio empty.
                        drEnvio = New SqlCommand("update ENVIOSEPE  set enviado = 'S',ENVIADOTRA = @fecha from enviosepe WHERE idsepe = @idsepe ", ConexionPrivavia)
                        drEnvio.Parameters.AddWithValue("@fecha", CStr(DateTime.Now))
                        drEnvio.Parameters.AddWithValue("@idsepe", idsepe)
                        Dim sEnvio As New SqlDataAdapter(drEnvio)
                        Dim dtsEnvio As New DataTable
                        Try
                            sEnvio.Fill(dtsEnvio)
                        Catch ex As Exception
                            MsgBox("No se ha podido actualizar el registro de envio sepe" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                            Cursor = Cursors.Default

                            Exit Sub
                        End Try

                        ' Progress counts rows sent. With 4 rows selected, the label reads 25 %,
                        ' 50 %, 75 % and 100 %. CLng rounds, so 1 of 3 shows 33 % and 2 of 3 shows
                        ' 67 %.
                        ProgressBar1.Value = ProgressBar1.Value + 1
                        My.Application.DoEvents()
                        Label8.Text = CLng((ProgressBar1.Value * 100) / ProgressBar1.Maximum) & " %"

                    End If

                Next

            End If
            ListBox2.Items.Clear()
            ' The bar is forced to full even when the user declined, so the label always ends at
            ' 100 %.
            ProgressBar1.Value = ProgressBar1.Maximum
            My.Application.DoEvents()
            Label8.Text = CLng((ProgressBar1.Value * 100) / ProgressBar1.Maximum) & " %"
            MsgBox("Proceso completado")

            ' From here the grid is rebuilt from the filter controls, which shows the new ENVIADO
            ' values. The year comes straight from ComboBox5, and the month name in ComboBox7
            ' becomes the two-digit MESENVIO form, for example "ABRIL" gives "04". An unmatched
            ' item leaves mes unchanged.
            anno = ComboBox5.SelectedItem

            Select Case ComboBox7.SelectedItem
                Case "ENERO"
                    mes = "01"
                Case "FEBRERO"
                    mes = "02"
                Case "MARZO"
                    mes = "03"
                Case "ABRIL"
                    mes = "04"
                Case "MAYO"
                    mes = "05"
                Case "JUNIO"
                    mes = "06"
                Case "JULIO"
                    mes = "07"
                Case "AGOSTO"
                    mes = "08"
                Case "SEPTIEMBRE"
                    mes = "09"
                Case "OCTUBRE"
                    mes = "10"
                Case "NOVIEMBRE"
                    mes = "11"
                Case "DICIEMBRE"
                    mes = "12"
            End Select

            ' The company choice maps to the same codes 1, 3, 5 and 6 that the PDF heading and the
            ' grid abbreviations use.
            Select Case ComboBox1.SelectedItem
                Case "ETT"
                    valorEmpresa = "1"
                Case "OUTSOURCING"
                    valorEmpresa = "3"
                Case "ALDETALLE"
                    valorEmpresa = "5"
                Case "GALVONOR"
                    valorEmpresa = "6"
            End Select


            ' Cadena1 collects optional filters: a DNI filter when TextBox1 is not empty, and a
            ' bloqueado = 'N' filter when CheckBox1 is checked. With both set it becomes " and DNI
            ' = @dni and bloqueado = 'N'". Only fixed SQL text is appended, and the DNI value
            ' itself travels as a parameter.
            Cadena1 = ""


            If Not TextBox1.Text = "" Then
                Cadena1 = " and DNI = @dni"
            End If
            If CheckBox1.Checked = True Then
                If Cadena1 = "" Then
                    Cadena1 = " and bloqueado = 'N'"
                Else
                    Cadena1 = Cadena1 & " and bloqueado = 'N'"
                End If
            End If
            Dim CadenaFECHA
            CadenaFECHA = " AND MESENVIO = @mes AND ANOENVIO = @anno"
            ' CheckBoxsepeigfch drops the month and year condition, so every period for the chosen
            ' company is listed.
            If CheckBoxsepeigfch.Checked = True Then
                CadenaFECHA = ""
            End If

            Dim drLista As SqlCommand

            ' The order of the select list fixes the column indices used below: 0 is ENVIADO, 18
            ' is enviadotra and 19 is BLOQUEADO. Adding or moving a column shifts every index in
            ' the formatting code.
            drLista = New SqlCommand("SELECT ENVIADO,[FECHAENVIO],[DNI],[trnombrecompleto] ,[USUARIO],[MESENVIO],[ANOENVIO],[EMPRESA],[CIF],[CIFNOMBRE],[EMPCIF] ,[EMPCCC],[EMPERE],[CODIGOERROR],[RESULTADO]," & _
                                                                                     "
        [PERIODO],[HUELLA],IDSEPE,enviadotra,BLOQUEADO" & "
        FROM [PRIVAVIA].[dbo].[ENVIOSEPE] inner join no3" & ModoSG & ".dbo.trabajador on trempresa = empresa and trnif = dni  WHERE EMPRESA = @empresa" & Cadena1 & " " & CadenaFECHA & " 
        order by trnombrecompleto", ConexionPrivavia)
            ' All four parameters are always added. When a clause was not appended, its parameter
            ' is simply not referenced by the SQL text.
            drLista.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresa))
            drLista.Parameters.AddWithValue("@dni", TextBox1.Text)
            drLista.Parameters.AddWithValue("@mes", Convert.ToString(mes))
            drLista.Parameters.AddWithValue("@anno", Convert.ToString(anno))


            Dim sLista As New SqlDataAdapter(drLista)
            Dim dtsLista As New DataTable
            ' This Fill has no Try, so a failing query raises out of the handler.
            sLista.Fill(dtsLista)
            DataGridViewsepe.DataSource = dtsLista

            DataGridViewsepe.Columns(0).HeaderText = "EV"

            DataGridViewsepe.Columns(0).Width = 25
            DataGridViewsepe.Columns(1).HeaderText = "Fecha Resp SEPE"
            DataGridViewsepe.Columns(1).Width = 100
            DataGridViewsepe.Columns(2).HeaderText = "DNI"
            DataGridViewsepe.Columns(2).Width = 70
            DataGridViewsepe.Columns(3).HeaderText = "Trabajador"
            DataGridViewsepe.Columns(3).Width = 200
            DataGridViewsepe.Columns(4).HeaderText = "Usuario"
            DataGridViewsepe.Columns(4).Width = 60
            DataGridViewsepe.Columns(5).HeaderText = "mes"
            DataGridViewsepe.Columns(5).Width = 40
            DataGridViewsepe.Columns(6).HeaderText = "año"
            DataGridViewsepe.Columns(6).Width = 40
            DataGridViewsepe.Columns(7).HeaderText = "Emp"
            DataGridViewsepe.Columns(7).Width = 45

            ' Columns 8 to 12, 16 HUELLA, 17 IDSEPE and 19 BLOQUEADO are hidden but still bound.
            ' The send loop and the colouring below read idsepe and BLOQUEADO from these cells by
            ' name.
            DataGridViewsepe.Columns(8).Visible = False
            DataGridViewsepe.Columns(9).Visible = False
            DataGridViewsepe.Columns(10).Visible = False
            DataGridViewsepe.Columns(11).Visible = False
            DataGridViewsepe.Columns(12).Visible = False
            DataGridViewsepe.Columns(13).HeaderText = "Codigo SEPE"
            DataGridViewsepe.Columns(13).Width = 70
            DataGridViewsepe.Columns(14).HeaderText = "Resultado"
            DataGridViewsepe.Columns(14).Width = 80
            DataGridViewsepe.Columns(15).HeaderText = "Periodo actividad"
            DataGridViewsepe.Columns(15).Width = 400
            DataGridViewsepe.Columns(16).Visible = False
            DataGridViewsepe.Columns(17).Visible = False
            DataGridViewsepe.Columns(18).HeaderText = "Fecha env a trab"
            DataGridViewsepe.Columns(18).Width = 90
            DataGridViewsepe.Columns(19).Visible = False
            DataGridViewsepe.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewsepe.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewsepe.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewsepe.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            ' Header colouring covers indices 0 to 18 and leaves out the hidden column 19.
            For vcolum As Integer = 0 To 18
                DataGridViewsepe.Columns(vcolum).HeaderCell.Style.BackColor = Color.Orange
            Next

            ' The colour pass runs after binding. ENVIADO turns red for N and dark green for S,
            ' and RESULTADO turns light coral for CON INCIDENCIA and dark green for PROCESADO.
            ' DBNull cells are skipped before any comparison.
            For Each fila As DataGridViewRow In DataGridViewsepe.Rows
                If Not fila.Cells("ENVIADO").Value Is DBNull.Value Then
                    If fila.Cells("ENVIADO").Value = "N" Then
                        fila.Cells("ENVIADO").Style.BackColor = Color.Red
                    End If
                    If fila.Cells("ENVIADO").Value = "S" Then
                        fila.Cells("ENVIADO").Style.BackColor = Color.DarkGreen
                        fila.Cells("ENVIADO").Style.ForeColor = Color.White
                    End If

                End If
                If Not fila.Cells("RESULTADO").Value Is DBNull.Value Then
                    If Microsoft.VisualBasic.Trim(fila.Cells("RESULTADO").Value) = "CON INCIDENCIA" Then
                        fila.Cells("RESULTADO").Style.BackColor = Color.LightCoral
                    End If
                    If Microsoft.VisualBasic.Trim(fila.Cells("RESULTADO").Value) = "PROCESADO" Then
                        fila.Cells("RESULTADO").Style.BackColor = Color.DarkGreen
                        fila.Cells("RESULTADO").Style.ForeColor = Color.White
                    End If

                End If
                ' Company codes are replaced by display abbreviations in the cell itself. The send
                ' loop does not depend on this, because it reads EMPRESA again from the database.
                If Not fila.Cells("EMPRESA").Value Is DBNull.Value Then
                    If Microsoft.VisualBasic.Trim(fila.Cells("EMPRESA").Value) = "1" Then
                        fila.Cells("EMPRESA").Value = "ETT"
                    End If
                    If Microsoft.VisualBasic.Trim(fila.Cells("EMPRESA").Value) = "3" Then
                        fila.Cells("EMPRESA").Value = "OUT"
                    End If
                    If Microsoft.VisualBasic.Trim(fila.Cells("EMPRESA").Value) = "5" Then
                        fila.Cells("EMPRESA").Value = "ALD"
                    End If
                    If Microsoft.VisualBasic.Trim(fila.Cells("EMPRESA").Value) = "6" Then
                        fila.Cells("EMPRESA").Value = "RIA"
                    End If
                End If

                ' This check runs after the ENVIADO colouring, so a blocked row shows black in the
                ' ENVIADO cell whatever its sent state.
                If Not fila.Cells("BLOQUEADO").Value Is DBNull.Value Then
                    If Microsoft.VisualBasic.Trim(fila.Cells("BLOQUEADO").Value) = "S" Then
                        fila.Cells("ENVIADO").Style.BackColor = Color.Black
                        fila.Cells("ENVIADO").Style.ForeColor = Color.White
                    End If

                End If
            Next
            Cursor = Cursors.Default


        End If
    End Sub

End Class
