' Lets a user pick a company and branch, then moves clients between a grid of available clients
' and a grid of clients with an assigned number of rests stored in DESCANSOSCLIENTE. The two combo
' handlers, the Load handler and RellenaDataDC translate the combo texts into codes kept in the
' shared fields EmpresaDWD and PcenD. Both grid queries take these fields as their company and
' branch parameters. The add and remove image clicks insert or delete one selected row at a time,
' then call RellenaDataDC so both grids are queried again. Every command uses the single
' ConexionPrivavia connection, which SqlDataAdapter.Fill opens and closes around each call while
' it is closed.
Imports System.ComponentModel
Imports System.Data.SqlClient
Public Class CfgDescansos
    Dim EmpresaDWD = ""
    Dim PcenD = ""
    ''' <summary>
    ''' Holds the table bound to the available-clients grid so RellenaDataDC can empty it before
    ''' querying again.
    ''' </summary>
    Private dtLimpia As New DataTable()
    ''' <summary>
    ''' Created once with the form and shared by every command. It is never opened explicitly, so
    ''' each Fill opens and closes it.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    ''' <summary>
    ''' Rebuilds the branch list for the chosen company and sets both codes at once, so a refresh
    ''' without touching the branch combo still uses a branch that company offers. For example,
    ''' HORECA lists only Barcelona and Bilbao and preselects Barcelona, code 8.
    ''' </summary>
    Private Sub ComboBoxPEmp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxPEmpD.SelectedIndexChanged
        Dim selectedValueEmpresa As String
        selectedValueEmpresa = Me.ComboBoxPEmpD.Text

        Select Case selectedValueEmpresa
            Case "ETT"
                EmpresaDWD = "1"
                LabelDel.Visible = True
                ComboBoxPcenDt.Visible = True
                ComboBoxPcenDt.Items.Clear()
                ComboBoxPcenDt.Items.Add("Madrid")
                ComboBoxPcenDt.Items.Add("Malaga")
                ComboBoxPcenDt.Items.Add("Sevilla")
                ComboBoxPcenDt.Items.Add("Bilbao")
                ComboBoxPcenDt.Items.Add("Barcelona")
                ComboBoxPcenDt.Items.Add("Valencia")
                ComboBoxPcenDt.Items.Add("Guadalajara")
                ComboBoxPcenDt.Text = "Madrid"
                PcenD = 1
            Case "OUTSOURCING"
                EmpresaDWD = "3"
                ' For OUTSOURCING and RIARYS the branch combo is hidden but its text stays Madrid,
                ' so RellenaDataDC still resolves branch 1.
                LabelDel.Visible = False
                ComboBoxPcenDt.Visible = False
                PcenD = "1"
                ComboBoxPcenDt.Text = "Madrid"
            Case "ALDETALLE"
                EmpresaDWD = "5"
                LabelDel.Visible = True
                ComboBoxPcenDt.Visible = True
                ComboBoxPcenDt.Items.Clear()
                ComboBoxPcenDt.Items.Add("Madrid")
                ComboBoxPcenDt.Items.Add("Malaga")
                ComboBoxPcenDt.Items.Add("Sevilla")
                ComboBoxPcenDt.Items.Add("Valencia")
                ComboBoxPcenDt.Text = "Madrid"
                PcenD = 1
            Case "RIARYS"
                EmpresaDWD = "6"
                LabelDel.Visible = False
                ComboBoxPcenDt.Visible = False
                ComboBoxPcenDt.Text = "Madrid"
                PcenD = "1"
            Case "HORECA"
                EmpresaDWD = "9"
                LabelDel.Visible = True
                ComboBoxPcenDt.Visible = True
                PcenD = "8"
                ComboBoxPcenDt.Items.Clear()
                ComboBoxPcenDt.Items.Add("Barcelona")
                ComboBoxPcenDt.Items.Add("Bilbao")
                ComboBoxPcenDt.Text = "Barcelona"
        End Select
    End Sub
    ''' <summary>
    ''' Only maps the branch name to its code; the grids are refreshed separately by the refresh
    ''' image. Text that matches no case leaves PcenD unchanged.
    ''' </summary>
    Private Sub ComboBoxPcenDt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxPcenDt.SelectedIndexChanged

        Dim selectedValueCentro As String

        selectedValueCentro = Me.ComboBoxPcenDt.Text

        Select Case selectedValueCentro
            Case "Madrid"
                PcenD = "1"
            Case "Guadalajara"
                PcenD = "19"
            Case "Malaga"
                PcenD = "2"
            Case "Sevilla"
                PcenD = "3"
            Case "Barcelona"
                PcenD = "8"
            Case "Bilbao"
                PcenD = "48"
            Case "Valencia"
                PcenD = "46"
        End Select
    End Sub

    Private Sub PictureBox2CCF_Click(sender As Object, e As EventArgs) Handles PictureBox2CCF.Click
        RellenaDataDC()
    End Sub

    ''' <summary>
    ''' Seeds both codes from whatever text the combos hold when the form loads. Unlike the company
    ''' handler, it also maps EDUCA to 4 and does not fill the branch list.
    ''' </summary>
    Private Sub CfgDescansos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim selectedValueEmpresa As String
        selectedValueEmpresa = Me.ComboBoxPEmpD.Text
        Select Case selectedValueEmpresa
            Case "ETT"
                EmpresaDWD = "1"
            Case "OUTSOURCING"
                EmpresaDWD = "3"
            Case "ALDETALLE"
                EmpresaDWD = "5"
            Case "RIARYS"
                EmpresaDWD = "6"
            Case "HORECA"
                EmpresaDWD = "9"
            Case "EDUCA"
                EmpresaDWD = "4"
        End Select

        Dim selectedValueCentro As String
        selectedValueCentro = Me.ComboBoxPcenDt.Text
        Select Case selectedValueCentro
            Case "Madrid"
                PcenD = "1"
            Case "Guadalajara"
                PcenD = "19"
            Case "Malaga"
                PcenD = "2"
            Case "Sevilla"
                PcenD = "3"
            Case "Barcelona"
                PcenD = "8"
            Case "Bilbao"
                PcenD = "48"
            Case "Valencia"
                PcenD = "46"
        End Select

    End Sub
    ''' <summary>
    ''' Adds every selected available client to DESCANSOSCLIENTE with the typed rest count, after a
    ''' Yes/No confirmation.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        Dim NumFilas As Integer = 0
        For Each fila As DataGridViewRow In DataGridViewCliDisp.SelectedRows()
            NumFilas += 1
        Next

        If NumFilas = 0 Then
            MsgBox("No se ha seleccionado ningún cliente para asignar", vbCritical)
        Else
            ' The image takes no focus, so the count box is validated here before anything is
            ' asked or inserted.
            If Not ValidateChildren() Then Exit Sub

            Dim SiNo As String
            Dim ResSiNo As MsgBoxResult
            SiNo = "¿Seguro que quieres añadir los registros seleccionados con " & TextBoxNumDes.Text & " descansos?"
            ResSiNo = MsgBox(SiNo, vbYesNo)
            If ResSiNo = vbNo Then
                Exit Sub
            End If
            ' Each row is inserted with its own command and no transaction. If one insert fails,
            ' the earlier ones stay saved, the loop stops and the grids are not refreshed.
            For Each fila As DataGridViewRow In DataGridViewCliDisp.SelectedRows()
                ' These cell names are the column names of the available-clients query, from which
                ' the grid generates its columns.
                Dim ventaeditEMP As Object = fila.Cells("clempresa").Value
                Dim ventaeditceN As Object = fila.Cells("clcentro").Value
                Dim ventaeditCODIg As Object = fila.Cells("clcodigo").Value
                ' The count is sent as text. The TextBoxNumDes Validating handler, run above, checks
                ' the 1 to 5 range, and MaxLength 1 limits the box to one character.
                Dim numdescansos As String = TextBoxNumDes.Text

                Dim STRSQLinsert1 As Object = "insert into DESCANSOSCLIENTE" &
                    " (DCEMPRESA,DCCENTRO,DCIDCLIENTE,DCNUMDESCANSOS)" &
                    "
            values (@emp,@cen,@cod,@num)"
                Dim cmd As New SqlCommand(STRSQLinsert1, ConexionPrivavia)
                cmd.Parameters.AddWithValue("@emp", ventaeditEMP)
                cmd.Parameters.AddWithValue("@cen", ventaeditceN)
                cmd.Parameters.AddWithValue("@cod", ventaeditCODIg)
                cmd.Parameters.AddWithValue("@num", numdescansos)
                Dim da As New SqlDataAdapter(cmd)
                Dim dt As New DataTable()

                Try
                    ' Fill runs the INSERT, which returns no result set, so dt stays empty and
                    ' only an exception matters.
                    da.Fill(dt)
                Catch ex As Exception
                    MsgBox("No se ha podido añadir el cliente a los descansos", vbCritical)
                    Cursor = Cursors.Default
                    Return
                End Try
            Next
            MsgBox("Registros añadidos con exito", vbOKOnly)
            ' Querying again moves the added clients out of the available grid, because that query
            ' skips clients that already have a DESCANSOSCLIENTE row for the same company and
            ' branch.
            RellenaDataDC()
        End If
    End Sub
    ''' <summary>
    ''' For example, 7 parses but is above 5, and a letter fails TryParse. Both show the warning and
    ''' set e.Cancel, which keeps focus in the box and makes ValidateChildren return False.
    ''' </summary>
    Private Sub TextBoxNumDes_Validating(sender As Object, e As CancelEventArgs) Handles TextBoxNumDes.Validating
        ' Intenta convertir el texto a un número entero
        Dim valor As Integer
        If Not Integer.TryParse(TextBoxNumDes.Text, valor) OrElse valor < 1 OrElse valor > 5 Then
            MessageBox.Show("Por favor, ingresa un número entre 1 y 5.", "Valor inválido", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Cancelar la validación si el valor no es válido
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Derives both codes again from the combo texts, then reloads the available grid and the
    ''' assigned grid in that order. The header and width settings depend on the column order of
    ''' each SELECT.
    ''' </summary>
    Public Function RellenaDataDC()
        Dim selectedValueCentro As String

        selectedValueCentro = Me.ComboBoxPcenDt.Text

        Select Case selectedValueCentro
            Case "Madrid"
                PcenD = "1"
            Case "Guadalajara"
                PcenD = "19"
            Case "Malaga"
                PcenD = "2"
            Case "Sevilla"
                PcenD = "3"
            Case "Barcelona"
                PcenD = "8"
            Case "Bilbao"
                PcenD = "48"
            Case "Valencia"
                PcenD = "46"
        End Select

        Dim selectedValueEmpresa As String
        selectedValueEmpresa = Me.ComboBoxPEmpD.Text

        Select Case selectedValueEmpresa
            Case "ETT"
                EmpresaDWD = "1"
            Case "OUTSOURCING"
                EmpresaDWD = "3"
            Case "ALDETALLE"
                EmpresaDWD = "5"
            Case "RIARYS"
                EmpresaDWD = "6"
            Case "HORECA"
                EmpresaDWD = "9"
            Case "EDUCA"
                EmpresaDWD = "4"
        End Select


        ' Limpiar las filas
        dtLimpia = DataGridViewCliDisp.DataSource
        ' On the first call the grid has no data source yet. Clearing the old rows first means a
        ' failed query leaves the available grid empty rather than showing the previous company's
        ' rows. The assigned grid is not cleared, so it keeps its previous rows if its own query
        ' fails.
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If

        ' A client counts as available when it is not blocked (CLBLOQUEADO 'N' or never set), has
        ' no DESCANSOSCLIENTE row for the same company and branch and has a RESTAURACION start
        ' date in the current or previous calendar year.
        Dim zSTRSQL2 As Object = "select distinct clempresa,clcentro,clcodigo,clnombre from no3001.dbo.clientes 
        left join RESTAURACION on clempresa = empresa and clcentro = CENTRO and clcodigo = IDCLIENTE
        where (clbloqueado is null or clbloqueado = 'N')
        and clempresa = @empresa and clcentro = @centro
        AND YEAR(FECHAINICIO) IN ( YEAR(GETDATE()), YEAR(GETDATE()) - 1 )
        and clcodigo not in (select DCIDCLIENTE from DESCANSOSCLIENTE where DCEMPRESA = clempresa and clcentro = DCCENTRO)
        order by clnombre"

        Dim zcmd2 As New SqlCommand(zSTRSQL2, ConexionPrivavia)
        zcmd2.Parameters.AddWithValue("@empresa", EmpresaDWD)
        zcmd2.Parameters.AddWithValue("@centro", PcenD)
        Dim zda2 As New SqlDataAdapter(zcmd2)
        Dim zdt2 As New DataTable()

        Try
            zda2.Fill(zdt2)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los clientes sin asignar", vbCritical)
            Cursor = Cursors.Default
            ' Leaving here also skips loading the assigned grid.
            Exit Function
        End Try
        DataGridViewCliDisp.DataSource = zdt2
        'PONGO LAS CABECERAS            
        DataGridViewCliDisp.Columns(0).HeaderText = "Emp"
        DataGridViewCliDisp.Columns(0).Width = 35
        DataGridViewCliDisp.Columns(1).HeaderText = "Cent"
        DataGridViewCliDisp.Columns(1).Width = 35
        DataGridViewCliDisp.Columns(2).HeaderText = "Cod"
        DataGridViewCliDisp.Columns(2).Width = 35
        DataGridViewCliDisp.Columns(3).HeaderText = "Nombre"
        DataGridViewCliDisp.Columns(3).Width = 250

        Dim zSTRSQL As String
        ' Starts from DESCANSOSCLIENTE with a left join, so an assignment whose client row is
        ' missing still shows, with empty Emp, Cent, Cod and Nombre. DCID keeps each assignment
        ' row distinct.
        zSTRSQL = "select distinct clempresa,clcentro,clcodigo,clnombre,DCNUMDESCANSOS,DCID from DESCANSOSCLIENTE
        left join no3001.dbo.clientes  on clempresa = DCEMPRESA and clcentro = DCCENTRO and clcodigo = DCIDCLIENTE
        where DCEMPRESA = @empresa and DCCENTRO = @centro
        order by clnombre"
        Dim zcmd As New SqlCommand(zSTRSQL, ConexionPrivavia)
        zcmd.Parameters.AddWithValue("@empresa", EmpresaDWD)
        zcmd.Parameters.AddWithValue("@centro", PcenD)
        Dim zda As New SqlDataAdapter(zcmd)
        Dim zdt As New DataTable()

        Try
            zda.Fill(zdt)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los clientes sin asignar", vbCritical)
            Cursor = Cursors.Default
            Exit Function
        End Try

        DataGridDesAsig.DataSource = zdt
        'PONGO LAS CABECERAS
        DataGridDesAsig.Columns(0).HeaderText = "Emp"
        DataGridDesAsig.Columns(0).Width = 35
        DataGridDesAsig.Columns(1).HeaderText = "Cent"
        DataGridDesAsig.Columns(1).Width = 35
        DataGridDesAsig.Columns(2).HeaderText = "Cod"
        DataGridDesAsig.Columns(2).Width = 35
        DataGridDesAsig.Columns(3).HeaderText = "Nombre"
        DataGridDesAsig.Columns(3).Width = 250
        DataGridDesAsig.Columns(4).HeaderText = "Num Des"
        DataGridDesAsig.Columns(4).Width = 40
        ' DCID is hidden but stays in the grid because the remove handler reads it to pick the row
        ' to delete.
        DataGridDesAsig.Columns(5).Visible = False
    End Function
    ''' <summary>
    ''' Deletes each selected assignment by its DCID after confirmation, one command per row. A
    ''' failure stops the loop, keeps the earlier deletions and skips the refresh.
    ''' </summary>
    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click
        Dim NumFilas As Integer = 0
        For Each fila As DataGridViewRow In DataGridDesAsig.SelectedRows()
            NumFilas += 1
        Next

        If NumFilas = 0 Then
            MsgBox("No se ha seleccionado ningún cliente para eliminar", vbCritical)
        Else

            Dim SiNo As String
            Dim ResSiNo As MsgBoxResult
            SiNo = "¿Seguro que quieres eliminar los registros seleccionados?"
            ResSiNo = MsgBox(SiNo, vbYesNo)
            If ResSiNo = vbNo Then
                Exit Sub
            End If
            For Each fila As DataGridViewRow In DataGridDesAsig.SelectedRows()
                Dim ventaeditID As Object = fila.Cells("DCID").Value

                Dim STRSQLinsert1 As Object = "delete from DESCANSOSCLIENTE where DCID = @id"
                Dim cmd As New SqlCommand(STRSQLinsert1, ConexionPrivavia)
                cmd.Parameters.AddWithValue("@id", ventaeditID)
                Dim da As New SqlDataAdapter(cmd)
                Dim dt As New DataTable()

                Try
                    da.Fill(dt)
                Catch ex As Exception
                    MsgBox("No se ha podido añadir el cliente a los descansos", vbCritical)
                    Cursor = Cursors.Default
                    Return
                End Try
            Next
            MsgBox("Registros eliminados con exito", vbOKOnly)
            ' A deleted client reappears in the available grid only if it still meets that query's
            ' block and RESTAURACION date conditions.
            RellenaDataDC()
        End If
    End Sub
End Class
