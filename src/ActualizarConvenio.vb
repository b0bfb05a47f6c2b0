' Rebuilds each contract's price lines from its collective agreement's rates. Button1 loads the
' rates for agreements 711 to 714 that are valid in a date window into DataGridView1, and the
' matching contracts of company 1, centre 1 into DataGridView2. Button2 then goes through the
' second grid. For each contract it deletes the existing ucontra rows and inserts one row for
' every rate in the first grid with the same agreement and category, all inside one transaction
' per contract. Button2 reads both grids' cells by column name, so Button1 must have filled them
' first.
Imports System.Data.SqlClient
Public Class ActualizarConvenio
    ''' <summary>
    ''' One connection serves every command; each Fill opens it if closed and closes it again
    ''' afterwards. Button2 opens it itself and holds it open for each contract's transaction.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)

    ''' <summary>
    ''' If the first query fails, the handler exits before the second runs, so DataGridView2 keeps
    ''' whatever it showed before.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A rate is kept if either date falls inside its validity range, or if it has no end date
        ' at all, whatever its start date.
        Dim CMD As New SqlCommand("SELECT  ucconvenio,uccategoria,uctiposal,ucunitario,ucfinicio,ucffinal,ucvalor,ucconcfact,ucporinc,ucimpcpd
        ,ucimplab,ucporindemn,ucopcoferta
        FROM no3001.dbo.uconve
        where ucconvenio in (711,712,713,714) and ((('1/4/2022' between ucfinicio and ucffinal) or ('31/12/2022' between ucfinicio and ucffinal))
		or ucffinal is null
		)", ConexionSYDANIA)
        Dim sda As New SqlDataAdapter(CMD)
        Dim table As New DataTable
        Try
            sda.Fill(table)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridView1.DataSource = table

        ' The joins keep only contracts whose agreement is one of the four and is flagged as a
        ' labour agreement. A contract qualifies if it lies wholly inside the window or spans one
        ' of the two dates. DISTINCT collapses the repeats the joins produce, leaving one row per
        ' contract, agreement and category.
        Dim CMD2 As New SqlCommand("SELECT distinct ctcontrato, cclconvenio,ctcatesalario
	    FROM no3001.dbo.contra
        inner join cencli on cclempresa = ctempresa and cclcentro = ctcentro and cclcodigo = ctcliente and cclcentrocliente = ctcencli
        inner join ucontra on uoempresa = ctempresa and uocentro = ctcentro and ctcontrato = uocontrato
        inner join ucentr on utempresa = ctempresa and utcentro = ctcentro and utcliente = ctcliente and utcencli = ctcencli
        and uounitario = utunitario and utcategoria = ctcatesalario
        inner join uconve on ucconvenio = cclconvenio and ucunitario = uounitario
        left join no3001.dbo.valuni on uounitario=vucodigo
        --left join no3001.dbo.concfact  on  cfcodigo = uoconcfact
        
        where ((ctfechaini >= '1/1/2022' and ctfechafinprev <= '30/04/2023') or
         (('1/4/2022' between ctfechaini and ctfechafinprev) or ('31/3/2023' between ctfechaini and ctfechafinprev)))
        --where (ctfechaini >= '1/1/2023' and ctfechafinprev <= '31/3/2023')
        --and (('1/4/2022' between ucfinicio and ucffinal) or ('31/3/2023' between ucfinicio and ucffinal))
        and ctempresa = 1 and ctcentro = 1 --and ctcliente = 456
        and cclconvenio in (711,712,713,714) and cclconveniolaboral = 1 --and ctcontrato = 822018", ConexionSYDANIA)
        Dim sda2 As New SqlDataAdapter(CMD2)
        Dim table2 As New DataTable
        ' Raised from the 30-second default because this query joins several tables.
        CMD2.CommandTimeout = 100
        Try
            sda2.Fill(table2)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador" + vbLf + ex.Message, MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridView2.DataSource = table2

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Label2 first shows the total row count, then shows the running count once the loop
        ' starts.
        Label2.Text = DataGridView2.Rows.Count

        ProgressBar1.Maximum = DataGridView2.Rows.Count
        ProgressBar1.Value = 0
        For Each dgvr2 As DataGridViewRow In DataGridView2.Rows
            ProgressBar1.Value = ProgressBar1.Value + 1

            Label2.Text = ProgressBar1.Value
            Label1.Text = ProgressBar1.Value
            ' Uses the same company and centre constants (1, 1) that the inserts below write, so a
            ' rerun replaces the rows instead of duplicating them.
            Dim CMD3 As New SqlCommand("delete from ucontra where uocontrato = @contrato and uoempresa = 1 and uocentro = 1 ", ConexionSYDANIA)
            CMD3.Parameters.AddWithValue("@contrato", dgvr2.Cells("ctcontrato").Value)
            Dim sda3 As New SqlDataAdapter(CMD3)
            Dim table3 As New DataTable
            Dim tran As SqlTransaction = Nothing
            Try
                ' The connection is opened here so the transaction can begin. Fill leaves an open
                ' connection open, so the delete and every insert share this transaction.
                If ConexionSYDANIA.State <> ConnectionState.Open Then ConexionSYDANIA.Open()
                tran = ConexionSYDANIA.BeginTransaction()
                CMD3.Transaction = tran
                sda3.Fill(table3)
            Catch ex As Exception
                ' Closing with an uncommitted transaction rolls it back, so this contract keeps
                ' its old rows. Contracts committed in earlier iterations stay changed, and the
                ' remaining ones are skipped.
                ConexionSYDANIA.Close()
                MsgBox("No se ha podido eliminar" + vbLf + ex.Message, MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            Dim vconvenio1 = dgvr2.Cells("cclconvenio").Value
            Dim vcontrato = dgvr2.Cells("ctcontrato").Value
            Dim vcategoria = dgvr2.Cells("ctcatesalario").Value

            For Each dgvr3 As DataGridViewRow In DataGridView1.Rows
                ' Example: a contract with agreement 712 and category C gets one insert for every
                ' rate row of agreement 712 with category C. If there is no match, the contract is
                ' left with no rows once the transaction commits.
                If (dgvr3.Cells("ucconvenio").Value = vconvenio1) And (dgvr3.Cells("uccategoria").Value = vcategoria) Then
                    Dim cfinal = ",uoffinal"
                    Dim ffinal = ",@ffinal"
                    ' When the rate has no end date, the column and its placeholder are dropped
                    ' from the insert, and uoffinal is not set.
                    If dgvr3.Cells("ucffinal").Value Is DBNull.Value Then
                        cfinal = ""
                        ffinal = ""
                    End If
                    Dim cmdText As String = "insert into ucontra (uoempresa,uocentro,uocontrato,uounitario,uofinicio " & cfinal & " ,uovalor,uoimplab,uopropio)
                    values (1,1,@contrato,@unitario,@finicio " & ffinal & ",@param1
                    ,'N','N')"

                    Dim CMD As New SqlCommand(cmdText, ConexionSYDANIA)
                    CMD.Transaction = tran
                    Dim sda As New SqlDataAdapter(CMD)
                    Dim table As New DataTable
                    Try
                        ' A null in any of these cells fails the Decimal conversion, which the
                        ' Catch below handles by rolling back and stopping.
                        Dim vvalor As Decimal = dgvr3.Cells("ucvalor").Value
                        Dim vporcincre As Decimal = dgvr3.Cells("ucporinc").Value
                        Dim vinccoste As Decimal = dgvr3.Cells("ucporindemn").Value

                        CMD.Parameters.AddWithValue("@contrato", vcontrato)
                        CMD.Parameters.AddWithValue("@unitario", dgvr3.Cells("ucunitario").Value)
                        CMD.Parameters.AddWithValue("@finicio", dgvr3.Cells("ucfinicio").Value)
                        CMD.Parameters.AddWithValue("@ffinal", dgvr3.Cells("ucffinal").Value)
                        CMD.Parameters.AddWithValue("@param1", vvalor)
                        CMD.Parameters.AddWithValue("@param2", vporcincre)
                        CMD.Parameters.AddWithValue("@param3", vinccoste)
                        sda.Fill(table)
                    Catch ex As Exception
                        ConexionSYDANIA.Close()
                        MsgBox("No se ha podido insertar" + vbLf + ex.Message, MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try
                End If
            Next
            ' Commits after every matching rate is inserted. The connection is closed, and the
            ' next contract's iteration opens it again.
            tran.Commit()
            ConexionSYDANIA.Close()
        Next


    End Sub
End Class
