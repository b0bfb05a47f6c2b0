' Drives an inventory entry form. On load it fills the first combo with item types, and each combo
' choice reveals the next control and fills it from its own table: type, brand, model, operating
' system, version, then capacity. After capacity, the text boxes appear. The add button checks
' four required boxes, inserts one row into INVDETALLES stamped with the current time, clears the
' boxes and rebinds the grid to the whole table. Each query opens its own connection from
' AsignacionVariables.CadenaConexionPrivavia and closes it before the handler ends. A nested
' helper keeps one shared connection that is opened and closed through two shared methods.
Imports System.Data.SqlClient

Public Class IngInventario

    ''' <summary>
    ''' Checks TBEMAI1, TBEMAI2, TBAnydesk and TBCorreo in that order and stops at the first empty
    ''' one, tinting it light blue and focusing it. Boxes that passed are reset to white, while a
    ''' box further down keeps any earlier tint until the check reaches it. A box holding only
    ''' spaces counts as filled. For example, with the first two filled and TBAnydesk empty, the
    ''' first two turn white and the method returns before any database work.
    ''' </summary>
    Private Sub ButAñadir_Click(sender As Object, e As EventArgs) Handles ButAñadir.Click

        'Verificar si hay datos, estan vacios
        If TBEMAI1.Text = "" Then
            MsgBox("Debe indicar el Emai1", vbInformation)
            TBEMAI1.BackColor = Color.LightBlue
            TBEMAI1.Focus()
            Return
        Else
            TBEMAI1.BackColor = Color.White
        End If

        If TBEMAI2.Text = "" Then
            MsgBox("Debe indicar La Emai2 ó indicar que no posee", vbInformation)
            TBEMAI2.BackColor = Color.LightBlue
            TBEMAI2.Focus()
            Return
        Else
            TBEMAI2.BackColor = Color.White
        End If

        If TBAnydesk.Text = "" Then
            MsgBox("Debe indicar el Anydesk", vbInformation)
            TBAnydesk.BackColor = Color.LightBlue
            TBAnydesk.Focus()
            Return
        Else
            TBAnydesk.BackColor = Color.White
        End If

        If TBCorreo.Text = "" Then
            MsgBox("Debe indicar el correo asociado", vbInformation)
            TBCorreo.BackColor = Color.LightBlue
            TBCorreo.Focus()
            Return
        Else
            TBCorreo.BackColor = Color.White
        End If


        ' The insert gets its own connection, and Finally closes it on both paths. On failure the
        ' Return skips the success message and the clearing, so the typed values stay for another
        ' try.
        Dim SQLinsert As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        Try
            SQLinsert.Open()
            ' Values travel as parameters, so quotes typed in the boxes cannot alter the
            ' statement. Only the five text boxes and the clock time are stored; the combo
            ' selections are not part of this row.
            Dim sqlins As New SqlClient.SqlCommand("INSERT INTO INVDETALLES (INVDETIMEI1, INVDETIMEI2, INVDETANYDESK, INVDETCORREO, INVDETOBSERVACION, INVDETFECHA)
                                VALUES (@imei1, @imei2, @anydesk, @correo, @observacion, @fecha)", SQLinsert)
            sqlins.Parameters.AddWithValue("@imei1", TBEMAI1.Text)
            sqlins.Parameters.AddWithValue("@imei2", TBEMAI2.Text)
            sqlins.Parameters.AddWithValue("@anydesk", TBAnydesk.Text)
            sqlins.Parameters.AddWithValue("@correo", TBCorreo.Text)
            sqlins.Parameters.AddWithValue("@observacion", TxBObservacion.Text)
            ' The stamp is the local time of the machine running the form at the moment of the
            ' click.
            sqlins.Parameters.AddWithValue("@fecha", DateTime.Now)
            sqlins.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message)
            Return
        Finally
            SQLinsert.Close()
        End Try

        ' This line is reached only when all four required boxes are non-empty and the row was
        ' inserted. The notes box is never required.
        MsgBox("Ingresado con exitos", vbInformation)


        'Limpiar campos
        TBEMAI1.Text = ""
        TBEMAI2.Text = ""
        TBAnydesk.Text = ""
        TBCorreo.Text = ""
        TxBObservacion.Text = ""


        ' Reloads the grid on a second connection so the new row shows; the SELECT has no filter
        ' and no ORDER BY, so every row comes back in whatever order the server returns.
        Dim SQLconect As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        Try
            SQLconect.Open()
            If SQLconect.State = ConnectionState.Open Then
                Dim sqlcomm As New SqlClient.SqlCommand("SELECT INVDETALLES.INVDETNUMSERIE, INVDETALLES.INVDETIMEI1, INVDETALLES.INVDETIMEI2, INVDETALLES.INVDETANYDESK, INVDETALLES.INVDETCORREO, INVDETALLES.INVDETOBSERVACION, INVDETALLES.INVDETFECHA,
                                INVDETALLES.INVDETNUMTLF FROM INVDETALLES ", SQLconect)
                Dim acc As New SqlClient.SqlDataAdapter(sqlcomm)
                Dim dtVar As New DataTable()
                acc.Fill(dtVar)
                ' An empty result leaves any earlier DataSource in place. The line after End Try
                ' shows the grid anyway, even when this load failed.
                If dtVar.Rows.Count > 0 Then
                    DGVerIngresarInventario.DataSource = dtVar
                    DGVerIngresarInventario.Visible = True
                End If
            End If
        Catch ex As Exception
            ' Unlike the other handlers, this shows the whole exception text, including type and
            ' stack trace, rather than only the message.
            MsgBox(ex.ToString)
        Finally
            SQLconect.Close()
        End Try

        DGVerIngresarInventario.Visible = True
    End Sub

    Dim dtLimpia As DataTable = New DataTable
    Dim dtLimpia2 As DataTable = New DataTable

    ''' <summary>
    ''' Reveals the model combo and fills it with every row of INVMODELO. The query takes nothing
    ''' from the chosen brand, so the list is the same for any brand.
    ''' </summary>
    Private Sub CBMarca_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBMarca.SelectedIndexChanged

        LblModelo.Visible = True
        CBModelo.Visible = True


        Dim SQLconect As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ' Open sits inside the Try, so a connection failure reaches the message box.
        Try
            SQLconect.Open()
            If SQLconect.State = ConnectionState.Open Then
                Dim sqlcomm As New SqlClient.SqlCommand("SELECT INVMODID,INVMODNOMBRE FROM PRIVAVIA.dbo.INVMODELO", SQLconect)
                Dim acc As New SqlClient.SqlDataAdapter(sqlcomm)
                Dim dtModelo As New DataTable()
                acc.Fill(dtModelo)
                ' The model name is shown while INVMODID is held as the value; Select moves focus
                ' to the combo so the next pick can be made there.
                With CBModelo
                    .DataSource = dtModelo
                    .DisplayMember = "INVMODNOMBRE"
                    .ValueMember = "INVMODID"
                    .Select()
                End With
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message)
            SQLconect.Close()
        End Try

        ' Close runs again here on every path, after the Catch may already have closed the
        ' connection; SqlConnection.Close accepts a call on a closed connection.
        SQLconect.Close()
    End Sub

    ''' <summary>
    ''' Starts the chain by filling CBAccesorio with INVTIPO sorted by name, showing INVTNOMBRE and
    ''' holding INVTID as the value. Binding a non-empty table normally selects its first row, which
    ''' raises CBAccesorio's change handler and so loads the next list.
    ''' </summary>
    Private Sub IngInventario_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim SQLconect As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        Try
            SQLconect.Open()
            If SQLconect.State = ConnectionState.Open Then
                Dim sqlcomm As New SqlClient.SqlCommand("SELECT INVTID, INVTNOMBRE,INVTSISOPER FROM PRIVAVIA.dbo.INVTIPO 
                order by INVTNOMBRE", SQLconect)
                Dim acc As New SqlClient.SqlDataAdapter(sqlcomm)
                Dim dtTipo As New DataTable()
                acc.Fill(dtTipo)
                With CBAccesorio
                    .DataSource = dtTipo
                    .DisplayMember = "INVTNOMBRE"
                    .ValueMember = "INVTID"
                    .Select()
                End With
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message)
            SQLconect.Close()
        End Try

        SQLconect.Close()
    End Sub

    ''' <summary>
    ''' Shows the brand combo and loads every brand sorted by name. Like the other lists, it does
    ''' not depend on the earlier choice.
    ''' </summary>
    Private Sub CBAccesorio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBAccesorio.SelectedIndexChanged

        LabelMarca.Visible = True
        CBMarca.Visible = True

        Dim SQLconect As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        Try
            SQLconect.Open()

            If SQLconect.State = ConnectionState.Open Then
                Dim sqlcomm As New SqlClient.SqlCommand("SELECT  INVMID, INVMNOMBRE FROM PRIVAVIA.dbo.INVMARCA 
                ORDER BY INVMNOMBRE", SQLconect)
                Dim acc As New SqlClient.SqlDataAdapter(sqlcomm)
                Dim dtMarca As New DataTable()
                acc.Fill(dtMarca)

                With CBMarca
                    .DataSource = dtMarca
                    .DisplayMember = "INVMNOMBRE"
                    .ValueMember = "INVMID"
                    .Select()
                End With
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message)
            SQLconect.Close()
        End Try

        SQLconect.Close()

        ' Compares the displayed text exactly, accents and case included. Only for that type does
        ' TBEMAI1 appear at this step, and nothing here hides it again when another type is
        ' picked. The remaining boxes wait for a capacity choice.
        If CBAccesorio.Text = "Móviles" Then
            LabelEMAI1.Visible = True
            TBEMAI1.Visible = True
        End If


    End Sub

    ''' <summary>
    ''' Shows the operating-system combo and loads INVSISOPERATIVO sorted by name. INVTID comes back
    ''' too, but the rows are not limited to the chosen type.
    ''' </summary>
    Private Sub CBModelo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBModelo.SelectedIndexChanged

        LblSisOperat.Visible = True
        CBSisOper.Visible = True


        Dim SQLconect As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        Try
            SQLconect.Open()
            If SQLconect.State = ConnectionState.Open Then
                Dim sqlcomm As New SqlClient.SqlCommand("SELECT INVSOID, INVSONOMBRE,INVTID FROM PRIVAVIA.dbo.INVSISOPERATIVO 
                ORDER BY INVSONOMBRE", SQLconect)
                Dim acc As New SqlClient.SqlDataAdapter(sqlcomm)
                Dim dtSisopera As New DataTable()
                acc.Fill(dtSisopera)
                With CBSisOper
                    .DataSource = dtSisopera
                    .DisplayMember = "INVSONOMBRE"
                    .ValueMember = "INVSOID"
                    .Select()
                End With
            End If

        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message)
            SQLconect.Close()
        End Try

        SQLconect.Close()
    End Sub

    ''' <summary>
    ''' Shows the version combo and loads every version, unsorted. Here the close sits in Finally,
    ''' so after a failure it runs both in the Catch and again in Finally.
    ''' </summary>
    Private Sub CBSisOper_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBSisOper.SelectedIndexChanged

        LabelVersion.Visible = True
        CBVersion.Visible = True


        Dim SQLconect As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        Try
            SQLconect.Open()
            If SQLconect.State = ConnectionState.Open Then

                Dim sqlcomm As New SqlClient.SqlCommand("SELECT INVVERID,INVVERSION FROM PRIVAVIA.dbo.INVVERSIONES", SQLconect)
                Dim acc As New SqlClient.SqlDataAdapter(sqlcomm)
                Dim dtVersion As New DataTable()
                acc.Fill(dtVersion)
                With CBVersion
                    .DataSource = dtVersion
                    .DisplayMember = "INVVERSION"
                    .ValueMember = "INVVERID"
                    .Select()
                End With
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message)
            SQLconect.Close()
        Finally
            SQLconect.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Shows the capacity combo and loads every capacity, unsorted. The connection is closed once,
    ''' in Finally, whether or not the load failed.
    ''' </summary>
    Private Sub CBVersion_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBVersion.SelectedIndexChanged

        LblCapacidad.Visible = True
        CBCapacidad.Visible = True

        Dim SQLconect As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        Try
            SQLconect.Open()
            If SQLconect.State = ConnectionState.Open Then
                Dim sqlcomm As New SqlClient.SqlCommand("SELECT INVCAPID,INVCAPNOMBRE FROM PRIVAVIA.dbo.INVCAPACIDAD", SQLconect)
                Dim acc As New SqlClient.SqlDataAdapter(sqlcomm)
                Dim dtCapacidad As New DataTable()
                acc.Fill(dtCapacidad)
                With CBCapacidad
                    .DataSource = dtCapacidad
                    .DisplayMember = "INVCAPNOMBRE"
                    .ValueMember = "INVCAPID"
                    .Select()
                End With
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message)
        Finally
            SQLconect.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Last step of the chain: it makes every input box and its label visible, so the add button's
    ''' required checks can be met. No data is loaded at this step.
    ''' </summary>
    Private Sub CBCapacidad_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBCapacidad.SelectedIndexChanged

        LabelEMAI1.Visible = True
        TBEMAI1.Visible = True
        LabeleMAI2.Visible = True
        TBEMAI2.Visible = True

        Dim SQLconect As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)

        LabelAnydesk.Visible = True
        TBAnydesk.Visible = True

        LBLCorreo.Visible = True
        TBCorreo.Visible = True

        LblObservacion.Visible = True
        TxBObservacion.Visible = True

    End Sub

    ' Clase para gestionar la conexión a la base de datos
    Public Class ConexionBD

        ''' <summary>
        ''' Holds the connection last returned by AbrirConexion, and CerrarConexion closes only this
        ''' one. A second AbrirConexion replaces the reference, leaving the earlier connection to
        ''' whoever received it.
        ''' </summary>
        Private Shared connection As SqlClient.SqlConnection
        ' Cadena de conexión
        Private Shared connectionString As String = "Data Source=SERVIDOR;Initial Catalog=NombreBaseDatos;Integrated Security=True"

        ''' <summary>
        ''' Opens a new connection from AsignacionVariables.CadenaConexionPrivavia, not from
        ''' connectionString, stores it in the shared field and returns that same object. Closing it
        ''' through the caller or through CerrarConexion therefore affects both.
        ''' </summary>
        Public Shared Function AbrirConexion() As SqlClient.SqlConnection

            ' Any failure, including a failed Open, is rethrown as a plain Exception with a
            ' Spanish prefix; only the original message text is carried over, not the original
            ' exception type.
            Try
                ' Crear nueva conexión
                Dim SQLconect As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
                ' Abrir conexión
                SQLconect.Open()
                connection = SQLconect
                Dim dataAdapter As New SqlClient.SqlDataAdapter(Nothing)
                Dim dataTable As New DataTable()
                If dataAdapter.SelectCommand IsNot Nothing Then
                    dataAdapter.Fill(dataTable)
                End If
                Return SQLconect
            Catch ex As Exception
                ' Lanzar excepción en caso de error
                Throw New Exception("Error al abrir la conexión: " + ex.Message)

            End Try
        End Function

        ''' <summary>
        ''' Does nothing when no connection has been opened yet or it is already closed. A failure
        ''' during Close is rethrown with only its message kept.
        ''' </summary>
        Public Shared Sub CerrarConexion()

            Try
                ' Cerrar conexión si está abierta
                If connection IsNot Nothing AndAlso connection.State = ConnectionState.Open Then
                    connection.Close()
                End If
            Catch ex As Exception
                ' Lanzar excepción en caso de error
                Throw New Exception("Error al cerrar la conexión: " + ex.Message)
            End Try
        End Sub

    End Class

End Class
