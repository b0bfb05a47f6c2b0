' Lets a user list signature exceptions, joined to worker and employee data, and delete one of
' them. The load button fills DataGridViewEx and labels its columns by position. The delete button
' reads EXID and the contract from the single selected grid row, so the grid must be loaded first.
' Each handler opens its own connection from CadenaConexionPrivavia and closes it when done.
Imports System.Data.SqlClient
Public Class ControlExcepciones



    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Buttonbex.Click
        Dim conectar As New SqlConnection(CadenaConexionPrivavia)
        Dim consulta As SqlCommand
        Dim fuente As DataTable
        Dim adaptador As SqlDataAdapter

        conectar.Open()
        If conectar.State = Data.ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' An empty TextBoxtraex lists every exception. Any text filters by worker id through
        ' @trabajador, which is added only when the WHERE clause is present.
        Dim Condicion = ""
        If TextBoxtraex.Text = "" Then
        Else
            Condicion = "Where exidtrabajador = @trabajador"
        End If

        ' Each exception is matched to its worker in no3001 by company, centre and worker id, and
        ' to its employee by EXIDEMPLEADO. Because these are inner joins, exceptions lacking
        ' either match are not listed.
        consulta = New SqlCommand("SELECT EXEMPRESA,EXCENTRO,Nombre,EXIDTRABAJADOR,trnombrecompleto,EXCONTRATO,EXFECHAINI,EXFECHAFIN,EXFECHA,EXOBSERVACION ,EXID,exsolicitado
        FROM PRIVAVIA.dbo.EXCEPCIONESFIRMA
        inner join no3001.dbo.trabajador on trempresa = EXEMPRESA AND trcentro = EXCENTRO AND trtrabajador = EXIDTRABAJADOR
        inner join EMPLEADO on Id = EXIDEMPLEADO
        " & Condicion & "
        order by trnombrecompleto ", conectar)
        If TextBoxtraex.Text <> "" Then
            consulta.Parameters.AddWithValue("@trabajador", TextBoxtraex.Text)
        End If


        fuente = New DataTable
        adaptador = New SqlDataAdapter(consulta)
        Try
            adaptador.Fill(fuente)
        Catch ex As Exception
            MsgBox("No se ha podido obtener las excepciones", MsgBoxStyle.Critical)
            conectar.Close()
            Exit Sub
        End Try
        conectar.Close()

        Me.DataGridViewEx.DataSource = fuente


        ' Column indexes follow the SELECT list order, so reordering the SELECT would mislabel
        ' these columns. Column 10 is EXID, which is hidden but still read by the delete handler.
        Me.DataGridViewEx.Columns(0).HeaderText = "Emp"
        Me.DataGridViewEx.Columns(0).Width = 35

        Me.DataGridViewEx.Columns(1).HeaderText = "Cen"
        Me.DataGridViewEx.Columns(1).Width = 35

        Me.DataGridViewEx.Columns(2).HeaderText = "Hecho"
        Me.DataGridViewEx.Columns(2).Width = 100

        Me.DataGridViewEx.Columns(3).HeaderText = "SYDANIA"
        Me.DataGridViewEx.Columns(3).Width = 45

        Me.DataGridViewEx.Columns(4).HeaderText = "Trabajador"
        Me.DataGridViewEx.Columns(4).Width = 200

        Me.DataGridViewEx.Columns(5).HeaderText = "Contrato"
        Me.DataGridViewEx.Columns(5).Width = 60

        Me.DataGridViewEx.Columns(6).HeaderText = "Inicio"
        Me.DataGridViewEx.Columns(6).Width = 80

        Me.DataGridViewEx.Columns(7).HeaderText = "Fin"
        Me.DataGridViewEx.Columns(7).Width = 80

        Me.DataGridViewEx.Columns(8).HeaderText = "Fecha"
        Me.DataGridViewEx.Columns(8).Width = 85

        Me.DataGridViewEx.Columns(9).HeaderText = "Motivo"
        Me.DataGridViewEx.Columns(9).Width = 500

        Me.DataGridViewEx.Columns(10).Visible = False

        Me.DataGridViewEx.Columns(11).HeaderText = "Solicitado"
        Me.DataGridViewEx.Columns(11).Width = 100


        ' Colours the headers of all twelve selected columns, indexes 0 to 11.
        For a = 0 To 11
            Me.DataGridViewEx.Columns(a).HeaderCell.Style.BackColor = Color.Orange
        Next


    End Sub

    Private Sub Buttonelme_Click(sender As Object, e As EventArgs) Handles Buttonelme.Click

        Dim elid = ""
        Dim elcontrato = ""
        Dim cont As Integer
        cont = 0
        ' Counts the selected rows and keeps the EXID and contract of the last row visited. These
        ' values are used only when exactly one row is selected.
        For Each row As DataGridViewRow In DataGridViewEx.SelectedRows
            cont = cont + 1
            elid = Trim(row.Cells("EXID").Value)
            elcontrato = Trim(row.Cells("EXcontrato").Value)

        Next

        If cont = 0 Then
            MsgBox("No hay nada seleccionado")
        Else

            If cont > 1 Then
                MsgBox("Hay varias seleccionadas, selecciona solo un registro")
            Else

                Dim elmensaje = "¿seguro que quiere excluir el contrato " & elcontrato & "?"
                Dim RESPUESTA = MsgBox(elmensaje, MsgBoxStyle.YesNo)

                If RESPUESTA = MsgBoxResult.Yes Then

                    ' With exactly one row selected, this loop runs once and deletes the record
                    ' whose EXID was captured above.
                    For Each row As DataGridViewRow In DataGridViewEx.SelectedRows

                        Dim conectar As New SqlConnection(CadenaConexionPrivavia)
                        Dim consulta As SqlCommand
                        Dim fuente As DataTable
                        Dim adaptador As SqlDataAdapter

                        conectar.Open()
                        If conectar.State = Data.ConnectionState.Open Then
                            Me.Cursor = Cursors.Default
                        Else
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                            Exit Sub
                        End If

                        ' The table name has no database prefix, so it resolves in the
                        ' connection's default database.
                        consulta = New SqlCommand("delete from EXCEPCIONESFIRMA where exid = @exid", conectar)
                        consulta.Parameters.AddWithValue("@exid", elid)


                        fuente = New DataTable


                        ' The DELETE runs when Fill executes the command. The filled table stays
                        ' empty and is not used.
                        adaptador = New SqlDataAdapter(consulta)

                        Try
                            adaptador.Fill(fuente)
                            conectar.Close()
                            MsgBox("Contrato eliminado con éxito")
                        Catch ex As Exception
                            MsgBox("Error al eliminar la exclusion" & vbLf & ex.Message)
                            conectar.Close()
                        End Try


                    Next
                End If
            End If
        End If

    End Sub
End Class
