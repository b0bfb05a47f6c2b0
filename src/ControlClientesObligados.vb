' Manages which clients sit on the CLIENTESOBLIGADOS list, using two grids. DataGridViewCLSO lists
' eligible empresa-1 clients from no3001.dbo.clientes that are not on the list yet.
' DataGridViewCLOB lists the list rows joined back to their client records. Load fills both grids.
' The add handler inserts the selected left-grid rows and the remove handler deletes the selected
' right-grid rows by clpid; each writes one MODIFPETICIONES entry per client, closes its
' CadenaConexionPrivavia connection, and then rebuilds both grids with the same queries, column
' layout and label mapping as Load.
Imports System.Data.SqlClient

Public Class ControlClientesObligados
    ''' <summary>
    ''' Fills both grids when the form opens. Both click handlers repeat these exact steps after
    ''' their writes, so any change to a query, a column index, a cell name or a label here must
    ''' also be made in both reloads to keep the three in step.
    ''' </summary>
    Private Sub ControlClientesObligados_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cursor = Cursors.WaitCursor

        ' Both queries run on this one connection and reach no3001 and privavia by three-part
        ' names, so both databases must be reachable from the server behind CadenaConexionSYDANIA.
        Dim CX As New SqlConnection(CadenaConexionSYDANIA)
        CX.Open()


        ' Source for the left grid. It keeps clients of empresa 1 that are not blocked, whose
        ' centro is not '99', whose code is below '2000' and not in the excluded list, and that
        ' have no CLIENTESOBLIGADOS row with the same empresa, code and centro. The two '' columns
        ' are empty placeholders that the label loop fills, and the column order must stay as it
        ' is because the setup below addresses columns by index 0 to 5.
        Dim cms As New SqlCommand("SELECT '' as empresa,[clempresa],'' as centro,[clcentro],[clcodigo],[clnombre]
      FROM [no3001].[dbo].[clientes]
	  where (clcodigo <> '199' AND clcodigo <> '402' AND clcodigo <> '520' AND clcodigo <> '1000'  AND clcodigo <> '268' and clcodigo <> '0' and clcodigo <> '1001')
	  and (clbloqueado ='N') and clcodigo < '2000' and clcentro <> '99' and clempresa = 1
	  and not exists ( select CLPIDCLIENTE from privavia.dbo.CLIENTESOBLIGADOS where clpempresa = clempresa and clcodigo = clpidcliente
	  and clpcentro = clcentro )
	  order by clempresa,clcentro,clnombre", CX)
        Dim tablax As New DataTable
        Dim adpx As New SqlDataAdapter(cms)
        ' CX is already open, so Fill uses it and leaves it open. Fill reads every row into
        ' tablax, so the grid keeps working after CX is closed.
        adpx.Fill(tablax)
        ' Binding creates one grid column per query column, named after the query's aliases. The
        ' cell lookups by name in the label loop and in the add handler depend on those names.
        DataGridViewCLSO.DataSource = tablax
        DataGridViewCLSO.Columns(0).HeaderText = "Emp"
        DataGridViewCLSO.Columns(0).Width = 40
        ' The raw empresa and centro codes stay in the grid, only hidden. The label loop and the
        ' add handler still read them by cell name.
        DataGridViewCLSO.Columns(1).Visible = False
        DataGridViewCLSO.Columns(2).HeaderText = "Centro"
        DataGridViewCLSO.Columns(2).Width = 80
        DataGridViewCLSO.Columns(3).Visible = False
        DataGridViewCLSO.Columns(4).HeaderText = "Cod"
        DataGridViewCLSO.Columns(4).Width = 40
        DataGridViewCLSO.Columns(5).HeaderText = "Cliente"
        DataGridViewCLSO.Columns(5).Width = 280
        ' Indexes 0 to 5 cover every column this query returns.
        For i = 0 To 5
            DataGridViewCLSO.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' Turns the hidden codes into readable labels in the placeholder columns. Trim turns each
        ' value into a string without surrounding spaces, so a numeric 1 or a padded '1 ' both
        ' match "1". A code with no branch leaves its placeholder blank. The query keeps only
        ' clempresa = 1, so in this grid only the ETT branch can match.
        For Each rowx As DataGridViewRow In DataGridViewCLSO.Rows
            ' DBNull is tested first because converting DBNull to a string for Trim would fail.
            If Not rowx.Cells("clempresa").Value Is DBNull.Value Then
                If Trim(rowx.Cells("clempresa").Value) = "1" Then
                    ' Writing to a bound cell stores the label in the tablax row in memory.
                    ' Nothing is written to the database.
                    rowx.Cells("empresa").Value = "ETT"
                End If
                If Trim(rowx.Cells("clempresa").Value) = "3" Then
                    rowx.Cells("empresa").Value = "OUT"
                End If
                If Trim(rowx.Cells("clempresa").Value) = "5" Then
                    rowx.Cells("empresa").Value = "ALD"
                End If
                If Trim(rowx.Cells("clempresa").Value) = "6" Then
                    rowx.Cells("empresa").Value = "RIA"
                End If
            End If
            ' Each If compares the same trimmed code against a different literal, so at most one
            ' centro label is set. For example, '19' gives Guadalajara and '99' never reaches the
            ' grid because of the query filter.
            If Not rowx.Cells("clcentro").Value Is DBNull.Value Then
                If Trim(rowx.Cells("clcentro").Value) = "1" Then
                    rowx.Cells("centro").Value = "Madrid"
                End If
                If Trim(rowx.Cells("clcentro").Value) = "3" Then
                    rowx.Cells("centro").Value = "Sevilla"
                End If
                If Trim(rowx.Cells("clcentro").Value) = "2" Then
                    rowx.Cells("centro").Value = "Malaga"
                End If
                If Trim(rowx.Cells("clcentro").Value) = "19" Then
                    rowx.Cells("centro").Value = "Guadalajara"
                End If
                If Trim(rowx.Cells("clcentro").Value) = "8" Then
                    rowx.Cells("centro").Value = "Barcelona"
                End If
                If Trim(rowx.Cells("clcentro").Value) = "48" Then
                    rowx.Cells("centro").Value = "Bilbao"
                End If
                If Trim(rowx.Cells("clcentro").Value) = "46" Then
                    rowx.Cells("centro").Value = "Valencia"
                End If
                End If
            Next

            ' Source for the right grid. It takes every CLIENTESOBLIGADOS row joined to its client
            ' on empresa, code and centro. The join is inner, so a list row whose client record no
            ' longer matches all three values is not shown and cannot be removed from this form.
            ' clpid comes last as column 6 and is the key the remove handler deletes by.
            Dim cmsc As New SqlCommand("SELECT '' as empresa,[CLPEMPRESA],'' as centro,clpcentro,[CLPIDCLIENTE],clnombre,clpid
      FROM [PRIVAVIA].[dbo].[CLIENTESOBLIGADOS] inner join no3001.dbo.clientes on clempresa = clpempresa
	  and clpidcliente = clcodigo and clcentro = clpcentro
	  order by clpempresa,clpcentro,clnombre", CX)
            Dim tablaxc As New DataTable
            Dim adpxc As New SqlDataAdapter(cmsc)
            adpxc.Fill(tablaxc)
            DataGridViewCLOB.DataSource = tablaxc
            DataGridViewCLOB.Columns(0).HeaderText = "Emp"
            DataGridViewCLOB.Columns(0).Width = 40
            DataGridViewCLOB.Columns(1).Visible = False
            DataGridViewCLOB.Columns(2).HeaderText = "Centro"
            DataGridViewCLOB.Columns(2).Width = 80
            DataGridViewCLOB.Columns(3).Visible = False
            DataGridViewCLOB.Columns(4).HeaderText = "Cod"
            DataGridViewCLOB.Columns(4).Width = 40
            DataGridViewCLOB.Columns(5).HeaderText = "Cliente"
            DataGridViewCLOB.Columns(5).Width = 280
            ' clpid stays in the grid only as a hidden key for deletion.
            DataGridViewCLOB.Columns(6).Visible = False

        ' Both tables are fully loaded at this point, so the header and label work below needs no
        ' connection.
        CX.Close()

        ' This grid has one more column than the left one, so the loop runs to index 6.
        For i = 0 To 6
            DataGridViewCLOB.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' Same label mapping as the left grid, read from clpempresa and clpcentro. This query has
        ' no empresa filter, so any of the four empresa labels can appear here.
        For Each rowadd As DataGridViewRow In DataGridViewCLOB.Rows
            If Not rowadd.Cells("clpempresa").Value Is DBNull.Value Then
                If Trim(rowadd.Cells("clpempresa").Value) = "1" Then
                    rowadd.Cells("empresa").Value = "ETT"
                End If
                If Trim(rowadd.Cells("clpempresa").Value) = "3" Then
                    rowadd.Cells("empresa").Value = "OUT"
                End If
                If Trim(rowadd.Cells("clpempresa").Value) = "5" Then
                    rowadd.Cells("empresa").Value = "ALD"
                End If
                If Trim(rowadd.Cells("clpempresa").Value) = "6" Then
                    rowadd.Cells("empresa").Value = "RIA"
                End If
            End If
            If Not rowadd.Cells("clpcentro").Value Is DBNull.Value Then
                If Trim(rowadd.Cells("clpcentro").Value) = "1" Then
                    rowadd.Cells("centro").Value = "Madrid"
                End If
                If Trim(rowadd.Cells("clpcentro").Value) = "3" Then
                    rowadd.Cells("centro").Value = "Sevilla"
                End If
                If Trim(rowadd.Cells("clpcentro").Value) = "2" Then
                    rowadd.Cells("centro").Value = "Malaga"
                End If
                If Trim(rowadd.Cells("clpcentro").Value) = "19" Then
                    rowadd.Cells("centro").Value = "Guadalajara"
                End If
                If Trim(rowadd.Cells("clpcentro").Value) = "8" Then
                    rowadd.Cells("centro").Value = "Barcelona"
                End If
                If Trim(rowadd.Cells("clpcentro").Value) = "48" Then
                    rowadd.Cells("centro").Value = "Bilbao"
                End If
                If Trim(rowadd.Cells("clpcentro").Value) = "46" Then
                    rowadd.Cells("centro").Value = "Valencia"
                End If
            End If
        Next

        ' The wait cursor set at the start is restored only here, after both grids are labelled.
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Adds every selected left-grid client to CLIENTESOBLIGADOS, logs each addition, then rebuilds
    ''' both grids. After the rebuild, the added clients drop out of the left grid through NOT
    ''' EXISTS and show up in the right one through the join.
    ''' </summary>
    Private Sub PictureBox3PREP_Click(sender As Object, e As EventArgs) Handles PictureBox3PREP.Click
        Cursor = Cursors.WaitCursor
        ' The write connection opens before the selection check, so every early exit below closes
        ' it itself.
        Dim cxs As New SqlConnection(CadenaConexionPrivavia)
        cxs.Open()

        Dim NSELECCIONA = 0
        ' Only rows whose Selected flag is set are counted. Selecting single cells without
        ' selecting the whole row leaves the flag false and counts as nothing selected.
        For i = 0 To DataGridViewCLSO.Rows.Count - 1
            If DataGridViewCLSO.Rows(i).Selected = True Then
                NSELECCIONA = NSELECCIONA + 1
            End If
        Next

        If NSELECCIONA = 0 Then
            MsgBox("Nada que autorizar")
            Cursor = Cursors.Default
            cxs.Close()
            Exit Sub
        End If

        ' Rows are walked by index. The grid is not rebound until after the loop, so the indexes
        ' stay valid while the inserts run.
        For y = 0 To DataGridViewCLSO.Rows.Count - 1
            If DataGridViewCLSO.Rows(y).Selected = True Then


                ' The values come from the hidden code columns, not from the label columns. The
                ' stored empresa and centro are therefore the raw codes that the NOT EXISTS test
                ' and the join compare against.
                Dim centrox = Trim(DataGridViewCLSO.Rows(y).Cells("clcentro").Value)
                Dim empresax = Trim(DataGridViewCLSO.Rows(y).Cells("clempresa").Value)
                Dim codigox = Trim(DataGridViewCLSO.Rows(y).Cells("clcodigo").Value)
                Dim cmsf As New SqlCommand("insert into [CLIENTESOBLIGADOS] (CLPEMPRESA,CLPIDCLIENTE,CLPFECHA,CLPIDEMPLEADO,CLPCENTRO) 
                values (@empresa,@codigo,@fecha,@empleado,@centro)", cxs)
                cmsf.Parameters.AddWithValue("@empresa", empresax)
                cmsf.Parameters.AddWithValue("@codigo", codigox)
                ' The date is sent as the text CStr produces, so its format follows the regional
                ' settings of the machine running the form.
                cmsf.Parameters.AddWithValue("@fecha", CStr(Date.Now))
                cmsf.Parameters.AddWithValue("@empleado", IDEmpleado)
                cmsf.Parameters.AddWithValue("@centro", centrox)
                Dim tablaxf As New DataTable
                Dim adpxf As New SqlDataAdapter(cmsf)
                ' Fill is used only to run the INSERT. It returns no rows, so tablaxf stays empty.
                ' If it fails, the loop stops: clients inserted earlier in the loop keep their
                ' rows and log entries, later selected rows are not tried, and the grids are not
                ' rebuilt.
                Try

                adpxf.Fill(tablaxf)
            Catch ex As Exception
                MsgBox("No se ha podido añadir al cliente", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                cxs.Close()
                Exit Sub
            End Try


            ' The log id is the current maximum plus one. For example, a MAX of 41 writes 42. An
            ' empty MODIFPETICIONES counts as 0.
            Dim cmsm As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", cxs)
            Dim adp As New SqlDataAdapter(cmsm)
            Dim tabla As New DataTable
            adp.Fill(tabla)
            Dim modi As Integer
            ' The MAX value goes through text and is converted back to Integer by the assignment.
            ' It is then sent as text again through CStr.
            modi = Convert.ToString(tabla.Rows(0)("IDMODIFICACION"))
            modi = modi + 1
            Dim cmsx As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,MODIFICACION) 
                    VALUES(@modi,@peticion,@usuario,@fecha,@modificacion)", cxs)
            cmsx.Parameters.AddWithValue("@modi", CStr(modi))
            ' If ResID is Nothing, an empty string is sent as the request id.
            cmsx.Parameters.AddWithValue("@peticion", If(ResID, ""))
            cmsx.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
            cmsx.Parameters.AddWithValue("@fecha", CStr(Date.Now))
            ' The log text records only the trimmed client code. Empresa and centro are not
            ' included. For example, code 57 gives "Añadido el cliente 57 a clientes obligados
            ' para la firma".
            cmsx.Parameters.AddWithValue("@modificacion", "Añadido el cliente " + Trim(codigox) + " a clientes obligados" + " para la firma")
            Dim adpxm As New SqlDataAdapter(cmsx)
            Dim tablaxm As New DataTable
            ' One log row is written per client, and only after that client's insert has
            ' succeeded.
            adpxm.Fill(tablaxm)

            End If

        Next
        ' The Privavia connection is closed before the reload. The reload uses CadenaConexionSYDANIA
        ' because both queries name their databases in full.
        cxs.Close()

        Dim CX As New SqlConnection(CadenaConexionSYDANIA)
        CX.Open()


            ' The rebuild repeats Load step for step. Replacing the DataSource also drops the
            ' current selection, so a second click finds nothing selected unless the user selects
            ' again.
            Dim cms As New SqlCommand("SELECT '' as empresa,[clempresa],'' as centro,[clcentro],[clcodigo],[clnombre]
      FROM [no3001].[dbo].[clientes]
	  where (clcodigo <> '199' AND clcodigo <> '402' AND clcodigo <> '520' AND clcodigo <> '1000'  AND clcodigo <> '268' and clcodigo <> '0' and clcodigo <> '1001')
	  and (clbloqueado ='N') and clcodigo < '2000' and clcentro <> '99' and clempresa = 1
	  and not exists ( select CLPIDCLIENTE from privavia.dbo.CLIENTESOBLIGADOS where clpempresa = clempresa and clcodigo = clpidcliente
	  and clpcentro = clcentro )
	  order by clempresa,clcentro,clnombre", CX)
            Dim tablax As New DataTable
            Dim adpx As New SqlDataAdapter(cms)
            adpx.Fill(tablax)
            ' A new DataSource brings new columns, so the headers, widths, hidden columns and
            ' colours below have to be applied again every time.
            DataGridViewCLSO.DataSource = tablax
            DataGridViewCLSO.Columns(0).HeaderText = "Emp"
            DataGridViewCLSO.Columns(0).Width = 40
            DataGridViewCLSO.Columns(1).Visible = False
            DataGridViewCLSO.Columns(2).HeaderText = "Centro"
            DataGridViewCLSO.Columns(2).Width = 80
            DataGridViewCLSO.Columns(3).Visible = False
            DataGridViewCLSO.Columns(4).HeaderText = "Cod"
            DataGridViewCLSO.Columns(4).Width = 40
            DataGridViewCLSO.Columns(5).HeaderText = "Cliente"
            DataGridViewCLSO.Columns(5).Width = 280
            For i = 0 To 5
                DataGridViewCLSO.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next

            For Each rowx As DataGridViewRow In DataGridViewCLSO.Rows
                If Not rowx.Cells("clempresa").Value Is DBNull.Value Then
                    If Trim(rowx.Cells("clempresa").Value) = "1" Then
                        rowx.Cells("empresa").Value = "ETT"
                    End If
                    If Trim(rowx.Cells("clempresa").Value) = "3" Then
                        rowx.Cells("empresa").Value = "OUT"
                    End If
                    If Trim(rowx.Cells("clempresa").Value) = "5" Then
                        rowx.Cells("empresa").Value = "ALD"
                    End If
                    If Trim(rowx.Cells("clempresa").Value) = "6" Then
                        rowx.Cells("empresa").Value = "RIA"
                    End If
                End If
                If Not rowx.Cells("clcentro").Value Is DBNull.Value Then
                    If Trim(rowx.Cells("clcentro").Value) = "1" Then
                        rowx.Cells("centro").Value = "Madrid"
                    End If
                    If Trim(rowx.Cells("clcentro").Value) = "3" Then
                        rowx.Cells("centro").Value = "Sevilla"
                    End If
                    If Trim(rowx.Cells("clcentro").Value) = "2" Then
                        rowx.Cells("centro").Value = "Malaga"
                    End If
                    If Trim(rowx.Cells("clcentro").Value) = "19" Then
                        rowx.Cells("centro").Value = "Guadalajara"
                    End If
                    If Trim(rowx.Cells("clcentro").Value) = "8" Then
                        rowx.Cells("centro").Value = "Barcelona"
                    End If
                    If Trim(rowx.Cells("clcentro").Value) = "48" Then
                        rowx.Cells("centro").Value = "Bilbao"
                    End If
                    If Trim(rowx.Cells("clcentro").Value) = "46" Then
                        rowx.Cells("centro").Value = "Valencia"
                    End If
                End If
            Next


            ' Same right-grid query as in Load. The newly inserted rows now appear here if their
            ' client still matches on empresa, code and centro.
            Dim cmsc As New SqlCommand("SELECT '' as empresa,[CLPEMPRESA],'' as centro,clpcentro,[CLPIDCLIENTE],clnombre,clpid
      FROM [PRIVAVIA].[dbo].[CLIENTESOBLIGADOS] inner join no3001.dbo.clientes on clempresa = clpempresa
	  and clpidcliente = clcodigo and clcentro = clpcentro
	  order by clpempresa,clpcentro,clnombre", CX)
            Dim tablaxc As New DataTable
            Dim adpxc As New SqlDataAdapter(cmsc)
            adpxc.Fill(tablaxc)
            DataGridViewCLOB.DataSource = tablaxc
            DataGridViewCLOB.Columns(0).HeaderText = "Emp"
            DataGridViewCLOB.Columns(0).Width = 40
            DataGridViewCLOB.Columns(1).Visible = False
            DataGridViewCLOB.Columns(2).HeaderText = "Centro"
            DataGridViewCLOB.Columns(2).Width = 80
            DataGridViewCLOB.Columns(3).Visible = False
            DataGridViewCLOB.Columns(4).HeaderText = "Cod"
            DataGridViewCLOB.Columns(4).Width = 40
            DataGridViewCLOB.Columns(5).HeaderText = "Cliente"
            DataGridViewCLOB.Columns(5).Width = 280
            DataGridViewCLOB.Columns(6).Visible = False

            ' Both tables are in memory, so labelling continues without the connection.
            CX.Close()

            For i = 0 To 6
                DataGridViewCLOB.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next

            For Each rowadd As DataGridViewRow In DataGridViewCLOB.Rows
                If Not rowadd.Cells("clpempresa").Value Is DBNull.Value Then
                    If Trim(rowadd.Cells("clpempresa").Value) = "1" Then
                        rowadd.Cells("empresa").Value = "ETT"
                    End If
                    If Trim(rowadd.Cells("clpempresa").Value) = "3" Then
                        rowadd.Cells("empresa").Value = "OUT"
                    End If
                    If Trim(rowadd.Cells("clpempresa").Value) = "5" Then
                        rowadd.Cells("empresa").Value = "ALD"
                    End If
                    If Trim(rowadd.Cells("clpempresa").Value) = "6" Then
                        rowadd.Cells("empresa").Value = "RIA"
                    End If
                End If
                If Not rowadd.Cells("clpcentro").Value Is DBNull.Value Then
                    If Trim(rowadd.Cells("clpcentro").Value) = "1" Then
                        rowadd.Cells("centro").Value = "Madrid"
                    End If
                    If Trim(rowadd.Cells("clpcentro").Value) = "3" Then
                        rowadd.Cells("centro").Value = "Sevilla"
                    End If
                    If Trim(rowadd.Cells("clpcentro").Value) = "2" Then
                        rowadd.Cells("centro").Value = "Malaga"
                    End If
                    If Trim(rowadd.Cells("clpcentro").Value) = "19" Then
                        rowadd.Cells("centro").Value = "Guadalajara"
                    End If
                    If Trim(rowadd.Cells("clpcentro").Value) = "8" Then
                        rowadd.Cells("centro").Value = "Barcelona"
                    End If
                    If Trim(rowadd.Cells("clpcentro").Value) = "48" Then
                        rowadd.Cells("centro").Value = "Bilbao"
                    End If
                    If Trim(rowadd.Cells("clpcentro").Value) = "46" Then
                        rowadd.Cells("centro").Value = "Valencia"
                    End If
                End If
            Next
        ' Restored only on the path that reaches the rebuild. The early exits above reset the
        ' cursor themselves.
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Removes every selected right-grid row from CLIENTESOBLIGADOS after a Yes/No confirmation,
    ''' logs each removal, then rebuilds both grids.
    ''' </summary>
    Private Sub PictureBox4PREP_Click(sender As Object, e As EventArgs) Handles PictureBox4PREP.Click
        Cursor = Cursors.WaitCursor
        ' Opened before the selection check and the confirmation, so the empty-selection exit and
        ' the No branch both close it.
        Dim cxs As New SqlConnection(CadenaConexionPrivavia)
        cxs.Open()
        Dim NSELECCIONA = 0
        ' Counts whole-row selections only, in the same way as the add handler. The count also
        ' feeds the confirmation text.
        For i = 0 To DataGridViewCLOB.Rows.Count - 1
            If DataGridViewCLOB.Rows(i).Selected = True Then
                NSELECCIONA = NSELECCIONA + 1
            End If
        Next

        If NSELECCIONA = 0 Then
            MsgBox("Nada que eliminar")
            Cursor = Cursors.Default
            cxs.Close()
            Exit Sub
        End If


        ' With 3 rows selected, for example, the prompt reads "Se va eliminar 3 clientes". Any
        ' answer other than Yes goes to the Else branch, where nothing is deleted and the grids
        ' are not rebuilt.
        Dim resp = MsgBox("Se va eliminar " & NSELECCIONA & " clientes", MsgBoxStyle.YesNo, "ESTA SEGURO ?")
        If resp = MsgBoxResult.Yes Then
            For y = 0 To DataGridViewCLOB.Rows.Count - 1
                If DataGridViewCLOB.Rows(y).Selected = True Then


                    ' clpid, read from hidden column 6, identifies one exact list row. Only that
                    ' row is deleted, even if another row has the same empresa, code and centro.
                    ' The client code is read only for the log message.
                    Dim identx = Trim(DataGridViewCLOB.Rows(y).Cells("clpid").Value)
                    Dim codigox = Trim(DataGridViewCLOB.Rows(y).Cells("clpidcliente").Value)
                    Dim cmsf As New SqlCommand("delete from [CLIENTESOBLIGADOS] where clpid = @clpid", cxs)
                    cmsf.Parameters.AddWithValue("@clpid", identx)
                    Dim tablaxf As New DataTable
                    Dim adpxf As New SqlDataAdapter(cmsf)
                    ' A failed delete stops the loop. Rows deleted earlier stay deleted and keep
                    ' their log entries, later selected rows are not tried, and the grids are not
                    ' rebuilt.
                    Try
                        adpxf.Fill(tablaxf)
                Catch ex As Exception
                    MsgBox("No se ha podido eliminar al cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    cxs.Close()
                    Exit Sub
                End Try

                ' The log id comes from the same MAX plus one scheme as in the add handler, and it
                ' is computed again for each deleted row.
                Dim cmsm As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", cxs)
                Dim adp As New SqlDataAdapter(cmsm)
                Dim tabla As New DataTable
                adp.Fill(tabla)
                Dim modi As Integer
                modi = Convert.ToString(tabla.Rows(0)("IDMODIFICACION"))
                modi = modi + 1
                Dim cmsx As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,MODIFICACION) 
                    VALUES(@modi,@peticion,@usuario,@fecha,@modificacion)", cxs)
                cmsx.Parameters.AddWithValue("@modi", CStr(modi))
                cmsx.Parameters.AddWithValue("@peticion", If(ResID, ""))
                cmsx.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                cmsx.Parameters.AddWithValue("@fecha", CStr(Date.Now))
                ' The log text starts in lower case ("eliminado") and, as with additions, records
                ' only the trimmed client code.
                cmsx.Parameters.AddWithValue("@modificacion", "eliminado el cliente " + Trim(codigox) + " de clientes obligados" + " para la firma")
                Dim adpxm As New SqlDataAdapter(cmsx)
                Dim tablaxm As New DataTable
                adpxm.Fill(tablaxm)



                End If
            Next


            ' All deletions and log rows are done before the write connection is closed and the
            ' grids are rebuilt.
            cxs.Close()

            Dim CX As New SqlConnection(CadenaConexionSYDANIA)
            CX.Open()


            ' After the rebuild, a removed client appears in the left grid again only if it passes
            ' every other filter. A removed row of empresa 3, for example, disappears from both
            ' grids, because the left query keeps only empresa 1.
            Dim cms As New SqlCommand("SELECT '' as empresa,[clempresa],'' as centro,[clcentro],[clcodigo],[clnombre]
      FROM [no3001].[dbo].[clientes]
	  where (clcodigo <> '199' AND clcodigo <> '402' AND clcodigo <> '520' AND clcodigo <> '1000'  AND clcodigo <> '268' and clcodigo <> '0' and clcodigo <> '1001')
	  and (clbloqueado ='N') and clcodigo < '2000' and clcentro <> '99' and clempresa = 1
	  and not exists ( select CLPIDCLIENTE from privavia.dbo.CLIENTESOBLIGADOS where clpempresa = clempresa and clcodigo = clpidcliente
	  and clpcentro = clcentro )
	  order by clempresa,clcentro,clnombre", CX)
            Dim tablax As New DataTable
            Dim adpx As New SqlDataAdapter(cms)
            adpx.Fill(tablax)
            DataGridViewCLSO.DataSource = tablax
            DataGridViewCLSO.Columns(0).HeaderText = "Emp"
            DataGridViewCLSO.Columns(0).Width = 40
            DataGridViewCLSO.Columns(1).Visible = False
            DataGridViewCLSO.Columns(2).HeaderText = "Centro"
            DataGridViewCLSO.Columns(2).Width = 80
            DataGridViewCLSO.Columns(3).Visible = False
            DataGridViewCLSO.Columns(4).HeaderText = "Cod"
            DataGridViewCLSO.Columns(4).Width = 40
            DataGridViewCLSO.Columns(5).HeaderText = "Cliente"
            DataGridViewCLSO.Columns(5).Width = 280
            For i = 0 To 5
                DataGridViewCLSO.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next

            For Each rowx As DataGridViewRow In DataGridViewCLSO.Rows
                If Not rowx.Cells("clempresa").Value Is DBNull.Value Then
                    If Trim(rowx.Cells("clempresa").Value) = "1" Then
                        rowx.Cells("empresa").Value = "ETT"
                    End If
                    If Trim(rowx.Cells("clempresa").Value) = "3" Then
                        rowx.Cells("empresa").Value = "OUT"
                    End If
                    If Trim(rowx.Cells("clempresa").Value) = "5" Then
                        rowx.Cells("empresa").Value = "ALD"
                    End If
                    If Trim(rowx.Cells("clempresa").Value) = "6" Then
                        rowx.Cells("empresa").Value = "RIA"
                    End If
                End If
                If Not rowx.Cells("clcentro").Value Is DBNull.Value Then
                    If Trim(rowx.Cells("clcentro").Value) = "1" Then
                        rowx.Cells("centro").Value = "Madrid"
                    End If
                    If Trim(rowx.Cells("clcentro").Value) = "3" Then
                        rowx.Cells("centro").Value = "Sevilla"
                    End If
                    If Trim(rowx.Cells("clcentro").Value) = "2" Then
                        rowx.Cells("centro").Value = "Malaga"
                    End If
                    If Trim(rowx.Cells("clcentro").Value) = "19" Then
                        rowx.Cells("centro").Value = "Guadalajara"
                    End If
                    If Trim(rowx.Cells("clcentro").Value) = "8" Then
                        rowx.Cells("centro").Value = "Barcelona"
                    End If
                    If Trim(rowx.Cells("clcentro").Value) = "48" Then
                        rowx.Cells("centro").Value = "Bilbao"
                    End If
                    If Trim(rowx.Cells("clcentro").Value) = "46" Then
                        rowx.Cells("centro").Value = "Valencia"
                    End If
                End If
            Next


            Dim cmsc As New SqlCommand("SELECT '' as empresa,[CLPEMPRESA],'' as centro,clpcentro,[CLPIDCLIENTE],clnombre,clpid
      FROM [PRIVAVIA].[dbo].[CLIENTESOBLIGADOS] inner join no3001.dbo.clientes on clempresa = clpempresa
	  and clpidcliente = clcodigo and clcentro = clpcentro
	  order by clpempresa,clpcentro,clnombre", CX)
            Dim tablaxc As New DataTable
            Dim adpxc As New SqlDataAdapter(cmsc)
            adpxc.Fill(tablaxc)
            ' Rebinding drops the deleted rows from the right grid and clears the selection.
            DataGridViewCLOB.DataSource = tablaxc
            DataGridViewCLOB.Columns(0).HeaderText = "Emp"
            DataGridViewCLOB.Columns(0).Width = 40
            DataGridViewCLOB.Columns(1).Visible = False
            DataGridViewCLOB.Columns(2).HeaderText = "Centro"
            DataGridViewCLOB.Columns(2).Width = 80
            DataGridViewCLOB.Columns(3).Visible = False
            DataGridViewCLOB.Columns(4).HeaderText = "Cod"
            DataGridViewCLOB.Columns(4).Width = 40
            DataGridViewCLOB.Columns(5).HeaderText = "Cliente"
            DataGridViewCLOB.Columns(5).Width = 280
            DataGridViewCLOB.Columns(6).Visible = False

            ' Both tables are loaded, so the connection is not needed for the labelling below.
            CX.Close()

            For i = 0 To 6
                DataGridViewCLOB.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next

            ' Same label mapping as in Load, applied to the rebuilt right grid.
            For Each rowadd As DataGridViewRow In DataGridViewCLOB.Rows
                If Not rowadd.Cells("clpempresa").Value Is DBNull.Value Then
                    If Trim(rowadd.Cells("clpempresa").Value) = "1" Then
                        rowadd.Cells("empresa").Value = "ETT"
                    End If
                    If Trim(rowadd.Cells("clpempresa").Value) = "3" Then
                        rowadd.Cells("empresa").Value = "OUT"
                    End If
                    If Trim(rowadd.Cells("clpempresa").Value) = "5" Then
                        rowadd.Cells("empresa").Value = "ALD"
                    End If
                    If Trim(rowadd.Cells("clpempresa").Value) = "6" Then
                        rowadd.Cells("empresa").Value = "RIA"
                    End If
                End If
                If Not rowadd.Cells("clpcentro").Value Is DBNull.Value Then
                    If Trim(rowadd.Cells("clpcentro").Value) = "1" Then
                        rowadd.Cells("centro").Value = "Madrid"
                    End If
                    If Trim(rowadd.Cells("clpcentro").Value) = "3" Then
                        rowadd.Cells("centro").Value = "Sevilla"
                    End If
                    If Trim(rowadd.Cells("clpcentro").Value) = "2" Then
                        rowadd.Cells("centro").Value = "Malaga"
                    End If
                    If Trim(rowadd.Cells("clpcentro").Value) = "19" Then
                        rowadd.Cells("centro").Value = "Guadalajara"
                    End If
                    If Trim(rowadd.Cells("clpcentro").Value) = "8" Then
                        rowadd.Cells("centro").Value = "Barcelona"
                    End If
                    If Trim(rowadd.Cells("clpcentro").Value) = "48" Then
                        rowadd.Cells("centro").Value = "Bilbao"
                    End If
                    If Trim(rowadd.Cells("clpcentro").Value) = "46" Then
                        rowadd.Cells("centro").Value = "Valencia"
                    End If
                End If
            Next
        Else
            ' The No branch only releases the connection. The data and both grids stay as they
            ' were.
            cxs.Close()
        End If
        ' Reached from both the Yes and No branches, so the cursor is reset whether or not
        ' anything was deleted.
        Cursor = Cursors.Default
    End Sub
End Class
