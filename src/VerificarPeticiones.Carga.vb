' Fills ComboBox4VPADM with the clients of the site chosen in ComboBox5VPADM, and keeps the two
' date pickers in order. On load, the site name is mapped to centre and company codes. The dates
' are cut to their text form, and only clients with a restauracion record starting within that
' range are fetched. Changing the site reruns the same mapping, then reloads all unblocked clients
' of that site with no date filter. Both queries read the shared fields valorCentro and
' valorEmpresa, so the mapping must run before each query.
Imports System.Data.SqlClient
Partial Public Class VerificarPeticiones
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes frm a child of MDIMenu, shows it, and then cascades every open child window.
    ''' </summary>
    Public Sub AbrirHijos(frm As Form)

        frm.MdiParent = MDIMenu
        frm.Show()
        MDIMenu.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub VerificarPeticiones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        contar = 0
        Me.Cursor = Cursors.WaitCursor
        ' If the selected item matches none of the cases, valorCentro and valorEmpresa keep their
        ' earlier values. If they were never set, the If(...,"") calls below send empty strings
        ' instead.
        Select Case ComboBox5VPADM.SelectedItem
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
            Case "Barcelona"
                valorCentro = "8"
                valorEmpresa = "1"
            Case "Valencia"
                valorCentro = "46"
                valorEmpresa = "1"
            Case "Bilbao"
                valorCentro = "48"
                valorEmpresa = "1"
        End Select

        USUARIOTXT = ""
        ' Mid turns the Date into text using the current culture. With a dd/MM/yyyy format, the
        ' first ten characters are the date without the time.
        USUARIOTXT = Mid(DateTimePicker1VPADM.Value, 1, 10)
        USUARIOTXT2 = ""
        USUARIOTXT2 = Mid(DateTimePicker2VPADM.Value, 1, 10)

        Try
            Using SQLconexion As New SqlConnection(CadenaConexionSYDANIA)
            SQLconexion.Open()
            If SQLconexion.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            'ComboBox4VPADM
            Dim dcliente As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE FROM CLIENTES inner join PRIVAVIA" & ModoSG2 & ".DBO.restauracion on 
                                        CLCODIGO = PRIVAVIA" & ModoSG2 & ".DBO.Restauracion.IDCLIENTE WHERE (CLBLOQUEADO = 'N') AND 
                                        CLEMPRESA = @empresa AND CLCENTRO = @centro   
                                        and  (PRIVAVIA" & ModoSG2 & ".DBO.Restauracion.fechainicio >= @fecha1 and PRIVAVIA" & ModoSG2 & ".DBO.Restauracion.fechainicio <= @fecha2)
                                        ORDER BY CLNOMBRE", SQLconexion)
            ' ModoSG2 is joined into the database name in the SQL text. Company, centre and both
            ' dates are passed as parameters. The dates are sent as strings, so the server
            ' converts them.
            dcliente.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            dcliente.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            dcliente.Parameters.AddWithValue("@fecha1", If(USUARIOTXT, ""))
            dcliente.Parameters.AddWithValue("@fecha2", If(USUARIOTXT2, ""))
            Dim dtcliente As New DataTable
            Dim adaptcliente As New SqlDataAdapter(dcliente)
            adaptcliente.Fill(dtcliente)

            With ComboBox4VPADM
                .DataSource = dtcliente
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"

                ' Runs after binding, so the box shows this prompt text instead of the first
                ' client's name.
                .Text = "Selecciona Cliente"
            End With

            End Using
        Catch ex As Exception
            Throw ex
        Finally
            ' Restores the cursor whether the query succeeds or throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5VPADM.SelectedIndexChanged
        'ComboBox5VPADM
        Select Case ComboBox5VPADM.SelectedItem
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
            Case "Barcelona"
                valorCentro = "8"
                valorEmpresa = "1"
            Case "Valencia"
                valorCentro = "46"
                valorEmpresa = "1"
            Case "Bilbao"
                valorCentro = "48"
                valorEmpresa = "1"
        End Select
        ' Clears Cli whenever the site changes.
        Cli = ""

        Me.Cursor = Cursors.WaitCursor

        Try
            Using SQLconexion As New SqlConnection(CadenaConexionSYDANIA)
            SQLconexion.Open()
            If SQLconexion.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            'ComboBox4VPADM
            Dim dcliente As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro  ORDER BY CLNOMBRE", SQLconexion)
            ' Unlike the load query, this one has no join to restauracion and no date range, so
            ' every unblocked client of the site is listed.
            dcliente.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            dcliente.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            Dim dtcliente As New DataTable
            Dim adaptcliente As New SqlDataAdapter(dcliente)
            adaptcliente.Fill(dtcliente)

            With ComboBox4VPADM
                .DataSource = dtcliente
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With

            End Using
        Catch ex As Exception
            Throw ex
        End Try

        Me.Cursor = Cursors.Default

    End Sub
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2VPADM.ValueChanged
        ' Reads day, month and year from fixed positions in the text form of each date, which
        ' assumes dd/MM/yyyy. They are rebuilt as yyyyMMdd strings, so comparing them as text
        ' gives the same order as comparing the dates.
        Dim dia1 = Mid(DateTimePicker1VPADM.Value, 1, 2)
        Dim dia2 = Mid(DateTimePicker2VPADM.Value, 1, 2)

        Dim mes1 = Mid(DateTimePicker1VPADM.Value, 4, 2)
        Dim mes2 = Mid(DateTimePicker2VPADM.Value, 4, 2)

        Dim anyo1 = Mid(DateTimePicker1VPADM.Value, 7, 4)
        Dim anyo2 = Mid(DateTimePicker2VPADM.Value, 7, 4)

        Dim fecha1 = anyo1 & mes1 & dia1
        Dim fecha2 = anyo2 & mes2 & dia2

        ' When the second date falls before the first, the first picker is set to the second date.
        ' That value is rebuilt as dd/MM/yyyy text and converted back to a Date on assignment.
        If fecha2 < fecha1 Then
            fecha2 = dia2 & "/" & mes2 & "/" & anyo2
            DateTimePicker1VPADM.Value = fecha2
        End If

    End Sub
End Class
