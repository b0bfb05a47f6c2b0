' Lists one company's billing prices from fcentr, filtered by start date and by optional client,
' agreement and labour-agreement lists, next to each price multiplied by the entered factor. It
' can export that grid to a new Excel workbook. After a code check and a confirmation, it writes
' the multiplied prices back and stores one audit row per grid row in CONTROLSUBIDAS. The preview
' and update handlers build the same WHERE clause: ParametrosLista turns comma-separated text into
' numbered parameters and ParametroIncremento supplies @incremento. The grid is the shared state,
' so the export and the update's audit loop depend on a preview having filled it first.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.IO
Public Class SubirPrecios
  
    ''' <summary>
    ''' Preview: runs the SELECT with the current filters and shows the result in the grid, with
    ''' Con_subida as the price after the factor.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim Empresa
        ' Maps the company name in the combo to the code compared with clempresa; text matching no
        ' case leaves Empresa unset.
        Select Case ComboBoxspemp.Text
            Case "ETT"
                Empresa = "1"
            Case "OUTSOURCING"
                Empresa = "3"
            Case "ALDETALLE"
                Empresa = "5"
            Case "RIARYS"
                Empresa = "6"
            Case "HORECA"
                Empresa = "9"
        End Select
        ' One list gathers every parameter for the command, so names created by ParametrosLista
        ' and @incremento all travel together.
        Dim parametros As New List(Of SqlParameter)
        Dim sqlcliobli As String = ""
        ' A blank box or "0" means no filter; otherwise the codes become a NOT IN list of
        ' parameters.
        If TextBoxCliNO.Text.Trim <> "0" And TextBoxCliNO.Text.Trim <> "" Then
            sqlcliobli = " and clcodigo not in (" & ParametrosLista(parametros, "cli", TextBoxCliNO.Text.Trim) & ")"
        End If
        Dim sqlconve As String = ""
        If TextBoxcov.Text.Trim <> "0" And TextBoxcov.Text.Trim <> "" Then
            sqlconve = " and cclconvenio in (" & ParametrosLista(parametros, "cov", TextBoxcov.Text.Trim) & ")"
        End If
        Dim sqlconvelab As String = ""
        If TextBoxconlab.Text.Trim <> "0" And TextBoxconlab.Text.Trim <> "" Then
            sqlconvelab = " and cclconveniolaboral in (" & ParametrosLista(parametros, "lab", TextBoxconlab.Text.Trim) & ")"
        End If
        ' An empty factor becomes "0" so the preview still runs; Con_subida then shows 0.00 for
        ' every row.
        If TextBoxincre.Text.Trim = "" Then
            TextBoxincre.Text = "0"
        End If
        ' The comma is swapped for a dot so the invariant-culture parse reads "1,05" as 1.05; a
        ' price of 12.40 then previews as ROUND(12.40 * 1.05, 2) = 13.02.
        TextBoxincre.Text = Replace(TextBoxincre.Text.Trim, ",", ".")
        parametros.Add(ParametroIncremento(TextBoxincre.Text.Trim))
        Dim conn As SqlConnection
        conn = New SqlConnection(CadenaConexionSYDANIA)
        conn.Open()
        If conn.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The left join to CONTROLSUBIDAS adds the year of earlier recorded raises; because
        ' DISTINCT compares the whole row, a price with raises in several years appears once per
        ' year. FECHAINICIO is compared with the first ten characters of the picker's date as
        ' text, dropping the time part.
        Dim sqlProcedimiento =
            "SELECT distinct ftempresa,ftcentro,ftcliente,clnombre,ftcencli,cclnombre,ftcategoria,canombre,ftconcfact,cfnombre
        ,ftvalor,ROUND(ftvalor * @incremento, 2) as Con_subida,ftgenaut,ftimpcpd,ftpordto,ftpropio,ftfijomes,ftcatesalario,cclconvenio,cclconveniolaboral,APANOSUBIDA AS Año_subida
	    FROM no3001.dbo.fcentr
        inner join clientes on ftempresa = clempresa and ftcliente = clcodigo and ftcentro = clcentro
        inner join cencli on ftempresa = cclempresa and ftcencli = cclcentrocliente and ftcentro = cclcentro and ftcliente = cclcodigo
        inner join catego on ftcategoria = cacodigo 
        inner join concfact on ftconcfact = cfcodigo 
        left join privavia.dbo.RESTAURACION on ftempresa = empresa and  ftcliente = IDCLIENTE and ftcentro = centro
        LEFT JOIN PRIVAVIA.DBO.CONTROLSUBIDAS ON ftempresa = APEMPRESA and  ftcliente = APCLIENTE and ftcentro = APCENTRO
		 and  ftcencli = APSUBCLIENTE and ftcategoria = APCATEGORIA AND ftconcfact = APCONCEPFAC
        where (clbloqueado is null or clbloqueado = 'N') and ( FECHAINICIO >= '" & Mid(DateTimePickercontfechaf.Value, 1, 10) & "')
        and clempresa = '" & Empresa & "' " & sqlcliobli & " " & sqlconve & " " & sqlconvelab & "
        order by clnombre,cclnombre,canombre,cfnombre"
        Dim Sqlcmdexp As New SqlCommand(sqlProcedimiento, conn)
        ' The placeholders in the SQL text must match these parameter names exactly, or the
        ' command fails.
        Sqlcmdexp.Parameters.AddRange(parametros.ToArray)
        Dim adaptadorexp As New SqlDataAdapter(Sqlcmdexp)
        Dim DS As New DataTable
        ' The timeout is in seconds, allowing long queries over the joined tables.
        Sqlcmdexp.CommandTimeout = 1000

        Try
            adaptadorexp.Fill(DS)
        Catch ex As Exception
            MsgBox("No se ha podido obtener el listado" & vbLf & ex.Message, MsgBoxStyle.Critical)
            conn.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' The row count is kept in the label because the export uses it as the progress bar
        ' maximum.
        labelemp.Text = DS.Rows.Count

        DataGridViewsubpre.DataSource = DS
        conn.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Export: copies the visible grid columns to a new Excel sheet with a title and logo, then
    ''' hands the open workbook to the user.
    ''' </summary>
    Private Sub PictureBox1CCLI_Click(sender As Object, e As EventArgs) Handles PictureBox1CCLI.Click

        Me.Cursor = Cursors.WaitCursor
        Dim excelApp As New Excel.Application
        ' The maximum comes from the label text set by the preview, so the export expects a
        ' preview to have run.
        ProgressBarsp.Maximum = labelemp.Text
        ProgressBarsp.Value = 0
        ProgressBarsp.Visible = True
        With excelApp
            Dim libro = excelApp.Workbooks.Add()
            Dim hoja = libro.Worksheets.Add
            Dim columns As Integer = DataGridViewsubpre.ColumnCount

            Dim rows As Integer = DataGridViewsubpre.RowCount
            Dim col As Integer = 1
            ' Headers go in row 7 and col advances only for visible columns, so hidden columns
            ' leave no gaps.
            For i As Integer = 1 To columns
                If DataGridViewsubpre.Columns(i - 1).Visible = True Then
                    hoja.Cells(7, col) = DataGridViewsubpre.Columns(i - 1).HeaderText.ToString
                    hoja.Cells(7, col).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                    hoja.Cells(7, col).Font.Bold = True
                    col += 1
                End If
            Next

            ' Despite its name, fila counts Excel columns; it is reset after each row. Data starts
            ' at row 8, under the headers.
            Dim fila As Integer = 1
            For filas = 0 To rows - 1
                For cols = 0 To columns - 1
                    If DataGridViewsubpre.Columns(cols).Visible = True Then
                        hoja.Cells(filas + 8, fila) = DataGridViewsubpre.Rows(filas).Cells(cols).Value
                        fila += 1
                    End If
                Next
                fila = 1
                ' DoEvents lets the progress bar repaint while cells are written one by one
                ' through COM.
                System.Windows.Forms.Application.DoEvents()
                ProgressBarsp.Value = ProgressBarsp.Value + 1
            Next
            hoja.Rows(7).Font.Bold = 1
            hoja.Rows(7).HorizontalAlignment = 3
            hoja.Columns.AutoFit
            Dim rightPos As Object = hoja.Cells(1, 1)
            Dim Wimg, Himg As Single
            Wimg = rightPos.Offset(0, 1).Left - rightPos.Left
            Himg = rightPos.Offset(1, 0).Top - rightPos.Top
            Dim P = rightPos.Left + (Wimg / 1.2) - 120
            If P < 1 Then P = 1
            Dim T = rightPos.Top + (Himg / 1.2) - 77.5
            If T < 1 Then T = 1
            ' The title sits in D4, large and bold, without wrapping so it spills to the right.
            With hoja.Cells(4, 4)
                .Font.Bold = True
                .Font.Size = 24
                .WrapText = False
            End With
            hoja.Cells(4, 4).value = "Listado precios facturacón"
            Dim ruta As String = Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")

            ' AddPicture needs a file path, so the logo resource is written to the temporary folder
            ' and overwritten on each export.
            My.Resources.logopegatina2.Save(ruta)
            ' The logo is placed 5 points from the top-left corner at 100 by 80 points, linked to
            ' the temporary file and also saved with the workbook.
            hoja.Shapes.AddPicture(ruta, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 80)

            ' The workbook is only shown, not saved; the variables are cleared so the handler
            ' keeps no references to the Excel objects.
            .Application.Visible = True
            hoja = Nothing
            libro = Nothing
        End With
        excelApp = Nothing
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Update: after a code and a confirmation, multiplies the matching prices in fcentr by the
    ''' factor and writes one audit row per grid row.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim inputUsuario As String 'Variable necesaria para obtener la información que el usuario introduzca en el smart.box
        inputUsuario = InputBox("Escribe el codigo para actualizar", "", "")

        ' Work continues only when the typed text equals the fixed code; cancelling the input box
        ' returns an empty string and stops here.
        If inputUsuario = "2010" Then
        Else
            MsgBox("Codigo incorrecto.Operación cancelada")
            Exit Sub
        End If
        Dim Empresa
        Dim Message As String = "¿Seguro que quieres actualizar los precios que hay en la lista con el " & TextBoxincre.Text.Trim & "?"
        Dim Message2 = MsgBox(Message, vbYesNo, "¿OK?")
        If Message2 = vbNo Then
            MsgBox("Operación cancelada")
            Exit Sub
        End If

        Select Case ComboBoxspemp.Text
            Case "ETT"
                Empresa = "1"
            Case "OUTSOURCING"
                Empresa = "3"
            Case "ALDETALLE"
                Empresa = "5"
            Case "RIARYS"
                Empresa = "6"
            Case "HORECA"
                Empresa = "9"
        End Select
        Dim parametros As New List(Of SqlParameter)
        Dim sqlcliobli As String = ""
        If TextBoxCliNO.Text.Trim <> "0" And TextBoxCliNO.Text.Trim <> "" Then
            sqlcliobli = " and clcodigo not in (" & ParametrosLista(parametros, "cli", TextBoxCliNO.Text.Trim) & ")"
        End If
        Dim sqlconve As String = ""
        If TextBoxcov.Text.Trim <> "0" And TextBoxcov.Text.Trim <> "" Then
            sqlconve = " and cclconvenio in (" & ParametrosLista(parametros, "cov", TextBoxcov.Text.Trim) & ")"
        End If
        Dim sqlconvelab As String = ""
        If TextBoxconlab.Text.Trim <> "0" And TextBoxconlab.Text.Trim <> "" Then
            sqlconvelab = " and cclconveniolaboral in (" & ParametrosLista(parametros, "lab", TextBoxconlab.Text.Trim) & ")"
        End If
        ' Unlike the preview, a blank or "0" factor stops the update, since multiplying by 0 would
        ' set every matched price to 0.
        If TextBoxincre.Text.Trim = "0" Or TextBoxincre.Text.Trim = "" Then
            MsgBox("No se puesto el incremento", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
            TextBoxincre.Text = Replace(TextBoxincre.Text.Trim, ",", ".")
            parametros.Add(ParametroIncremento(TextBoxincre.Text.Trim))
            Dim conn As SqlConnection
            conn = New SqlConnection(CadenaConexionSYDANIA)
            conn.Open()


            If conn.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' Uses the same joins and filters as the preview, without the CONTROLSUBIDAS join, so
            ' with unchanged filters it changes the fcentr rows the preview listed.
            Dim sqlProcedimiento =
                 "update  no3001.dbo.fcentr set ftvalor = ROUND(ftvalor * @incremento, 2) FROM no3001.dbo.fcentr

        inner join clientes on ftempresa = clempresa and ftcliente = clcodigo and ftcentro = clcentro
        inner join cencli on ftempresa = cclempresa and ftcencli = cclcentrocliente and ftcentro = cclcentro and ftcliente = cclcodigo
        inner join catego on ftcategoria = cacodigo 
        inner join concfact on ftconcfact = cfcodigo 
        left join privavia.dbo.RESTAURACION on ftempresa = empresa and  ftcliente = IDCLIENTE and ftcentro = centro
        where (clbloqueado is null or clbloqueado = 'N') and ( FECHAINICIO >= '" & Mid(DateTimePickercontfechaf.Value, 1, 10) & "')
        and clempresa = '" & Empresa & "' " & sqlcliobli & " " & sqlconve & " " & sqlconvelab & ""
            Dim Sqlcmdexp As New SqlCommand(sqlProcedimiento, conn)
            Sqlcmdexp.Parameters.AddRange(parametros.ToArray)
            Dim adaptadorexp As New SqlDataAdapter(Sqlcmdexp)
            Dim DS As New DataTable
            Sqlcmdexp.CommandTimeout = 1000

            Try
                ' Fill executes the UPDATE; it returns no result set, so DS stays without rows,
                ' and the grid and count end up empty after the update.
                adaptadorexp.Fill(DS)
            Catch ex As Exception
                MsgBox("No se ha podido actualizar el listado" & vbLf & ex.Message, MsgBoxStyle.Critical)
                conn.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' The audit loop runs after the price update and reads the grid still holding the
            ' preview. If one insert fails, the loop stops, while the updated prices and earlier
            ' audit rows remain.
            For Each row As DataGridViewRow In DataGridViewsubpre.Rows
                Dim empres As Object = row.Cells("ftempresa").Value
                Dim centr As Object = row.Cells("ftcentro").Value
                Dim clien As Object = row.Cells("ftcliente").Value
                Dim subcli As Object = row.Cells("ftcencli").Value
                Dim categor As Object = row.Cells("ftcategoria").Value
                Dim concfact As Object = row.Cells("ftconcfact").Value
                Dim convenio As Object = row.Cells("cclconvenio").Value
                Dim conveniolab As Object = row.Cells("cclconveniolaboral").Value
                ' The prices are converted straight from the cells' numeric values, so the current
                ' culture's separators do not affect them.
                Dim cif As Decimal = CDec(row.Cells("ftvalor").Value)
                Dim cpd As Decimal = CDec(row.Cells("Con_subida").Value)
                Dim añoActual As Integer = Year(DateTimePickercontfechaf.Value)
                ' APFECHAMOD is the current time as dd/MM/yyyy HH:mm, with a two-digit hour so the
                ' server reads it before 10:00 too. APANOSUBIDA is the year of the start-date picker, not the
                ' current year.
                Dim comando13 As Object = "insert into PRIVAVIA.dbo.CONTROLSUBIDAS (APEMPRESA,APCENTRO,APCLIENTE,APSUBCLIENTE,APCATEGORIA,APCONCEPFAC,APFECHAMOD,APPRECIOANT,APPRECIONUEV,APUSUARIO,APTIPO,APANOSUBIDA,APCONVENIO,APCONVENIOLAB)
            values ( @empresa, @centro, @cliente, @subcliente, @categoria, @concfact, '" & Format(Date.Now, "dd/MM/yyyy HH:mm") & "',@param1, @param2, " & IDEmpleado & ",
            'F', " & añoActual & ", @convenio, @conveniolab)"
                ' Each insert reuses the open connection; the user id and the audit year are put
                ' into the text, while keys and prices are parameters.
                Dim Sqlcmdexp3 As New SqlCommand(comando13, conn)
                Dim adaptadorexp3 As New SqlDataAdapter(Sqlcmdexp3)
                Dim DS3 As New DataTable
                Sqlcmdexp3.CommandTimeout = 1000
                Try
                    ' AddWithValue takes each parameter's type from the cell value, keeping the
                    ' key columns in their original types.
                    Sqlcmdexp3.Parameters.AddWithValue("@empresa", empres)
                    Sqlcmdexp3.Parameters.AddWithValue("@centro", centr)
                    Sqlcmdexp3.Parameters.AddWithValue("@cliente", clien)
                    Sqlcmdexp3.Parameters.AddWithValue("@subcliente", subcli)
                    Sqlcmdexp3.Parameters.AddWithValue("@categoria", categor)
                    Sqlcmdexp3.Parameters.AddWithValue("@concfact", concfact)
                    Sqlcmdexp3.Parameters.AddWithValue("@convenio", convenio)
                    Sqlcmdexp3.Parameters.AddWithValue("@conveniolab", conveniolab)
                    Sqlcmdexp3.Parameters.AddWithValue("@param1", cif)
                    Sqlcmdexp3.Parameters.AddWithValue("@param2", cpd)
                    adaptadorexp3.Fill(DS3)
                Catch ex As Exception
                    MsgBox("No se ha podido actualizar el control" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    conn.Close()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            Next
            MsgBox("Actualización completada")
            ' Shows the now empty result, so the grid no longer lists the old prices.
            labelemp.Text = DS.Rows.Count
            DataGridViewsubpre.DataSource = DS
            conn.Close()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Function ParametrosLista(parametros As List(Of SqlParameter), prefijo As String, valores As String) As String
        Dim nombres As New List(Of String)
        For Each valor As String In valores.Split(","c)
            ' The suffix is the list's current size, so names stay unique across calls: after
            ' @cli0 and @cli1, a "cov" list starts at @cov2.
            Dim nombre As String = "@" & prefijo & parametros.Count
            parametros.Add(New SqlParameter(nombre, valor.Trim))
            nombres.Add(nombre)
        Next
        Return String.Join(",", nombres)
    End Function

    ''' <summary>
    ''' Parses the factor with the invariant culture, which expects a dot as the decimal separator,
    ''' and passes it as a Decimal. Text that does not parse is passed unchanged, and SQL Server
    ''' converts it or fails when the command runs.
    ''' </summary>
    Private Function ParametroIncremento(texto As String) As SqlParameter
        Dim incremento As Decimal
        If Decimal.TryParse(texto, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, incremento) Then
            Return New SqlParameter("@incremento", incremento)
        End If
        Return New SqlParameter("@incremento", texto)
    End Function

End Class
