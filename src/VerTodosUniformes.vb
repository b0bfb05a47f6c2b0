' Loads every row of the UNIFORMES table, sorted by worker, into the grid when the form loads,
' then gives each of the eighteen grid columns a header and width by position. A wait cursor is
' shown while the query runs and is put back in the Finally block, whether the load succeeds or
' fails. The button only closes the form.
Imports System.Data.SqlClient
Public Class VerTodosUniformes

    Private Sub VerTodosUniformes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor

        Try

            ' The Using block disposes the connection at End Using, and also when an exception
            ' leaves the block.
            Using conexion As New SqlConnection(CadenaConexionPrivavia)
            conexion.Open()
            'comprobar que se ha podido conectar, si es correcto, mantiene el cursor de espera, si no, salta el mensaje
            If conexion.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            ' The order of the fields in this SELECT sets the grid column indexes used below, so
            ' adding or reordering fields shifts every index.
            Dim consulta As New SqlCommand("SELECT [IDENTREGA],[TRABAJADOR],[SYDANIA],[HOTEL],[DEVOLUCIONTRAJE],[SEXO],[TALLA],[EMPLEADO],[OBSEVACIONES]
                                        ,[NOMINA],[EMPRESA],[DEVUELTOA],[PRENDA],[PRECIO],[CONTRATO],[FECHAENTREGA],[FECHADEVOLUCION],[FECHAPROCESADO]
                                        FROM [PRIVAVIA].[dbo].[UNIFORMES]
                                        order by trabajador", conexion)


            'Guardamos los resultados de la consulta
            Dim dtResultados As New DataTable
            Dim dpd = New SqlDataAdapter(consulta)
            ' The connection is already open here, so Fill uses it and leaves it open. An empty
            ' table still gets its columns, so the column setup below works with zero rows.
            dpd.Fill(dtResultados)

            'Llenamos el DataGridView
            DataGridView1.DataSource = dtResultados
            DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' Columns are matched by position to the SELECT, so index 0 is IDENTREGA and index 17
            ' is FECHAPROCESADO.
            DataGridView1.Columns(0).HeaderText = "Nº"
            DataGridView1.Columns(0).Width = 40
            DataGridView1.Columns(1).HeaderText = "Trabajador"
            DataGridView1.Columns(1).Width = 200
            DataGridView1.Columns(2).HeaderText = "SYDANIA"
            DataGridView1.Columns(2).Width = 50
            DataGridView1.Columns(3).HeaderText = "Cliente"
            DataGridView1.Columns(3).Width = 170
            DataGridView1.Columns(4).HeaderText = "Dev"
            DataGridView1.Columns(4).Width = 25
            DataGridView1.Columns(5).HeaderText = "Sexo"
            DataGridView1.Columns(5).Width = 60
            DataGridView1.Columns(6).HeaderText = "Talla"
            DataGridView1.Columns(6).Width = 40
            DataGridView1.Columns(7).HeaderText = "Entregado por"
            DataGridView1.Columns(7).Width = 80
            DataGridView1.Columns(8).HeaderText = "Observaciones"
            DataGridView1.Columns(8).Width = 200
            DataGridView1.Columns(9).HeaderText = "Nomina"
            DataGridView1.Columns(9).Width = 60
            DataGridView1.Columns(10).HeaderText = "EMpresa"
            DataGridView1.Columns(10).Width = 50
            DataGridView1.Columns(11).HeaderText = "DEvuelto a"
            DataGridView1.Columns(11).Width = 70
            DataGridView1.Columns(12).HeaderText = "Prenda"
            DataGridView1.Columns(12).Width = 100
            DataGridView1.Columns(13).HeaderText = "Precio"
            DataGridView1.Columns(13).Width = 45
            DataGridView1.Columns(14).HeaderText = "COntrato"
            DataGridView1.Columns(14).Width = 80
            DataGridView1.Columns(15).HeaderText = "F. Entrega"
            DataGridView1.Columns(15).Width = 80
            DataGridView1.Columns(16).HeaderText = "F. Devuelto"
            DataGridView1.Columns(16).Width = 80
            DataGridView1.Columns(17).HeaderText = "F. Poces"
            DataGridView1.Columns(17).Width = 80


            End Using
        Catch ex As Exception
            ' Any error, including a failed connect or query, is passed on to the caller after
            ' Finally runs.
            Throw ex
        Finally
            ' This runs on both success and failure, so the cursor is never left as the wait
            ' cursor.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub


End Class
