' Windows Forms screen of one-off maintenance actions, each button running a single SQL statement
' against one of two connection strings held in AsignacionVariables. Each handler collects any
' input through InputBox prompts, shows a wait cursor, opens its own connection and runs the
' statement through a data adapter. It reports success or the exception message in a message box,
' then closes the connection. Nothing is shared between handlers, so they can be run in any order.
Imports System.Data.SqlClient

Public Class AccionesEspeciales
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor
        ' Open sits outside the Try, so a connection failure propagates instead of reaching the
        ' message box and leaves the wait cursor showing.
        Dim conexion As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        conexion.Open()

        ' ModoSG is spliced into the database name, so the worker table is read from another
        ' database on the same server; the inner join leaves restauracion rows with no matching
        ' worker unchanged.
        Dim sql As String = "update restauracion set dni = trnif from restauracion inner join no3" & AsignacionVariables.ModoSG & ".dbo.trabajador on idtrabajador = trtrabajador"
        Dim comando As New SqlCommand(sql, conexion)
        Dim Adaptador As New SqlDataAdapter(comando)
        Dim dt As New DataTable
        Try
            ' Fill is used only to execute the statement; an UPDATE or DELETE returns no result
            ' set, so dt stays empty and success means only that no exception was raised.
            Adaptador.Fill(dt)
            Dim i As Integer = dt.Rows.Count


            MsgBox("DNIs Actualizados")
        Catch ex As Exception
            MsgBox("algo ha fallado" & vbNewLine & ex.Message)
        End Try
        conexion.Close()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim codigo_cliente As String = InputBox("Escribe el codigo del cliente del que quieres eliminar las presencias")
        Dim empresa As String = InputBox("Escribe empresa")
        Dim centro As String = InputBox("Escribe centro")
        Dim FechaDesde As String = InputBox("Escribe la fecha DESDE la que quieres eliminar las presencias (DD/MM/AAAA)")

        ' Only empresa and the start date are checked, so an empty client code or centro goes on
        ' to the query as an empty string.
        If empresa = "" Or FechaDesde = "" Then
            MsgBox("Faltan datos, vuelve a intentarlo")
            Exit Sub
        End If


        Me.Cursor = Cursors.WaitCursor
        Dim conexion As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
        conexion.Open()

        ' Only presen rows with both prnumerofac and prtraspasada NULL are deleted;
        ' the client is matched through cpd on empresa, centro and code together.
        Dim sql As String = "DELETE presen FROM presen INNER JOIN
                      cpd ON presen.prempresa = cpd.cpdempresa AND presen.prcentro = cpd.cpdcentro AND presen.prcpd = cpd.cpdcodigo INNER JOIN
                      clientes ON cpd.cpdcliente = clientes.clcodigo and cpd.cpdempresa = clientes.clempresa and cpd.cpdcentro =clientes.clcentro
                      WHERE clientes.clcodigo = @codigo_cliente AND prfecha >= @FechaDesde and clientes.clempresa = @empresa and 
                      clientes.clcentro = @centro AND prnumerofac IS NULL and prtraspasada is null"
        Dim comando As New SqlCommand(sql, conexion)
        comando.Parameters.AddWithValue("@codigo_cliente", codigo_cliente)
        ' The date is sent as a string, so SQL Server converts it using the session's date format
        ' when comparing it with prfecha.
        comando.Parameters.AddWithValue("@FechaDesde", FechaDesde)
        comando.Parameters.AddWithValue("@empresa", empresa)
        comando.Parameters.AddWithValue("@centro", centro)
        Dim Adaptador As New SqlDataAdapter(comando)
        Dim dt As New DataTable
        Try
            Adaptador.Fill(dt)
            Dim i As Integer = dt.Rows.Count


            MsgBox("Presencias eliminadas")
        Catch ex As Exception
            MsgBox("algo ha fallado" & vbNewLine & ex.Message)
        End Try
        empresa = ""
        FechaDesde = ""
        conexion.Close()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Both bounds are inclusive in the query below, so a range such as 01/03 to 31/03 covers
        ' both end dates.
        Dim FechaDesde As String = InputBox("Escribe la fecha DESDE la que quieres marcar horas complemntarias (DD/MM/AAAA)")
        Dim FechaHasta As String = InputBox("Escribe la fecha HASTA la que quieres marcar horas complemntarias (DD/MM/AAAA)")
        If FechaDesde = "" Or FechaHasta = "" Then
            MsgBox("Faltan datos, vuelve a intentarlo")
            Exit Sub
        End If


        Me.Cursor = Cursors.WaitCursor
        Dim conexionSH As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        conexionSH.Open()

        'SIN HORAS COMPLEMENTARIAS
        Dim sqlMarca As String = "update Restauracion
		set COMPLEMENTARIA = 'N'
		FROM Restauracion WHERE ID IN
		(SELECT R1.ID
		FROM Restauracion AS R1 INNER JOIN RESTAURACION AS R2 ON R1.FECHAINICIO = R2.FECHAINICIO AND R1.IDTRABAJADOR = R2.IDTRABAJADOR
		
		WHERE (R1.FECHAINICIO >= @FechaDesde  AND R1.FECHAINICIO <= @FechaHasta) AND 
        (R1.ESTADO IS NULL OR R1.ESTADO = '' or R1.estado ='D' OR R1.ESTADO = 'Z') 
		AND (R1.TIPOCONTRATO = 'DIARIO DE CONTRATO') 
		GROUP BY R1.ID
		HAVING COUNT (*) > 1 )"

        ' Every row joins to itself, so HAVING COUNT(*) > 1 needs at least one other row for the
        ' same worker and FECHAINICIO. For example, two qualifying rows for one worker on the same
        ' day each count 2 and are both set to 'N', while a lone row counts 1 and is left alone.
        ' The estado and contract filters apply only to R1, so the partner row can have any state.
        Dim comando As New SqlCommand(sqlMarca, conexionSH)
        comando.Parameters.AddWithValue("@FechaDesde", FechaDesde)
        comando.Parameters.AddWithValue("@FechaHasta", FechaHasta)
        Dim Adaptador As New SqlDataAdapter(comando)
        Dim dt As New DataTable
        Try
            Adaptador.Fill(dt)
            Dim i As Integer = dt.Rows.Count


            MsgBox("Registros marcados correctamente")
        Catch ex As Exception
            MsgBox("algo ha fallado" & vbNewLine & ex.Message)
        End Try
        FechaHasta = ""
        FechaDesde = ""
        conexionSH.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same four prompts and the same empresa and date check as the delete button, but here rows
    ''' are updated rather than removed.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim codigo_cliente As String = InputBox("Escribe el codigo del cliente del que quieres eliminar las presencias")
        Dim empresa As String = InputBox("Escribe empresa")
        Dim centro As String = InputBox("Escribe centro")
        Dim FechaDesde As String = InputBox("Escribe la fecha DESDE la que quieres despuntear las presencias (DD/MM/AAAA)")

        If empresa = "" Or FechaDesde = "" Then
            MsgBox("Faltan datos, vuelve a intentarlo")
            Exit Sub
        End If


        Me.Cursor = Cursors.WaitCursor
        Dim conexionSH As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        conexionSH.Open()

        'DESPUNTAR
        Dim sqlDESPUNTAR As String = "update restauracion
                                    set controlparte ='2'
                                    FROM restauracion 
                                    where idcliente = @codigo_cliente and fechainicio >= @FechaDesde and empresa = @empresa and 
                                    CENTRO = @centro AND CONTROLPARTE = '3'"

        Dim comando As New SqlCommand(sqlDESPUNTAR, conexionSH)
        comando.Parameters.AddWithValue("@codigo_cliente", codigo_cliente)
        comando.Parameters.AddWithValue("@FechaDesde", FechaDesde)
        comando.Parameters.AddWithValue("@empresa", empresa)
        comando.Parameters.AddWithValue("@centro", centro)
        Dim Adaptador As New SqlDataAdapter(comando)
        Dim dt As New DataTable
        Try
            Adaptador.Fill(dt)
            Dim i As Integer = dt.Rows.Count


            MsgBox("Presencias eliminadas")
        Catch ex As Exception
            MsgBox("algo ha fallado" & vbNewLine & ex.Message)
        End Try
        empresa = ""
        FechaDesde = ""
        conexionSH.Close()
        Me.Cursor = Cursors.Default
    End Sub
End Class
