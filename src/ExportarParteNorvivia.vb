' Builds an Excel sign-off sheet of confirmed daily-contract shifts for one subclient of client
' '658' on a chosen date, then flags those shifts as printed. On load the form fills the subclient
' combo; its change handler stores the chosen code in AsignacionVariables.residsubcliente, and the
' department combo stores AsignacionVariables.Dpto. The export button reads these shared values,
' the date picker and the category checkboxes, and queries the shifts. It writes them through a
' DataGridView into a new workbook driven by Excel automation, saves it to a network share and
' runs an UPDATE with the same filter. The load handler must have run and a subclient must be
' chosen before exporting.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Public Class ExportarParteNorvivia


    Dim NOVOFECHA As Object
    Dim NOVOFACTURAR As Object
    Dim NOVOFUNCIONES As Object
    Dim NOVOCANTIDAD As Object
    Dim NOVOENTRADA As String = ""
    Dim NOVOENTRADA2 As String = ""
    Dim NOVOSALIDA As Object
    Dim NOVOESTIMADAS As String = ""
    Dim NOVOESTIMADAS2 As Double
    Dim NOVOSERVICIO As Object
    Dim NOVODIMENSION As Object
    Dim NOVOSALON As Object
    Dim NOVOEVENTO As Object
    Dim nuevaID As Integer
    Dim nuevaIDP As Integer
    Dim IDCLIENTE As Object
    Dim CLIENTE As Object
    Dim SUBCLIENTE As Object
    Dim IDSUBCLIENTE As Object
    Dim IDCATEGORIA As Object
    Dim CATEGORIA As Object

    ''' <summary>
    ''' Runs the whole export in one pass: validate the inputs, build the category filter, query,
    ''' fill and format the sheet, save, release Excel, then mark the rows. Each early exit restores
    ''' the default cursor, but the progress bar and Label4 stay visible on those paths.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1CPRIU.Click


        Me.Cursor = Cursors.WaitCursor
        ProgressBar1CPRIU.Visible = True
        Label4.Visible = True

        ' This repeats the department combo's handler so Dpto is current even if the combo was
        ' never changed. An item matching no case leaves the earlier Dpto in place.
        Select Case ComboBox6CPRIU.SelectedItem

            Case "Restauracion"

                AsignacionVariables.Dpto = "Restauracion"

            Case "Cocina"

                AsignacionVariables.Dpto = "Cocina"

            Case "RRHH"

                AsignacionVariables.Dpto = "RRHH"

            Case "PisosPP"

                AsignacionVariables.Dpto = "PisosPP"

            Case "PisosNH"

                AsignacionVariables.Dpto = "PisosNH"

            Case "PisosETT"

                AsignacionVariables.Dpto = "PisosETT"

        End Select


        ' The Date value is turned into text with the current culture and cut by position. That
        ' works only when the text reads dd/mm/yyyy…, where characters 1-2 are the day, 4-5 the
        ' month and 7-10 the year.
        Dim dd As String = Mid(DateTimePicker1CPRIU.Value, 1, 2)
        Dim mm As String = Mid(DateTimePicker1CPRIU.Value, 4, 2)
        Dim yy As String = Mid(DateTimePicker1CPRIU.Value, 7, 4)
        AsignacionVariables.FECHAMAIL = dd & "/" & mm & "/" & yy
        ' Spaces replace the slashes here because this form is used in the saved file name, and a
        ' slash cannot appear there.
        Dim FECHAMAIL2 = dd & " " & mm & " " & yy

        AsignacionVariables.Cadena1 = ""

        ' While the combo is bound to a DataTable but has no usable value, SelectedValue is the
        ' whole row, so its text is the DataRowView type name. That text is taken to mean no
        ' subclient was chosen.
        If ComboBox1CPRIU.SelectedValue.ToString = "System.Data.DataRowView" Then

            MsgBox("Tienes que elegir un subcliente")
            Me.Cursor = Cursors.Default
            Exit Sub

        End If

        ' Each checked box adds one IDCATEGORIA test, joined with OR, in the order 1, 4, 3, 8, 7,
        ' 2, 5, 6. For example, boxes 1 and 2 give "IDCATEGORIA = '12' OR IDCATEGORIA = '13'".
        If CheckBox1CPRIU.Checked = True Then

            AsignacionVariables.Cadena1 = "IDCATEGORIA = '12'"

        End If

        If CheckBox4CPRIU.Checked = True Then

            If AsignacionVariables.Cadena1 = "" Then

                AsignacionVariables.Cadena1 = "IDCATEGORIA = '19'"

            Else

                AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 & " OR IDCATEGORIA = '19'"

            End If

        End If

        If CheckBox3CPRIU.Checked = True Then

            If AsignacionVariables.Cadena1 = "" Then

                AsignacionVariables.Cadena1 = "IDCATEGORIA = '26'"

            Else

                AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 & " OR IDCATEGORIA = '26'"

            End If

        End If

        If CheckBox8CPRIU.Checked = True Then

            If AsignacionVariables.Cadena1 = "" Then

                AsignacionVariables.Cadena1 = "IDCATEGORIA = '710'"

            Else

                AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 & " OR IDCATEGORIA = '710'"

            End If

        End If

        If CheckBox7CPRIU.Checked = True Then

            If AsignacionVariables.Cadena1 = "" Then

                AsignacionVariables.Cadena1 = "IDCATEGORIA = '712'"

            Else

                AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 & " OR IDCATEGORIA = '712'"

            End If

        End If

        If CheckBox2CPRIU.Checked = True Then

            If AsignacionVariables.Cadena1 = "" Then

                AsignacionVariables.Cadena1 = "IDCATEGORIA = '13'"

            Else

                AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 & " OR IDCATEGORIA = '13'"

            End If

        End If

        If CheckBox5CPRIU.Checked = True Then

            If AsignacionVariables.Cadena1 = "" Then

                AsignacionVariables.Cadena1 = "IDCATEGORIA = '27'"

            Else

                AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 & " OR IDCATEGORIA = '27'"

            End If

        End If

        If CheckBox6CPRIU.Checked = True Then

            If AsignacionVariables.Cadena1 = "" Then

                AsignacionVariables.Cadena1 = "IDCATEGORIA = '17'"

            Else

                AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 & " OR IDCATEGORIA = '17'"

            End If


        End If

        ' The empty-selection check runs after the building step. If no box is checked, Cadena1 is
        ' still "", and leaving here stops an empty "AND ()" from reaching the SQL.
        If CheckBox1CPRIU.Checked = False And CheckBox2CPRIU.Checked = False And CheckBox3CPRIU.Checked = False And CheckBox4CPRIU.Checked = False And CheckBox5CPRIU.Checked = False And CheckBox6CPRIU.Checked = False And CheckBox7CPRIU.Checked = False And CheckBox8CPRIU.Checked = False Then

            MsgBox("Tienes que elegir una categoria como mínimo")
            Me.Cursor = Cursors.Default
            Exit Sub

        End If

        If CheckBox1CPRIU.Checked = True Or CheckBox4CPRIU.Checked = True Or CheckBox3CPRIU.Checked = True Then

            Dim zz As Object = "RESTAURACION"

        Else

            Dim zz As Object = "COCINA"

        End If




        ' The wrapping parentheses keep the ORs inside the client/subclient group. With boxes 1
        ' and 2 the query then reads "(IDCLIENTE = '658' and idsubcliente = @idsubcliente AND
        ' (IDCATEGORIA = '12' OR IDCATEGORIA = '13'))".
        AsignacionVariables.Cadena1 = " AND (" & AsignacionVariables.Cadena1 & ")"

        Dim cn As SqlConnection
        Dim cmd As SqlCommand
        Dim da As SqlDataAdapter
        Dim dt As Data.DataTable



        cn = New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        cn.Open()

        ' The eight selected columns, in order, become grid columns 0-7 and sheet columns A-H.
        ' Their order must match the header row written below. Cadena1 is spliced into the text,
        ' while the department, date and subclient go in as parameters.
        cmd = New SqlCommand("SELECT  TRABAJADOR, RTRIM(CATEGORIA) AS Categoria, HORAENTRADA, HORASALIDA,horas, SALON,SUBCLIENTE,FECHAINICIO
                                    FROM restauracion
                                    WHERE DEPARTAMENTO = @dpto and (FECHAINICIO = @fecha) AND (CONFIRMADO = 'S') AND (ESTADO <> '3') AND 
                                    (IDCLIENTE = '658' and idsubcliente = @idsubcliente " & AsignacionVariables.Cadena1 & "  ) AND 
                                    (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO') 
                                    ORDER BY HORAENTRADA, NOVOSERVICIO, NOVOSALON, NOVOFUNCIONES,TRABAJADOR", cn)
        cmd.Parameters.AddWithValue("@dpto", AsignacionVariables.Dpto & "")
        cmd.Parameters.AddWithValue("@fecha", AsignacionVariables.FECHAMAIL & "")
        cmd.Parameters.AddWithValue("@idsubcliente", AsignacionVariables.residsubcliente & "")
        da = New SqlDataAdapter(cmd)
        dt = New Data.DataTable
        da.Fill(dt)
        da.Dispose()

        ' If no shift matches, the function stops here, before any Excel instance is created.
        Dim myRow As Integer = dt.Rows.Count

        If myRow = 0 Then

            MsgBox("No hay peticiones de ese dia")
            cn.Close()
            Me.Cursor = Cursors.Default
            Exit Sub

        End If

        Dim App As Microsoft.Office.Interop.Excel.Application
        Dim NuevLibro As excel.Workbook
        Dim NuevLibroHoja As excel.Worksheet
        Dim oRng As excel.Range

        ' Excel is started late-bound and kept hidden. It must be quit on every path from here on,
        ' or the process stays running.
        App = CreateObject("Excel.Application")

        App.Visible = False

        ' The sheet is filled from this grid, not directly from dt. The grid's RowCount and cell
        ' order therefore drive the export loop.
        DataGridView3CPRIU.DataSource = dt

        ' The header values come from the first row only. The rows share one date and subclient
        ' because of the filter, but SALON is taken from the first row alone.
        Dim A1 As String = Convert.ToString(dt.Rows(0)("Categoria"))
        Dim Z1 As String = Convert.ToString(dt.Rows(0)("salon"))
        Dim FECHAINICIO As String = Convert.ToString(dt.Rows(0)("FECHAINICIO"))
        Dim SUBCLIENTE As String = Convert.ToString(dt.Rows(0)("SUBCLIENTE"))

        ' The loop below runs number1 from 0 to RowCount + 2, so this maximum keeps Value within
        ' range. With 5 rows the maximum is 8 and the last Value is 7.
        ProgressBar1CPRIU.Maximum = myRow + 3

        Try

            NuevLibro = App.Workbooks.Add
            NuevLibroHoja = NuevLibro.ActiveSheet

        Catch ex As Exception
            ' A failure to add a workbook is reported to the user as other Excel files being open.
            ' Excel is quit and the connection closed before leaving.
            MsgBox("CIERRA LOS EXCEL QUE TENGAS ABIERTOS")
            App.Quit()
            cn.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Everything from formatting to SaveAs is wrapped so that any failure still quits Excel
        ' and closes the connection. The exception is then rethrown to the caller.
        Try

        ' Row 1 is made tall, which leaves room for content above the header text in rows 1-4.
        App.Range("A1").RowHeight = 55


        App.Cells(1, 6).value = "Calle Ejemplo 1, 00000 Ciudad - Telef. 000000000"
        App.Cells(2, 6).value = "www.empresa.example"
        App.Cells(3, 1).value = "CeCo: " & SUBCLIENTE
        App.Cells(4, 1).value = "Otros Datos: " & Z1
        ' Only the first ten characters of the date text are kept, which drops any time part.
        App.Cells(4, 6).value = "Fecha: " & Mid(FECHAINICIO, 1, 10)

        ' Row 6 is the column header row. Data starts in row 7, which is why the loop writes to
        ' row number1 + 7.
        App.Cells(6, 1).value = "Apellidos y nombre"
        App.Range("A6").ColumnWidth = 32

        App.Cells(6, 2).value = "Perfil"
        App.Range("B6").ColumnWidth = 18

        App.Cells(6, 3).value = "Entrada"
        App.Range("C6").ColumnWidth = 6

        App.Cells(6, 4).value = "Salida"
        App.Range("D6").ColumnWidth = 6

        App.Cells(6, 5).value = "Horas"
        App.Range("E6").ColumnWidth = 4

        App.Cells(6, 6).value = "Firma Trabajado/a"
        App.Range("F6").ColumnWidth = 20

        App.Cells(6, 7).value = "Supervisor/a"
        App.Range("G6").ColumnWidth = 25

        App.Cells(6, 8).value = "ZES_EVENTOS"
        App.Range("H6").ColumnWidth = 11

        With NuevLibroHoja.Range("I1:I2")

            .Font.Name = "ARIAL"
            .WrapText = False
            .Font.Size = 8

        End With

        With NuevLibroHoja.Range("A6:H6")

            .Font.Name = "ARIAL"
            .Font.Bold = True
            .VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            .Interior.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Bisque)
            .Font.Size = 7

        End With

        With NuevLibroHoja.PageSetup
            .LeftMargin = App.InchesToPoints(0.1)
            .RightMargin = App.InchesToPoints(0.1)
            .TopMargin = App.InchesToPoints(0.3)
            .BottomMargin = App.InchesToPoints(0.3)
        End With

        NuevLibroHoja.PageSetup.Orientation = XlPageOrientation.xlLandscape

        With NuevLibroHoja.PageSetup

            ' Repeats header row 6 at the top of every printed page.
            .PrintTitleRows = "$6:$6"
            .PrintTitleColumns = ""
        End With

        NuevLibroHoja.Range("A6", "H6").Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        NuevLibroHoja.Range("A6", "H6").Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        NuevLibroHoja.Range("A6", "H6").Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        NuevLibroHoja.Range("A6", "H6").Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous

        ' Three extra rows beyond the data are formatted with borders but get no values, leaving
        ' blank rows on the printout. With 5 data rows, sheet rows 7-11 hold data and rows 12-14
        ' are empty bordered rows.
        For number1 As Integer = 0 To DataGridView3CPRIU.RowCount + 2
            For number As Integer = 0 To 7    'aqui las columnas

                If number1 <= (DataGridView3CPRIU.RowCount - 1) Then
                    ' Grid Item takes (column, row), while Cells takes (row, column). That is why
                    ' the indices appear swapped between the two calls.
                    App.Cells(number1 + 7, number + 1).value = DataGridView3CPRIU.Item(number, number1).Value
                End If

                NuevLibroHoja.Cells(number1 + 7, number + 1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
                NuevLibroHoja.Cells(number1 + 7, number + 1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
                NuevLibroHoja.Cells(number1 + 7, number + 1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                NuevLibroHoja.Cells(number1 + 7, number + 1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous

                If number <> 0 Then

                    NuevLibroHoja.Cells(number1 + 7, number + 1).HorizontalAlignment = XlHAlign.xlHAlignCenter

                Else

                    NuevLibroHoja.Cells(number1 + 7, number + 1).HorizontalAlignment = XlHAlign.xlHAlignLeft

                End If

                ' Wrapping is turned on for columns B, D and E.
                If number = 3 Or number = 4 Or number = 1 Then

                    NuevLibroHoja.Cells(number1 + 7, number + 1).WrapText = True

                End If

                ' Columns F-H first receive SALON, SUBCLIENTE and FECHAINICIO from the grid and
                ' are then cleared. This leaves the signature, supervisor and events columns blank
                ' for handwriting.
                If number = 6 Or number = 7 Or number = 5 Then

                    NuevLibroHoja.Cells(number1 + 7, number + 1).VALUE = ""

                End If

                With NuevLibroHoja.Cells(number1 + 7, number + 1)
                    .RowHeight = 30
                    .Font.Size = 7
                End With

            Next

            ProgressBar1CPRIU.Value = number1
            ' Shows the percentage done. For example, Value 4 with Maximum 8 gives "50 %".
            Label4.Text = CLng(ProgressBar1CPRIU.Value * 100 / ProgressBar1CPRIU.Maximum) & " %"

        Next

        Dim RANGOI1 As Object
        Dim anchoCelda1 As Double
        Dim altoCelda1 As Double

        RANGOI1 = NuevLibroHoja.Cells(1, 1)

        ' A cell's width is taken as the distance from its left edge to the next cell's left edge,
        ' and its height the same way using the cell below.
        anchoCelda1 = RANGOI1.Offset(0, 1).Left - RANGOI1.Left

        Dim Left01 As Single
        Dim Top01 As Single

        ' Centres a point on A1 and then subtracts a fixed 120 points. Any result below 1 is
        ' clamped to 1, so the position never falls off the sheet's left edge.
        Left01 = CSng(RANGOI1.Left + (anchoCelda1 / 2) - 120.0)
        If Left01 < 1 Then Left01 = 1

        altoCelda1 = RANGOI1.Offset(1, 0).Top - RANGOI1.Top

        Top01 = CSng(RANGOI1.Top + (altoCelda1 / 2) - 77.5)
        If Top01 < 1 Then Top01 = 1

        ' The embedded image resource is written to a file beside the executable, overwriting any
        ' earlier copy.
        Dim RUTALOGO01 As String = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "RUI.JPG")

        My.Resources.norvivia.Save(RUTALOGO01)

        Dim RANGOI2 As Object
        Dim anchoCelda2 As Double
        Dim altoCelda2 As Double

        ' Repeats the same width, height and clamping steps for cell E1.
        RANGOI2 = NuevLibroHoja.Cells(1, 5)

        anchoCelda2 = RANGOI2.Offset(0, 1).Left - RANGOI2.Left

        Dim Left02 As Single
        Dim Top02 As Single

        Left01 = CSng(RANGOI2.Left + (anchoCelda1 / 2) - 120.0)
        If Left02 < 1 Then Left01 = 1

        altoCelda2 = RANGOI2.Offset(1, 0).Top - RANGOI2.Top

        Top02 = CSng(RANGOI2.Top + (altoCelda2 / 2) - 77.5)
        If Top02 < 1 Then Top02 = 1

        ' The second image is written to the user's temp folder rather than the startup folder.
        Dim RUTALOGO02 As String = System.IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")

        My.Resources.logopegatina2.Save(RUTALOGO02)


        ' The file goes to a UNC share built from AsignacionVariables.rutacapIP. Its name joins
        ' the subclient and the space-separated date, so exporting the same subclient and day
        ' again targets the same file name.
        NuevLibro.SaveAs("\\" & AsignacionVariables.rutacapIP & "\datos\shercocap\restauracion\@\" & "PETICION NORVIVIA " & SUBCLIENTE & " " & FECHAMAIL2 & ".xlsx")
        Catch ex As Exception
            App.Quit()
            cn.Close()
            Throw
        End Try
        ' The connection is closed here but reused below. DataAdapter.Fill opens a closed
        ' connection itself and closes it again afterwards.
        cn.Close()

        NuevLibroHoja = Nothing
        NuevLibro = Nothing
        oRng = Nothing

        ' Quit is called only after the workbook is saved. Dropping the references alone would not
        ' end the Excel process.
        App.Quit()
        App = Nothing

        ProgressBar1CPRIU.Visible = False
        Label4.Visible = False

        ' Marks the shifts as printed with impreso = '@'. Its filter is the export's, including
        ' the subclient condition and ESTADO not '3'.
        cmd = New SqlCommand("update restauracion 
                                    set impreso = '@' FROM restauracion
                                    WHERE DEPARTAMENTO = @dpto and (FECHAINICIO = @fecha) AND (CONFIRMADO = 'S') AND (ESTADO <> '3') AND 
                                    (IDCLIENTE = '658' and idsubcliente = @idsubcliente " & AsignacionVariables.Cadena1 & ") AND (RTRIM(TIPOCONTRATO)= 'DIARIO DE CONTRATO')", cn)
        cmd.Parameters.AddWithValue("@dpto", AsignacionVariables.Dpto & "")
        cmd.Parameters.AddWithValue("@fecha", AsignacionVariables.FECHAMAIL & "")
        cmd.Parameters.AddWithValue("@idsubcliente", AsignacionVariables.residsubcliente & "")

        da = New SqlDataAdapter(cmd)
        dt = New Data.DataTable

        ' Fill executes the UPDATE. It returns no rows, so dt stays empty and serves only to run
        ' the command.
        da.Fill(dt)
        da.Dispose()
        Me.Cursor = Cursors.Default

        MsgBox("Exportacion realizada con exito")

        ' The form closes after a successful export, so each export needs the form to be opened
        ' again.
        Me.Close()

    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6CPRIU.SelectedIndexChanged

        Select Case ComboBox6CPRIU.SelectedItem

            Case "Restauracion"

                AsignacionVariables.Dpto = "Restauracion"

            Case "Cocina"

                AsignacionVariables.Dpto = "Cocina"

            Case "RRHH"

                AsignacionVariables.Dpto = "RRHH"

            Case "PisosPP"

                AsignacionVariables.Dpto = "PisosPP"

            Case "PisosNH"

                AsignacionVariables.Dpto = "PisosNH"

            Case "PisosETT"

                AsignacionVariables.Dpto = "PisosETT"

        End Select

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4CPRIU.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Loads the subclients of client '658' for the current company and centre, taken from
    ''' AsignacionVariables.valorEmpresa and valorCentro, into ComboBox1CPRIU.
    ''' </summary>
    Private Sub ExportarParteNorvivia_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim connection As SqlConnection = Nothing

        Try

            ' The subclient list comes from the CadenaConexionSYDANIA database, while the shifts come
            ' from CadenaConexionPrivavia.
            connection = New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
            connection.Open()

            If connection.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor

            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' The name filters drop placeholder or invalid centre names and blocked centres. A
            ' NULL cclbloqueado counts as not blocked.
            Dim cmd2 As New SqlClient.SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = '658') AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", connection)
            cmd2.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresa & "")
            cmd2.Parameters.AddWithValue("@centro", AsignacionVariables.valorCentro & "")

            Dim da2 As SqlDataAdapter = New SqlClient.SqlDataAdapter(cmd2)
            Dim ds As Data.DataTable = New Data.DataTable
            da2.Fill(ds)

            With ComboBox1CPRIU

                ' DataSource is set before ValueMember. Binding can therefore raise
                ' SelectedIndexChanged while SelectedValue is still a DataRowView, which the
                ' change handler guards against.
                .DataSource = ds
                .DisplayMember = "cclnombre"
                .ValueMember = "cclCENTROCLIENTE"
                ' Sets this text only as a prompt. The export still checks that SelectedValue
                ' holds a real subclient code.
                .Text = "Selecciona Subcliente"

            End With

            connection.Close()

        Catch ex As Exception
            ' Any failure while loading is reported as a subclient lookup error. The combo stays
            ' unbound, so the export's subclient check will stop it.
            MsgBox("Error al buscar el subcliente", MsgBoxStyle.Critical)
            If connection IsNot Nothing Then connection.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1CPRIU.SelectedIndexChanged

        ' Rows passed during binding are skipped, so residsubcliente only receives a real
        ' cclCENTROCLIENTE value. The export then sends that value as @idsubcliente.
        If ComboBox1CPRIU.SelectedValue.ToString <> "System.Data.DataRowView" Then

            AsignacionVariables.residsubcliente = ComboBox1CPRIU.SelectedValue

        End If

    End Sub

End Class
