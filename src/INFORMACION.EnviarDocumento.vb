' Three click handlers of the worker information form share the form-level selection (NumSS,
' TRABAJADOR, CodigoSYDANIA, IDEmpleado, emp, Fichero). One stores a chosen PDF for the selected
' worker in a fixed chain of steps: read the server time, insert a DOCUMENTOS row, look up its
' DSID, load the file bytes on the server, add a DETALLEDOCUMENTOS entry and log the action in
' MODIFPETICIONES. Each step needs the previous one's result and exits with a message when its
' query throws. Another handler switches the form to company "9" and clears the grid. The last
' copies the selected worker's row from the company in Fichero into company '3' when no row there
' has the same social security number.
Imports System.Web
Imports System.IO.Compression
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Office.Interop.Excel
Imports iTextSharp.text.html
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.tool.xml
Imports Excel = Microsoft.Office.Interop.Excel
Imports DataTable = System.Data.DataTable
Imports System.Drawing.Printing
Imports System.Math
Imports System.Security
Imports System.Deployment
Imports System.Deployment.Application
Imports Microsoft.Reporting.WinForms
Imports Beltelio.DDBB
Imports Newtonsoft.Json


Partial Public Class INFORMACION
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs only after a worker is chosen and the user confirms; all database work goes through
    ''' ConexionPrivavia.
    ''' </summary>
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        If NumSS = "" Then MsgBox("Selecciona un trabajador") : Exit Sub
        Dim Variable As MsgBoxResult
        Variable = MsgBox("SE VA A ENVIAR A " & TRABAJADOR & " UN DOCUMENTO", MsgBoxStyle.YesNo, "ESTA SEGURO ?")
        If Variable = MsgBoxResult.No Then
            MsgBox("ENVIO CANCELADO")
            Exit Sub
        End If
        ' The path rewrite below works only for files under that folder; a file picked elsewhere
        ' gives a path the server cannot read, so the file-loading step fails and the new row is
        ' deleted.
        MsgBox("EL documento tiene que estar en la caprta m:\comun\documentos para enviar\. si no en esta carpeta te va a dar error")
        OpenFileDialog1.Filter = "Archivos de texto (*.pdf)|*.pdf"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        Dim FiltroRuta As String

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' Drops the first three characters (drive letter, colon, backslash) and re-roots the
            ' rest, so "M:\comun\documentos para enviar\a.pdf" becomes
            ' "E:\PrivaviaCap\comun\documentos para enviar\a.pdf", the path as the database server
            ' sees it.
            FiltroRuta = "E:\PrivaviaCap\" & Mid(OpenFileDialog1.FileName, 4, 1000)
        Else
            MsgBox("No se ha seleccionado ningun archivo", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' SafeFileName is the bare name, e.g. "a.pdf", with no folder; it goes into DSNOMBREDOC
        ' and is one of the keys used to find the new row again.
        Dim NOMBREDOC As String = OpenFileDialog1.SafeFileName
        ' The time comes from the database instead of the local clock, so the same value is
        ' written to DSFECHAINI, DSFECHAACC and DDPFECHAMOV and can be matched exactly in the
        ' lookup; RESTAURACION must hold at least one row, or Rows(0) below throws.
        Dim FechaServidorComando As New SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION ", ConexionPrivavia)
        Dim FechaServidorTabla As New DataTable
        Dim FechaServidorAdaptador As New SqlDataAdapter(FechaServidorComando)
        Try
            FechaServidorAdaptador.Fill(FechaServidorTabla)
        Catch ex As Exception
            MsgBox("No se ha podido obtener la fecha del servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Kept as text and passed unchanged to every later date parameter, so the insert and the
        ' lookup receive the same string.
        Dim FECHAACC As String = Convert.ToString(FechaServidorTabla.Rows(0)("FECHASERVER"))

        ' DSTIPODOC is fixed at '8' and DSDOCUMENTO stays empty here; the file content is written
        ' by the UPDATE further down. Fill only runs the statement, and the table it gets stays
        ' empty.
        Dim AñadeComando As New SqlCommand("insert into documentos ([DSFECHAINI],[DSTIPODOC],[DSIDTRABAJADOR],[DSIDEMPLEADO],
            [DSNOMBREDOC],[DSEMPRESA],[DSFECHAACC])
            values(@FECHA,'8',@IDTRABAJADOR,@IDEMPLEADO,@NOMBREDOC,@EMPRESA,
            @FECHA)", ConexionPrivavia)
        AñadeComando.Parameters.AddWithValue("@FECHA", FECHAACC)
        AñadeComando.Parameters.AddWithValue("@IDTRABAJADOR", CodigoSYDANIA)
        AñadeComando.Parameters.AddWithValue("@IDEMPLEADO", IDEmpleado)
        AñadeComando.Parameters.AddWithValue("@NOMBREDOC", NOMBREDOC)
        AñadeComando.Parameters.AddWithValue("@EMPRESA", emp)
        Dim AñadeAdaptador As New SqlDataAdapter(AñadeComando)
        Dim AñadeTabla As New DataTable
        Try
            AñadeAdaptador.Fill(AñadeTabla)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Error al añadir los datos del documento" & vbLf & ex.Message)
            Exit Sub
        End Try

        ' Finds the new row's DSID by name, worker, company and the server timestamp written above,
        ' so an earlier document with the same name is not taken.
        Dim IDCOMANDO As New SqlCommand("SELECT DSID FROM DOCUMENTOS WHERE DSNOMBREDOC = @NOMBREDOC and DSIDTRABAJADOR = @IDTRABAJADOR and DSEMPRESA = @EMPRESA and DSFECHAACC = @FECHA", ConexionPrivavia)
        IDCOMANDO.Parameters.AddWithValue("@FECHA", FECHAACC)
        IDCOMANDO.Parameters.AddWithValue("@NOMBREDOC", NOMBREDOC)
        IDCOMANDO.Parameters.AddWithValue("@IDTRABAJADOR", CodigoSYDANIA)
        IDCOMANDO.Parameters.AddWithValue("@EMPRESA", emp)
        Dim IDADAPTADOR As New SqlDataAdapter(IDCOMANDO)
        Dim IDTABLA As New DataTable
        Try
            IDADAPTADOR.Fill(IDTABLA)
        Catch ex As Exception
            MsgBox("No se ha podido obtener el ID DE DOCUMENTO", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Takes the first matching row; the lookup must return at least one, and when two sends
        ' share name, worker, company and timestamp, the first DSID returned is used.
        Dim ID As String = Convert.ToString(IDTABLA.Rows(0)("DSID"))
        ' OPENROWSET BULK takes its file path only as a literal, so the path is spliced into the
        ' text, with single quotes doubled so a name like "o'neil.pdf" survives. The file is read
        ' by the database server, so the path must be reachable from that machine.
        Dim ingresodocs As New SqlCommand("UPDATE DOCUMENTOS SET DSDOCUMENTO = (SELECT BulkColumn FROM OPENROWSET(BULK '" & FiltroRuta.Replace("'", "''") & "', SINGLE_BLOB) AS DSDOCUMENTO)
            WHERE DSID = @ID", ConexionPrivavia)
        ingresodocs.Parameters.AddWithValue("@ID", ID)
        Dim FacDocumenAdaptador As New SqlDataAdapter(ingresodocs)
        Dim Facdocumentabla As New DataTable
        Try
            FacDocumenAdaptador.Fill(Facdocumentabla)
        Catch ex As Exception
            ' When this step fails, the DOCUMENTOS row inserted above is removed.
            Dim BorraComando As New SqlCommand("DELETE FROM DOCUMENTOS WHERE DSID = @ID", ConexionPrivavia)
            BorraComando.Parameters.AddWithValue("@ID", ID)
            Dim BorraAdaptador As New SqlDataAdapter(BorraComando)
            Try
                BorraAdaptador.Fill(New DataTable)
            Catch ex2 As Exception
            End Try
            MsgBox("No se ha podido añadir el DOCUMENTO. la ruta no es correcta" & vbCrLf & ex.Message)

            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Adds the status '1' movement for the new document with the same server timestamp; a
        ' failure here shows a message and leaves the DOCUMENTOS row and its content in place.
        Dim ComandoCrear As New SqlCommand("insert into DETALLEDOCUMENTOS ([DDPIDDOCUMENTO] ,[DDPIDTRABAJADOR],[DDPTIPOESTADO] 
            ,[DDPFECHAMOV],[DDPIDEMPLEADO])
            values (@ID,@IDTRABAJADOR,'1',@FECHA,@IDEMPLEADO)", ConexionPrivavia)
        ComandoCrear.Parameters.AddWithValue("@ID", ID)
        ComandoCrear.Parameters.AddWithValue("@IDTRABAJADOR", CodigoSYDANIA)
        ComandoCrear.Parameters.AddWithValue("@FECHA", FECHAACC)
        ComandoCrear.Parameters.AddWithValue("@IDEMPLEADO", IDEmpleado)
        Dim AdaptadorCrear As New SqlDataAdapter(ComandoCrear)
        Dim TablaCrear As New DataTable
        Try
            AdaptadorCrear.Fill(TablaCrear)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Error al insertr detalle del documento")
            Exit Sub
        End Try

        ' The insert takes the log key as the current maximum plus one under lock, an empty table
        ' counting as 0, so two sends at once cannot store the same key.

        ' save
        Dim COMANDOADD As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, USUARIO, FECHAMOD,MODIFICACION) 
                    SELECT ISNULL(MAX(IDMODIFICACION), 0) + 1,@USUARIO,@FECHAMOD,@MODIFICACION FROM MODIFPETICIONES WITH (UPDLOCK, HOLDLOCK)", ConexionPrivavia)
        ' FECHAMOD is the local clock as text, unlike the server time used for the document rows.
        COMANDOADD.Parameters.AddWithValue("@USUARIO", Trim(NOMBREACCESO))
        COMANDOADD.Parameters.AddWithValue("@FECHAMOD", CStr(Date.Now))
        COMANDOADD.Parameters.AddWithValue("@MODIFICACION", "Añadido documento libre a " & TRABAJADOR)
        Dim ADAPTADORADD As New SqlDataAdapter(COMANDOADD)
        Dim TABLAADD As New DataTable
        ' This statement has no Try, so an error here leaves the handler as an unhandled exception
        ' after the document has already been stored.
        ADAPTADORADD.Fill(TABLAADD)
        MsgBox("Documento enviado a Shercontrol con exito")

    End Sub

    ''' <summary>
    ''' Selects company "9" as the source that ButtonOUTBCN uses through Fichero. It marks its own
    ''' button green and the other company buttons yellow, and shows the outsourcing copy button.
    ''' Users with access level 10 or 5 also lose Button10, Button9 and Label11.
    ''' </summary>
    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        Button3.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Button19.BackColor = System.Drawing.Color.LightGreen
        Button4.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Button5.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Button14.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Button11.Visible = False
        Button20.Visible = False
        ButtonOUTBCN.Visible = True
        Fichero = "9"
        EMPRESA = "HOR"
        If (VarAcceso = 10 Or VarAcceso = 5) Then
            Button10.Visible = False
            Button9.Visible = False
            Label11.Visible = False

        End If
        ' Empties the DataTable bound to the grid and then unbinds it, so no rows from the
        ' previously selected company remain on screen.
        dtLimpia = DataGridView1INF.DataSource
        If Not dtLimpia Is Nothing Then dtLimpia.Rows.Clear()
        DataGridView1INF.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Copies the selected worker into company '3' on the CadenaConexionSYDANIA database; the
    ''' connection is its own and is closed in Finally, with the cursor reset, whatever happens.
    ''' </summary>
    Private Sub ButtonOUTBCN_Click(sender As Object, e As EventArgs) Handles ButtonOUTBCN.Click
        If TRABAJADOR = "" Then
            MsgBox("Selecciona primero a un trabajador")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim cn As New SqlConnection(CadenaConexionSYDANIA)
        Try
        cn.Open()

        ' The duplicate check is by social security number within company '3' only; a missing
        ' NumSS is sent as an empty string.
        Dim cmd1 As New SqlCommand("SELECT TRNUMSS FROM dbo.Trabajador WHERE trnumss = @numss and trempresa = '3'", cn)
        cmd1.Parameters.AddWithValue("@numss", If(NumSS, ""))
        Dim da1 As New SqlDataAdapter(cmd1)
        Dim dt1 As New DataTable
        da1.Fill(dt1)
        If dt1.Rows.Count = 0 Then
            Dim respuesta As MsgBoxResult = MsgBox("SE VA A COPIAR A " & TRABAJADOR & " A LA BBDD DE OUTSOURCING BCN", MsgBoxStyle.YesNo, "ESTA SEGURO ?")
            If respuesta = MsgBoxResult.Yes Then
                ' The new numbers are the maximum of each column in company '3' plus one, taken
                ' separately. When the company has no workers, both maxima are NULL and count as
                ' 0, so the first copy gets 1 and 1. If the maximum trtrabajador is 41, the copy
                ' gets 42.
                Dim cmd2 As New SqlCommand("SELECT MAX(trtrabajador) as trtrabajador3,max(trcodigo) as trcodigo3 FROM trabajador where trempresa = '3'", cn)
                Dim da2 As New SqlDataAdapter(cmd2)
                Dim dt2 As New DataTable
                da2.Fill(dt2)
                ' Both branches give text that VB converts to Integer on assignment; a non-numeric
                ' stored value would throw here.
                Dim Numero As Integer = If(IsDBNull(dt2.Rows(0)("trtrabajador3")), "0", Convert.ToString(dt2.Rows(0)("trtrabajador3")))
                Numero = Numero + 1
                Dim Numero2 As Integer = If(IsDBNull(dt2.Rows(0)("trcodigo3")), "0", Convert.ToString(dt2.Rows(0)("trcodigo3")))
                Numero2 = Numero2 + 1
                MsgBox("Se va pasar el trabajar, este proceso va a tardar entre 10 y 15 minutos. Espera por favor.")
                ' Copies the selected worker's row of the active company into company '3', centre 8
                ' (Barcelona), with the new numbers.
                Dim cmd3 As New SqlCommand("SELECT * INTO #trabajadorbcn FROM [no3001].[dbo].[trabajador] WHERE trnumss = @numss and trempresa = @origen
                UPDATE #trabajadorbcn SET trempresa = '3', trtrabajador = @trabajador, trcodigo = @codigo, trcentro = '8', trfijodiscontinuo = 'N'
                INSERT INTO [no3001].[dbo].[trabajador] SELECT * FROM #trabajadorbcn
                DROP TABLE #trabajadorbcn", cn)
                cmd3.Parameters.AddWithValue("@numss", If(NumSS, ""))
                ' The source company is the code in Fichero, e.g. "9" after Button19; if no row
                ' matches that company and number, nothing is inserted, yet the success message
                ' still shows the new number.
                cmd3.Parameters.AddWithValue("@origen", If(Fichero, ""))
                cmd3.Parameters.AddWithValue("@trabajador", Numero)
                cmd3.Parameters.AddWithValue("@codigo", Numero2)
                ' 1000 seconds is about 16.7 minutes, just above the 10 to 15 minutes the user is
                ' told the copy can take.
                cmd3.CommandTimeout = 1000
                cmd3.ExecuteNonQuery()
                MsgBox("A " & TRABAJADOR & " SE LE HA ASIGNADO EL NUEVO NUMERO DE TRABAJADOR DE OUTSOURCING: " & Numero)
            End If
        Else
            ' Shown when company '3' already has a row with this social security number, so the
            ' same worker is never copied twice.
            MsgBox("Este trabajador ya esta en la base de datos y no puede estar 2 veces")
        End If
        Finally
        cn.Close()
        Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
