' Saves a task's resolution: a click checks that resolution text was entered, updates the matching
' TAREASINFORMATICAS row with it, the employee and the finish time, marks the row closed, then
' closes the form.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Public Class ResoluciontareaInf
    ''' <summary>
    ''' The adapter's Fill opens this closed connection for the update and closes it again
    ''' afterwards.
    ''' </summary>
    Dim ConexionPrivavia As New SqlClient.SqlConnection(CadenaConexionPrivavia)

    Private Sub PictureBox4NUGSH_Click(sender As Object, e As EventArgs) Handles PictureBox4NUGSH.Click
        If TextBox1RTI.Text = "" Then

            MsgBox("Falta poner la resolución de la incidencia")
        Else

            Dim CmdGuardarResolucion As New SqlCommand("UPDATE TAREASINFORMATICAS
                                            SET TPRESPUESTA = @Respuesta, TPUSUARIOTAREA  = @Usuario,  
                                            TPFECHAFIN = @FechaFin,TPOK = 'S', TPESTADO = 'C'
                                            FROM TAREASINFORMATICAS
                                            where TPID = @Id ", ConexionPrivavia)
            CmdGuardarResolucion.Parameters.AddWithValue("@Respuesta", Trim(TextBox1RTI.Text))
            CmdGuardarResolucion.Parameters.AddWithValue("@Usuario", IDEmpleado)
            CmdGuardarResolucion.Parameters.AddWithValue("@FechaFin", CStr(Date.Now))
            ' When tEXcOP is Nothing, the empty string is sent as the task id.
            CmdGuardarResolucion.Parameters.AddWithValue("@Id", If(tEXcOP, ""))
            Dim DaResolucion As New SqlDataAdapter(CmdGuardarResolucion)
            Dim DtResolucion As New DataTable
            Try
                ' Fill runs the UPDATE, which returns no rows, so DtResolucion stays empty.
                DaResolucion.Fill(DtResolucion)
                ConexionPrivavia.Close()

            Catch ex As Exception
                MsgBox("Error al guardar la resolución")
            End Try
            ConexionPrivavia.Close()
            ' The form closes whether the save succeeded or failed.
            Me.Close()
        End If
    End Sub
End Class
