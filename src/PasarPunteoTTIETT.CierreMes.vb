' Runs the month close for the clients of one branch and lets a closed client be reopened. The
' year and month filters go first into the shared fields Cadena1, CadenaSP, CadenaSIN and MES,
' built by FiltrosMes or inline by PictureBox4PREP. CargarClientes then fills two grids:
' DataGridView199 with clients not yet closed for that month and DataGridView1fac with those that
' are. Pasar moves each ticked open client's restauracion rows from CONTROLPARTE '2' to '3' and
' records it in CLIENTESCERRADOS. Undo reverses this for exactly one closed client; both then
' reload the grids, which show the new state.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports iTextSharp.text.pdf


Partial Public Class PasarPunteoTTIETT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Undo of the close for the single client ticked in DataGridView1fac: its restauracion rows
    ''' for the month go back from CONTROLPARTE '3' to '2', and its CLIENTESCERRADOS row is deleted
    ''' by ccid, so CargarClientes lists it as open again.
    ''' </summary>
    Private Sub PictureBox4PREP_Click(sender As Object, e As EventArgs) Handles PictureBox4PREP.Click
        DataGridView1fac.EndEdit()
        ' Moving focus off the grid after EndEdit makes the rows below read the check box just
        ' clicked with its new value.
        PictureBox3.Select()
        ' Exactly one ticked row is required, because the loop at the end keeps the ids of a
        ' single row.
        Dim contador As Integer = 0
        For Each row As DataGridViewRow In DataGridView1fac.Rows
            Dim dataIsChecked As Boolean = row.Cells("Self").Value
            Dim dataIsCli = row.Cells("clnombre").Value
            If dataIsChecked = True Then
                contador = contador + 1
            End If
        Next
        If contador = 0 Then
            MsgBox("Selecciona algun cliente")
            Exit Sub
        ElseIf contador > 1 Then
            MsgBox("Solo de uno en uno")
            Exit Sub
        End If
        ' Only "ETT" is mapped, to company "1"; any other text leaves valorEmpresptti with the
        ' value it already had.
        Dim empreemp As String = ComboBox3emp.Text
        Select Case empreemp

            Case "ETT"
                valorEmpresptti = "1"

        End Select


        ' The branch name becomes the centre code used as @centro, e.g. "Barcelona" gives "8". An
        ' unlisted name leaves valorCentrptt unchanged instead of stopping.
        Select Case ComboBox2del.Text
            Case "Madrid"
                valorCentrptt = "1"
            Case "Guadalajara"
                valorCentrptt = "19"
            Case "Barcelona"
                valorCentrptt = "8"
            Case "Valencia"
                valorCentrptt = "46"
            Case "Bilbao"
                valorCentrptt = "48"
        End Select
        ' The filters are rebuilt from scratch here, so the first branch of each following If
        ' always runs.
        Cadena1 = ""
        CadenaSP = ""
        CadenaSIN = ""
        CadenaCliPTTI = ""

        Dim anoSel As Integer
        ' A year that is not an integer stops the undo before any SQL runs. Because ano comes from
        ' the parsed integer, only digits go into the SQL text.
        If Not Integer.TryParse(ComboBox5ano.Text, anoSel) Then
            MsgBox("Selecciona un año")
            Exit Sub
        End If
        Dim ano As String = anoSel.ToString()

        If Cadena1 = "" Then
            Cadena1 = " AND YEAR(fechainicio) = '" + ano + "' "
        Else
            Cadena1 += " AND YEAR(fechainicio) = '" + ano + "'"
        End If
        If CadenaSP = "" Then
            CadenaSP = " AND YEAR([prfecha]) = '" + ano + "' "
        Else
            CadenaSP = CadenaSP & " AND YEAR([prfecha]) = '" & ano & "'"
        End If
        Dim periodo As String = ComboBox7mes.Text
        ' CadenaSIN uses the r. alias and is always reset here, unlike Cadena1 and CadenaSP.
        CadenaSIN = " AND YEAR(r.fechainicio) = '" + ano + "' "
        ' Maps the month name to its number. For example, "MARZO" sets MES to "3" and appends "
        ' AND MONTH(fechainicio) = '3'". An empty or unlisted name aborts before anything is
        ' changed.
        Select Case periodo
            Case "ENERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '1'"
                    MES = "1"
                Else
                    Cadena1 += " AND MONTH(fechainicio) = '1'"
                    MES = "1"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '1'"
                Else
                    CadenaSP &= " AND MONTH(prfecha) = '1'"
                End If
                CadenaSIN &= " AND MONTH(r.fechainicio) = '1'"

            Case "FEBRERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '2'"
                    MES = "2"
                Else
                    Cadena1 += " AND MONTH(fechainicio) = '2'"
                    MES = "2"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '2'"
                Else
                    CadenaSP &= " AND MONTH(prfecha) = '2'"
                End If
                CadenaSIN &= " AND MONTH(r.fechainicio) = '2'"

            Case "MARZO"
                MES = "3"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '3'"
                Else
                    Cadena1 += " AND MONTH(fechainicio) = '3'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '3'"
                Else
                    CadenaSP &= " AND MONTH(prfecha) = '3'"
                End If
                CadenaSIN &= " AND MONTH(r.fechainicio) = '3'"

            Case "ABRIL"
                MES = "4"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '4'"
                Else
                    Cadena1 += " AND MONTH(fechainicio) = '4'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '4'"
                Else
                    CadenaSP &= " AND MONTH(prfecha) = '4'"
                End If
                CadenaSIN &= " AND MONTH(r.fechainicio) = '4'"

            Case "MAYO"
                MES = "5"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '5'"
                Else
                    Cadena1 += " AND MONTH(fechainicio) = '5'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '5'"
                Else
                    CadenaSP &= " AND MONTH(prfecha) = '5'"
                End If
                CadenaSIN &= " AND MONTH(r.fechainicio) = '5'"

            Case "JUNIO"
                MES = "6"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '6'"
                Else
                    Cadena1 += " AND MONTH(fechainicio) = '6'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '6'"
                Else
                    CadenaSP &= " AND MONTH(prfecha) = '6'"
                End If
                CadenaSIN &= " AND MONTH(r.fechainicio) = '6'"

            Case "JULIO"
                MES = "7"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '7'"
                Else
                    Cadena1 += " AND MONTH(fechainicio) = '7'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '7'"
                Else
                    CadenaSP &= " AND MONTH(prfecha) = '7'"
                End If
                CadenaSIN &= " AND MONTH(r.fechainicio) = '7'"

            Case "AGOSTO"
                MES = "8"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '8'"
                Else
                    Cadena1 += " AND MONTH(fechainicio) = '8'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '8'"
                Else
                    CadenaSP &= " AND MONTH(prfecha) = '8'"
                End If
                CadenaSIN &= " AND MONTH(r.fechainicio) = '8'"

            Case "SEPTIEMBRE"
                MES = "9"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '9'"
                Else
                    Cadena1 += " AND MONTH(fechainicio) = '9'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '9'"
                Else
                    CadenaSP &= " AND MONTH(prfecha) = '9'"
                End If
                CadenaSIN &= " AND MONTH(r.fechainicio) = '9'"

            Case "OCTUBRE"
                MES = "10"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '10'"
                Else
                    Cadena1 += " AND MONTH(fechainicio) = '10'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '10'"
                Else
                    CadenaSP &= " AND MONTH(prfecha) = '10'"
                End If
                CadenaSIN &= " AND MONTH(r.fechainicio) = '10'"

            Case "NOVIEMBRE"
                MES = "11"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '11'"
                Else
                    Cadena1 += " AND MONTH(fechainicio) = '11'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '11'"
                Else
                    CadenaSP &= " AND MONTH(prfecha) = '11'"
                End If
                CadenaSIN &= " AND MONTH(r.fechainicio) = '11'"

            Case "DICIEMBRE"
                MES = "12"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '12'"
                Else
                    Cadena1 += " AND MONTH(fechainicio) = '12'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '12'"
                Else
                    CadenaSP &= " AND MONTH(prfecha) = '12'"
                End If
                CadenaSIN &= " AND MONTH(r.fechainicio) = '12'"
            Case Else
                MsgBox("Selecciona un mes")
                Exit Sub
        End Select

        If valorEmpresptti = "1" Then
            CadenaCliPTTI = ""
        Else

        End If


        ' Untyped locals that take the cell values of the one ticked row. ccid comes from the
        ' column that CargarClientes hides in DataGridView1fac.
        Dim ccid
        Dim IDCLIENTE
        Dim IDSUBCLIENTE
        For Each row As DataGridViewRow In DataGridView1fac.Rows
            Dim dataIsChecked As Boolean = row.Cells("Self").Value
            If dataIsChecked = True Then
                ccid = row.Cells("ccid").Value
                IDCLIENTE = row.Cells("IDCLIENTE").Value
                IDSUBCLIENTE = row.Cells("IDSUBCLIENTE").Value
            End If
        Next

        ' Cadena1 is concatenated into the SQL text while the ids are parameters. Only rows still
        ' at CONTROLPARTE '3' are touched, so running the undo twice changes nothing more.
        Dim Comand20 As New SqlCommand("update restauracion
                                    set controlparte ='2'
                                    FROM restauracion 
                                    where idcliente = @idcliente " & Cadena1 & " and empresa = @empresa and  idsubcliente = @idsubcliente and
                                    CENTRO = @centro AND CONTROLPARTE = '3'", ConexionPrivavia)
        Comand20.Parameters.AddWithValue("@idcliente", Convert.ToString(IDCLIENTE))
        Comand20.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresptti))
        Comand20.Parameters.AddWithValue("@idsubcliente", Convert.ToString(IDSUBCLIENTE))
        Comand20.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrptt))
        Dim da20 As New SqlDataAdapter(Comand20)
        Dim dt20 As New DataTable
        Try
            ' Fill on an UPDATE executes it. The table stays empty, so the row count is always
            ' zero and does not reflect how many rows were updated.
            da20.Fill(dt20)
            Dim numeroDeFilas312 As Integer = dt20.Rows.Count
        Catch ex As Exception
            MsgBox("algo ha fallado actualizando presencias en beltelio" + vbNewLine + ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Runs only after the update succeeded. If this delete fails, the rows are already back at
        ' '2' while the client still appears as closed.
        Dim Comand20Desbloq As New SqlCommand("delete from CLIENTESCERRADOS where ccid = @ccid", ConexionPrivavia)
        Comand20Desbloq.Parameters.AddWithValue("@ccid", Convert.ToString(ccid))
        Dim da20Desbloq As New SqlDataAdapter(Comand20Desbloq)
        Dim dt20Desbloq As New DataTable
        Try
            da20Desbloq.Fill(dt20Desbloq)
        Catch ex As Exception
            MsgBox("ERROR AL DESBLOQUEAR EL CLIENTE" + vbNewLine + ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Reloads both grids with the valorCentrptt, MES and Cadena1 just set here.
        CargarClientes()
    End Sub

    ''' <summary>
    ''' Reloads the open and the closed client lists; undoing (PictureBox4PREP), Pasar and Buscar end with it.
    ''' </summary>
    Private Sub CargarClientes()
        ' Open clients: conciliated PISOS rows with IDLABOR from '600' up to but not including
        ' '800', company '1', the current centre and the Cadena1 period. NOT EXISTS drops any
        ' client or subclient that has a CLIENTESCERRADOS row for the same centre, @mes and @ano.
        ' COUNT(*) per group becomes PresenciasSG. The client tables are read from the database
        ' named "no3" followed by ModoSG.
        Dim Comand2016 As New SqlCommand("SELECT    distinct     can.IDCLIENTE, can.clnombre, can.IDsubCLIENTE, can.cclnombre,  
can.presenciasSG        
 FROM  (select           RESTAURACION.IDCLIENTE, clnombre, 
 cclnombre, RESTAURACION.idsubCLIENTE,COUNT(*) AS PresenciasSG , RESTAURACION.empresa,RESTAURACION.CENTRO     
 FROM  RESTAURACION INNER JOIN                           PISOS ON RESTAURACION.ID = PISOS.IDPETICION inner join no3" & ModoSG & ".dbo.clientes on IDCLIENTE = clcodigo and clcentro = centro and clempresa = EMPRESA     
        inner join no3" & ModoSG & ".dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE            
 WHERE   ((PISOS.IDLABOR >= '600' AND PISOS.IDLABOR < '800')) and PISOS.conciliado = 'S'        
 and RESTAURACION.EMPRESA = '1' AND (RESTAURACION.CENTRO = @centro) " & Cadena1 & "  
 and  not EXISTS (select * from CLIENTESCERRADOS where CCEMPRESA = '1' and CCCENTRO = @centro and IDCLIENTE = CCIDCLIENTE and
CCIDSUBCLIENTE = IDSUBCLIENTE and ccmes = @mes and ccyear = @ano)
 GROUP BY RESTAURACION.IDCLIENTE, clnombre,  cclnombre ,IDsubCLIENTE,
 RESTAURACION.empresa,RESTAURACION.CENTRO) as can       
 order by can.clnombre,can.cclnombre   ", ConexionPrivavia)
        ' @mes comes from the MES field and @ano from the raw ComboBox5ano text. The caller must
        ' have set both, since this method does not validate them.
        Comand2016.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrptt))
        Comand2016.Parameters.AddWithValue("@mes", Convert.ToString(MES))
        Comand2016.Parameters.AddWithValue("@ano", ComboBox5ano.Text)
        Dim da2016 As New SqlDataAdapter(Comand2016)
        Dim dt2016 As New DataTable
        Try
            da2016.Fill(dt2016)
            ' Clearing the columns before binding removes the check column inserted on the
            ' previous load, so it is not added twice.
            DataGridView199.Columns.Clear()
            DataGridView199.DataSource = dt2016
            ' The check column goes in at index 0, which shifts the bound columns to indices 1 to
            ' 5. The header and width settings below depend on that order of the SELECT list.
            DataGridView199.Columns.Insert(0, celda)
            DataGridView199.Columns(1).HeaderText = "IDC"
            DataGridView199.Columns(1).Width = 40
            DataGridView199.Columns(2).HeaderText = "Cliente"
            DataGridView199.Columns(2).Width = 180
            DataGridView199.Columns(3).HeaderText = "ISDC"
            DataGridView199.Columns(3).Width = 40
            DataGridView199.Columns(4).HeaderText = "Subliente"
            DataGridView199.Columns(4).Width = 230
            DataGridView199.Columns(5).HeaderText = "PSG"
            DataGridView199.Columns(5).Width = 60

            ' Index 0 is the inserted check column, so all six visible columns get the orange
            ' header.
            For x As Integer = 0 To 5
                DataGridView199.Columns(x).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes disponibles", vbCritical)
            Me.Cursor = Cursors.Default
            ' On a failed load the period filters are cleared. The second grid is then not
            ' refreshed, and Cadena1 must be rebuilt before the next query.
            Cadena1 = ""
            CadenaSP = ""
            Exit Sub
        End Try

        ' Closed clients: the same grouping as the first query, but joined with CLIENTESCERRADOS
        ' for the same month and year so that each row also carries its ccid. That ccid is what
        ' the undo deletes by.
        Dim Comand2016f As New SqlCommand("SELECT    distinct     can.IDCLIENTE, can.clnombre, can.IDsubCLIENTE, can.cclnombre,  
can.presenciasSG , ccid       
 FROM  (select           RESTAURACION.IDCLIENTE, clnombre, 
 cclnombre, RESTAURACION.idsubCLIENTE,COUNT(*) AS PresenciasSG , RESTAURACION.empresa,RESTAURACION.CENTRO , ccid    
 FROM  RESTAURACION INNER JOIN                           PISOS ON RESTAURACION.ID = PISOS.IDPETICION inner join no3" & ModoSG & ".dbo.clientes on IDCLIENTE = clcodigo and clcentro = centro and clempresa = EMPRESA     
        inner join no3" & ModoSG & ".dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE 
inner join CLIENTESCERRADOS on CCEMPRESA = '1' and CCCENTRO = CENTRO and IDCLIENTE = CCIDCLIENTE and
CCIDSUBCLIENTE = IDSUBCLIENTE and ccmes = @mes and ccyear = @ano
 WHERE   ((PISOS.IDLABOR >= '600' AND PISOS.IDLABOR < '800')) and PISOS.conciliado = 'S'        
 and RESTAURACION.EMPRESA = '1' AND (RESTAURACION.CENTRO = @centro) " & Cadena1 & "  
 and  EXISTS (select * from CLIENTESCERRADOS where CCEMPRESA = '1' and CCCENTRO = @centro and IDCLIENTE = CCIDCLIENTE and
CCIDSUBCLIENTE = IDSUBCLIENTE and ccmes = @mes and ccyear = @ano)
 GROUP BY RESTAURACION.IDCLIENTE, clnombre,  cclnombre ,IDsubCLIENTE,
 RESTAURACION.empresa,RESTAURACION.CENTRO, ccid) as can       
 order by can.clnombre,can.cclnombre   ", ConexionPrivavia)
        Comand2016f.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrptt))
        Comand2016f.Parameters.AddWithValue("@mes", Convert.ToString(MES))
        Comand2016f.Parameters.AddWithValue("@ano", ComboBox5ano.Text)
        Dim da2016f As New SqlDataAdapter(Comand2016f)
        Dim dt2016f As New DataTable
        Try
            da2016f.Fill(dt2016f)

            DataGridView1fac.Columns.Clear()
            DataGridView1fac.DataSource = dt2016f
            DataGridView1fac.Columns.Insert(0, celdaf)
            DataGridView1fac.Columns(1).HeaderText = "IDC"
            DataGridView1fac.Columns(1).Width = 40
            DataGridView1fac.Columns(2).HeaderText = "Cliente"
            DataGridView1fac.Columns(2).Width = 180
            DataGridView1fac.Columns(3).HeaderText = "ISDC"
            DataGridView1fac.Columns(3).Width = 40
            DataGridView1fac.Columns(4).HeaderText = "Subliente"
            DataGridView1fac.Columns(4).Width = 230
            DataGridView1fac.Columns(5).HeaderText = "PSG"
            DataGridView1fac.Columns(5).Width = 60
            ' The ccid column, at index 6, stays bound so the undo can read it, but it is hidden.
            DataGridView1fac.Columns(6).Visible = False

            For x As Integer = 0 To 5
                DataGridView1fac.Columns(x).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes facturados", vbCritical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            CadenaSP = ""
            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Buscar: lists, for the chosen branch, year and month, the clients with conciliated presences
    ''' still open (DataGridView199) and those already closed (DataGridView1fac).
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        ' FiltrosMes must succeed first, because CargarClientes reads the MES and Cadena1 it sets.
        If Not FiltrosMes() Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        CargarClientes()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Pasar: closes the month for every ticked open client, the reverse of PictureBox4PREP: its service
    ''' records go from CONTROLPARTE '2' to '3' and a CLIENTESCERRADOS row is written; both lists are
    ''' then reloaded.
    ''' </summary>
    Private Sub PictureBox3PREP_Click(sender As Object, e As EventArgs) Handles PictureBox3PREP.Click
        DataGridView199.EndEdit()
        PictureBox3.Select()
        ' Counts the ticked rows in the "Sel" check column. Unlike the undo, any number of clients
        ' of at least one is accepted.
        Dim contador As Integer = 0
        For Each row As DataGridViewRow In DataGridView199.Rows
            Dim dataIsChecked As Boolean = row.Cells("Sel").Value
            If dataIsChecked = True Then contador = contador + 1
        Next
        If contador = 0 Then
            MsgBox("Selecciona algun cliente")
            Exit Sub
        End If
        ' The filters are rebuilt from the combos at click time, so the close uses the current
        ' year and month selection, not the one last searched.
        If Not FiltrosMes() Then Exit Sub
        Me.Cursor = Cursors.WaitCursor

        ' Each ticked client is handled on its own with two separate commands. An exception stops
        ' the loop: clients processed before it keep their changes and the grids are not reloaded.
        For Each row As DataGridViewRow In DataGridView199.Rows
            Dim dataIsChecked As Boolean = row.Cells("Sel").Value
            If dataIsChecked = True Then
                Dim IDCLIENTE = row.Cells("IDCLIENTE").Value
                Dim IDSUBCLIENTE = row.Cells("IDSUBCLIENTE").Value
                ' Only rows at CONTROLPARTE '2' move to '3', for the client, subclient, company,
                ' centre and Cadena1 period. The company here is valorEmpresptti, while the lists
                ' use the literal '1'.
                Dim Comand30 As New SqlCommand("update restauracion
                                    set controlparte ='3'
                                    FROM restauracion 
                                    where idcliente = @idcliente " & Cadena1 & " and empresa = @empresa and  idsubcliente = @idsubcliente and
                                    CENTRO = @centro AND CONTROLPARTE = '2'", ConexionPrivavia)
                Comand30.Parameters.AddWithValue("@idcliente", Convert.ToString(IDCLIENTE))
                Comand30.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresptti))
                Comand30.Parameters.AddWithValue("@idsubcliente", Convert.ToString(IDSUBCLIENTE))
                Comand30.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrptt))
                ' The CLIENTESCERRADOS row stores the same centre, month and year that the list
                ' queries match with NOT EXISTS and the join. After this insert, the client moves
                ' from the open grid to the closed one.
                Dim Comand30Bloq As New SqlCommand("insert into CLIENTESCERRADOS ([CCEMPRESA],[CCCENTRO],[CCIDCLIENTE],[CCIDSUBCLIENTE],[CCMES],[CCYEAR])
                                    values (@empresa,@centro,@idcliente,@idsubcliente,@mes,@ano)", ConexionPrivavia)
                Comand30Bloq.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresptti))
                Comand30Bloq.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrptt))
                Comand30Bloq.Parameters.AddWithValue("@idcliente", Convert.ToString(IDCLIENTE))
                Comand30Bloq.Parameters.AddWithValue("@idsubcliente", Convert.ToString(IDSUBCLIENTE))
                Comand30Bloq.Parameters.AddWithValue("@mes", Convert.ToString(MES))
                Comand30Bloq.Parameters.AddWithValue("@ano", ComboBox5ano.Text)
                Try
                    Dim dt30 As New DataTable
                    Dim da30 As New SqlDataAdapter(Comand30)
                    ' Fill executes the UPDATE and then the INSERT. If the update succeeds and the
                    ' insert fails, the rows stay at '3' with no CLIENTESCERRADOS row.
                    da30.Fill(dt30)
                    Dim dt30Bloq As New DataTable
                    Dim da30Bloq As New SqlDataAdapter(Comand30Bloq)
                    da30Bloq.Fill(dt30Bloq)
                Catch ex As Exception
                    MsgBox("ERROR AL BLOQUEAR LOS CLIENTES PUNTEADOS" + vbNewLine + ex.Message)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            End If
        Next

        ' After the reload, the closed clients appear in DataGridView1fac with their new ccid,
        ' ready for the undo.
        CargarClientes()
        Me.Cursor = Cursors.Default
        MsgBox("¡¡Completado!!")
    End Sub

    ''' <summary>
    ''' Year and month filters from ComboBox5ano and ComboBox7mes into Cadena1 (fechainicio), CadenaSP
    ''' (prfecha) and CadenaSIN (r.fechainicio), and the month number into MES. False, with a message,
    ''' when the year is not a number or the month is not in the list.
    ''' </summary>
    Private Function FiltrosMes() As Boolean
        Dim anoSel As Integer
        ' The month number is the position of the text in the combo's item list plus one. Text not
        ' in the list gives IndexOf -1 and so 0, and the third item gives 3.
        Dim mesSel As Integer = ComboBox7mes.Items.IndexOf(ComboBox7mes.Text) + 1
        ' Or evaluates both sides. Either a non-numeric year or an unlisted month returns False
        ' before any shared field changes.
        If Not Integer.TryParse(ComboBox5ano.Text, anoSel) Or mesSel = 0 Then
            MsgBox("Selecciona un año y un mes")
            Return False
        End If
        ' MES is kept as text because the list queries and the insert pass it as the @mes
        ' parameter.
        MES = CStr(mesSel)
        ' For the third month item, Cadena1 becomes " AND YEAR(fechainicio) = '<year>' AND
        ' MONTH(fechainicio) = '3'". Both values are integers, so the concatenated SQL contains
        ' only digits besides the fixed text.
        Cadena1 = " AND YEAR(fechainicio) = '" & anoSel & "' AND MONTH(fechainicio) = '" & mesSel & "'"
        CadenaSP = " AND YEAR([prfecha]) = '" & anoSel & "' AND MONTH(prfecha) = '" & mesSel & "'"
        CadenaSIN = " AND YEAR(r.fechainicio) = '" & anoSel & "' AND MONTH(r.fechainicio) = '" & mesSel & "'"
        Return True
    End Function

End Class
