' Builds a sample one-page PDF in the temp folder and, while a page prints, emails a daily HTML
' report of worker entries for each client. The print handler stores yesterday's date as text in
' FechaSalida2 and lists the distinct clients with restauracion rows on that date. For each client
' it looks up a 'RESPONSABLE SGM' contact and the qualifying worker rows, then sends one message.
' Every client gets its own SmtpClient, MailMessage and second connection, all released when that
' iteration ends. Class fields such as mailcliente, FechaSalida2 and i carry values between these
' steps.
Imports System
Imports System.Text
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.IO
Imports iTextSharp.text.xml
Imports iTextSharp.text.html.simpleparser
Imports Microsoft.VisualBasic
Imports System.String
Imports System.Configuration, System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Net.Mail

Public Class Imprimir_itextsherp
  Dim Restaura As Object = ""
  Dim Pis As Object = ""
  Dim mailcliente As Object
  Dim mailempresa As Object
  Dim mailcentro As Object
  Dim hoy As Object
  Dim mailenvio As Object
  Dim ClienteASacar As String = ""
  Dim cuenta As Integer = 0
  Dim maspag As Integer = 1
  Dim pag As Integer = 0
  Dim i As Integer
  Dim y As Integer
  Dim z As Integer
  Dim x As Integer
  Dim j As Integer

  Dim sal As String
  Dim sal2 As String
  Dim posi1 As Integer = 0
  Dim sELECpEDIDO As Integer = 0
  Dim FechaTra As String = ""
  Dim FechaSalida2 As String
  Dim FechaSalida3 As String
  Dim FechaSalida2B As String
  Dim FechaSalida3B As String
  Dim diasalt As Object
  Dim messalt As Object
  Dim anosalt As Object
  Dim ENVIADOS As Object = 0
  Dim TimeString As String

  Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    ' Zero margins on every side; the text and image are placed by absolute coordinates, so they
    ' ignore the document's flow layout.
    Dim Doc As New Document(iTextSharp.text.PageSize.A4, 0, 0, 0, 0)
    Dim Writer As PdfWriter
    Dim strRuta As String = System.IO.Path.GetTempPath()
    Dim strFile As String = "ejemplo.pdf"

    Dim Contenido As PdfContentByte
    Dim Fuente As BaseFont


    Try


      ' The file is created or overwritten in the user's temp folder with FileShare.None, so
      ' nothing else can open it until Doc.Close releases the stream.
      Writer = PdfWriter.GetInstance(Doc, New FileStream(strRuta & strFile, FileMode.Create, FileAccess.Write, FileShare.None))
      Doc.Open()


      ' The writer's content layer is taken after Doc.Open, since it needs an open document.
      Contenido = Writer.DirectContent
      Doc.NewPage()
      ' BeginText and EndText must bracket the font, colour and text calls, and the image is added
      ' only after EndText.
      Contenido.BeginText()

      'add text...

      'change font size
      Fuente = FontFactory.GetFont(FontFactory.HELVETICA, 12, iTextSharp.text.Font.NORMAL).BaseFont
      ' SetFontAndSize takes a BaseFont, which is why the Font from FontFactory is unwrapped
      ' above, and the size given here is the one applied to the drawn text.
      Contenido.SetFontAndSize(Fuente, 12)

      'change font color
      Contenido.SetColorFill(BaseColor.BLACK)

      'add text to page 
      Contenido.ShowTextAligned(0, "Ejemplo basico con iTextSharp", 200, PageSize.A4.Height - 50, 0)


      Contenido.EndText()

      ' The PNG is read from the application's own folder; if it is missing, GetInstance throws
      ' and the Catch below removes the partial file.
      Dim Imagen As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(My.Application.Info.DirectoryPath & "\expertos1024x500.png")

      'Resize image depend upon your need
      Imagen.ScalePercent(16.7)

      ' Coordinates are in points from the page's bottom-left corner, so the image's lower-left
      ' corner sits 40 points in and 500 up, after ScalePercent has shrunk it to 16.7 percent.
      Imagen.SetAbsolutePosition(40, 500)


      Doc.Add(Imagen)

      ' Doc.Close writes the rest of the PDF and closes the stream, so the file is only complete
      ' after this call.
      Writer.Flush()
      Doc.Close()
    Catch ex As Exception

      ' The document is closed before deleting, because the writer holds the file with
      ' FileShare.None and the delete would fail while it is open.
      If File.Exists(strRuta & strFile) Then

        If Doc.IsOpen() Then
          Doc.Close()
        End If

        File.Delete(strRuta & strFile)
      End If

      ' Only the message of the first exception goes into the new text.
      Throw New Exception("Error al generar archivo PDF (" & ex.Message & ")")
    Finally

      ' Setting these to Nothing closes nothing; only Doc.Close releases the file.
      Contenido = Nothing
      Writer = Nothing
      Doc = Nothing


    End Try
  End Sub

  Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
    ' The picker is forced to one day before now, so the report always covers yesterday, whatever
    ' the user chose.
    DateTimePicker1.Value = (System.DateTime.Now).AddDays(-1)

    ' Day, month and year are cut from the date's string form at characters 1–2, 4–5 and 7–10,
    ' which gives the right parts only when that form starts with dd/MM/yyyy.
    Dim dia As String = Mid(DateTimePicker1.Value, 1, 2)
    Dim mes As String = Mid(DateTimePicker1.Value, 4, 2)
    Dim anno As String = Mid(DateTimePicker1.Value, 7, 4)
    FechaSalida2 = dia & "/" & mes & "/" & anno

    ' This connection stays open for the whole loop and serves both the client list and each
    ' contact lookup.
    Using CON As New SqlConnection(CadenaConexionPrivavia)
    CON.Open()

    ' The database name is built from ModoSG; DISTINCT returns each client, company and centre
    ' once, and only for clients listed in SGMCLIENTES that start on the date.
    Dim CMD As New SqlCommand("Select distinct idcliente,empresa,centro FROM Restauracion INNER JOIN no3" & ModoSG & ".dbo.CLIENTES On IDCLIENTE = clcodigo And clempresa = EMPRESA And clcentro = CENTRO WHERE exists (select id from SGMCLIENTES where restauracion.IDCLIENTE=SGMCLIENTES.IDCLIENTE) and fechainicio = @fecha", CON)
    CMD.Parameters.AddWithValue("@fecha", FechaSalida2)
    Dim DAT As New SqlDataAdapter(CMD)
    Dim dt As New DataTable
    DAT.Fill(dt)
    ' Each row sets mailcliente, mailempresa and mailcentro, and that client's mail is built and
    ' sent within the same pass.
    For k As Integer = 0 To dt.Rows.Count - 1
      mailcliente = Convert.ToString(dt.Rows(k).Item("idcliente"))
      mailempresa = Convert.ToString(dt.Rows(k).Item("empresa"))
      mailcentro = Convert.ToString(dt.Rows(k).Item("centro"))

      ' The contact must match client, company and centre exactly and carry the name 'RESPONSABLE
      ' SGM'.
      Dim CMD3 As New SqlCommand("SELECT coclemail FROM no3" & ModoSG & ".dbo.contacencli WHERE coclcliente = @cliente and coclcempresa = @empresa and coclccentro = @centro and coclnombre = 'RESPONSABLE SGM'", CON)
      CMD3.Parameters.AddWithValue("@cliente", mailcliente)
      CMD3.Parameters.AddWithValue("@empresa", mailempresa)
      CMD3.Parameters.AddWithValue("@centro", mailcentro)
      Dim DAT3 As New SqlDataAdapter(CMD3)
      Dim DT3 As New DataTable
      DAT3.Fill(DT3)

      ' A client without a 'RESPONSABLE SGM' contact is skipped, and no mail is sent for that
      ' client.
      If DT3.Rows.Count = 0 Then
        Continue For
      End If

      ' When several contacts match, only the first returned row is used.
      mailenvio = Convert.ToString(DT3.Rows(0).Item("coclemail"))


    Dim IMAGEN As String = "https://www.empresa.example/wp-content/uploads/2019/11/conreloj.png"
    Dim IMAGEN2 As String = "https://www.empresa.example/wp-content/uploads/2019/11/faldon.jpg"
    Dim alto As String = "100"
    Dim ancho As String = "100"
    Dim ancho2 As String = "800"
    Dim alto2 As String = "200"
    Dim destino As String = "_blank"
    Dim link As String = "http://www.empresa.example/politica-de-privacidad/"
    Dim tamanioletra As String = "1"
    Dim POSICION As String = ""

    Dim CUERPO As String = ""
    Dim asunto As String = ""
    ' A new client and message per iteration keep one client's body from carrying into the next.
    Using SMTP As New SmtpClient(), correo As New MailMessage()
    Dim adjunto As Attachment
    Using CON2 As New SqlConnection(CadenaConexionPrivavia)
    CON2.Open()


    ' Only entries with OKENTRADA 'S' and contract type 'DIARIO DE CONTRATO' are listed, sorted by
    ' worker.
    Dim CMD2 As New SqlCommand("SELECT TRABAJADOR, RTRIM(CATEGORIA) AS CATEGORIA, RTRIM(SALON) AS SALON, RTRIM(GRUPO) AS GRUPO, HORAENTRADA2 AS HORAENTRADAREAL, HORASALIDA2 AS HORASALIDAREAL, RTRIM(CLIENTE) AS CLIENTE, horas2 
                        FROM restauracion
                        WHERE (IDCLIENTE = @cliente) AND OKENTRADA = 'S' AND
                        (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') AND EMPRESA = @empresa AND CENTRO = @centro AND FECHAINICIO = @fecha 
                        ORDER BY TRABAJADOR", CON2)
    CMD2.Parameters.AddWithValue("@cliente", mailcliente)
    CMD2.Parameters.AddWithValue("@empresa", mailempresa)
    CMD2.Parameters.AddWithValue("@centro", mailcentro)
    CMD2.Parameters.AddWithValue("@fecha", FechaSalida2)
    Dim DAT2 As New SqlDataAdapter(CMD2)
    Dim DT2 As New DataTable
    DAT2.Fill(DT2)
    ' Continue For leaves both Using blocks, so the message, SMTP client and CON2 are disposed
    ' without sending anything.
    If DT2.Rows.Count = 0 Then
      Continue For
    End If

    DAT2.Dispose()

    ' Port, host and password come from application settings, and the connection uses SSL.
    With SMTP
      .Port = My.Settings.SmtpPort
      .Host = My.Settings.MailEmpresa
      .Credentials = New System.Net.NetworkCredential("peticion@empresa.example", My.Settings.ClaveCorreoPeticion)
      .EnableSsl = True
    End With
    With correo
      .From = New MailAddress("peticion@empresa.example")
      .To.Add("comunicaciones@empresa.example")
      .Subject = "Peticiones del dia " & FechaSalida2

      ' ISO-8859-1 carries the accented characters of the footer text.
      .BodyEncoding = System.Text.Encoding.GetEncoding("iso-8859-1")
      ' This sets the body afresh; the table header and rows below are appended to it.
      .Body = "<strong><img src= " & IMAGEN & " height=" & alto & " width=" & ancho & " /><br/><br/>ADJUNTO RELACCION DE TRABAJADORES DE PRIVAVIA DEL DIA " & FechaSalida2 & " <br/><br/><TABLE Border = ""1"">"

      .Body += "<Tr><td>Trabajador </td><Td>Categoria</td><TD>Entrada</td><TD>Salida</td><TD>Horas</td><TD>Ubicacion</td></Tr>"


      ' posi1 is 0 in this code, so every worker row is listed; the counter i is a class field,
      ' not a local.
      For i = posi1 To DT2.Rows.Count - 1
        Dim TRABAJADOR As String = Convert.ToString(DT2.Rows(i).Item("TRABAJADOR"))
        Dim CATEGORIA As String = Convert.ToString(DT2.Rows(i).Item("CATEGORIA"))

        Dim ENTRADA As String = Convert.ToString(DT2.Rows(i).Item("HORAENTRADAREAL"))

        Dim SALIDA As String = Convert.ToString(DT2.Rows(i).Item("HORASALIDAREAL"))

        Dim HORAS As String = Convert.ToString(DT2.Rows(i).Item("horas2"))

        Dim SALLON As String = Convert.ToString(DT2.Rows(i).Item("salon"))


        ' One table row per worker, with columns in the same order as the header row.
        .Body = .Body & "<tr><TD> " & TRABAJADOR & "</td><TD> " & CATEGORIA & "</td><TD> " & ENTRADA & "</td><TD> " & SALIDA & "</td><TD> " & HORAS & "</td><TD> " & SALLON & "</td></Tr>"

      Next
      ' Closes the table, then adds the sign-off, the banner image and the legal notice.
      .Body = .Body & "</TABLE><br/>Gestionado automaticamente por BelteLio Movil<br/>Correo enviado automaticamente, no responda a este correo<br/><font size = " & tamanioletra & "><font face= ""Verdana, Arial, Helvetica, sans-serif""<font color = ""Teal""><font style = ""font-style: italic""<br/><img src= " & IMAGEN2 & " height=" & alto2 & " width=" & ancho2 & " /><br/>AVISO<br/>El presente correo electrónico y ficheros adjuntos son confidenciales, siendo para el uso exclusivo del destinatario arriba mencionado. Si usted lee este mensaje y no es el destinatario señalado, le informamos que está totalmente prohibida cualquier divulgación, distribución o reproducción de esta comunicación, y le rogamos que nos lo notifique, nos devuelva el mensaje original a la dirección arriba mencionada y borre el mensaje.<br/><br/>PROTECCIÓN DE DATOS – Responsable: PRIVAVIA Finalidad. Envío de información, respuesta a consultas y contactos genéricos, mientras dure nuestra relación y tengamos su consentimiento. Destinatarios. No se cederán datos a terceros salvo obligación legal. Derechos. Puede ejercer los derechos de acceso, rectificación, supresión y oposición, limitar el tratamiento de sus datos, o directamente oponerse al tratamiento, o ejercer el derecho a la portabilidad de los mismos. Todo ello, mediante escrito, acompañado de copia de documento oficial que le identifique, dirigido al RESPONSABLE. En caso de disconformidad con el tratamiento, también tiene derecho a presentar una reclamación ante la Agencia Española de Protección de Datos. También podrá oponerse a nuestros envíos de comunicaciones comerciales (Art.21.2 de la LSSI) a través de la siguiente dirección de correo electrónico: datos@empresa.example</strong>"
      .IsBodyHtml = True
      .Priority = MailPriority.Normal
    End With


    ' Send errors are traced and not shown to the user; the next client is still processed.
    Try
      ' Send blocks until the server accepts or rejects the message.
      SMTP.Send(correo)

    Catch ex As Exception
      System.Diagnostics.Trace.TraceError(ex.ToString())
    End Try
    End Using
    End Using
    Next
    End Using
  End Sub
End Class
