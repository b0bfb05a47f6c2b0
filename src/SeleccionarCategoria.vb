' Lists in ListBox1 the distinct categories of daily-contract rows in Restauracion for the
' company, centre and dates held in shared globals. Only categories with more rows than Turnos are
' kept. Button2 stores a SQL filter fragment built from the selected categories in
' cadenaUbicaciones and clears cADENAsiNcATE and Cadena1.
Imports System.Data.SqlClient
Imports System.Data
Public Class SeleccionarCategoria

    Private Sub SeleccionarCategoria_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim connection As New SqlConnection(CadenaConexionPrivavia)
        connection.Open()
        ' Cleared first, so closing the form without Button2 leaves no category filter.
        cadenaUbicaciones = ""
        If connection.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Try
        ' The start date is inclusive and the end date exclusive, and any worker with a row ending
        ' exactly on @fechaFin is dropped. With Turnos 3, a category with 4 remaining rows is kept
        ' and one with 3 is not.
        Dim cmd As New SqlCommand("select DISTINCT CATEGORIA from Restauracion
            where ((FECHAINICIO >= @fechaInicio and FECHAFIN < @fechaFin) ) and (TIPOCONTRATO = 'DIARIO DE CONTRATO' ) and (trabajador is not null and trabajador <> '') --and DEPARTAMENTO = @dpto 
            AND (EMPRESA = @empresa AND CENTRO = @centro) 
            AND idtrabajador NOT IN (select idtrabajador from Restauracion where FECHAFIN = @fechaFin )
            " & cADENAsiNcATE & "

            group by CATEGORIA
            HAVING COUNT (*)  > @turnos", connection)
        cmd.Parameters.AddWithValue("@fechaInicio", If(USUARIOTXT, ""))
        cmd.Parameters.AddWithValue("@fechaFin", If(USUARIOTXT2, ""))
        cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        cmd.Parameters.AddWithValue("@turnos", If(Turnos, ""))
        Dim dataAdapter As New SqlDataAdapter(cmd)
        Dim dt As New DataTable()
        dataAdapter.Fill(dt)

        ' Binding to a DataTable makes each item a DataRowView, which Button2 reads back by column
        ' name.
        With ListBox1
            .DataSource = dt
            .DisplayMember = "CATEGORIA"
            .ValueMember = "CATEGORIA"

        End With
        Finally
            Me.Cursor = Cursors.Default
            connection.Close()
        End Try


    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        cadenaUbicaciones = ""
        cADENAsiNcATE = ""
        Cadena1 = ""
        For Each value As Object In ListBox1.SelectedItems

            ' Recuperamos la fila de cada seleccionado
            ' CADA ELEMENTO REPRESENTA UN DataRowView. 
            Dim fila As DataRowView = TryCast(value, DataRowView)

            ' Recupera el campo CATEGORIA del DataRowView
            Dim COD As String = fila("CATEGORIA")
            ' Selecting A and B gives AND (CATEGORIA = 'A' OR CATEGORIA = 'B'), with quotes
            ' doubled. An empty selection leaves the string empty.
            If cadenaUbicaciones = "" Then
                cadenaUbicaciones = "CATEGORIA = '" & Replace(Trim(COD), "'", "''") & "'"
            Else
                cadenaUbicaciones = cadenaUbicaciones & " OR CATEGORIA = '" & Replace(Trim(COD), "'", "''") & "'"
            End If

        Next
        If cadenaUbicaciones <> "" Then
            cadenaUbicaciones = " AND (" & cadenaUbicaciones & ")"
        End If

        Me.Close()
        Me.Cursor = Cursors.Default
    End Sub
End Class
