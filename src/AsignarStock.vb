' Hands stock clothing items to one worker, records returns, and produces a delivery PDF for
' signature. On load it fills the available-stock grid from a query that nets incoming, outgoing
' and already-delivered quantities. It then looks up the worker's social security number and tax
' id, and fills the worker's delivery grid keyed by that number. The add and delete handlers write
' to or remove from the deliveries table, then reload the worker grid with the same query and
' column layout used on load. The signature handler builds a one-page PDF from selected unsigned
' deliveries, saves it to a network share, and has SQL Server load the file into the documents
' table before adding a detail row.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO

''' <summary>
''' The three click handlers depend on Load having set laSSsk; until then it holds "0", and the
''' worker grid queries and inserts use that value.
''' </summary>
Public Class AsignarStock


    ''' <summary>
    ''' Every query here goes through this single connection. SqlDataAdapter.Fill opens it when it
    ''' is closed and closes it again afterwards, so no handler opens it explicitly.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)

    ''' <summary>
    ''' Worker's social security number from the worker lookup in Load. It is the key linking rows
    ''' of the deliveries table (SKENUMSS) to this worker, both when reading and when inserting.
    ''' </summary>
    Dim laSSsk = "0"
    ''' <summary>
    ''' Worker's tax id, read with laSSsk; it is only printed on the delivery PDF.
    ''' </summary>
    Dim ElDNI = "0"

    ''' <summary>
    ''' Sets visibility by access level, loads the available-stock grid, resolves the worker, then
    ''' loads the deliveries already recorded for that worker. A query failure shows a message and
    ''' returns, so the grids after that point stay empty.
    ''' </summary>
    Private Sub AsignarStock_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim laLimitacion As String = ""

        ' Only access level "10" keeps the delete button visible; every other level hides it.
        If VarAcceso = "10" Then
        Else
            PictureBoxSKAELM.Visible = False
        End If

        ' Level "7" narrows the stock query to the current client, company and centre by appending
        ' a fixed SQL fragment. It also hides the price entry box and its label.
        If VarAcceso = "7" Then
            laLimitacion = " AND SKIDCLIENTE = @skidcliente and SKempresa = @skempresa and SKcentro = @skcentro"
            TextBoxSKACant.Visible = False
            Label1.Visible = False
        End If

        ' Shows the worker's name; the same variable is printed on the PDF.
        LabelSKAgtra.Text = sktrabador

        'peticiones de talla
        Dim vendetall As New SqlCommand("SELECT SKID,SKIDPRODUCTO,prenda,'' as grupo,SKGRUPO,'' as ubicacion,SKUBICACION,TALLA,'' as sexo,SKSEXO,
        (SELECT ISNULL(SUM(skcantidad),0 )
        FROM [PRIVAVIA].[dbo].[STOCKROPA] where  skidproducto = SK.skidproducto and sktalla = SK.SKTALLA and sksexo = SK.SKSEXO and skubicacion = SK.skubicacion and skestado = 0) 
        - (SELECT ISNULL(SUM(skcantidad),0)   
        FROM [PRIVAVIA].[dbo].[STOCKROPA] where  skidproducto = SK.skidproducto and sktalla = SK.SKTALLA and sksexo = SK.SKSEXO and skubicacion = SK.skubicacion and skestado = 1) 
        - (SELECT ISNULL(SUM(skecantidad),0)     
        FROM [PRIVAVIA].[dbo].STOCKENTREGAS 
        where skeidproducto = SK.skid ) AS SKCANTIDAD
        ,SKPRECIO,'' as marca,SKMARCA,SKDESCRPCION
        FROM PRIVAVIA.dbo.STOCKROPA SK
        inner join tallas on IDTALLA = SKTALLA
        inner join PRENDAS on IDPRENDA = SKIDPRODUCTO
        WHERE (SELECT SUM(skcantidad)  - (SELECT ISNULL(SUM(skcantidad),0) as cantidad
        FROM [PRIVAVIA].[dbo].[STOCKROPA]
        where skidproducto = SK.skidproducto and sktalla = SK.SKTALLA and sksexo = SK.SKSEXO and skubicacion = SK.skubicacion and skestado = 1) as cantidad 
        FROM [PRIVAVIA].[dbo].[STOCKROPA]
        where skidproducto = SK.skidproducto and sktalla = SK.SKTALLA and sksexo = SK.SKSEXO and skubicacion = SK.skubicacion and skestado = 0) > 0
        AND SKESTADO = 0 " & laLimitacion & "
        order by prenda, TALLA", ConexionPrivavia)
        ' For each stock row, the query computes the net count for its product, size, sex and
        ' location group: the total of state 0 rows, minus the total of state 1 rows, minus
        ' deliveries recorded against this row's own SKID. For example, 10 in state 0, 2 in state
        ' 1 and 3 delivered give 5. The WHERE keeps only state 0 rows whose group total minus
        ' state 1 total is positive before deliveries are subtracted, so a listed row can show 0
        ' or less in Cant.
        vendetall.Parameters.AddWithValue("@skidcliente", skidcliente)
        vendetall.Parameters.AddWithValue("@skempresa", skempresa)
        ' The three parameters are always added; when laLimitacion is empty the SQL text doesn't
        ' reference them and they have no effect.
        vendetall.Parameters.AddWithValue("@skcentro", skcentro)
        Dim vendetall_sa As New SqlDataAdapter(vendetall)
        Dim vendetall_tabla As New DataTable

        Try
            vendetall_sa.Fill(vendetall_tabla)
        Catch ex As Exception
            MsgBox("No se ha podido obtener las prendas de ropa")
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Binding creates one grid column per query column in select order, which is why the
        ' layout below uses positional indexes.
        DataGridSKASig.DataSource = vendetall_tabla

        'ocultar detalles
        DataGridSKASig.Columns(0).Visible = False
        ' Index map: 0 SKID, 1 SKIDPRODUCTO, 2 prenda, 3 grupo, 4 SKGRUPO, 5 ubicacion, 6
        ' SKUBICACION, 7 TALLA, 8 sexo, 9 SKSEXO, 10 SKCANTIDAD, 11 SKPRECIO, 12 marca, 13
        ' SKMARCA, 14 SKDESCRPCION. Raw code columns are hidden and their blank text twins are
        ' shown. Adding or reordering a selected column shifts every index after it.
        DataGridSKASig.Columns(1).Visible = False

        DataGridSKASig.Columns(2).HeaderText = "Prenda"
        DataGridSKASig.Columns(2).Width = 150
        DataGridSKASig.Columns(3).HeaderText = "Tipo"
        DataGridSKASig.Columns(3).Width = 75
        DataGridSKASig.Columns(4).Visible = False
        DataGridSKASig.Columns(5).HeaderText = "Ubicación"
        DataGridSKASig.Columns(5).Width = 120
        DataGridSKASig.Columns(6).Visible = False
        DataGridSKASig.Columns(7).HeaderText = "Talla"
        DataGridSKASig.Columns(7).Width = 50
        DataGridSKASig.Columns(8).HeaderText = "Sexo"
        DataGridSKASig.Columns(8).Width = 75
        DataGridSKASig.Columns(9).Visible = False
        DataGridSKASig.Columns(10).HeaderText = "Cant"
        DataGridSKASig.Columns(10).Width = 45
        DataGridSKASig.Columns(11).HeaderText = "Precio"
        DataGridSKASig.Columns(11).Width = 50
        DataGridSKASig.Columns(12).HeaderText = "Marca"
        DataGridSKASig.Columns(12).Width = 100
        DataGridSKASig.Columns(13).Visible = False
        DataGridSKASig.Columns(14).HeaderText = "Observación"
        DataGridSKASig.Columns(14).Width = 200

        'color de fondo de la cabecera del datagrid
        For i = 0 To 14 Step 1
            ' Covers all 15 columns, hidden ones included.
            DataGridSKASig.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' Fills the blank text columns from the hidden code columns. Codes are trimmed and
        ' compared as text. A code not listed, such as "4" for location, leaves the text cell
        ' blank, and a DBNull code is skipped entirely.
        For Each row As DataGridViewRow In DataGridSKASig.Rows
            'grupo  renombrar
            If Not row.Cells("skgrupo").Value Is DBNull.Value Then
                If Trim(row.Cells("skgrupo").Value) = "0" Then
                    row.Cells("grupo").Value = "Ropa"
                End If
                If Trim(row.Cells("skgrupo").Value) = "1" Then
                    row.Cells("grupo").Value = "Equipacion"
                End If
            End If
            'sexo renombrar
            If Not row.Cells("sksexo").Value Is DBNull.Value Then
                If Trim(row.Cells("sksexo").Value) = "0" Then
                    row.Cells("sexo").Value = "Mujer"
                End If
                If Trim(row.Cells("sksexo").Value) = "1" Then
                    row.Cells("sexo").Value = "Hombre"
                End If
            End If
            'ubicacion  renombrar
            If Not row.Cells("SKUBICACION").Value Is DBNull.Value Then
                ' Location codes 0 to 3 map to four place names; any other code leaves Ubicación
                ' empty.
                If Trim(row.Cells("SKUBICACION").Value) = "0" Then
                    row.Cells("UBICACION").Value = "Gomez Ulla"
                End If
                If Trim(row.Cells("SKUBICACION").Value) = "1" Then
                    row.Cells("UBICACION").Value = "Ahumada"
                End If
                If Trim(row.Cells("SKUBICACION").Value) = "2" Then
                    row.Cells("UBICACION").Value = "Almacen"
                End If
                If Trim(row.Cells("SKUBICACION").Value) = "3" Then
                    row.Cells("UBICACION").Value = "Hotel"
                End If
            End If
            'marca renombrar
            If Not row.Cells("SKMARCA").Value Is DBNull.Value Then
                ' Brand codes 0 and 1 only; other codes leave Marca empty.
                If Trim(row.Cells("SKMARCA").Value) = "0" Then
                    row.Cells("MARCA").Value = "Paco"
                End If
                If Trim(row.Cells("SKMARCA").Value) = "1" Then
                    row.Cells("MARCA").Value = "Privavia"
                End If
            End If
        Next

        ' Looks up the worker by company (skempresaTra) and worker id in the worker table of
        ' another database on the same server. It returns the social security number and tax id.
        Dim nºss As New SqlCommand("SELECT trnumss,trnif from no3001.dbo.trabajador where trempresa = @trempresa and trtrabajador = @trtrabajador", ConexionPrivavia)
        nºss.Parameters.AddWithValue("@trempresa", skempresaTra)
        nºss.Parameters.AddWithValue("@trtrabajador", skidtrabador)
        Dim nºss_sa As New SqlDataAdapter(nºss)
        Dim nºss_tabla As New DataTable

        Try
            nºss_sa.Fill(nºss_tabla)
        Catch ex As Exception
            MsgBox("No se ha podido obtener la ss del trabajador")
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Only the first row is used if the pair matches more than one. With no match the handler
        ' stops before the deliveries grid is loaded, leaving laSSsk at "0".
        If nºss_tabla.Rows.Count > 0 Then

            ' Convert.ToString turns a DBNull into an empty string, so a worker with no stored
            ' number gets "" as the key.
            laSSsk = Convert.ToString(nºss_tabla.Rows(0)("trnumss"))
            ElDNI = Convert.ToString(nºss_tabla.Rows(0)("trnif")) 'trnif
        Else
            MsgBox("No se ha podido obtener la ss del trabajador")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        'peticiones de talla
        Dim vendetall2 As New SqlCommand("SELECT SKEID,PRENDA,TALLA,'' as sexo,SKSEXO,SKECANTIDAD,SKEPRECIO,SKEOBSERVACION,SKEFECHAENTREGA,Nombre,SKEIDPRODUCTO,SKEIDDOCUMENTO,SKEFIRMADO
        FROM PRIVAVIA.dbo.STOCKENTREGAS
        INNER JOIN STOCKROPA ON SKEIDPRODUCTO=SKID
        inner join tallas on IDTALLA = SKTALLA
        inner join EMPLEADO on Id = SKEUSUARIOENTREGA
        inner join PRENDAS on IDPRENDA = SKIDPRODUCTO
        WHERE SKENUMSS = @numss", ConexionPrivavia)
        ' Deliveries are matched by social security number, not worker id, and the query has no
        ' company filter. The inner joins drop any delivery whose stock row, size, delivering
        ' employee or garment has no match.
        vendetall2.Parameters.AddWithValue("@numss", Convert.ToString(laSSsk))
        Dim vendetall2_sa2 As New SqlDataAdapter(vendetall2)
        Dim vendetall2_tabla2 As New DataTable

        Try
            vendetall2_sa2.Fill(vendetall2_tabla2)
        Catch ex As Exception
            MsgBox("No se ha podido obtener las prendas de ropa del trabajador ya asignadas")
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Column order: 0 SKEID, 1 PRENDA, 2 TALLA, 3 sexo, 4 SKSEXO, 5 SKECANTIDAD, 6 SKEPRECIO,
        ' 7 SKEOBSERVACION, 8 SKEFECHAENTREGA, 9 Nombre, 10 SKEIDPRODUCTO, 11 SKEIDDOCUMENTO, 12
        ' SKEFIRMADO. The same layout block is repeated after add and delete, so a change to this
        ' query's columns must be made in all three places.
        DataGridViewSKEtra.DataSource = vendetall2_tabla2

        'ocultar detalles
        DataGridViewSKEtra.Columns(0).Visible = False
        DataGridViewSKEtra.Columns(1).HeaderText = "Prenda"
        DataGridViewSKEtra.Columns(1).Width = 150
        DataGridViewSKEtra.Columns(2).HeaderText = "Talla"
        DataGridViewSKEtra.Columns(2).Width = 75
        DataGridViewSKEtra.Columns(3).HeaderText = "Sexo"
        DataGridViewSKEtra.Columns(3).Width = 75
        DataGridViewSKEtra.Columns(4).Visible = False
        DataGridViewSKEtra.Columns(5).HeaderText = "Cant"
        DataGridViewSKEtra.Columns(5).Width = 50
        DataGridViewSKEtra.Columns(6).HeaderText = "Precio"
        DataGridViewSKEtra.Columns(6).Width = 50
        DataGridViewSKEtra.Columns(7).HeaderText = "Observación"
        DataGridViewSKEtra.Columns(7).Width = 200
        DataGridViewSKEtra.Columns(8).HeaderText = "Fecha E"
        DataGridViewSKEtra.Columns(8).Width = 80
        DataGridViewSKEtra.Columns(9).HeaderText = "Usuario"
        DataGridViewSKEtra.Columns(9).Width = 100
        DataGridViewSKEtra.Columns(10).Visible = False
        DataGridViewSKEtra.Columns(11).Visible = False
        DataGridViewSKEtra.Columns(12).Visible = False

        'color de fondo de la cabecera del datagrid
        For i = 0 To 9 Step 1
            ' Only columns 0 to 9 get the orange header; 10 to 12 are hidden.
            DataGridViewSKEtra.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        'sexo renombrar
        For Each row As DataGridViewRow In DataGridViewSKEtra.Rows
            ' The sexo text column is filled from the SKSEXO code, 0 and 1 only, as in the stock
            ' grid.
            If Not row.Cells("sksexo").Value Is DBNull.Value Then
                If Trim(row.Cells("sksexo").Value) = "0" Then
                    row.Cells("sexo").Value = "Mujer"
                End If
                If Trim(row.Cells("sksexo").Value) = "1" Then
                    row.Cells("sexo").Value = "Hombre"
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Records one delivery or return of the selected stock row for this worker. It checks that
    ''' exactly one row is selected, rechecks its stock on the server, validates the price and
    ''' observation, inserts into the deliveries table, then reloads the worker grid.
    ''' </summary>
    Private Sub PictureBox3PREP_Click(sender As Object, e As EventArgs) Handles PictureBox3PREP.Click
        Dim ELPRECIO As Object

        'para que seleccione solo un producto
        Dim skasel As Integer = 0
        Dim SKIDSele As Object
        ' SKIDSele ends up holding the id of the last selected row; the count check below makes
        ' that the only one.
        For Each row As DataGridViewRow In DataGridSKASig.SelectedRows
            skasel += 1
            SKIDSele = Trim(row.Cells("SKID").Value)
        Next
        ' Zero and several selections get different messages; both return before any query runs.
        If skasel = 0 Then
            MsgBox("Selecciona un producto")
            Exit Sub
        Else
            If skasel > 1 Then
                MsgBox("Selecciona solo un producto")
                Exit Sub
            End If
        End If

        ' Same net-stock formula as in Load, but the state 0 and state 1 totals cover this single
        ' SKID rather than the product, size, sex and location group. The figure can therefore
        ' differ from the Cant shown in the grid, and it reflects the current database state, not
        ' the grid loaded earlier.
        Dim PetMat As New SqlCommand("SELECT *, (SELECT ISNULL(SUM(skcantidad),0 )
        FROM [PRIVAVIA].[dbo].[STOCKROPA]          where skid = @skid and skestado = 0) 
        - (SELECT ISNULL(SUM(skcantidad),0)   
        FROM [PRIVAVIA].[dbo].[STOCKROPA]          where skid = @skid and skestado = 1) 
        - (SELECT ISNULL(SUM(skecantidad),0) as cantidad    
        FROM [PRIVAVIA].[dbo].STOCKENTREGAS 
        where skeidproducto = SK.skid ) AS cantidad    
        FROM PRIVAVIA.dbo.STOCKROPA SK      
        inner join tallas on IDTALLA = SKTALLA  
        inner join PRENDAS on IDPRENDA = SKIDPRODUCTO       
        WHERE  (skid = @skid and skestado = 0)      
        AND SKESTADO = 0 ", ConexionPrivavia)
        PetMat.Parameters.AddWithValue("@skid", Convert.ToString(SKIDSele))
        Dim PetMat_sa As New SqlDataAdapter(PetMat)
        Dim PetMat_tabla As New DataTable

        Try
            PetMat_sa.Fill(PetMat_tabla)
        Catch ex As Exception
            MsgBox("No se ha podido obtener las prendas disponibles")
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Rows(0) requires the selected SKID to still exist as a state 0 row.
        Dim laCantidad As String = Convert.ToString(PetMat_tabla.Rows(0)("cantidad"))

        ' laCantidad is text; comparing it with 0 converts it to a number, so "0" or "-2" stop
        ' here and "5" continues.
        If laCantidad <= 0 Then
            MsgBox("Producto sin stock")
            Exit Sub

        Else
            ' A zero price requires a reason typed in TextBoxPrecio0, which is saved as the
            ' observation. The test is on the exact text "0", so "0,00" parses as zero but skips
            ' this check. With any other price ELPRECIO stays Nothing, and Convert.ToString turns
            ' it into an empty observation.
            If TextBoxSKACant.Text = "0" Then
                ELPRECIO = Trim(TextBoxPrecio0.Text)

                If Trim(ELPRECIO) = "" Then
                    MsgBox("Escribe porque el precio es 0")
                    Exit Sub
                End If
            End If

            ' escodes becomes SKECANTIDAD: 1 for a delivery, -1 when the return box is ticked.
            ' Each insert records one unit, and since deliveries are subtracted in the stock
            ' formula, a -1 row adds one unit back.
            Dim escodes As Integer = 1

            If CheckBoxASDEV.Checked = True Then
                escodes = -1
            End If

            Dim laCantidad2 As Decimal
            ' The price is stored in SKEPRECIO through @param1. Text that is not a number is
            ' refused.
            If Not Decimal.TryParse(TextBoxSKACant.Text, laCantidad2) Then
                MsgBox("Precio no válido")
                Exit Sub
            End If

            ' The delivery date is concatenated as the client's Date.Now in the current culture's
            ' text form and parsed by the server. escodes is concatenated as a quoted number.
            ' Every other value goes through parameters.
            Dim PetMat2 As New SqlCommand("insert into PRIVAVIA.dbo.STOCKENTREGAS
        (SKEIDPRODUCTO,SKEFECHAENTREGA,SKEIDTRABAJADOR,SKEEMPRESA,SKEUSUARIOENTREGA,SKECANTIDAD,SKEPRECIO,SKEOBSERVACION,SKENUMSS)
        values (@skid,'" & Date.Now & "',@idtrabajador,@empresa,@usuario,'" & escodes & "',@param1
        ,@observacion,@numss)", ConexionPrivavia)
            PetMat2.Parameters.AddWithValue("@skid", Convert.ToString(SKIDSele))
            PetMat2.Parameters.AddWithValue("@idtrabajador", skidtrabador)
            PetMat2.Parameters.AddWithValue("@empresa", skempresaTra)
            PetMat2.Parameters.AddWithValue("@usuario", IDEmpleado)
            ' Observation is the zero-price reason, or empty for any other price.
            PetMat2.Parameters.AddWithValue("@observacion", Convert.ToString(ELPRECIO))
            ' SKENUMSS ties the new row to the worker grid query, which filters on the same value.
            PetMat2.Parameters.AddWithValue("@numss", Convert.ToString(laSSsk))

            Dim PetMat2_sa As New SqlDataAdapter(PetMat2)
            Dim PetMat2_tabla As New DataTable

            Try
                ' Fill executes the INSERT; the target DataTable stays empty.
                PetMat2.Parameters.AddWithValue("@param1", laCantidad2)
                PetMat2_sa.Fill(PetMat2_tabla)
            Catch ex As Exception
                MsgBox("No se ha podido añadir")
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' Reloads the worker's deliveries so the new row appears. The stock grid is not
            ' reloaded here, so its Cant still shows the figure from load.
            Dim vendetall2 As New SqlCommand("SELECT SKEID,PRENDA,TALLA,'' as sexo,SKSEXO,SKECANTIDAD,SKEPRECIO,SKEOBSERVACION,SKEFECHAENTREGA,Nombre,SKEIDPRODUCTO,SKEIDDOCUMENTO,SKEFIRMADO
        FROM PRIVAVIA.dbo.STOCKENTREGAS
        INNER JOIN STOCKROPA ON SKEIDPRODUCTO=SKID
        inner join tallas on IDTALLA = SKTALLA
        inner join EMPLEADO on Id = SKEUSUARIOENTREGA
        inner join PRENDAS on IDPRENDA = SKIDPRODUCTO
        WHERE SKENUMSS = @numss", ConexionPrivavia)
            vendetall2.Parameters.AddWithValue("@numss", Convert.ToString(laSSsk))
            Dim vendetall2_sa2 As New SqlDataAdapter(vendetall2)
            Dim vendetall2_tabla2 As New DataTable

            Try
                vendetall2_sa2.Fill(vendetall2_tabla2)
            Catch ex As Exception
                MsgBox("No se ha podido obtener las prendas de ropa del trabajador ya asignadas")
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            DataGridViewSKEtra.DataSource = vendetall2_tabla2

            'ocultar detalles
            DataGridViewSKEtra.Columns(0).Visible = False
            DataGridViewSKEtra.Columns(1).HeaderText = "Prenda"
            DataGridViewSKEtra.Columns(1).Width = 150
            DataGridViewSKEtra.Columns(2).HeaderText = "Talla"
            DataGridViewSKEtra.Columns(2).Width = 75
            DataGridViewSKEtra.Columns(3).HeaderText = "Sexo"
            DataGridViewSKEtra.Columns(3).Width = 75
            DataGridViewSKEtra.Columns(4).Visible = False
            DataGridViewSKEtra.Columns(5).HeaderText = "Cant"
            DataGridViewSKEtra.Columns(5).Width = 50
            DataGridViewSKEtra.Columns(6).HeaderText = "Precio"
            DataGridViewSKEtra.Columns(6).Width = 50
            DataGridViewSKEtra.Columns(7).HeaderText = "Observación"
            DataGridViewSKEtra.Columns(7).Width = 200
            DataGridViewSKEtra.Columns(8).HeaderText = "Fecha E"
            DataGridViewSKEtra.Columns(8).Width = 80
            DataGridViewSKEtra.Columns(9).HeaderText = "Usuario"
            DataGridViewSKEtra.Columns(9).Width = 100
            DataGridViewSKEtra.Columns(10).Visible = False
            DataGridViewSKEtra.Columns(11).Visible = False
            DataGridViewSKEtra.Columns(12).Visible = False

            'color de fondo de la cabecera del datagrid
            For i = 0 To 9 Step 1
                DataGridViewSKEtra.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next

            'sexo renombrar
            For Each row As DataGridViewRow In DataGridViewSKEtra.Rows
                If Not row.Cells("sksexo").Value Is DBNull.Value Then
                    If Trim(row.Cells("sksexo").Value) = "0" Then
                        row.Cells("sexo").Value = "Mujer"
                    End If
                    If Trim(row.Cells("sksexo").Value) = "1" Then
                        row.Cells("sexo").Value = "Hombre"
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Deletes the one selected row of the worker deliveries grid by SKEID, then reloads that grid.
    ''' Zero and several selections share one message. The button is visible only at access level
    ''' "10".
    ''' </summary>
    Private Sub PictureBox4PREP_Click(sender As Object, e As EventArgs) Handles PictureBoxSKAELM.Click

        'para que seleccione solo un producto
        Dim skasel As Integer = 0
        Dim SKIDSele As Object
        For Each row As DataGridViewRow In DataGridViewSKEtra.SelectedRows
            skasel += 1
            ' SKEID is the deliveries table key, from the hidden first column of the worker grid.
            SKIDSele = Trim(row.Cells("SKEID").Value)
        Next
        If skasel <> 1 Then
            MsgBox("Selecciona solo un producto")
            Exit Sub
        End If

        Dim laCantidad2 As Decimal
        Decimal.TryParse(TextBoxSKACant.Text, laCantidad2)

        ' Removing the delivery row takes its SKECANTIDAD out of the subtraction in the stock
        ' formula, so a delivered unit counts as available again on the next stock query.
        Dim PetMat As New SqlCommand("delete from PRIVAVIA.dbo.STOCKENTREGAS where SKEID = @skeid", ConexionPrivavia)
        PetMat.Parameters.AddWithValue("@skeid", Convert.ToString(SKIDSele))

        Dim PetMat_sa As New SqlDataAdapter(PetMat)
        Dim PetMat_tabla As New DataTable

        Try
            PetMat.Parameters.AddWithValue("@param1", laCantidad2)
            PetMat_sa.Fill(PetMat_tabla)
        Catch ex As Exception
            MsgBox("No se ha podido añadir")
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Same reload as after an insert; the grid layout below must stay in step with the copies
        ' in Load and the add handler.
        Dim vendetall2 As New SqlCommand("SELECT SKEID,PRENDA,TALLA,'' as sexo,SKSEXO,SKECANTIDAD,SKEPRECIO,SKEOBSERVACION,SKEFECHAENTREGA,Nombre,SKEIDPRODUCTO,SKEIDDOCUMENTO,SKEFIRMADO
        FROM PRIVAVIA.dbo.STOCKENTREGAS
        INNER JOIN STOCKROPA ON SKEIDPRODUCTO=SKID
        inner join tallas on IDTALLA = SKTALLA
        inner join EMPLEADO on Id = SKEUSUARIOENTREGA
        inner join PRENDAS on IDPRENDA = SKIDPRODUCTO
        WHERE SKENUMSS = @numss", ConexionPrivavia)
        vendetall2.Parameters.AddWithValue("@numss", Convert.ToString(laSSsk))
        Dim vendetall2_sa2 As New SqlDataAdapter(vendetall2)
        Dim vendetall2_tabla2 As New DataTable

        Try
            vendetall2_sa2.Fill(vendetall2_tabla2)
        Catch ex As Exception
            MsgBox("No se ha podido obtener las prendas de ropa del trabajador ya asignadas")
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        DataGridViewSKEtra.DataSource = vendetall2_tabla2

        'ocultar detalles
        DataGridViewSKEtra.Columns(0).Visible = False
        DataGridViewSKEtra.Columns(1).HeaderText = "Prenda"
        DataGridViewSKEtra.Columns(1).Width = 150
        DataGridViewSKEtra.Columns(2).HeaderText = "Talla"
        DataGridViewSKEtra.Columns(2).Width = 75
        DataGridViewSKEtra.Columns(3).HeaderText = "Sexo"
        DataGridViewSKEtra.Columns(3).Width = 75
        DataGridViewSKEtra.Columns(4).Visible = False
        DataGridViewSKEtra.Columns(5).HeaderText = "Cant"
        DataGridViewSKEtra.Columns(5).Width = 50
        DataGridViewSKEtra.Columns(6).HeaderText = "Precio"
        DataGridViewSKEtra.Columns(6).Width = 50
        DataGridViewSKEtra.Columns(7).HeaderText = "Observación"
        DataGridViewSKEtra.Columns(7).Width = 200
        DataGridViewSKEtra.Columns(8).HeaderText = "Fecha E"
        DataGridViewSKEtra.Columns(8).Width = 80
        DataGridViewSKEtra.Columns(9).HeaderText = "Usuario"
        DataGridViewSKEtra.Columns(9).Width = 100
        DataGridViewSKEtra.Columns(10).Visible = False
        DataGridViewSKEtra.Columns(11).Visible = False
        DataGridViewSKEtra.Columns(12).Visible = False

        'color de fondo de la cabecera del datagrid
        For i = 0 To 9 Step 1
            DataGridViewSKEtra.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        'sexo renombrar
        For Each row As DataGridViewRow In DataGridViewSKEtra.Rows
            If Not row.Cells("sksexo").Value Is DBNull.Value Then
                If Trim(row.Cells("sksexo").Value) = "0" Then
                    row.Cells("sexo").Value = "Mujer"
                End If
                If Trim(row.Cells("sksexo").Value) = "1" Then
                    row.Cells("sexo").Value = "Hombre"
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds a delivery PDF from the selected rows of the worker grid and registers it for
    ''' signature. It rejects signed or empty selections and an already pending document, writes the
    ''' PDF to a share, records it in the documents table, loads the file bytes on the server and
    ''' adds a detail row. Each step uses the previous step's file or id, so the order matters.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' The form is set topmost here and is not reset at the end of this handler.
        Me.TopMost = True

        'declarar variables
        Dim CuantosSeleccionados As Integer = 0
        Dim CualesSeleccionados = 0
        Dim VARFECHAini As Date = "1/1/2921"
        Dim VARFECHAfin As Date = "1/1/2000"
        Dim PorraIDTrabajador As String = ""
        Dim PorraNOMBRETRABAJADOR As Object
        Dim VarPRODUCTOSFirma, VarPLUS, VarSacarPrenda, VARFechaFirmado, VARdatossindefi, VarCAMBIOCAB, VarCAMBIOFIN, VarDatosResiduo As String
        VarPRODUCTOSFirma = ""
        VarPLUS = ""
        VarSacarPrenda = ""
        VARFechaFirmado = ""
        VARdatossindefi = ""
        VarCAMBIOCAB = ""
        VarCAMBIOFIN = ""
        VarDatosResiduo = ""
        Dim VariDSK_IDPRODUCTO As String = ""
        Dim DSK_IDDOC As String = ""
        Dim DSK_ID As String = ""
        Dim laCantidad01 As Object
        Dim Dsk_Cantidad As Object
        Dim laCantidad02 As Object
        Dim DSKTALLASEPC As Object
        Dim DSK_IDDOCUMENTO As Object
        Dim CuantosProdFirmaR As Decimal = 0
        ' Gives the worker grid focus before its selected rows are read.
        DataGridViewSKEtra.Select()
        Dim ERRORPDF As Integer = 0
        Dim encurso As Integer = 0
        Dim LaFIRMAEstado As Integer = 0

        'comprobar que NO haya firmados
        For Each row As DataGridViewRow In DataGridViewSKEtra.SelectedRows
            CuantosSeleccionados = CuantosSeleccionados + 1
            ' SKEFIRMADO is read as a number. A non-zero value in any selected row aborts the
            ' whole operation before anything is written.
            LaFIRMAEstado = Trim(row.Cells("SKEFIRMADO").Value)
            If LaFIRMAEstado <> 0 Then
                MsgBox("Alguno de los productos seleccionados ya estan firmados")
                CuantosSeleccionados = 0
                Exit Sub
            End If
        Next

        ' Reached when nothing is selected in the worker grid.
        If CuantosSeleccionados = 0 Then
            MsgBox("Ninguna prenda seleccionada")
            CuantosSeleccionados = 0

            Exit Sub
        End If

        ' DSK_IDDOC holds SKEPRECIO, DSKTALLASEPC holds PRENDA and DSK_IDDOCUMENTO holds TALLA.
        ' Each selected row prints with its SKECANTIDAD, which is -1 for a return.
        For Each row As DataGridViewRow In DataGridViewSKEtra.SelectedRows
            VariDSK_IDPRODUCTO = Trim(row.Cells("SKEIDPRODUCTO").Value)
            Dsk_Cantidad = Trim(row.Cells("SKECANTIDAD").Value)
            DSK_IDDOC = Trim(row.Cells("SKEPRECIO").Value)
            DSKTALLASEPC = Trim(row.Cells("PRENDA").Value)
            DSK_IDDOCUMENTO = Trim(row.Cells("TALLA").Value)
            ' VarPRODUCTOSFirma keeps the SKEIDDOCUMENTO of the last row read, so only that one
            ' document id is checked below.
            VarPRODUCTOSFirma = Trim(row.Cells("SKEIDDOCUMENTO").Value)

            ' Worker id and name come from form-level variables, the same for every row.
            PorraIDTrabajador = skidtrabador
            PorraNOMBRETRABAJADOR = sktrabador

            ' Each selected row adds one line to the delivered list, for example "1 <garment> -
            ' Talla: M - Precio: 12.50 €", in SelectedRows order.
            VarPLUS = VarPLUS & Dsk_Cantidad & " " & DSKTALLASEPC & " - Talla: " & DSK_IDDOCUMENTO & " - Precio: " & DSK_IDDOC & " €" & vbLf
            ' The total adds SKEPRECIO once per row without using SKECANTIDAD, so a return row
            ' priced 8 adds 8 like a delivery. Rows at 12.50 and 8 give 20.50, the amount printed
            ' as the deposit.
            CuantosProdFirmaR = CuantosProdFirmaR + DSK_IDDOC
        Next

        'si ya hay documento sin fimar, salir
        If VarPRODUCTOSFirma > 0 Then
            ' Looks for detail rows of that document joined to its documents row. Any match means
            ' it was already sent, and the handler stops without writing a new PDF.
            Dim VerUltimaFecha As New SqlCommand("SELECT [DDPIDDOCUMENTO],DSESTADODOC
            FROM [PRIVAVIA].[dbo].[DETALLEDOCUMENTOS] inner join DOCUMENTOS on DDPIDDOCUMENTO = DSID
            where DDPIDDOCUMENTO = @iddocumento", ConexionPrivavia)
            VerUltimaFecha.Parameters.AddWithValue("@iddocumento", VarPRODUCTOSFirma)
            Dim VerUltimaFecha_tabla As New DataTable
            Dim VerUltimaFecha_sa As New SqlDataAdapter(VerUltimaFecha)

            Try
                VerUltimaFecha_sa.Fill(VerUltimaFecha_tabla)
            Catch ex As Exception
                MsgBox("No se ha podido obtener el estado del docuemto enviado a firma", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            If VerUltimaFecha_tabla.Rows.Count > 0 Then
                MsgBox("Ya hay un documento eviado a firamar", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        'FECHA
        Dim Porradia As String
        Dim Porramen As String
        Dim PorraAO As String
        ' Day, month and year are cut by position from Date.Now's text, which assumes a dd/MM/yyyy
        ' layout in the current culture. Under another layout the parts and FechaHoy come out in
        ' the wrong places.
        Porradia = Mid(Date.Now, 1, 2)
        Porramen = Mid(Date.Now, 4, 2)
        PorraAO = Mid(Date.Now, 7, 4)
        Dim FechaHoy = Porradia & "/" & Porramen & "/" & PorraAO

        ' PorraDoc is the document name: "7", employee, company, centre, CliTraMensual,
        ' CatTraMensual, day, month, year and worker id, joined without separators. It is assigned
        ' before the PDF opens because the page event prints it in the footer. The same inputs on
        ' the same day give the same name, so a second run overwrites the file and reuses the
        ' documents row.
        PorraDoc = Trim(VarCAMBIOCAB) & "7" & Trim(IDEmpleado) & Trim(valorEmpresa) & Trim(valorCentro) & Trim(CliTraMensual) & Trim(CatTraMensual) & Trim(Porradia) & Trim(Porramen) & Trim(PorraAO) & skidtrabador

        Dim PORRACEN1 As Integer
        Dim PORRACEN2 As Integer
        PORRACEN1 = Convert.ToInt32(valorEmpresa)
        PORRACEN2 = Convert.ToInt32(valorCentro)

        'INICIO procesar PDF
        Dim DirectorioINI = My.Application.Info.DirectoryPath
        ' The PDF is written straight to a UNC path built from rutacapIP. SQL Server later reads
        ' this same path, so both this machine and the database server must reach it.
        Dim ArchivoWordINI As String = "\\" & rutacapIP & "\datos\fotos\" & PorraDoc & ".pdf"

        Dim PorraColorFondo As New BaseColor(218, 141, 27) 'naranja
        Dim PorraColorFondo2 As New BaseColor(0, 74, 75) 'azul
        Dim PorraColorFondo3 As New BaseColor(139, 18, 2) 'rojo

        ' A4 page; the text positions below are absolute points on a page of about 595 by 842.
        Dim Porradocu As New Document(iTextSharp.text.PageSize.A4)

        PDFEmpresa = "PRIVAVIA® STAFF HOTEL (TRABAJO TEMPORAL)"
        PDFCIF = "B00000000"
        Dim escritorPdf As PdfWriter
        Try
            ' FileMode.Create truncates an existing file of the same name, and FileShare.None
            ' locks it until the document is closed.
            escritorPdf = PdfWriter.GetInstance(Porradocu, New FileStream(ArchivoWordINI, FileMode.Create, FileAccess.Write, FileShare.None))
        Catch ex As Exception
            MsgBox("No se ha podido crear el documento" & vbLf & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Porradocu.AddTitle("Entrega Uniformes")
        Porradocu.AddAuthor("GrupoPrivavia")
        Porradocu.AddCreationDate()
        Porradocu.AddSubject("Entrega Uniformes")
        Porradocu.SetMargins(28.5F, 28.5F, 90, 57)


        Dim PorraColorLetra As iTextSharp.text.Font
        PorraColorLetra = FontFactory.GetFont("Helvetica", 8, 0, BaseColor.BLACK)

        Dim PorraColorLetra1x As iTextSharp.text.Font
        PorraColorLetra1x = FontFactory.GetFont("Helvetica", 8, 0, PorraColorFondo3)
        Dim PorraColorLetra2 As iTextSharp.text.Font
        PorraColorLetra2 = FontFactory.GetFont("Helvetica", 8, 0, PorraColorFondo2)
        Dim PorraColorLetra3 As iTextSharp.text.Font
        PorraColorLetra3 = FontFactory.GetFont("Helvetica", 7, 0, BaseColor.BLACK)

        'Tabla de productos
        Dim Tabla1 As New PdfPTable(10)
        Dim refTable1() As Object = New Object(10) {}

        ' The page event must be attached before Open, since the first page's OnStartPage draws
        ' the header, footer and logo.
        Dim EventoPagina As New CClassPDFPage()
        escritorPdf.PageEvent = EventoPagina

        '''ABRIMOS EL PDF
        Porradocu.Open()

        Dim ColorFondo1 As New BaseColor(218, 141, 27) 'naranja
        Tabla1.WidthPercentage = 100

        Dim porraWIDTH() As Single = {20.0F, 12.0F, 80.0F, 50.0F, 16.0F, 30.0F, 15.0F, 30.0F, 15.0F, 60.0F}
        Tabla1.SetWidths(porraWIDTH)
        Dim VarUsuario As Integer = 0

        Dim texto2 As New Chunk("Android")
        texto2.SetAnchor("https://play.google.com/store/apps/details?id=com.example.trabajador")
        Dim texto3 As New Chunk("Iphone")
        texto3.SetAnchor("https://apps.apple.com/es/app/app-trabajador/id0000000000")
        texto2.Font.IsItalic()
        texto3.Font.IsItalic()
        texto2.Font.Size = 8
        texto3.Font.Size = 8
        texto3.Font.Color = BaseColor.BLUE
        texto2.Font.Color = BaseColor.BLUE

        Dim NumPagina As Integer = 1
        Dim PDFcode As String = ""
        Dim PDFnumPlantillaVal As Integer = 0
        Dim PDfPlantillaNombreVal As String = ""

        'LETRAS GRANDES
        Dim cb As PdfContentByte = escritorPdf.DirectContent

        Dim ct As ColumnText = New ColumnText(cb)
        Dim RELLENO As ColumnText = New ColumnText(cb)

        ' The page content is one ColumnText placed on the direct content at absolute coordinates,
        ' not added through the document flow.
        ct.AddElement(New Paragraph(vbLf & vbLf & vbLf & "ENTREGA UNIFORME" & vbLf & vbLf, FontFactory.GetFont("Helvetica", 20)))
        ct.AddElement(New Paragraph("Código del trabajador: " & skidtrabador & vbLf, FontFactory.GetFont("Helvetica", 10)))
        ct.AddElement(New Paragraph("Fecha: " & FechaHoy & vbLf & vbLf, FontFactory.GetFont("Helvetica", 10)))
        ct.AddElement(New Paragraph("TRABAJADOR:", FontFactory.GetFont("Helvetica", 10)))
        ct.AddElement(New Paragraph(Trim(sktrabador), FontFactory.GetFont("Helvetica-Bold", 10)))
        ct.AddElement(New Paragraph("DNI/NIE: " & ElDNI & vbLf & vbLf, FontFactory.GetFont("Helvetica", 10)))
        ct.AddElement(New Paragraph("PRENDAS ENTREGADAS:" & vbLf, FontFactory.GetFont("Helvetica", 10)))
        ' VarPLUS holds one line per selected row, each already ending in a line feed.
        ct.AddElement(New Paragraph(VarPLUS & vbLf & vbLf & vbLf & vbLf, FontFactory.GetFont("Helvetica-Bold", 10)))
        ' CuantosProdFirmaR prints with the default Decimal formatting of the current culture.
        ct.AddElement(New Paragraph("La empresa Privavia me descontará de la nómina la cantidad de " & CuantosProdFirmaR & " € en concepto de depósito del uniforme." & vbLf, FontFactory.GetFont("Helvetica", 10)))
        ct.AddElement(New Paragraph("En caso de entregar el uniforme en condiciones no aptas para la utilización del mismo, la empresa se reserva el derecho a la NO devolución del importe anteriormente dicho." & vbLf & vbLf & vbLf & vbLf & vbLf, FontFactory.GetFont("Helvetica", 10)))
        ' This marker paragraph is drawn in white, so it doesn't show on the white page while its
        ' text stays in the PDF content.
        ct.AddElement(New Paragraph("                             ##Trabajador" & vbLf & vbLf & vbLf & vbLf, FontFactory.GetFont("Helvetica", 10, BaseColor.WHITE)))

        Dim Columns1(1) As stColumna
        Columns1(0).MargenIzquierdo = 25
        Columns1(0).MargenDerecho = 570
        ' The column is bounded by x 25 and 570 and runs from y 80 up to the full page height,
        ' with 20-point leading and justified text.
        ct.SetSimpleColumn(Columns1(0).MargenDerecho, 80, Columns1(0).MargenIzquierdo, Porradocu.PageSize.Height, 20, Element.ALIGN_JUSTIFIED)

        Dim estadoColumna As Integer = 0
        Dim estadoColumna2 As Integer = 0
        ' Go lays out what fits in that one column; the document has a single page, matching the
        ' fixed "1/1" footer.
        estadoColumna = ct.Go()

        'AÑADIR AL PDF
        Porradocu.Close()

        ' Closing the document first flushes and closes the file, which the server reads further
        ' down. The server's GETDATE comes from a TOP 1 select on RESTAURACION, so that table
        ' needs at least one row.
        Dim FechaSrv As New SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION ", ConexionPrivavia)
        Dim FechaSrv_tabla As New DataTable
        Dim FechaSrv_sa As New SqlDataAdapter(FechaSrv)

        Try
            FechaSrv_sa.Fill(FechaSrv_tabla)
        Catch ex As Exception
            MsgBox("No se ha podido obtener la fecha del servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' The server time is kept as text in the client's culture and passed back as a parameter
        ' for the document dates.
        Dim FECHASERVERSIBE As String = Convert.ToString(FechaSrv_tabla.Rows(0)("FECHASERVER"))

        'INSERT documentos
        Dim PETIDOSP2 As New SqlCommand("select * from  documentos  where DSNOMBREDOC = @nombredoc", ConexionPrivavia)
        ' Whether a documents row with this name exists decides between update and insert.
        PETIDOSP2.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
        Dim PETIDOSP2_sa As New SqlDataAdapter(PETIDOSP2)
        Dim PETIDOSP2_tabla As New DataTable


        Try
            PETIDOSP2_sa.Fill(PETIDOSP2_tabla)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Error al añadir los datos del documento" & vbLf & ex.Message)
            Exit Sub
        End Try

        ' When the name already exists, its DSCONTADOR is set to '1' and no row is added, so the
        ' later lookup by name finds the existing DSID.
        If PETIDOSP2_tabla.Rows.Count > 0 Then
            'UPDATE contador  a 1 y hacermos el insert
            Dim PETIDOSP3 As New SqlCommand("UPDATE documentos SET DSCONTADOR = '1' where DSNOMBREDOC = @nombredoc", ConexionPrivavia)
            PETIDOSP3.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
            Dim PETIDOSP3_sa As New SqlDataAdapter(PETIDOSP3)
            Dim PETIDOSP3_tabla As New DataTable

            Try
                PETIDOSP3_sa.Fill(PETIDOSP3_tabla)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MsgBox("Error al añadir los datos del documento" & vbLf & ex.Message)
                Exit Sub
            End Try
        Else
            'No hay documento ninguno en tabla documentos
            Dim PETIDOSP3 As New SqlCommand("insert into documentos ([DSFECHAINI],[DSTIPODOC],[DSIDTRABAJADOR],[DSIDEMPLEADO],
            [DSNOMBREDOC],[DSEMPRESA],[DSCENTRO],[DSFECHAFIN],[DSFECHAACC])
            values(@fechaini,'6',@idtrabajador,@idempleado,@nombredoc,@empresa,@centro
            ,@fechaserver,@fechaserver)", ConexionPrivavia)
            ' DSFECHAINI gets the client's date text, while the end and access dates get the
            ' server time; DSTIPODOC is '6'.
            PETIDOSP3.Parameters.AddWithValue("@fechaini", FechaHoy)
            PETIDOSP3.Parameters.AddWithValue("@idtrabajador", skidtrabador)
            PETIDOSP3.Parameters.AddWithValue("@idempleado", IDEmpleado)
            PETIDOSP3.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
            ' Company and centre come from skempresa and skcentro, not from skempresaTra, which
            ' picks the logo.
            PETIDOSP3.Parameters.AddWithValue("@empresa", skempresa)
            PETIDOSP3.Parameters.AddWithValue("@centro", skcentro)
            PETIDOSP3.Parameters.AddWithValue("@fechaserver", FECHASERVERSIBE)
            Dim PETIDOSP3_sa As New SqlDataAdapter(PETIDOSP3)
            Dim PETIDOSP3_tabla As New DataTable

            Try
                PETIDOSP3_sa.Fill(PETIDOSP3_tabla)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MsgBox("Error al añadir los datos del documento" & vbLf & ex.Message)
                Exit Sub
            End Try
        End If

        'seleccionamos el ultimo id
        Dim PETIDOS As New SqlCommand("SELECT DSID FROM DOCUMENTOS
        WHERE DSNOMBREDOC = @nombredoc ", ConexionPrivavia)
        ' Fetches the DSID by name; Rows(0) takes the first row the server returns.
        PETIDOS.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
        Dim PETIDOS_sa As New SqlDataAdapter(PETIDOS)
        Dim PETIDOS_tabla As New DataTable

        Try
            PETIDOS_sa.Fill(PETIDOS_tabla)
        Catch ex As Exception
            MsgBox("No se ha podido obtener el ID DE DOCUMENTO", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Dim PORRADOCID As String = Convert.ToString(PETIDOS_tabla.Rows(0)("DSID"))

        laCantidad02 = lasfechaspc(cuentalasfechas)
        ' OPENROWSET BULK needs a literal file path, so the path goes into the SQL text with
        ' single quotes doubled. The server reads the file and stores it as one binary value in
        ' DSDOCUMENTO.
        Dim PetMat1PDF As New SqlCommand("UPDATE DOCUMENTOS SET DSDOCUMENTO = (SELECT * FROM OPENROWSET(BULK '" & Replace(ArchivoWordINI, "'", "''") & "', SINGLE_BLOB) AS DSDOCUMENTO)
            WHERE DSID = @dsid", ConexionPrivavia)
        PetMat1PDF.Parameters.AddWithValue("@dsid", PORRADOCID)

        Dim PetMat1PDF_tabla As New DataTable
        Dim PetMat1PDF_sa As New SqlDataAdapter(PetMat1PDF)
        Try
            PetMat1PDF_sa.Fill(PetMat1PDF_tabla)
        Catch ex As Exception
            MsgBox("No se ha podido añadir el DOCUMENTO" & vbLf & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' The detail row ties the document to the worker with state '1' and request id '0'. The
        ' pending-document check at the start of this handler looks for this kind of row.
        Dim PetMat1 As New SqlCommand("insert into DETALLEDOCUMENTOS ([DDPIDDOCUMENTO] ,[DDPIDPETICIONSG],[DDPIDTRABAJADOR],[DDPTIPOESTADO] 
        ,[DDPFECHAMOV],[DDPIDEMPLEADO])
        values (@dsid,'0',@idtrabajador,'1',@fechaserver,@idempleado)", ConexionPrivavia)
        PetMat1.Parameters.AddWithValue("@dsid", PORRADOCID)
        PetMat1.Parameters.AddWithValue("@idtrabajador", skidtrabador)
        PetMat1.Parameters.AddWithValue("@fechaserver", FECHASERVERSIBE)
        PetMat1.Parameters.AddWithValue("@idempleado", IDEmpleado)

        Dim PetMat1_sa As New SqlDataAdapter(PetMat1)
        Dim PetMat1_tabla As New DataTable


        Try
            PetMat1_sa.Fill(PetMat1_tabla)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Error al insertr detalle del documento")
            Exit Sub
        End Try

        MsgBox("Documento enviado con exito")
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Page event that, at each page start, draws a fixed header block, a footer with document
    ''' number and version, a fixed page label, and a logo chosen by company.
    ''' </summary>
    Public Class CClassPDFPage
        Inherits PdfPageEventHelper

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Runs as each page starts, before its content. It reads PorraDoc, VERSIONsgt and
        ''' skempresaTra, so those must be set before the document opens.
        ''' </summary>
        Public Overrides Sub OnStartPage(ByVal writer As PdfWriter, ByVal document As Document)
            'Añadimos el copyright
            PDFEmpresa = "PRIVAVIA STAFF HOTEL (TRABAJO TEMPORAL)"
            PDFCIF = "B00000000"
            Dim ELCOLORTEXTO As New BaseColor(0, 74, 75) 'azul
            Dim PorraColorLetra2 As iTextSharp.text.Font
            PorraColorLetra2 = FontFactory.GetFont("Helvetica", 8, 0, ELCOLORTEXTO)
            ' %%%%%%%%%%%% CABECERA   %%%%%%%%%%%%%%%%%%%%%
            Dim App_imagen As iTextSharp.text.Image
            'LOGO


            Dim cb2 As PdfContentByte = writer.DirectContent
            ' Header contact lines are centred at x 520, from y 820 down to 790 in 10-point steps,
            ' in 8-point bold.
            cb2.BeginText()
            cb2.SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, 0).BaseFont, 8)
            cb2.SetColorFill(BaseColor.BLACK)
            cb2.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Gruposherco", 520, 820, 0)
            cb2.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 91 000 0000", 520, 810, 0)
            cb2.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.empresa.example", 520, 800, 0)
            cb2.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "recepcion@empresa.example", 520, 790, 0)
            cb2.EndText()
            cb2 = Nothing
            ' Footer lines go at x 65, y 45, 37 and 29 in 6-point type; the page label follows at
            ' x 550, y 25 in 10-point type.
            Dim cb As PdfContentByte = writer.DirectContent
            cb.BeginText()
            cb.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, 2, ELCOLORTEXTO).BaseFont, 6)
            cb.SetColorFill(BaseColor.BLACK)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión(" & VERSIONsgt & ")", 65, 45, 0)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & PorraDoc, 65, 37, 0)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Trim(VERSIONsgt), 65, 29, 0)
            'paginas
            cb.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, 0).BaseFont, 10)
            cb.SetColorFill(BaseColor.BLACK)
            ' The page label is fixed text; it doesn't count pages.
            cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Página: 1/1", 550, 25, 0)
            cb.EndText()
            PDFPorra = ""
            ' Logo is chosen by the worker's company code: "1", "3", "5" and "6" each have an
            ' image scaled to 4 percent near the top left at y 790. Any other code gets no logo.
            Select Case skempresaTra
                Case "1"
                    App_imagen = ImagenPDF.GetInstance(My.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)
                    App_imagen.SetAbsolutePosition(28, 790)
                    App_imagen.ScalePercent(4.0F)
                    document.Add(App_imagen)
                Case "3"
                    App_imagen = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, System.Drawing.Imaging.ImageFormat.Png)
                    App_imagen.SetAbsolutePosition(28, 790)
                    App_imagen.ScalePercent(4.0F)
                    document.Add(App_imagen)
                Case "5"
                    App_imagen = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, System.Drawing.Imaging.ImageFormat.Png)
                    App_imagen.SetAbsolutePosition(28, 790)
                    App_imagen.ScalePercent(4.0F)
                    document.Add(App_imagen)
                Case "6"
                    App_imagen = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Png)
                    App_imagen.SetAbsolutePosition(25, 790)
                    App_imagen.ScalePercent(4.0F)
                    document.Add(App_imagen)
            End Select

        End Sub
    End Class

    ''' <summary>
    ''' Pair of horizontal bounds for a text column; only the first element of Columns1 is filled
    ''' and used.
    ''' </summary>
    Private Structure stColumna
        Public MargenDerecho As Single
        Public MargenIzquierdo As Single
    End Structure

End Class
