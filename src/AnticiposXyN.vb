Imports System.Data.SqlClient

Public Class AnticiposXyN
    Dim ConexionShercotti As New SqlConnection(CadenaConexionSYDANIA)

    Private Sub PictureBox2CCF_Click(sender As Object, e As EventArgs) Handles PictureBox2CCF.Click
        Cursor = Cursors.WaitCursor

        Dim mes As String, año As String

        ' Mid turns the picker's Date into a culture-formatted string and cuts by position, so it
        ' relies on a day/month/year layout: "15/03/2024" gives mes "03" and año "2024".
        mes = Mid(DateTimePickerantxn.Value, 4, 2)
        año = Mid(DateTimePickerantxn.Value, 7, 4)

        Dim diapriesp, diaultpresp As String

        diapriesp = Mid(DateTimePickerantxn.Value, 1, 10)

        ' Lists each worker once whose contract has 'X' payroll records but no 'N' record, and
        ' whose contract started or ended in the chosen month or is still open at or after it.
        Dim sql As String = "SELECT distinct trtrabajador, trnombrecompleto AS [Nombre Trabajador]
        FROM [no3001].[dbo].[hiscon] rr
        inner join contra on [hncontrato] = ctcontrato and ctempresa = hnempresa and ctcentro = hncentro
        left join dbo.clientes ON ctcliente = dbo.clientes.clcodigo and ctcentro = clcentro and ctempresa = clempresa LEFT OUTER JOIN
        dbo.cencli ON ctcliente = dbo.cencli.cclcodigo AND ctcencli = dbo.cencli.cclcentrocliente 
        inner join dbo.trabajador ON cttrabajador = trtrabajador and trempresa = ctempresa
        left join dbo.catego ON ctcatepuesto = dbo.catego.cacodigo
        where   rr.hntiponom = 'X' 
        and hncontrato not in ( select hncontrato from [hiscon] where hntiponom = 'N' and hncontrato = rr.hncontrato)
        and  (( MONTH( ctfechaini) = @mes and  year(ctfechaini) = @anio) or
        ( MONTH( ctfechafinreal) = @mes and  year(ctfechafinreal) = @anio) or
        (ctfechafinreal is null) or (year(ctfechafinreal) > @anio) or (MONTH(ctfechafinreal) >= @mes and  year(ctfechafinreal) = @anio))
        order by trtrabajador"


        Dim command As SqlCommand = New SqlCommand(sql, ConexionShercotti)
        command.Parameters.AddWithValue("@mes", mes)
        command.Parameters.AddWithValue("@anio", año)
        ' Fill opens the closed form-level connection itself and closes it again afterwards.
        Dim adapter As SqlDataAdapter = New SqlDataAdapter(command)
        Dim table As DataTable = New DataTable()
        command.CommandTimeout = 100

        Try
            adapter.Fill(table)

            ' Clearing the old columns before rebinding lets indexes 0 and 1 map to the worker
            ' code and name of the new table.
            DataGridCCF.Columns.Clear()
            DataGridCCF.DataSource = table
            DataGridCCF.Columns(0).HeaderText = "SYDANIA"
            DataGridCCF.Columns(0).Width = 65
            DataGridCCF.Columns(1).HeaderText = "Trabajador"
            DataGridCCF.Columns(1).Width = 250

            For k = 0 To 1
                DataGridCCF.Columns(k).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            ' On failure the grid and Label3 keep their previous contents.
            MsgBox("No se ha podido obtener las nominas N" _
                           , MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            sql = ""
            Exit Sub
        End Try
        ' The row count equals the number of distinct workers, because of the DISTINCT in the
        ' query.
        Label3.Text = table.Rows.Count

        Cursor = Cursors.Default
        ConexionShercotti.Close()
    End Sub

End Class
