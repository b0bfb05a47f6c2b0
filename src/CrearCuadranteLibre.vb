' Creates a CUADRANTESLIBRES schedule row for the client, company, branch, month and year held in
' the shared pptur values. The row is made either from counts typed on the form or as a copy of
' the previous month's schedule and its CUADRANTEEXCEL cells. Each handler opens its own
' SqlConnection from CadenaConexionPrivavia and runs every parameterised statement through
' SqlDataAdapter.Fill. It closes the connection on each error branch and after its last read. On
' success the load handler, Button1, Button2 and Buttonmesant all refill DataGridViewCUEX with the
' same client query and restyle its fifteen columns. CheckBox7 switches the form between the
' manual count panel and the copy button, and both create paths close the form once they finish.
Imports System.Data.SqlClient
Public Class CrearCuadranteLibre
    ''' <summary>
    ''' Fills the header labels from the shared pptur values. It then lists every stored schedule
    ''' for this client at this company and branch, ordered by year and then month.
    ''' </summary>
    Private Sub CrearCuadranteLibre_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Expects two-digit month text from "01" to "12". Any other value leaves the label showing
        ' "-".
        Select Case ppturmesc
            Case "01"
                LabelNCMes.Text = "ENERO"
            Case "02"
                LabelNCMes.Text = "FEBRERO"
            Case "03"
                LabelNCMes.Text = "MARZO"
            Case "04"
                LabelNCMes.Text = "ABRIL"
            Case "05"
                LabelNCMes.Text = "MAYO"
            Case "06"
                LabelNCMes.Text = "JUNIO"
            Case "07"
                LabelNCMes.Text = "JULIO"
            Case "08"
                LabelNCMes.Text = "AGOSTO"
            Case "09"
                LabelNCMes.Text = "SEPTIEMBRE"
            Case "10"
                LabelNCMes.Text = "OCTUBRE"
            Case "11"
                LabelNCMes.Text = "NOVIEMBRE"
            Case "12"
                LabelNCMes.Text = "DICIEMBRE"
        End Select
        ' Year and client name are copied to their labels as given, with no lookup or check.
        LabelNCAño.Text = ppturañoc
        LabelNCCli.Text = ppturnomclic
        ' Only these branch codes have a name. Any other code leaves the label showing "-".
        Select Case ppturcentc
            Case "1"
                LabelNCCent.Text = "Madrid"
            Case "19"
                LabelNCCent.Text = "Guadalajara"
            Case "2"
                LabelNCCent.Text = "Malaga"
            Case "3"
                LabelNCCent.Text = "Sevilla"
        End Select
        ' Only these company codes have a name. Any other code leaves the label showing "-".
        Select Case ppturempc
            Case "1"
                LabelNCEmp.Text = "ETT"
            Case "3"
                LabelNCEmp.Text = "OUTSOURCING"
            Case "5"
                LabelNCEmp.Text = "EVVOMEX"
            Case "6"
                LabelNCEmp.Text = "GALVONOR"
        End Select
        ' The connection stays open only for the one Fill below, and both the success path and the
        ' error path close it.
        Dim connection2 As New SqlConnection(CadenaConexionPrivavia)
        connection2.Open()
        Dim commandbusqueda As New SqlClient.SqlCommand("select CUEMPRESA,CUCENTRO,CUIDCLIENTE,CUMES,CUANO,CUGOBER,CUPISOS,CUPISOSEX,CUZONAS,CUVALET,
        CUCRISTAL,CUCONVENCION,CULENCERIA,CUMINIBAR,CUVARIOS from  CUADRANTESLIBRES where CUEMPRESA = @emp
        and CUCENTRO = @cent and CUIDCLIENTE = @cli order by CUANO,CUMES ", connection2)
        ' The list is filtered by the same three shared values that both inserts write into
        ' CUEMPRESA, CUCENTRO and CUIDCLIENTE, so a schedule created on this form appears in it.
        commandbusqueda.Parameters.AddWithValue("@emp", ppturempc)
        commandbusqueda.Parameters.AddWithValue("@cent", ppturcentc)
        commandbusqueda.Parameters.AddWithValue("@cli", ppturclic)
        Dim adaptadorbusqueda As New SqlClient.SqlDataAdapter(commandbusqueda)
        Dim tablamandar As New DataTable

        Try
            ' On any exception the grid stays unbound and the column setup below is skipped, since
            ' that setup needs the columns the binding creates.
            adaptadorbusqueda.Fill(tablamandar)
        Catch ex As Exception
            MsgBox("Error al mostrar los cuadrantes")
            connection2.Close()
            Return
        End Try
        connection2.Close()
        ' With automatic column generation, binding the DataTable gives the grid one column per
        ' selected field. That makes fifteen, so the indexes below run from 0 to 14.
        DataGridViewCUEX.DataSource = tablamandar
        ' Column indexes follow the column order of the SELECT above. Adding, removing or moving a
        ' column in the query shifts every header and width below. The same header block is
        ' repeated in the other three methods.
        DataGridViewCUEX.Columns(0).HeaderText = "Emp"
        DataGridViewCUEX.Columns(0).Width = 50
        DataGridViewCUEX.Columns(1).HeaderText = "Cent"
        DataGridViewCUEX.Columns(1).Width = 50
        DataGridViewCUEX.Columns(2).HeaderText = "Cli"
        DataGridViewCUEX.Columns(2).Width = 55
        DataGridViewCUEX.Columns(3).HeaderText = "Mes"
        DataGridViewCUEX.Columns(3).Width = 50
        DataGridViewCUEX.Columns(4).HeaderText = "Año"
        DataGridViewCUEX.Columns(4).Width = 50
        ' From here each short header marks one count column: 5 CUGOBER, 6 CUPISOS, 7 CUPISOSEX, 8
        ' CUZONAS, 9 CUVALET, 10 CUCRISTAL, 11 CUCONVENCION, 12 CULENCERIA, 13 CUMINIBAR, 14
        ' CUVARIOS.
        DataGridViewCUEX.Columns(5).HeaderText = "SP"
        DataGridViewCUEX.Columns(5).Width = 50
        DataGridViewCUEX.Columns(6).HeaderText = "PI"
        DataGridViewCUEX.Columns(6).Width = 50
        DataGridViewCUEX.Columns(7).HeaderText = "PX"
        DataGridViewCUEX.Columns(7).Width = 50
        DataGridViewCUEX.Columns(8).HeaderText = "ZO"
        DataGridViewCUEX.Columns(8).Width = 50
        DataGridViewCUEX.Columns(9).HeaderText = "VA"
        DataGridViewCUEX.Columns(9).Width = 50
        DataGridViewCUEX.Columns(10).HeaderText = "CR"
        DataGridViewCUEX.Columns(10).Width = 50
        DataGridViewCUEX.Columns(11).HeaderText = "CV"
        DataGridViewCUEX.Columns(11).Width = 50
        DataGridViewCUEX.Columns(12).HeaderText = "LE"
        DataGridViewCUEX.Columns(12).Width = 50
        DataGridViewCUEX.Columns(13).HeaderText = "BR"
        DataGridViewCUEX.Columns(13).Width = 50
        ' This header repeats the VA text of column 9. Column 9 holds CUVALET and column 14 holds
        ' CUVARIOS, so only their position tells them apart.
        DataGridViewCUEX.Columns(14).HeaderText = "VA"
        DataGridViewCUEX.Columns(14).Width = 50
        ' The bound 14 matches the last index set above, so every generated column header gets the
        ' same orange background.
        For cicolor = 0 To 14
            DataGridViewCUEX.Columns(cicolor).HeaderCell.Style.BackColor = Color.Orange
        Next
    End Sub

    ''' <summary>
    ''' Saves a new schedule from the typed counts, reloads the list and closes the form. A failed
    ''' insert leaves the form open.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' One connection is opened here and reused for both the insert and the reload, so it must
        ' stay open until the reload's Fill has run.
        Dim connection As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        connection.Open()
        ' Inside this statement the column list and the VALUES placeholders are paired by
        ' position. The parameters below are bound by name, so the order of the Add calls does not
        ' matter.
        Dim commandactualizar As New SqlClient.SqlCommand("INSERT INTO CUADRANTESLIBRES (CUIDCLIENTE,CUEMPRESA,CUGOBER,CUPISOS,CUZONAS,CUVALET,CUMES,CUANO,CUFECHACREACION,CUIDEMPLEADO,
        CUCENTRO,CUPISOSEX,CUCRISTAL,CUCONVENCION,CULENCERIA,CUVARIOS,CUMINIBAR)
        VALUES (@cli,@emp,@gob,@pisos,@zonas,@valet,
        @mes,@ano,@fecha,@idempleado,@cent,@pisosex,
        @crist,@conven,@lence,@varios,@bar)", connection)
        ' Client, company, branch, month and year come from the shared pptur values, not from any
        ' box. The new row therefore carries the context shown in the header labels.
        commandactualizar.Parameters.AddWithValue("@cli", ppturclic)
        commandactualizar.Parameters.AddWithValue("@emp", ppturempc)
        ' Each count goes to the database as the text typed in its box.
        commandactualizar.Parameters.AddWithValue("@gob", TextBoxgob.Text)
        commandactualizar.Parameters.AddWithValue("@pisos", TextBoxpisos.Text)
        commandactualizar.Parameters.AddWithValue("@zonas", TextBoxzonas.Text)
        commandactualizar.Parameters.AddWithValue("@valet", TextBoxvalet.Text)
        commandactualizar.Parameters.AddWithValue("@mes", ppturmesc)
        commandactualizar.Parameters.AddWithValue("@ano", ppturañoc)
        ' The creation time is taken from this machine's local clock at the moment of the click.
        commandactualizar.Parameters.AddWithValue("@fecha", Date.Now)
        ' IDEmpleado is a shared value and is written into CUIDEMPLEADO as it stands.
        commandactualizar.Parameters.AddWithValue("@idempleado", IDEmpleado)
        commandactualizar.Parameters.AddWithValue("@cent", ppturcentc)
        ' TextBoxpisett feeds CUPISOSEX, because the box name does not follow the column name.
        commandactualizar.Parameters.AddWithValue("@pisosex", TextBoxpisett.Text)
        commandactualizar.Parameters.AddWithValue("@crist", TextBoxcrist.Text)
        commandactualizar.Parameters.AddWithValue("@conven", TextBoxconven.Text)
        commandactualizar.Parameters.AddWithValue("@lence", TextBoxlence.Text)
        commandactualizar.Parameters.AddWithValue("@varios", TextBoxvarios.Text)
        commandactualizar.Parameters.AddWithValue("@bar", TextBoxbar.Text)
        Dim adaptadoractualizar As New SqlClient.SqlDataAdapter(commandactualizar)
        Dim tablaactualizar As New DataTable
        Try
            ' Fill is used only to run the INSERT. The statement returns no rows, so
            ' tablaactualizar stays empty.
            adaptadoractualizar.Fill(tablaactualizar)
            ' This first message appears as soon as the INSERT succeeds. A second one follows
            ' after the reload below.
            MsgBox("Creado con exito")
        Catch ex As Exception
            ' Returning here skips both the reload and Me.Close, so the boxes keep what was typed
            ' and the user can try again.
            MsgBox("Error al crear el cuadrante")
            connection.Close()
            Return
        End Try

        'select de nuevo puestos
        Dim commandbusqueda As New SqlClient.SqlCommand("select CUEMPRESA,CUCENTRO,CUIDCLIENTE,CUMES,CUANO,CUGOBER,CUPISOS,CUPISOSEX,CUZONAS,CUVALET,
        CUCRISTAL,CUCONVENCION,CULENCERIA,CUMINIBAR,CUVARIOS from  CUADRANTESLIBRES where CUEMPRESA = @emp
        and CUCENTRO = @cent and CUIDCLIENTE = @cli order by CUANO,CUMES ", connection)
        commandbusqueda.Parameters.AddWithValue("@emp", ppturempc)
        commandbusqueda.Parameters.AddWithValue("@cent", ppturcentc)
        commandbusqueda.Parameters.AddWithValue("@cli", ppturclic)
        Dim adaptadorbusqueda As New SqlClient.SqlDataAdapter(commandbusqueda)
        Dim tablamandar As New DataTable

        Try
            ' If this reload fails, the new row is already saved, but the method returns before
            ' Me.Close and the form stays open showing the list as it was before.
            adaptadorbusqueda.Fill(tablamandar)
        Catch ex As Exception
            MsgBox("Error al mostrar los cuadrantes")
            connection.Close()
            Return
        End Try
        connection.Close()
        ' Assigning a new DataTable regenerates the columns. The header texts, widths and colours
        ' must be applied again after every rebinding.
        DataGridViewCUEX.DataSource = tablamandar
        DataGridViewCUEX.Columns(0).HeaderText = "Emp"
        DataGridViewCUEX.Columns(0).Width = 50
        DataGridViewCUEX.Columns(1).HeaderText = "Cent"
        DataGridViewCUEX.Columns(1).Width = 50
        DataGridViewCUEX.Columns(2).HeaderText = "Cli"
        DataGridViewCUEX.Columns(2).Width = 55
        DataGridViewCUEX.Columns(3).HeaderText = "Mes"
        DataGridViewCUEX.Columns(3).Width = 50
        DataGridViewCUEX.Columns(4).HeaderText = "Año"
        DataGridViewCUEX.Columns(4).Width = 50
        DataGridViewCUEX.Columns(5).HeaderText = "SP"
        DataGridViewCUEX.Columns(5).Width = 50
        DataGridViewCUEX.Columns(6).HeaderText = "PI"
        DataGridViewCUEX.Columns(6).Width = 50
        DataGridViewCUEX.Columns(7).HeaderText = "PX"
        DataGridViewCUEX.Columns(7).Width = 50
        DataGridViewCUEX.Columns(8).HeaderText = "ZO"
        DataGridViewCUEX.Columns(8).Width = 50
        DataGridViewCUEX.Columns(9).HeaderText = "VA"
        DataGridViewCUEX.Columns(9).Width = 50
        DataGridViewCUEX.Columns(10).HeaderText = "CR"
        DataGridViewCUEX.Columns(10).Width = 50
        DataGridViewCUEX.Columns(11).HeaderText = "CV"
        DataGridViewCUEX.Columns(11).Width = 50
        DataGridViewCUEX.Columns(12).HeaderText = "LE"
        DataGridViewCUEX.Columns(12).Width = 50
        DataGridViewCUEX.Columns(13).HeaderText = "BR"
        DataGridViewCUEX.Columns(13).Width = 50
        DataGridViewCUEX.Columns(14).HeaderText = "VA"
        DataGridViewCUEX.Columns(14).Width = 50
        For cicolor = 0 To 14
            DataGridViewCUEX.Columns(cicolor).HeaderCell.Style.BackColor = Color.Orange
        Next
        ' The user sees two success messages on this path, and then the form closes.
        MsgBox("Cuadrante creado con exito")
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reloads the list of stored schedules without changing anything.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Only reads data: it opens a connection, runs the client query and rebinds, with no
        ' writes. Rows saved elsewhere since the form loaded appear only after this reload.
        Dim connection As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        connection.Open()

        'select de nuevo puestos
        Dim commandbusqueda As New SqlClient.SqlCommand("select CUEMPRESA,CUCENTRO,CUIDCLIENTE,CUMES,CUANO,CUGOBER,CUPISOS,CUPISOSEX,CUZONAS,CUVALET,
        CUCRISTAL,CUCONVENCION,CULENCERIA,CUMINIBAR,CUVARIOS from  CUADRANTESLIBRES where CUEMPRESA = @emp
        and CUCENTRO = @cent and CUIDCLIENTE = @cli order by CUANO,CUMES ", connection)
        commandbusqueda.Parameters.AddWithValue("@emp", ppturempc)
        commandbusqueda.Parameters.AddWithValue("@cent", ppturcentc)
        commandbusqueda.Parameters.AddWithValue("@cli", ppturclic)
        Dim adaptadorbusqueda As New SqlClient.SqlDataAdapter(commandbusqueda)
        Dim tablamandar As New DataTable

        Try
            ' A failed read shows a message and leaves the grid bound to whatever table it held
            ' before.
            adaptadorbusqueda.Fill(tablamandar)
        Catch ex As Exception
            MsgBox("Error al mostrar los cuadrantes")
            connection.Close()
            Return
        End Try
        connection.Close()
        ' The header block below matches the load handler's, index for index.
        DataGridViewCUEX.DataSource = tablamandar
        DataGridViewCUEX.Columns(0).HeaderText = "Emp"
        DataGridViewCUEX.Columns(0).Width = 50
        DataGridViewCUEX.Columns(1).HeaderText = "Cent"
        DataGridViewCUEX.Columns(1).Width = 50
        DataGridViewCUEX.Columns(2).HeaderText = "Cli"
        DataGridViewCUEX.Columns(2).Width = 55
        DataGridViewCUEX.Columns(3).HeaderText = "Mes"
        DataGridViewCUEX.Columns(3).Width = 50
        DataGridViewCUEX.Columns(4).HeaderText = "Año"
        DataGridViewCUEX.Columns(4).Width = 50
        DataGridViewCUEX.Columns(5).HeaderText = "SP"
        DataGridViewCUEX.Columns(5).Width = 50
        DataGridViewCUEX.Columns(6).HeaderText = "PI"
        DataGridViewCUEX.Columns(6).Width = 50
        DataGridViewCUEX.Columns(7).HeaderText = "PX"
        DataGridViewCUEX.Columns(7).Width = 50
        DataGridViewCUEX.Columns(8).HeaderText = "ZO"
        DataGridViewCUEX.Columns(8).Width = 50
        DataGridViewCUEX.Columns(9).HeaderText = "VA"
        DataGridViewCUEX.Columns(9).Width = 50
        DataGridViewCUEX.Columns(10).HeaderText = "CR"
        DataGridViewCUEX.Columns(10).Width = 50
        DataGridViewCUEX.Columns(11).HeaderText = "CV"
        DataGridViewCUEX.Columns(11).Width = 50
        DataGridViewCUEX.Columns(12).HeaderText = "LE"
        DataGridViewCUEX.Columns(12).Width = 50
        DataGridViewCUEX.Columns(13).HeaderText = "BR"
        DataGridViewCUEX.Columns(13).Width = 50
        DataGridViewCUEX.Columns(14).HeaderText = "VA"
        DataGridViewCUEX.Columns(14).Width = 50
        For cicolor = 0 To 14
            DataGridViewCUEX.Columns(cicolor).HeaderCell.Style.BackColor = Color.Orange
        Next
    End Sub

    ''' <summary>
    ''' Copying and manual entry exclude each other. Ticking the box shows only the copy button, and
    ''' unticking it shows only the count panel.
    ''' </summary>
    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        ' Only visibility changes here. No data is read or written when the box is ticked or
        ' unticked.
        If CheckBox7.Checked = True Then
            Buttonmesant.Visible = True
            Panelselec.Visible = False
        Else
            Buttonmesant.Visible = False
            Panelselec.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Creates this month's schedule as a copy of last month's. It inserts the old counts as a new
    ''' CUADRANTESLIBRES row, finds that row's CUID and copies the old CUADRANTEEXCEL cells under
    ''' it. It then reloads the list and closes the form. All steps share one open connection.
    ''' </summary>
    Private Sub Buttonmesant_Click(sender As Object, e As EventArgs) Handles Buttonmesant.Click
        ' This one connection serves the old-row lookup, the insert, the new-row lookup, the cell
        ' read, every cell insert and the final reload. Each error branch closes it before
        ' returning.
        Dim connection As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        connection.Open()

        'datagrid selec
        Dim gobsele As Integer = 0
        Dim pisosele As Integer = 0
        Dim zonassele As Integer = 0
        Dim valetsele As Integer = 0
        Dim indgente As Integer = 0
        Dim indvarios As Integer = 0
        Dim indcrist As Integer = 0
        Dim indlence As Integer = 0
        Dim indbar As Integer = 0
        Dim indpisosex As Integer = 0
        'fin datagridselec     

        'mes anterior
        Dim mesant = ppturmesc
        Dim añoant = ppturañoc

        ' This steps back one month and wraps the year. Month 1 becomes month 12 of the year
        ' before, and month 7 becomes month 6 of the same year.
        If mesant = 1 Then
            mesant = 12
            añoant = añoant - 1
        Else
            mesant = mesant - 1
        End If

        'busqueda cuadrante antiguo
        Dim commandbusquedacuadantiguo As New SqlClient.SqlCommand("SELECT CUIDCLIENTE,CUEMPRESA,CUGOBER,CUPISOS,CUZONAS,CUVALET,CUMES,CUANO,CUCENTRO
        ,CUPISOSEX,CUCRISTAL,CUCONVENCION,CULENCERIA,CUVARIOS,CUMINIBAR,CUID
        FROM PRIVAVIA.dbo.CUADRANTESLIBRES  
        where CUIDCLIENTE = @cli and CUEMPRESA = @emp and CUMES = @mes
        and CUANO = @ano and CUCENTRO = @cent", connection)
        ' The old schedule is looked up by client, company, branch and the stepped-back month and
        ' year, both sent as text through CStr. For month 1 of year N the lookup asks for month 12
        ' of year N-1.
        commandbusquedacuadantiguo.Parameters.AddWithValue("@cli", ppturclic)
        commandbusquedacuadantiguo.Parameters.AddWithValue("@emp", ppturempc)
        commandbusquedacuadantiguo.Parameters.AddWithValue("@mes", CStr(mesant))
        commandbusquedacuadantiguo.Parameters.AddWithValue("@ano", CStr(añoant))
        commandbusquedacuadantiguo.Parameters.AddWithValue("@cent", ppturcentc)

        Dim adaptadorcuadantiguo As New SqlClient.SqlDataAdapter(commandbusquedacuadantiguo)
        Dim tablacuadantiguo As New DataTable
        ' idcuadantiguo is declared without a type. It is set only when exactly one old row is
        ' found, and every later use comes after that check.
        Dim idcuadantiguo

        Try
            adaptadorcuadantiguo.Fill(tablacuadantiguo)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar el cuadrante" & Chr(10) & ex.Message, MsgBoxStyle.Critical)
            connection.Close()
            Me.Cursor = Cursors.Default
            Return
        End Try
        'fin busqueda cuadrantes antiguos

        'comprobar cuantos hay
        If tablacuadantiguo.Rows.Count = 1 Then
            'extrer cuadrante viejo
            gobsele = CInt(Convert.ToString(tablacuadantiguo.Rows(0).Item("CUGOBER")))
            pisosele = CInt(Convert.ToString(tablacuadantiguo.Rows(0).Item("CUPISOS")))
            zonassele = CInt(Convert.ToString(tablacuadantiguo.Rows(0).Item("CUZONAS")))
            valetsele = CInt(Convert.ToString(tablacuadantiguo.Rows(0).Item("CUVALET")))
            indpisosex = CInt(Convert.ToString(tablacuadantiguo.Rows(0).Item("CUPISOSEX")))
            indcrist = CInt(Convert.ToString(tablacuadantiguo.Rows(0).Item("CUCRISTAL")))
            ' CUCONVENCION is read into indgente, and the insert below sends indgente as @conven,
            ' so the value goes back into the same column of the new row.
            indgente = CInt(Convert.ToString(tablacuadantiguo.Rows(0).Item("CUCONVENCION")))
            indlence = CInt(Convert.ToString(tablacuadantiguo.Rows(0).Item("CULENCERIA")))
            indvarios = CInt(Convert.ToString(tablacuadantiguo.Rows(0).Item("CUVARIOS")))
            indbar = CInt(Convert.ToString(tablacuadantiguo.Rows(0).Item("CUMINIBAR")))
            ' CUID of last month's schedule, used below to find its cells.
            idcuadantiguo = Convert.ToString(tablacuadantiguo.Rows(0).Item("CUID"))
            'fin cuadrante viejo
        Else
            ' Both zero rows and more than one row end here. With two matching old schedules the
            ' copy is refused rather than picking one of them.
            MsgBox("No se ha podido encontrar el cuadrante anterior")
            connection.Close()
            Me.Cursor = Cursors.Default
            Return
        End If

        'insert cuadrante nuevo
        Dim commandinsert As New SqlClient.SqlCommand("INSERT INTO CUADRANTESLIBRES (CUIDCLIENTE,CUEMPRESA,CUGOBER,CUPISOS,CUZONAS,CUVALET,CUMES,CUANO,CUFECHACREACION,CUIDEMPLEADO,
        CUCENTRO,CUPISOSEX,CUCRISTAL,CUCONVENCION,CULENCERIA,CUVARIOS,CUMINIBAR)
        VALUES (@cli,@emp,@gob,@pisos,@zonas,@valet,
        @mes,@ano,@fecha,@idempleado,@cent,@pisosex,
        @crist,@conven,@lence,@varios,@bar)", connection)
        ' The INSERT text matches Button1's, but every count is an Integer taken from the old row
        ' rather than text from a box.
        commandinsert.Parameters.AddWithValue("@cli", ppturclic)
        commandinsert.Parameters.AddWithValue("@emp", ppturempc)
        commandinsert.Parameters.AddWithValue("@gob", gobsele)
        commandinsert.Parameters.AddWithValue("@pisos", pisosele)
        commandinsert.Parameters.AddWithValue("@zonas", zonassele)
        commandinsert.Parameters.AddWithValue("@valet", valetsele)
        ' Month and year are the current ones, not mesant and añoant, so the copy is stored under
        ' the month being created.
        commandinsert.Parameters.AddWithValue("@mes", ppturmesc)
        commandinsert.Parameters.AddWithValue("@ano", ppturañoc)
        commandinsert.Parameters.AddWithValue("@fecha", Date.Now)
        commandinsert.Parameters.AddWithValue("@idempleado", IDEmpleado)
        commandinsert.Parameters.AddWithValue("@cent", ppturcentc)
        commandinsert.Parameters.AddWithValue("@pisosex", indpisosex)
        commandinsert.Parameters.AddWithValue("@crist", indcrist)
        commandinsert.Parameters.AddWithValue("@conven", indgente)
        commandinsert.Parameters.AddWithValue("@lence", indlence)
        commandinsert.Parameters.AddWithValue("@varios", indvarios)
        commandinsert.Parameters.AddWithValue("@bar", indbar)
        'fin insert cuadrante nuevo
        Dim adaptadorinsert As New SqlClient.SqlDataAdapter(commandinsert)
        Dim tablainsert As New DataTable
        ' A failed insert shows a message and stops the copy.
        Try
            adaptadorinsert.Fill(tablainsert)
        Catch ex As Exception
            MsgBox("Error al crear el cuadrante")
            connection.Close()
            Me.Cursor = Cursors.Default
            Return
        End Try

        ' The INSERT returns no key, so the new row's CUID is found by querying again with the
        ' current month and year.
        Dim commandbusquedacuadantiguoact As New SqlClient.SqlCommand("SELECT CUIDCLIENTE,CUEMPRESA,CUGOBER,CUPISOS,CUZONAS,CUVALET,CUMES,CUANO,CUCENTRO
        ,CUPISOSEX,CUCRISTAL,CUCONVENCION,CULENCERIA,CUVARIOS,CUMINIBAR,CUID
        FROM PRIVAVIA.dbo.CUADRANTESLIBRES  
        where CUIDCLIENTE = @cli and CUEMPRESA = @emp and CUMES = @mes
        and CUANO = @ano and CUCENTRO = @cent", connection)
        commandbusquedacuadantiguoact.Parameters.AddWithValue("@cli", ppturclic)
        commandbusquedacuadantiguoact.Parameters.AddWithValue("@emp", ppturempc)
        ' This lookup expects exactly one row. If a schedule for this month already existed, there
        ' are now two matches and the branch below stops without copying cells, while the row just
        ' inserted stays saved.
        commandbusquedacuadantiguoact.Parameters.AddWithValue("@mes", ppturmesc)
        commandbusquedacuadantiguoact.Parameters.AddWithValue("@ano", ppturañoc)
        commandbusquedacuadantiguoact.Parameters.AddWithValue("@cent", ppturcentc)

        Dim adaptadorcuadantiguoact As New SqlClient.SqlDataAdapter(commandbusquedacuadantiguoact)
        Dim tablacuadantiguoact As New DataTable
        Dim idcuantnuevo

        Try
            adaptadorcuadantiguoact.Fill(tablacuadantiguoact)

        Catch ex As Exception
            MsgBox("No se ha podido encontrar el nuevo cuadrante" & Chr(10) & ex.Message, MsgBoxStyle.Critical)
            connection.Close()
            Me.Cursor = Cursors.Default
            Return
        End Try

        'comprobar que el nuevo cuadrante se ha crado con exito 
        If tablacuadantiguoact.Rows.Count = 1 Then
            ' CUID of the row just inserted. Every copied cell is linked to it.
            idcuantnuevo = Convert.ToString(tablacuadantiguoact.Rows(0).Item("CUID"))
        Else
            MsgBox("No se ha podido encontrar el ID del nuevo cuadrante")
            connection.Close()
            Me.Cursor = Cursors.Default
            Return
        End If

        'buscar detalle
        Dim commandbusquedadetcuan As New SqlClient.SqlCommand("SELECT EXID,EXTEXTO,EXIDCUADRANTE,EXCOMENTARIO,EXCELDAIZQ,EXCELDAARRIBA
        FROM PRIVAVIA.dbo.CUADRANTEEXCEL
        where EXIDCUADRANTE = @idcuad", connection)
        ' The cells are read from last month's schedule by its CUID, not from the new one.
        commandbusquedadetcuan.Parameters.AddWithValue("@idcuad", CStr(idcuadantiguo))

        ' The cells come back in no stated order, because this SELECT has no ORDER BY.
        Dim adaptadorbusdetcuan As New SqlClient.SqlDataAdapter(commandbusquedadetcuan)
        Dim tablebusdetcuan As New DataTable

        Try
            adaptadorbusdetcuan.Fill(tablebusdetcuan)
        Catch ex As Exception
            MsgBox("No se ha podido buscar el dtalle del nuevo cuadrante" & Chr(10) & ex.Message, MsgBoxStyle.Critical)
            connection.Close()
            Me.Cursor = Cursors.Default
            Return
        End Try
        'fin buscar detalle

        'comprobar que hay detalle
        If tablebusdetcuan.Rows.Count = 0 Then
            ' An old schedule with no cells also ends the method here. By then the new
            ' CUADRANTESLIBRES row is already saved, and the reload and close are skipped.
            MsgBox("No se ha podido encontrar el ID del cuadrante anterior")
            connection.Close()
            Me.Cursor = Cursors.Default
            Return
        End If

        'variables
        Dim arribae As Integer = 0
        Dim textoe As String = ""
        Dim idcuadein As Integer = 0
        Dim izquierdae As Integer = 0
        'fin variables
        For cicliclienteex = 0 To tablebusdetcuan.Rows.Count - 1
            'asigno variables
            arribae = CInt(Convert.ToString(tablebusdetcuan.Rows(cicliclienteex).Item("EXCELDAARRIBA")))
            ' Only cells whose EXCELDAARRIBA is 3 or less are copied. Every other cell of last
            ' month's schedule is left out.
            If arribae <= 3 Then
                ' The left position is read only for cells that pass the row filter above.
                ' Example: a cell with EXCELDAARRIBA 2 and EXCELDAIZQ 5 is copied with arriba 2
                ' and izq 5, while a cell with EXCELDAARRIBA 4 is skipped.
                izquierdae = CInt(Convert.ToString(tablebusdetcuan.Rows(cicliclienteex).Item("EXCELDAIZQ")))
                ' idcuantnuevo holds the new CUID as text. It is the same for every pass, so
                ' idcuadein gets the same value each time.
                idcuadein = CInt(idcuantnuevo)
                ' Only EXTEXTO and the two cell positions are copied. EXCOMENTARIO is not carried
                ' over and EXID is not inserted.
                textoe = Convert.ToString(tablebusdetcuan.Rows(cicliclienteex).Item("EXTEXTO"))
                'insert cuadrante nuevo
                Dim commandinsertex As New SqlClient.SqlCommand("INSERT INTO CUADRANTEEXCEL (EXTEXTO,EXIDCUADRANTE,EXCELDAIZQ,EXCELDAARRIBA)
                VALUES (@texto,@idcuad,@izq,@arriba)", connection)
                ' The CUID and both positions are sent as text through CStr, and EXTEXTO is sent
                ' as read, with DBNull turned into an empty string by Convert.ToString.
                commandinsertex.Parameters.AddWithValue("@texto", textoe)
                commandinsertex.Parameters.AddWithValue("@idcuad", CStr(idcuadein))
                commandinsertex.Parameters.AddWithValue("@izq", CStr(izquierdae))
                commandinsertex.Parameters.AddWithValue("@arriba", CStr(arribae))
                'fin insert cuadrante nuevo
                Dim adaptadorinsertex As New SqlClient.SqlDataAdapter(commandinsertex)
                Dim tablainsertex As New DataTable
                ' A failed cell insert shows a message and stops the copy. The new schedule
                ' can end up with only some of the cells.
                Try
                    ' Each kept cell is a separate INSERT on the shared connection, run in the
                    ' order the SELECT returned the cells.
                    adaptadorinsertex.Fill(tablainsertex)
                Catch ex As Exception
                    MsgBox("Error al crear el cuadrante del antiguo")
                    connection.Close()
                    Me.Cursor = Cursors.Default
                    Return
                End Try
            End If

        Next
        ' This is shown once the loop ends with every cell inserted.
        MsgBox("Cuadrante crado con exito")

        'mostrar cuadrante
        Dim commandbusquedacuadantiguoactenr As New SqlClient.SqlCommand("select CUEMPRESA,CUCENTRO,CUIDCLIENTE,CUMES,CUANO,CUGOBER,CUPISOS,CUPISOSEX,CUZONAS,CUVALET,
        CUCRISTAL,CUCONVENCION,CULENCERIA,CUMINIBAR,CUVARIOS from  CUADRANTESLIBRES where CUEMPRESA = @emp
        and CUCENTRO = @cent and CUIDCLIENTE = @cli order by CUANO,CUMES ", connection)
        ' The reload uses the same client filter as the load handler, so the new month now appears
        ' in the list, sorted by CUANO and then CUMES.
        commandbusquedacuadantiguoactenr.Parameters.AddWithValue("@emp", ppturempc)
        commandbusquedacuadantiguoactenr.Parameters.AddWithValue("@cent", ppturcentc)
        commandbusquedacuadantiguoactenr.Parameters.AddWithValue("@cli", ppturclic)
        Dim adaptadorcuadantiguoactenr As New SqlClient.SqlDataAdapter(commandbusquedacuadantiguoactenr)
        Dim tablacuadantiguoactenr As New DataTable

        Try
            ' If this reload fails, both the new schedule and all its copied cells are already
            ' saved, and the form stays open.
            adaptadorcuadantiguoactenr.Fill(tablacuadantiguoactenr)
        Catch ex As Exception
            MsgBox("Error al mostrar los cuadrantes")
            connection.Close()
            Return
        End Try
        connection.Close()
        ' Binding the new table regenerates the columns, so the header texts and widths below are
        ' applied again.
        DataGridViewCUEX.DataSource = tablacuadantiguoactenr
        DataGridViewCUEX.Columns(0).HeaderText = "Emp"
        DataGridViewCUEX.Columns(0).Width = 50
        DataGridViewCUEX.Columns(1).HeaderText = "Cent"
        DataGridViewCUEX.Columns(1).Width = 50
        DataGridViewCUEX.Columns(2).HeaderText = "Cli"
        DataGridViewCUEX.Columns(2).Width = 55
        DataGridViewCUEX.Columns(3).HeaderText = "Mes"
        DataGridViewCUEX.Columns(3).Width = 50
        DataGridViewCUEX.Columns(4).HeaderText = "Año"
        DataGridViewCUEX.Columns(4).Width = 50
        DataGridViewCUEX.Columns(5).HeaderText = "SP"
        DataGridViewCUEX.Columns(5).Width = 50
        DataGridViewCUEX.Columns(6).HeaderText = "PI"
        DataGridViewCUEX.Columns(6).Width = 50
        DataGridViewCUEX.Columns(7).HeaderText = "PX"
        DataGridViewCUEX.Columns(7).Width = 50
        DataGridViewCUEX.Columns(8).HeaderText = "ZO"
        DataGridViewCUEX.Columns(8).Width = 50
        DataGridViewCUEX.Columns(9).HeaderText = "VA"
        DataGridViewCUEX.Columns(9).Width = 50
        DataGridViewCUEX.Columns(10).HeaderText = "CR"
        DataGridViewCUEX.Columns(10).Width = 50
        DataGridViewCUEX.Columns(11).HeaderText = "CV"
        DataGridViewCUEX.Columns(11).Width = 50
        DataGridViewCUEX.Columns(12).HeaderText = "LE"
        DataGridViewCUEX.Columns(12).Width = 50
        DataGridViewCUEX.Columns(13).HeaderText = "BR"
        DataGridViewCUEX.Columns(13).Width = 50
        DataGridViewCUEX.Columns(14).HeaderText = "VA"
        DataGridViewCUEX.Columns(14).Width = 50
        ' The header colours are set again because the regenerated columns start with default
        ' header styles.
        For cicolor = 0 To 14
            DataGridViewCUEX.Columns(cicolor).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' This is the second success message on the copy path, after the one shown when the cell
        ' loop ends. The form then closes.
        MsgBox("Cuadrante creado con exito")
        Me.Close()

    End Sub
End Class
