' When the image is clicked, each client and subclient checked in the Selfb column of
' DataGridView4Bloq is recorded in CLIENTESFACTURADOS for the current company, centre, month MES
' and the year in ComboBox5ano. DataGridView1fac is then rebuilt from that table for the same
' month and year. The handler first counts checked rows and stops if there are none. It then
' inserts one row per checked grid row, reporting each failure and going on to the next. Last, it
' reloads the billed-client list.
Imports System.Data.SqlClient

Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Security
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.ApplicationServices
Partial Public Class PunteoPisosSYDANIA
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click

        ' Ending the grid's edit commits any checkbox change still in progress, so the Selfb values
        ' read below include the last click.
        DataGridView4Bloq.EndEdit()
        PictureBox3PREP.Select()

        ' This first pass only decides whether anything is checked. CType turns an empty (Nothing)
        ' cell into False, so a row never clicked counts as unchecked.
        Dim contador = 0

        For Each row As DataGridViewRow In DataGridView4Bloq.Rows

            Dim bool As Boolean = CType(row.Cells("Selfb").Value, Boolean)

            If bool = True Then
                contador = contador + 1

            End If
        Next

        ' Returning here means nothing is inserted and the billed-client grid keeps its current
        ' contents.
        If contador = 0 Then
            MsgBox("Selecciona algun cliente")
            Exit Sub
        End If

        Dim valorcentro = valorCentrptt
        Dim empresa = valorEmpresptti
        Dim cliente As Object
        Dim subcliente As Object
        Dim anadidos = 0

        For Each row As DataGridViewRow In DataGridView4Bloq.Rows

            Dim bool As Boolean = CType(row.Cells("Selfb").Value, Boolean)

            If bool = True Then
                cliente = row.Cells("IDCLIENTE").Value
                subcliente = row.Cells("IDSUBCLIENTE").Value
                ' Every value is sent as a string through Convert.ToString, so SQL Server converts
                ' each parameter to its column's type.
                Dim cmd As SqlCommand = New SqlCommand("insert into CLIENTESFACTURADOS ( [CCFEMPRESA]
      ,[CCFCENTRO]
      ,[CCFIDCLIENTE]
      ,[CCFIDSUBCLIENTE]
      ,[CCFMES]
      ,[CCFYEAR]) values (@empresa, @centro, @cliente, @subcliente, @mes
      , @year)", ConexionPrivavia)
                cmd.Parameters.AddWithValue("@empresa", Convert.ToString(empresa))
                cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorcentro))
                cmd.Parameters.AddWithValue("@cliente", Convert.ToString(cliente))
                cmd.Parameters.AddWithValue("@subcliente", Convert.ToString(subcliente))
                cmd.Parameters.AddWithValue("@mes", Convert.ToString(MES))
                cmd.Parameters.AddWithValue("@year", Convert.ToString(ComboBox5ano.Text))
                ' The insert runs through the adapter's Fill, which opens the connection if it is
                ' closed and closes it again afterwards.
                Dim ds As SqlDataAdapter = New SqlDataAdapter(cmd)
                Dim dt As DataTable = New DataTable()
                cmd.CommandTimeout = 1000
                Try


                    ds.Fill(dt)
                    ' Only reached when Fill did not throw, so anadidos counts successful inserts
                    ' only.
                    anadidos = anadidos + 1


                Catch ex As Exception
                    MsgBox("No se ha podido añadir en SG los clientes facturados " & cliente & " / " & subcliente & "" & vbNewLine & ex.Message)
                    Me.Cursor = Cursors.Default
                End Try

            End If

        Next
        Me.Cursor = Cursors.Default

        ' The list covers the chosen month and year for all companies except company 1, not just
        ' the current one. Client names come from the clientes table in the database named "no3"
        ' plus AsignacionVariables.ModoSG, matched on code, centre and company.
        Dim cmdp As SqlCommand = New SqlCommand("select distinct     CCFCENTRO,CCFIDCLIENTE, clnombre, CCFIDSUBCLIENTE       
        from CLIENTESFACTURADOS inner join no3" & AsignacionVariables.ModoSG & ".dbo.clientes on CCFIDCLIENTE = clcodigo and clcentro = CCFcentro        
        and clempresa = CCFEMPRESA            where  CCFMES = @mes AND CCFYEAR = @year  AND CCFEMPRESA <> 1
        group by CCFCENTRO,CCFIDCLIENTE, clnombre, CCFIDSUBCLIENTE          order by clnombre, CCFIDSUBCLIENTE", ConexionPrivavia)
        cmdp.Parameters.AddWithValue("@mes", Convert.ToString(MES))
        cmdp.Parameters.AddWithValue("@year", Convert.ToString(ComboBox5ano.Text))
        Dim dsp As SqlDataAdapter = New SqlDataAdapter(cmdp)
        Dim dtp As DataTable = New DataTable()
        cmdp.CommandTimeout = 1000
        Try


            dsp.Fill(dtp)

            DataGridView1fac.Columns.Clear()
            DataGridView1fac.DataSource = dtp

            DataGridView1fac.Columns(0).HeaderText = "Centro"
            DataGridView1fac.Columns(0).Width = 50
            DataGridView1fac.Columns(1).HeaderText = "IDC"
            DataGridView1fac.Columns(1).Width = 40
            DataGridView1fac.Columns(2).HeaderText = "Cliente"
            DataGridView1fac.Columns(2).Width = 230
            DataGridView1fac.Columns(3).HeaderText = "IDS"
            DataGridView1fac.Columns(3).Width = 35

            For J As Integer = 0 To 3
                DataGridView1fac.Columns(J).HeaderCell.Style.BackColor = Color.Orange
            Next

        Catch ex As Exception
            ' Exiting here also skips the success message, even when some inserts above worked.
            MsgBox("No se ha podido obtener los clientes facturados" & vbNewLine & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Me.Cursor = Cursors.Default


        ' Shown even when some inserts above failed, as long as at least one succeeded.
        If anadidos > 0 Then
            MsgBox("Añadido con exito")
        End If

    End Sub

    Private Sub Panel7_Paint(sender As Object, e As PaintEventArgs) Handles Panel7.Paint

    End Sub
End Class
