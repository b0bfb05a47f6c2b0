' Sets up a form for choosing the client, work orders and date used to prepare a mail, and keeps
' the choices in shared fields. On load it derives the department from the access code and the
' company and centre from the selected city. It then fills the client list from the CLIENTES
' table. Checking the fourth box reads rows from the Restauracion table for that client, centre
' and picker date, and binds them to the order list; picking an order stores its nexo value. The
' other boxes store the picker date and open SelectUbicaciones, or show and hide a second date
' picker.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class CreaMail
    Inherits System.Windows.Forms.Form

    Private Sub CreaMail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Resets the counter and stores the default sort clause in class fields before any list is
        ' filled.
        contar = 0
        CadenaOrden = " ORDER BY salon, HORAENTRADA, TRABAJADOR"
        Me.Cursor = Cursors.WaitCursor

        ' Access codes map to departments. An unlisted code falls back to Restauracion for Dpto
        ' but leaves the department combo text unchanged.
        Select Case VarAcceso
            Case "8"
                Dpto = "Restauracion"
                ComboBox6CREM.Text = "Restauracion"
            Case "4"
                Dpto = "Cocina"
                ComboBox6CREM.Text = "Cocina"
            Case "2"
                Dpto = "PisosETT"
                ComboBox6CREM.Text = "PisosETT"
            Case "13"
                Dpto = "PisosNH"
                ComboBox6CREM.Text = "PisosNH"
            Case "14"
                Dpto = "PisosPP"
                ComboBox6CREM.Text = "PisosPP"
            Case "12"
                Dpto = "RRHH"
                ComboBox6CREM.Text = "RRHH"
            Case Else
                Dpto = "Restauracion"
        End Select
        ' Only these four cities set company and centre. If nothing matches, both fields keep the
        ' values they already held, and the client query uses those.
        Select Case ComboBox5CREM.SelectedItem

            Case "Madrid"
                valorCentro = "1"
                valorEmpresa = "1"
            Case "Guadalajara"
                valorCentro = "19"
                valorEmpresa = "1"
            Case "Malaga"
                valorCentro = "2"
                valorEmpresa = "1"
            Case "Sevilla"
                valorCentro = "3"
                valorEmpresa = "1"

        End Select

        Dim sqlConn As New SqlConnection(CadenaConexionSYDANIA)
        Try

            sqlConn.Open()
            If sqlConn.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor

            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            ' Only unblocked clients of the current company and centre are listed, sorted by name.
            ' Appending an empty string turns a Nothing field into an empty string before it is
            ' sent as a parameter.
            Dim vsql As String = "SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro  ORDER BY CLNOMBRE"
            Dim cmAs As New System.Data.SqlClient.SqlCommand(vsql, sqlConn)
            cmAs.Parameters.AddWithValue("@empresa", valorEmpresa & "")
            cmAs.Parameters.AddWithValue("@centro", valorCentro & "")
            Dim dtAs As New DataTable()
            Dim saAs As New SqlClient.SqlDataAdapter(cmAs)
            saAs.Fill(dtAs)

            ' The client name is shown and the code is kept as the value, so later reads of
            ' SelectedValue give CLCODIGO. The placeholder text is set after binding so that it is
            ' what the box displays.
            With ComboBox4CREM
                .DataSource = dtAs
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
                .Text = "Selecciona Cliente"

            End With

            sqlConn.Close()
        Catch ex As Exception
            ' Rethrows the original exception with its stack intact. Finally still closes the
            ' connection and restores the cursor.
            Throw
        Finally
            sqlConn.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6CREM.SelectedIndexChanged

        ' The accented label maps to the unaccented Dpto value. An item matching no case leaves
        ' Dpto unchanged.
        Select Case ComboBox6CREM.SelectedItem

            Case "Restauración"
                Dpto = "Restauracion"
            Case "Cocina"
                Dpto = "Cocina"
            Case "PisosAD"
                Dpto = "PisosAD"
            Case "PisosETT"
                Dpto = "PisosETT"
            Case "PisosNH"
                Dpto = "PisosNH"
            Case "PisosPP"
                Dpto = "PisosPP"
            Case "RRHH"
                Dpto = "RRHH"
        End Select
    End Sub
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4CREM.Click

        Me.Close()
    End Sub
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3CREM.CheckedChanged
        If CheckBox3CREM.Checked = True Then
            ' Cutting the date by position assumes it converts to text as dd/mm/yyyy, with the day
            ' in characters 1-2, the month in 4-5 and the year in 7-10.
            Dim dia1 As String = Mid(DateTimePicker1CREM.Value, 1, 2)
            Dim mes1 As String = Mid(DateTimePicker1CREM.Value, 4, 2)
            Dim ano1 As String = Mid(DateTimePicker1CREM.Value, 7, 4)
            Dim vv1 As String = ano1 & mes1 & dia1
            ' Here the mail date is stored day-first before SelectUbicaciones opens.
            FECHAMAIL = dia1 & "/" & mes1 & "/" & ano1
            SelectUbicaciones.Show()


        End If

    End Sub
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4CREM.CheckedChanged
        If CheckBox4CREM.Checked = True Then
            Dim sqlConndel As New SqlConnection(CadenaConexionPrivavia)
            sqlConndel.Open()

            If sqlConndel.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If

            Dim dia1 As String = Mid(DateTimePicker1CREM.Value, 1, 2)
            Dim mes1 As String = Mid(DateTimePicker1CREM.Value, 4, 2)
            Dim ano1 As String = Mid(DateTimePicker1CREM.Value, 7, 4)
            Dim vv1 As String = ano1 & mes1 & dia1
            ' This handler stores the same picker date month-first. That string is what the query
            ' compares with FECHAINICIO.
            FECHAMAIL = mes1 & "/" & dia1 & "/" & ano1
            Try
                ' With no client selected, SelectedValue is Nothing and ToString throws. The catch
                ' then restores the cursor, closes the connection and stops.
                Cli = ComboBox4CREM.SelectedValue.ToString
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MsgBox("Selecciona un cliente o subcliente")
                sqlConndel.Close()
                Exit Sub
            End Try


            ' CadenaSublientes is spliced between the date test and the contract-type test, so it
            ' must be empty or start with a connector such as AND. Each pedido reads as IDpadre, a
            ' dash and the worker.
            Dim cmndel1 As New System.Data.SqlClient.SqlCommand("select id, trabajador, cliente, fechainicio, fechafin,CONVERT(varchar(10), IDpadre) + '-' + TRABAJADOR as pedido,idpadre,nexo from Restauracion WHERE IDCLIENTE = @cli AND EMPRESA = @empresa AND 
            CENTRO = @centro and FECHAINICIO = @fecha " & CadenaSublientes & " and (TIPOCONTRATO <> 'DIARIO DE CONTRATO') 
            ORDER BY pedido", sqlConndel)
            cmndel1.Parameters.AddWithValue("@cli", Cli & "")
            cmndel1.Parameters.AddWithValue("@empresa", valorEmpresa & "")
            cmndel1.Parameters.AddWithValue("@centro", valorCentro & "")
            cmndel1.Parameters.AddWithValue("@fecha", FECHAMAIL & "")

            Dim datadel As New SqlClient.SqlDataAdapter(cmndel1)
            Dim dataTabledel As New DataTable()

            datadel.Fill(dataTabledel)
            Dim exx As Integer
            exx = dataTabledel.Rows.Count
            With ComboBox1CREM
                ' The members are set before DataSource, so the selection that binding raises
                ' already reads the nexo column, not id and not the row itself, into NEXO.
                .DisplayMember = "pedido"
                .ValueMember = "nexo"
                .DataSource = dataTabledel

            End With
            Me.Cursor = Cursors.Default

            sqlConndel.Close()
        End If

    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1CREM.SelectedIndexChanged

        ' Binding a non-empty list in CheckBox4 selects the first row and can raise this event, so
        ' NEXO and sELECpEDIDO take the order shown first without a further user choice. Rebinding
        ' to an empty list leaves no row selected, and NEXO is then empty.
        NEXO = If(ComboBox1CREM.SelectedValue, "").ToString
        ' The flag is set to 1 on every selection change, including the one raised by binding.
        sELECpEDIDO = 1
    End Sub
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5CREM.CheckedChanged
        If CheckBox5CREM.Checked = True Then
            DateTimePicker2CREM.Visible = True
            Label7.Visible = True

        Else
            ' While the end-date picker is hidden, it is reset to the start date, so both pickers
            ' hold the same value.
            DateTimePicker2CREM.Visible = False
            Label7.Visible = False
            DateTimePicker2CREM.Value = DateTimePicker1CREM.Value
        End If


    End Sub

End Class
