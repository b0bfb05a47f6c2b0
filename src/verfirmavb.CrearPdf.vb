' Builds a landscape PDF report of shift entry and exit signature checks for the chosen company,
' centre, department and date range, and records each listed shift's signature state in the
' database. The click handler turns the form's combos, check boxes and text boxes into SQL filter
' fragments and runs one query into a DataTable. It then asks for a destination folder and writes
' one ten-cell table row per record with iTextSharp. A CClassPDFPage page event, attached before
' the document opens, draws the header, footer, logos and page count from shared
' AsignacionVariables fields that this handler sets first, such as valoremprVFPDF, PDFCliente and
' PDFPorra. For each row it also runs an UPDATE of CONTROLFIRMAS on that record's ID.
Imports System.Net.Mail
Imports Microsoft.Reporting.WinForms
Imports Newtonsoft.Json
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html

Partial Public Class verfirmavb
    Inherits System.Windows.Forms.Form

#Region "Crear PDF"
    ''' <summary>
    ''' The query runs and its rows are fetched before the folder dialog opens, so cancelling the
    ''' dialog still costs a database round trip but creates no file.
    ''' </summary>
    Private Sub Button5_Click_1(sender As Object, e As EventArgs) Handles Button5VERF.Click
        'crear PDF
        If ComboBox1VERF.SelectedItem = "ETT" Then
            ' laborx and laborx2 are fields that keep their value between clicks, so this branch
            ' must clear them. Otherwise a join and filter left over from an earlier choice would
            ' leak into this query. Every other choice adds the same inner join on PISOS and the
            ' same IDLABOR filter.
            valoremprVF = "1"
            laborx = ""
            laborx2 = ""
            ' valoremprVFPDF is what the page event reads to pick the logos and footer company
            ' text, so it must be set before the document opens.
            AsignacionVariables.valoremprVFPDF = "1"
        ElseIf ComboBox1VERF.SelectedItem = "OUTSOURCING" Then
            valoremprVF = "3"
            'SE AÑADE LA LABOR PARA SERVICIO COMUNES
            laborx = " inner join PISOS on ID = IDPETICION "
            laborx2 = " and (PISOS.IDLABOR < '800') "
            AsignacionVariables.valoremprVFPDF = "3"
        ElseIf ComboBox1VERF.SelectedItem = "ALDETALLE" Then
            valoremprVF = "5"
            'SE AÑADE LA LABOR PARA SERVICIO COMUNES
            laborx = " inner join PISOS on ID = IDPETICION "
            laborx2 = " and (PISOS.IDLABOR < '800') "
            AsignacionVariables.valoremprVFPDF = "5"
        ElseIf ComboBox1VERF.SelectedItem = "GALVONOR" Then
            valoremprVF = "6"
            'SE AÑADE LA LABOR PARA SERVICIO COMUNES
            laborx = " inner join PISOS on ID = IDPETICION "
            laborx2 = " and (PISOS.IDLABOR < '800') "
            AsignacionVariables.valoremprVFPDF = "6"
        ElseIf ComboBox1VERF.SelectedItem = "HORECA" Then
            valoremprVF = "9"
            'SE AÑADE LA LABOR PARA SERVICIO COMUNES
            laborx = " inner join PISOS on ID = IDPETICION "
            laborx2 = " and (PISOS.IDLABOR < '800') "
            AsignacionVariables.valoremprVFPDF = "9"
        End If


        ' Both fragments start with " and" so they can be appended straight onto a WHERE clause,
        ' and an empty string adds no filter.
        Dim aandpto As String = ""
        Dim agestion As String = ""

        ' Exactly one department must be chosen. If the "all categories" box is checked, or the
        ' combo text matches no case, the handler stops with the same message before any query or
        ' file is made.
        If CheckBoxcatVPETTpf.Checked = False Then
            Select Case ComboBoxcatVPETTpf.Text
                Case "Sala"
                    aandpto = " and iddpto = '1'"
                Case "Cocina"
                    aandpto = " and iddpto = '2'"
                Case "Pisos"
                    aandpto = " and iddpto = '3'"
                Case "Otros"
                    aandpto = " and iddpto > '3'"
                Case Else
                    MsgBox("Selecciona las categorías a ver", MsgBoxStyle.Critical)
                    Exit Sub
            End Select
        Else
            MsgBox("Selecciona las categorías a ver", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' When checked, only rows whose parteok is 'N' are listed. When unchecked, no parteok
        ' filter is applied.
        If CheckBoxgestionados.Checked = True Then
            agestion = " and parteok = 'N'"
        Else
            agestion = ""
        End If

        ' VER QUE DIRECCION SE QUIERE UTILIZAR
        Dim diaFS1, diaFS2, mesFS1, mesFS2, anoFS1, anoFS2 As String
        'quitar el - a las fechas
        diaFS1 = Mid(DateTimePicker1VERF.Value, 1, 2)
        ' Mid on a Date first converts it to text in the current culture, so these offsets assume
        ' dd/MM/yyyy. Characters 1-2 are the day, 4-5 the month and 7-10 the year.
        diaFS2 = Mid(DateTimePicker2VERF.Value, 1, 2)
        mesFS1 = Mid(DateTimePicker1VERF.Value, 4, 2)
        mesFS2 = Mid(DateTimePicker2VERF.Value, 4, 2)
        anoFS1 = Mid(DateTimePicker1VERF.Value, 7, 4)
        anoFS2 = Mid(DateTimePicker2VERF.Value, 7, 4)
        FiltroAdminData1 = DateTimePicker1VERF.Value
        FiltroAdminData2 = DateTimePicker2VERF.Value

        ' The parts are rejoined as yyyyMMdd, so the dates compare as plain text in the SQL range
        ' filter, for example FECHAINICIO >= '<yyyyMMdd>'.
        FechaSalida2 = anoFS1 & mesFS1 & diaFS1
        FechaSalida3B = anoFS2 & mesFS2 & diaFS2

        ' If no centre case matches, valorCentVF keeps whatever the field held before.
        ' Convert.ToInt32 later parses this same value for the document number.
        Select Case ComboBox5VERF.SelectedItem
            Case "Madrid"
                valorCentVF = "1"
            Case "Guadalajara"
                valorCentVF = "19"
            Case "Malaga"
                valorCentVF = "2"
            Case "Sevilla"
                valorCentVF = "3"
            Case "Barcelona"
                valorCentVF = "8"
            Case "Bilbao"
                valorCentVF = "48"
            Case "Valencia"
                valorCentVF = "46"
        End Select
        ' FIN VER
        ' añado los checkbox SIN FORMALIZAR y FORMALIZADOS
        cadenaCHEK = ""
        ' Each later checked box overwrites the earlier one, so the last checked box in this order
        ' decides the filter. With CheckBox3VERF and CheckBox4VERF both checked, only the 'S'/'S'
        ' filter stays. CheckBox5VERF clears the filter whatever else is checked.
        If CheckBox3VERF.Checked = True Then cadenaCHEK = " and okentrada = 'N' and oksalida = 'N'"
        If CheckBox1VERF.Checked = True Then cadenaCHEK = " and okentrada = 'S' and oksalida = 'N'"
        If CheckBox4VERF.Checked = True Then cadenaCHEK = " and okentrada = 'S' and oksalida = 'S'"
        If CheckBox5VERF.Checked = True Then cadenaCHEK = ""

        CADENA1VF = ""
        ' The client filter and the client name printed in the page header are set only when a
        ' client id is typed. PDFCliente otherwise keeps the name from an earlier run.
        If Not TextBox11VERF.Text = "" Then
            ' Single quotes in the typed id are doubled so the text stays inside the SQL string
            ' literal.
            CADENA1VF = " and IDCLIENTE = '" & Replace(TextBox11VERF.Text, "'", "''") & "' "
            PDFCliente = TextBox8VERF.Text
        End If

        cadtrab = ""
        If Not TextBox1VERF.Text = "" Then
            cadtrab = " and IDTRABAJADOR = '" & Replace(TextBox1VERF.Text, "'", "''") & "'"
        End If
        'CONSULTA ADMIN DATA 1
        CADENAUNION = ""
        'preparar valor empresa para outsourcing
        Dim valoremp1 As Object

        ' The client id is left-padded with zeros to three characters for the ZONA match below:
        ' "7" becomes "007" and "42" becomes "042". An id longer than three characters leaves
        ' valoremp1 as Nothing, which concatenates as an empty string.
        If Len(TextBox11VERF.Text) > 0 Then
            If Len(TextBox11VERF.Text) = 2 Then
                valoremp1 = "0" + Replace(TextBox11VERF.Text, "'", "''")
            End If
            If Len(TextBox11VERF.Text) = 1 Then
                valoremp1 = "00" + Replace(TextBox11VERF.Text, "'", "''")
            End If
            If Len(TextBox11VERF.Text) = 3 Then
                valoremp1 = Replace(TextBox11VERF.Text, "'", "''")
            End If
        End If
        If ComboBox1VERF.SelectedItem = "ETT" Then
            valoremprVF = "1"
        ElseIf ComboBox1VERF.SelectedItem = "OUTSOURCING" Then
            valoremprVF = "3"
        ElseIf ComboBox1VERF.SelectedItem = "ALDETALLE" Then
            valoremprVF = "5"
        ElseIf ComboBox1VERF.SelectedItem = "GALVONOR" Then
            valoremprVF = "6"
        ElseIf ComboBox1VERF.SelectedItem = "HORECA" Then
            valoremprVF = "9"
        End If
        ' Both branches return the same column names: the first aliases HORAENTRADA2 as
        ' HORAENTRADA, the other aliases HORASALIDA as HORASALIDA2. The row loop can therefore
        ' read HORAENTRADA and HORASALIDA2 whichever branch ran.
        Select Case valoremprVF
            Case "1"
                ' For empresa 1 the date range includes today and four client ids are excluded.
                ' diferencia is a constant 0. There is no ORDER BY, so row order is whatever the
                ' server returns.
                CADENAUNION = "SELECT  distinct fechainicio,idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,
            HORAENTRADA2 as HORAENTRADA, OKENTRADA,HORASALIDA2,OKSALIDA,HORAS2,SALON,[PARTEOK]
            ,(select max(HORAREAL)  from FIRMAS where IDPEDIDO = ID and TIPO like 'Entrada   ') as HORAREALENT
            ,(select max(HORAREAL)  from FIRMAS where IDPEDIDO = ID and TIPO like 'Salida    ') as HORAREALSAL
            ,0 AS diferencia,'' as Dif,(select top 1  PROCEDENCIA  from FIRMAS where IDPEDIDO = ID and TIPO like 'Salida    ') as Procedencia,restauracion.id
            FROM [PRIVAVIA].[dbo].[RESTAURACION] " & laborx & "
            where (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "') " & cadtrab & "
            and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (( ESTADO <> 'C' and ESTADO <> 'F') OR ESTADO IS NULL) and empresa = '1'
            and (idcliente <> '199' and idcliente <> '520'  and idcliente <> '402' and  idcliente <> '1000') 
            and centro = '" & valorCentVF & "' " & CADENA1VF & "" & laborx2 & "
             " & cadenaCHEK & "" & aandpto & " " & agestion & ""
            Case Else
                ' AND binds tighter than OR, so this WHERE is two alternatives. The first matches
                ' rows of the selected centre and empresa. The second matches empresa-1 rows of
                ' the same centre that have a parent (IDPADRE) and whose ZONA starts with the
                ' empresa code followed by the padded client id: empresa 3 with client 42 matches
                ' ZONA beginning "3042". Today's date is excluded from both alternatives.
                CADENAUNION = "SELECT  distinct fechainicio,idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA, OKENTRADA,HORASALIDA as HORASALIDA2,OKSALIDA,HORAS2,SALON,[PARTEOK]
            ,(select max(HORAREAL) from FIRMAS where IDPEDIDO = ID and TIPO like 'Entrada   ') as HORAREALENT
            ,(select max(HORAREAL) from FIRMAS where IDPEDIDO = ID and TIPO like 'Salida    ') as HORAREALSAL
            ,DATEADD(MINUTE, DATEDIFF(MINUTE, (select max(HORAREAL) from FIRMAS where IDPEDIDO = ID and TIPO like 'Entrada   '), (select max(HORAREAL) from FIRMAS where IDPEDIDO = ID and TIPO like 'Salida    ')), '00:00') AS diferencia,'' as Dif
            ,(select top 1  PROCEDENCIA  from FIRMAS where IDPEDIDO = ID and TIPO like 'Salida    ') as Procedencia,restauracion.id
            FROM [PRIVAVIA].[dbo].[RESTAURACION] " & laborx & "
            where (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "') and FECHAINICIO <> '" & Format(Date.Now, "yyyyMMdd") & "'
            and TIPOCONTRATO = 'DIARIO DE CONTRATO' 
            AND (( ESTADO <> 'C' and ESTADO <> 'F') OR ESTADO IS NULL) 
             and (centro = '" & valorCentVF & "' and empresa = " & valoremprVF & "  " & CADENA1VF & " " & cadtrab & "
             " & cadenaCHEK & "" & aandpto & " " & agestion & " " & laborx2 & ") or
            ((RESTAURACION.EMPRESA = '1') AND (RESTAURACION.CENTRO = '" & valorCentVF & "') 
            and (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "') and FECHAINICIO <> '" & Format(Date.Now, "yyyyMMdd") & "'
            AND TIPOCONTRATO = 'DIARIO DE CONTRATO'  
            And SUBSTRING(ZONA,1,1) = '" & valoremprVF & "' AND SUBSTRING(ZONA,2,3) = '" & valoremp1 & "' 
            AND IDPADRE IS NOT NULL AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) 
            " & cadenaCHEK & "" & aandpto & " " & agestion & " " & cadtrab & " " & laborx2 & ") "
                Dim consultaF As String = ""

                ' Comparing the first ten characters of the two dates' text compares just the day.
                ' The today-only UNION ALL branch is appended only when the range ends today.
                ' Because the main query excludes today, the two parts cannot return the same date
                ' twice.
                If Mid(DateTimePicker2VERF.Value, 1, 10) = Mid(Date.Now, 1, 10) Then
                    consultaF = "union all
            SELECT  distinct fechainicio,idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA, OKENTRADA,HORASALIDA as HORASALIDA2,OKSALIDA,HORAS2,SALON,[PARTEOK]
            ,(select max(HORAREAL) from FIRMAS where IDPEDIDO = ID and TIPO like 'Entrada   ') as HORAREALENT
            ,(select max(HORAREAL) from FIRMAS where IDPEDIDO = ID and TIPO like 'Salida    ') as HORAREALSAL
            ,DATEADD(MINUTE, DATEDIFF(MINUTE, (select max(HORAREAL) from FIRMAS where IDPEDIDO = ID and TIPO like 'Entrada   '), (select max(HORAREAL) from FIRMAS where IDPEDIDO = ID and TIPO like 'Salida    ')), '00:00') AS diferencia,'' as Dif
            ,(select top 1  PROCEDENCIA  from FIRMAS where IDPEDIDO = ID and TIPO like 'Salida    ') as Procedencia,restauracion.id
            FROM [PRIVAVIA].[dbo].[RESTAURACION] 
            where  FECHAINICIO = '" & Format(Date.Now, "yyyyMMdd") & "'
            and TIPOCONTRATO = 'DIARIO DE CONTRATO' 
            AND (( ESTADO <> 'C' and ESTADO <> 'F') OR ESTADO IS NULL) 
             and (centro = '" & valorCentVF & "' and empresa = " & valoremprVF & "  " & CADENA1VF & " " & cadtrab & "
             " & cadenaCHEK & "" & aandpto & " " & agestion & " ) or
            ((RESTAURACION.EMPRESA = '1') AND (RESTAURACION.CENTRO = '" & valorCentVF & "') 
            and FECHAINICIO = '" & Format(Date.Now, "yyyyMMdd") & "'
            AND TIPOCONTRATO = 'DIARIO DE CONTRATO'  
            And SUBSTRING(ZONA,1,1) = '" & valoremprVF & "' AND SUBSTRING(ZONA,2,3) = '" & valoremp1 & "' 
            AND IDPADRE IS NOT NULL AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) 
            " & cadenaCHEK & "" & aandpto & " " & agestion & " " & cadtrab & " )"
                End If
                ' The ORDER BY follows the union, so it sorts the combined rows by date and then
                ' worker.
                CADENAUNION = CADENAUNION & consultaF & " order by fechainicio,trabajador"
        End Select
        ' This connection is used only for this read. It is opened, used to fill DT3 and closed
        ' before any PDF work starts.
        Dim conexionSERV As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        conexionSERV.Open()
        Dim sqlcomm3 As New SqlClient.SqlCommand(CADENAUNION, conexionSERV)
        Dim da2 As New SqlClient.SqlDataAdapter(sqlcomm3)
        Dim DT3 As New DataTable
        da2.Fill(DT3)
        conexionSERV.Close()

        'FOLDERBROWSER PARA INDICAR DONDE QUIERO COLOCAR EL PDF GENERADO
        FolderBrowserDialog1lc.RootFolder = Environment.SpecialFolder.MyComputer
        FolderBrowserDialog1lc.ShowNewFolderButton = True
        ' Cancelling the folder dialog exits before the send counter moves and before any file is
        ' opened or written.
        If FolderBrowserDialog1lc.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Dim Direc As String = FolderBrowserDialog1lc.SelectedPath
        Dim cabecera1 As String = "https://www.corporativo.example/wp-content/uploads/2019/11/conreloj.png"
        Dim cabecera2 As String = "http://www.corporativo.example/wp-content/uploads/2020/01/Faldon-2020.jpg"
        Dim FIRMAOK As String = "http://www.corporativo.example/wp-content/uploads/2019/12/OK.png"
        Dim FIRMAKO As String = "http://www.corporativo.example/wp-content/uploads/2019/12/cancelar.png"
        Dim ancho As String = "100"
        Dim ancho1 As String = "100"
        Dim ancho2 As String = "800"
        Dim alto As String = "200"
        Dim PRIVACIDAD1 As String = "_blank"
        Dim PRIVACIDAD2 As String = "http://www.trabajo-temporal.example/politica-de-privacidad/"
        Dim POSICION As String = "1"
        Dim TBIZQ2 As String = ""
        Dim TBIZQ3 As String = ""
        Dim TBIZQ4 As String = ""

        Dim Mail As New System.Net.Mail.SmtpClient
        Dim MAIL2 As New System.Net.Mail.MailMessage
        Dim Conect1 As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        Conect1.Open()
        Dim DT33 As New DataTable
        Dim BACO As Object
        'PEQUEÑO CAMBIO
        Select Case AsignacionVariables.valoremprVFPDF
            Case "1"
                AsignacionVariables.PDFEmpresa = "PRIVAVIA® STAFF HOTEL (TRABAJO TEMPORAL)"
                AsignacionVariables.PDFCIF = "B82940339"
            Case "3"
                AsignacionVariables.PDFEmpresa = "PRIVAVIA® OUTSOURCING"
                AsignacionVariables.PDFCIF = "B82928813"
            Case "5"
                AsignacionVariables.PDFEmpresa = "PRIVAVIA® AL DETALLE"
                AsignacionVariables.PDFCIF = "B82949612"
            Case "6"
                AsignacionVariables.PDFEmpresa = "GALVONOR DREAMS"
                AsignacionVariables.PDFCIF = "B85065100"
        End Select
        ' FIN DEL CAMBIO
        Dim empresaF As Integer = Convert.ToInt32(valoremprVF)
        Dim centroF As Integer = Convert.ToInt32(valorCentVF)

        Dim ruta As String
        ruta = My.Application.Info.DirectoryPath

        ' The send counter rises by one for each PDF, so two reports with the same filters get
        ' different numbers and file names. Format "00" stops padding past 99, so the 100th send
        ' adds a third digit.
        AsignacionVariables.PDFnumenvioF = AsignacionVariables.PDFnumenvioF + 1
        ' The document number is a fixed sequence of fields: the start date as yyyyMMdd, client (6
        ' digits), subclient (2), department (2), send counter (2), "1", PDFControlenvio, "1",
        ' empresa (2) and centre (2). The page event prints it on the first page it starts and
        ' then clears it, so it must be set before doc1.Open.
        AsignacionVariables.PDFPorra = anoFS1 & mesFS1 & diaFS1 & Format(AsignacionVariables.PDFClienteF, "000000") & Format(AsignacionVariables.PDFSUbclienteF, "00") & Format(AsignacionVariables.PDFIDDPTOF, "00") & Format(AsignacionVariables.PDFnumenvioF, "00") & "1" & AsignacionVariables.PDFControlenvio & "1" & Format(empresaF, "00") & Format(centroF, "00")
        Dim direFile As String
        ' The document number makes up the file name, and FileMode.Create below overwrites any
        ' file already at that path.
        direFile = Direc + "\" + "PRIVAVIA Control de horas " & AsignacionVariables.PDFPorra & ".pdf"

        'Defino colores
        Dim naranja As New BaseColor(218, 141, 27)
        Dim verde As New BaseColor(0, 74, 75)
        Dim rojo As New BaseColor(139, 18, 2)
        'Creo documento en A4 horizontal y obtengo una instancia para escribir
        Dim doc1 As New Document(PageSize.A4.Rotate)
        Dim writer As PdfWriter = PdfWriter.GetInstance(doc1, New FileStream(direFile, FileMode.Create, FileAccess.Write, FileShare.None))
        'Añado metadata
        doc1.AddTitle("XXXXX")
        doc1.AddAuthor("XXXXX")
        doc1.AddCreationDate()
        doc1.AddSubject("XXXXXX")
        'Ajusto margenes
        doc1.SetMargins(28.5, 28.5, 90.0F, 60.0F)
        'Creo fuentes a utilizar para los datos
        Dim fuente1 As Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
        Dim fuente2 As Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, rojo)
        Dim fuente3 As Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, verde)
        Dim fuente4 As Font = FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
        'Creo plantilla de 10 columnas
        Dim table As New PdfPTable(10)
        Dim misPDFPCELL(10) As Object

        'Inserto cabeceras en pagina que quiero
        Dim ev As New CClassPDFPage()
        ' The page event must be attached before Open, because the first page starts during Open
        ' and would otherwise get no header, footer or logos.
        writer.PageEvent = ev
        doc1.Open()
        'Seteo el porcentaje de ancho de la tabla
        table.WidthPercentage = 100
        'Seteo el tamaño de cada columna
        Dim colWidths = New Single() {20, 12, 80, 50, 16, 30, 15, 30, 15, 60}
        table.SetWidths(colWidths)
        'Defino cabeceras
        Dim cabFECHA As Object = New PdfPCell(New Phrase("FECHA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
        Dim cabSEMANA2 As Object = New PdfPCell(New Phrase("SYDANIA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
        Dim cabTRABAJADOR As Object = New PdfPCell(New Phrase("TRABAJADOR", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
        Dim cabCATEGORIA As Object = New PdfPCell(New Phrase("CATEGORIA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
        Dim cabENTRADA As Object = New PdfPCell(New Phrase("ENTRADA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
        Dim cabFIRMAENT As Object = New PdfPCell(New Phrase("VALIDACIÓN ENTRADA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
        Dim cabSALIDA As Object = New PdfPCell(New Phrase("SALIDA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
        Dim cabFIRMASAL As Object = New PdfPCell(New Phrase("VALIDACIÓN SALIDA", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
        Dim cabHORAS As Object = New PdfPCell(New Phrase("HORAS", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
        Dim cabSALON As Object = New PdfPCell(New Phrase("UBICACIÓN", FontFactory.GetFont("Helvetica", 5, BaseColor.BLACK)))
        ''Seteo elementos de las cabeceras
        cabFECHA.HorizontalAlignment = 1
        ' iText alignment codes: horizontal 0, 1 and 2 are left, centre and right, and vertical 4
        ' is top.
        cabFECHA.VerticalAlignment = 4
        cabFECHA.BackgroundColor = BaseColor.LightGray
        cabSEMANA2.HorizontalAlignment = 2
        cabSEMANA2.VerticalAlignment = 4
        cabSEMANA2.BackgroundColor = BaseColor.LightGray
        cabTRABAJADOR.HorizontalAlignment = 0
        cabTRABAJADOR.VerticalAlignment = 4
        cabTRABAJADOR.BackgroundColor = BaseColor.LightGray
        cabCATEGORIA.HorizontalAlignment = 1
        cabCATEGORIA.VerticalAlignment = 4
        cabCATEGORIA.BackgroundColor = BaseColor.LightGray
        cabENTRADA.HorizontalAlignment = 1
        cabENTRADA.VerticalAlignment = 4
        cabENTRADA.BackgroundColor = BaseColor.LightGray
        cabFIRMAENT.HorizontalAlignment = 1
        cabFIRMAENT.VerticalAlignment = 4
        cabFIRMAENT.BackgroundColor = BaseColor.LightGray
        cabSALIDA.HorizontalAlignment = 1
        cabSALIDA.VerticalAlignment = 4
        cabSALIDA.BackgroundColor = BaseColor.LightGray
        cabFIRMASAL.HorizontalAlignment = 1
        cabFIRMASAL.VerticalAlignment = 4
        cabFIRMASAL.BackgroundColor = BaseColor.LightGray
        cabHORAS.HorizontalAlignment = 1
        cabHORAS.VerticalAlignment = 4
        cabHORAS.BackgroundColor = BaseColor.LightGray
        cabSALON.HorizontalAlignment = 0
        cabSALON.VerticalAlignment = 4
        cabSALON.BackgroundColor = BaseColor.LightGray

        'Agrego cabeceras a tabla
        table.AddCell(cabFECHA)
        table.AddCell(cabSEMANA2)
        table.AddCell(cabTRABAJADOR)
        table.AddCell(cabCATEGORIA)
        table.AddCell(cabENTRADA)
        table.AddCell(cabFIRMAENT)
        table.AddCell(cabSALIDA)
        table.AddCell(cabFIRMASAL)
        table.AddCell(cabHORAS)
        ' The ten header cells go in the same order as the data cells each row adds below. With
        ' HeaderRows set to 1 next, iText repeats this header row at the top of every page the
        ' table spans.
        table.AddCell(cabSALON)
        'Seteo los encabezados
        table.HeaderRows = 1
        'Agrego los datos
        Dim NUMPG As Integer = 1
        Dim celdacadena As String = ""
        Dim posi As Integer = 0
        ' The loop starts at the field posi1 rather than at 0, so rows before that index are left
        ' out of the PDF and not updated.
        For posi = posi1 To DT3.Rows.Count - 1

            Dim TRAB As String = Convert.ToString(DT3.Rows(posi).Item("TRABAJADOR"))
            Dim cateFF As String = Convert.ToString(DT3.Rows(posi).Item("CATEGORIA"))

            Dim entraFF As Object
            Dim salFF As Object
            ' Checked shows the contracted entry and exit times. Unchecked shows the latest real
            ' signature times from FIRMAS, which are empty when no signature exists.
            If CheckBoxcontra.Checked = True Then
                entraFF = Convert.ToString(DT3.Rows(posi).Item("HORAENTRADA"))
                salFF = Convert.ToString(DT3.Rows(posi).Item("HORASALIDA2"))
            Else
                entraFF = Convert.ToString(DT3.Rows(posi).Item("HORAREALENT"))
                salFF = Convert.ToString(DT3.Rows(posi).Item("HORAREALSAL"))
            End If
            Dim HORAS1 As String = Convert.ToString(DT3.Rows(posi).Item("horas2"))
            Dim salonFF As String = Convert.ToString(DT3.Rows(posi).Item("salon"))
            Dim okentraFF As String = Convert.ToString(DT3.Rows(posi).Item("OKENTRADA"))
            Dim oksalidaFF As String = Convert.ToString(DT3.Rows(posi).Item("OKSALIDA"))
            ' The first ten characters of the date's text form drop any time part.
            Dim fechainiciof As String = Mid(Convert.ToString(DT3.Rows(posi).Item("fechainicio")), 1, 10)
            Dim IDTRABF As String = Convert.ToString(DT3.Rows(posi).Item("idTRABAJADOR"))
            VarID = Convert.ToString(DT3.Rows(posi).Item("ID"))

            Dim PARTEOKF As String = Convert.ToString(DT3.Rows(posi).Item("PARTEOK"))

            ' Each pass must add exactly ten cells, one per column and in header order. PdfPTable
            ' fills cells left to right, so one cell more or less would shift every later row.
            celdacadena = fechainiciof
            'Creo la celda con el texto y su fuente
            Dim cellCELDA34 = New PdfPCell(New Phrase(celdacadena, fuente1))
            cellCELDA34.HorizontalAlignment = 1
            table.AddCell(cellCELDA34)

            celdacadena = IDTRABF
            'Creo la celda con el texto y su fuente
            Dim cellCELDA37B = New PdfPCell(New Phrase(celdacadena, fuente1))
            cellCELDA37B.HorizontalAlignment = 0
            table.AddCell(cellCELDA37B)

            celdacadena = TRAB
            'Creo la celda con el texto y su fuente
            Dim cellCELDA35 = New PdfPCell(New Phrase(celdacadena, fuente1))
            cellCELDA35.HorizontalAlignment = 0
            table.AddCell(cellCELDA35)

            celdacadena = cateFF
            Dim cellCELDA36 = New PdfPCell(New Phrase(celdacadena, fuente1))
            cellCELDA36.HorizontalAlignment = 0
            table.AddCell(cellCELDA36)

            celdacadena = entraFF
            Dim cellCELDA38 = New PdfPCell(New Phrase(celdacadena, fuente1))
            cellCELDA38.HorizontalAlignment = 1
            table.AddCell(cellCELDA38)

            If okentraFF = "S" Then
                If oksalidaFF = "S" Then
                    VarParte = "C"
                Else
                    VarParte = "I"
                End If
            Else
                VarParte = "N"
            End If

            ' Only an exact "N" counts as not signed. Any other value, including an empty one,
            ' prints as "Validado" and counts toward the signature total. An unsigned side prints
            ' "Sin realizar" only when PARTEOK is "N", and otherwise "Control gestionado".
            If okentraFF = "N" Then
                If PARTEOKF = "N" Then
                    'SUSTITUIR "N" por "Control gestionado" si no se ha validado y si se ha gestionado
                    okentraFF = "Sin realizar"
                Else
                    okentraFF = "Control gestionado"
                End If
            Else
                okentraFF = "Validado"
                VarFirmasE = 1
            End If
            If oksalidaFF = "N" Then
                If PARTEOKF = "N" Then
                    'SUSTITUIR "N" por "Control gestionado" si no se ha validado y si se ha gestionado
                    oksalidaFF = "Sin realizar"
                Else
                    oksalidaFF = "Control gestionado"
                End If
            Else
                oksalidaFF = "Validado"
                VarFirmasS = 1
            End If
            'COLOREO LOS ESTADOS
            celdacadena = okentraFF
            ' Only "Sin realizar" is drawn in red. "Validado" and "Control gestionado" both use
            ' the green font.
            If okentraFF = "Sin realizar" Then
                Dim cellCELDA42X = New PdfPCell(New Phrase(celdacadena, fuente2))
                cellCELDA42X.HorizontalAlignment = 1
                table.AddCell(cellCELDA42X)
            Else
                Dim cellCELDA42Y = New PdfPCell(New Phrase(celdacadena, fuente3))
                cellCELDA42Y.HorizontalAlignment = 1
                table.AddCell(cellCELDA42Y)
            End If

            celdacadena = salFF
            Dim cellCELDA44 = New PdfPCell(New Phrase(celdacadena, fuente1))
            cellCELDA44.HorizontalAlignment = 1
            table.AddCell(cellCELDA44)

            celdacadena = oksalidaFF
            'Creo la celda con el texto y su fuente
            If oksalidaFF = "Sin realizar" Then
                Dim cellCELDA46 = New PdfPCell(New Phrase(celdacadena, fuente2))
                cellCELDA46.HorizontalAlignment = 1
                table.AddCell(cellCELDA46)
            Else
                Dim cellCELDA46X = New PdfPCell(New Phrase(celdacadena, fuente3))
                cellCELDA46X.HorizontalAlignment = 1
                table.AddCell(cellCELDA46X)
            End If


            celdacadena = HORAS1
            Dim cellCELDA48 = New PdfPCell(New Phrase(celdacadena, fuente1))
            cellCELDA48.HorizontalAlignment = 1
            table.AddCell(cellCELDA48)


            celdacadena = salonFF
            Dim cellCELDA41 = New PdfPCell(New Phrase(celdacadena, fuente4))
            table.AddCell(cellCELDA41)

            ' The update goes through the ConexionPrivavia field, not the connection opened in
            ' this method. When that connection is closed, DataAdapter.Fill opens and closes it
            ' itself.
            Dim Conexion3 As New SqlClient.SqlCommand("update restauracion set CONTROLFIRMAS = '" & VarParte & "'
                                FROM restauracion
                                WHERE ID = '" & VarID & "' ", ConexionPrivavia)
            Dim dataA01bH As New SqlClient.SqlDataAdapter(Conexion3)
            Dim DT33VV As New DataTable
            ' A failed update shows a message naming the record ID and the loop goes on. The row
            ' is already in the PDF, so the file and the database can disagree for that record.
            Try
                dataA01bH.Fill(DT33VV)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MsgBox("Error al actualizar el estado de la firma ID: " & VarID, vbCritical, "Control firma")
            End Try
            ' A row with both sides validated adds 2 to VarFirmasT and a row with one side adds 1.
            ' The per-row flags are reset so the next row starts at zero.
            VarFirmasT = VarFirmasT + VarFirmasS + VarFirmasE
            VarFirmasS = 0
            VarFirmasE = 0
        Next
        ' The whole table is added once, after all rows, and iText splits it across pages. Closing
        ' the document writes the file and fires the page event's close handler, which fills in
        ' the total page count.
        doc1.Add(table)
        'Escribo los datos
        doc1.Close()
        Conect1.Close()
        'abro el documento, esto se puede ajustar para que se guarden en un directorio
        System.Diagnostics.Process.Start(direFile)
        ' VarFirmasT is a shared counter, so it is reset here for the next report.
        VarFirmasT = 0
        Me.Cursor = Cursors.Default
        MsgBox("PDF creado con éxito", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Crear PDF")
    End Sub
#End Region

End Class
