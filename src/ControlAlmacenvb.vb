Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

''' <summary>
''' Lists the units in stock per garment, sex, size and condition, counted as ControlEntregas counts
''' the units available, and exports the list to Excel. The grid is read-only.
''' </summary>
Public Class ControlAlmacenvb

    ''' <summary>
    ''' Opening the screen and Button1 (refresh) list the stock. Units in stock = entries in STOCKROPA
    ''' outside location 3, minus the units handed over (CONTROLUNIFORMES, CEESTADO = 1, and those
    ''' AsignarStock records in STOCKENTREGAS against these entries) and the entries at location 3
    ''' (Hotel), all from the same cutoff date as ControlEntregas. For example, 20 entered, 5 handed
    ''' over and 2 at location 3 give 13.
    ''' </summary>
    Private Sub ControlAlmacenvb_Load(sender As Object, e As EventArgs) Handles MyBase.Load, Button1.Click
        Dim cn As New SqlConnection(CadenaConexionPrivavia)
        Dim cm As New SqlCommand("SELECT prendas.PRENDA,case sksexo when 0 then 'FEMENINO' WHEN 1 THEN 'MASCULINO' END as Sexo,tallas.TALLA,
            case SKNUEVO when 0 then 'Nuevo' WHEN 1 THEN 'Segunda mano' END as Estado,
            isnull((SELECT SUM([SKCANTIDAD]) FROM [PRIVAVIA].[dbo].[STOCKROPA]
            WHERE SKIDPRODUCTO = SK.SKIDPRODUCTO and SKTALLA = SK.SKTALLA and SKUBICACION <> 3 AND SKSEXO = SK.SKSEXO AND SKNUEVO = SK.SKNUEVO AND SKFECHA >= @desde),0) - (isnull((SELECT SUM([CECANTIDAD]) FROM [PRIVAVIA].[dbo].[CONTROLUNIFORMES]
            WHERE [CEIDPRENDA] = SK.SKIDPRODUCTO and [CEIDTALLA] = SK.SKTALLA AND CEIDSEXO = SK.SKSEXO AND CENUEVO = SK.SKNUEVO AND [CEESTADO] = 1 AND CEFECHA >= @desde),0) + isnull((SELECT SUM([SKECANTIDAD]) FROM [PRIVAVIA].[dbo].[STOCKENTREGAS] INNER JOIN [PRIVAVIA].[dbo].[STOCKROPA] ON SKEIDPRODUCTO = SKID
            WHERE SKIDPRODUCTO = SK.SKIDPRODUCTO and SKTALLA = SK.SKTALLA and SKUBICACION <> 3 AND SKSEXO = SK.SKSEXO AND SKNUEVO = SK.SKNUEVO AND SKFECHA >= @desde),0) + isnull((SELECT SUM([SKCANTIDAD]) FROM [PRIVAVIA].[dbo].[STOCKROPA]
            WHERE SKIDPRODUCTO = SK.SKIDPRODUCTO and SKTALLA = SK.SKTALLA and SKUBICACION = 3 AND SKSEXO = SK.SKSEXO AND SKNUEVO = SK.SKNUEVO AND SKFECHA >= @desde),0)) as en_Stock
            FROM PRIVAVIA.dbo.STOCKROPA SK
            inner join PRIVAVIA.dbo.PRENDAS on SKIDPRODUCTO = IDPRENDA
            inner join tallas on IDTALLA = SKTALLA
            group by prendas.PRENDA,SK.SKIDPRODUCTO,sksexo,tallas.TALLA,SK.SKTALLA,SKNUEVO
            order by prendas.PRENDA,sksexo,tallas.TALLA,SKNUEVO", cn)
        cm.Parameters.Add("@desde", SqlDbType.DateTime).Value = New Date(2024, 4, 18)
        cm.CommandTimeout = 100
        Dim dt As New DataTable
        Try
            Call New SqlDataAdapter(cm).Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido obtener el stock" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try

        DataGridViewLisUnfd.DataSource = dt
        DataGridViewLisUnfd.Columns(0).HeaderText = "Prenda"
        DataGridViewLisUnfd.Columns(0).Width = 250
        DataGridViewLisUnfd.Columns(1).HeaderText = "Sexo"
        DataGridViewLisUnfd.Columns(2).HeaderText = "Talla"
        DataGridViewLisUnfd.Columns(3).HeaderText = "Estado"
        DataGridViewLisUnfd.Columns(4).HeaderText = "Disponibles"
        DataGridViewLisUnfd.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    ''' <summary>
    ''' Writes the list to a new workbook as the other screens' export pictures do: headers on row 7,
    ''' rows from row 8, the title in D3 and the logo over the top-left cells, shown unsaved.
    ''' </summary>
    Private Sub PictureBox2expy_Click(sender As Object, e As EventArgs) Handles PictureBox2expy.Click
        Cursor = Cursors.WaitCursor
        Dim oExcel As New Excel.Application
        Dim oSheet As Excel.Worksheet = oExcel.Workbooks.Add.Worksheets.Add()

        For j = 0 To DataGridViewLisUnfd.ColumnCount - 1
            oSheet.Cells.Item(7, j + 1) = DataGridViewLisUnfd.Columns(j).HeaderText
            oSheet.Cells.Item(7, j + 1).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
            For i = 0 To DataGridViewLisUnfd.RowCount - 1
                oSheet.Cells.Item(i + 8, j + 1) = DataGridViewLisUnfd.Rows(i).Cells(j).Value
            Next
        Next
        oSheet.Rows.Item(7).Font.Bold = 1
        oSheet.Rows.Item(7).HorizontalAlignment = 3
        oSheet.Columns.AutoFit()

        With oSheet.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
            .value = "CONTROL DE ALMACEN"
        End With
        Dim path As String = System.IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        My.Resources.logopegatina2.Save(path)
        oSheet.Shapes.AddPicture(path, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)

        oExcel.Application.Visible = True
        Cursor = Cursors.Default
    End Sub

End Class
