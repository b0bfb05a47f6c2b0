' A Windows form for hours marked as punteada. The user picks a year, month, centre and client,
' pending changes to Restauracion rows are saved, and the month's presence hours are shown per
' worker and day. Load fills the client list from the Restauracion entries of the chosen month and
' fills DiasMes with the day column names that the punteo handler reads. That handler first writes
' the changes held in MatrizGUARDAR and lineaGuardar, then resets both. It also rebuilds the grid
' from a pivot query, walks the rows in worker order to total and colour them, and hides the rows
' that only feed those totals.
Imports System.Data.SqlClient

Public Class Controlhabitaciones
    Dim DIARIO = ""
    Dim DIARIOC = ""
    ''' <summary>
    ''' Per-row sum of the non-null day cells of a row tagged 0, 2, 3, N3 or N14. It is written to
    ''' that row's TOTALHORAS2 and set back to zero after every row, so it never spans two rows.
    ''' </summary>
    Dim TOTALHORAS As Decimal
    ''' <summary>
    ''' Per-worker sum of every SYDANIA-tagged day cell. It is only cleared on a change of worker,
    ''' so two SYDANIA rows of the same worker for different clients add into one figure.
    ''' </summary>
    Dim TOTALHORASTTI As Decimal
    ''' <summary>
    ''' Per-worker sum of the TTIN1 rows, which the query builds from concept 14. N14 rows show it.
    ''' </summary>
    Dim TOTALHORASTTIN1 As Decimal
    ''' <summary>
    ''' Per-worker sum of the TTIN2 rows, which the query builds from concept 3. N3 rows show it.
    ''' </summary>
    Dim TOTALHORASTTIN2 As Decimal
    Dim TOTALHORASTTIN3 As Decimal
    ''' <summary>
    ''' Takes the grid's current table just before the reload, so its old rows can be cleared before
    ''' the new result is bound.
    ''' </summary>
    Dim dtLimpia As New DataTable
    ''' <summary>
    ''' Day index for the inner loop of the punteo handler, used with DiasMes to pick the column
    ''' Dia1 to Dia31. It must be 1 when a row starts. The handler adds 1 per day and sets it back
    ''' to 1 after each row, so it runs 1 to 31 in step with i1.
    ''' </summary>
    Dim lineas As Integer = 1
    ''' <summary>
    ''' Indexes 0 to 31 exist, but slot 0 is never filled. Load stores "Dia1" to "Dia31" in slots 1
    ''' to 31, which match the column aliases of the pivot query. The punteo handler therefore
    ''' depends on Load having run first.
    ''' </summary>
    Dim DiasMes(31) As String
    ''' <summary>
    ''' Text spliced into the punteo query after its last UNION, ahead of the ORDER BY.
    ''' </summary>
    Dim FiltroHoras = ""
    Dim ANNO = ""
    Dim MES = ""
    Dim CantiArray As Integer = 1
    ''' <summary>
    ''' Field initialisers run in order, so CantiArray is already 1 here and the array is sized 76
    ''' by 2.
    ''' </summary>
    Dim MatrizDias(75, CantiArray) As Object
    ''' <summary>
    ''' Pending saves, one row per Restauracion entry. Column 0 holds the ID, and columns 1, 2 and 3
    ''' hold the new CONTROLPARTE, N1OK and N2OK values. "*" in a value column means that field is
    ''' left unchanged.
    ''' </summary>
    Dim MatrizGUARDAR(100, 4) As Object
    Dim dtLimpia3 As New DataTable
    Dim cuantosGuardar As Integer = 1
    ''' <summary>
    ''' Highest row index of MatrizGUARDAR to write. The save loop includes it, so a value of 3
    ''' writes rows 0 to 3, four rows in all.
    ''' </summary>
    Dim lineaGuardar As Integer = 0
    Dim sumatotal As Decimal
    Dim TotalPunteadas As Decimal
    Dim TotalPunteadasN14 As Decimal
    Dim TotalPunteadasN3 As Decimal
    Dim TotalPunteadasN26 As Decimal
    Dim TotalPunteadasSYDANIA As Decimal
    Dim TotalPunteadasN14SYDANIA As Decimal
    Dim TotalPunteadasN3SYDANIA As Decimal
    Dim TotalPunteadasN26SYDANIA As Decimal
    Dim verdatosgs = ""
    Dim verdatostti = ""

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick

    End Sub

    ''' <summary>
    ''' Sets up the year and month boxes, turns the month name into a number and picks centre and
    ''' company codes from ComboBox5. It then loads into ComboBox6 every client that is not blocked
    ''' and has a Restauracion entry starting in that month and year. It ends by filling DiasMes
    ''' with the day column names used by the punteo handler.
    ''' </summary>
    Private Sub ControlPresencias_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox3.SelectedItem = Year(Date.Now)
        ' The month name comes from the current culture, so it only matches the items in ComboBox2
        ' when that gives the same spelling.
        ComboBox2.SelectedItem = Format(Date.Now, "MMMMMMMMMM").ToUpper()
        ComboBox3.Text = Year(Date.Now)
        ComboBox2.Text = Format(Date.Now, "MMMMMMMMMM").ToUpper()
        Dim mesp As Integer = 0
        ' Maps the Spanish month name to 1 to 12. If the selected item matches none of them, mesp
        ' stays 0. The client query then asks for month 0, which no date has, so ComboBox6 comes
        ' back empty.
        Select Case ComboBox2.SelectedItem
            Case "ENERO"
                mesp = 1
            Case "FEBRERO"
                mesp = 2
            Case "MARZO"
                mesp = 3
            Case "ABRIL"
                mesp = 4
            Case "MAYO"
                mesp = 5
            Case "JUNIO"
                mesp = 6
            Case "JULIO"
                mesp = 7
            Case "AGOSTO"
                mesp = 8
            Case "SEPTIEMBRE"
                mesp = 9
            Case "OCTUBRE"
                mesp = 10
            Case "NOVIEMBRE"
                mesp = 11
            Case "DICIEMBRE"
                mesp = 12
        End Select
        ' The string "-1" is converted to the integer -1, which clears the selection.
        ComboBox4.SelectedIndex = "-1"
        ComboBox6.SelectedIndex = "-1"
        contar = 0
        Cursor = Cursors.WaitCursor
        ' ComboBox6 was just cleared, so SelectedItem is Nothing here and Dpto receives Nothing.
        Dpto = ComboBox6.SelectedItem

        ' Only these four names set the codes. Any other value of ComboBox5 leaves valorCentro and
        ' valorEmpresa holding whatever they had before.
        Select Case ComboBox5.SelectedItem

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

        ' CRGAR CLIENTES

        Try

            Dim cc = New SqlClient.SqlConnection(CadenaConexionSYDANIA)
            cc.Open()
            If cc.State = ConnectionState.Open Then
                Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            ' The database name is PRIVAVIA followed by ModoSG2, so that suffix picks which copy
            ' of Restauracion is joined. DISTINCT keeps one row per client even when it has many
            ' Restauracion entries in the month. All four parameters are passed as strings and SQL
            ' Server converts them for the comparisons.
            Dim cmd3 = New SqlClient.SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE FROM CLIENTES inner join PRIVAVIA" & ModoSG2 & ".DBO.restauracion on 
                                        CLCODIGO = PRIVAVIA" & ModoSG2 & ".DBO.Restauracion.IDCLIENTE WHERE (CLBLOQUEADO = 'N') AND 
                                        CLEMPRESA = @empresa AND CLCENTRO = @centro   
                                        and  MONTH(PRIVAVIA" & ModoSG2 & ".DBO.Restauracion.fechainicio) = @mes and year(PRIVAVIA" & ModoSG2 & ".DBO.Restauracion.fechainicio) = @anno
                                        ORDER BY CLNOMBRE", cc)
            cmd3.Parameters.AddWithValue("@empresa", CStr(valorEmpresa & ""))
            cmd3.Parameters.AddWithValue("@centro", CStr(valorCentro & ""))
            cmd3.Parameters.AddWithValue("@mes", CStr(mesp))
            cmd3.Parameters.AddWithValue("@anno", CStr(ComboBox3.SelectedItem & ""))
            Dim dtt3 As DataTable = New DataTable()
            Dim dta3 = New SqlClient.SqlDataAdapter(cmd3)
            dta3.Fill(dtt3)
            ' DisplayMember shows the client name, and ValueMember makes SelectedValue return
            ' CLCODIGO. The Text set last acts as a prompt in the box.
            With ComboBox6
                .DataSource = dtt3
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
                .Text = "Selecciona Cliente"
            End With
            cc.Close()
        Catch ex As Exception
            Throw ex
        End Try
        ' ComboBox4 is cleared once more after ComboBox6 is rebound, so both start with no
        ' selection.
        ComboBox4.SelectedIndex = "-1"
        Me.Cursor = Cursors.Default
        DiasMes(1) = "Dia1"
        DiasMes(2) = "Dia2"
        DiasMes(3) = "Dia3"
        DiasMes(4) = "Dia4"
        DiasMes(5) = "Dia5"
        DiasMes(6) = "Dia6"
        DiasMes(7) = "Dia7"
        DiasMes(8) = "Dia8"
        DiasMes(9) = "Dia9"
        DiasMes(10) = "Dia10"
        DiasMes(11) = "Dia11"
        DiasMes(12) = "Dia12"
        DiasMes(13) = "Dia13"
        DiasMes(14) = "Dia14"
        DiasMes(15) = "Dia15"
        DiasMes(16) = "Dia16"
        DiasMes(17) = "Dia17"
        DiasMes(18) = "Dia18"
        DiasMes(19) = "Dia19"
        DiasMes(20) = "Dia20"
        DiasMes(21) = "Dia21"
        DiasMes(22) = "Dia22"
        DiasMes(23) = "Dia23"
        DiasMes(24) = "Dia24"
        DiasMes(25) = "Dia25"
        DiasMes(26) = "Dia26"
        DiasMes(27) = "Dia27"
        DiasMes(28) = "Dia28"
        DiasMes(29) = "Dia29"
        DiasMes(30) = "Dia30"
        DiasMes(31) = "Dia31"

    End Sub

    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress


    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

    End Sub

    Private Sub DataGridView1_MouseUp(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseUp

    End Sub

    Private Sub CheckBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CheckBox6.KeyPress

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

    End Sub

    Private Sub ComboBox6_MouseClick(sender As Object, e As MouseEventArgs) Handles ComboBox6.MouseClick

    End Sub

    Private Sub ComboBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox6.KeyPress


    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress


    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged

    End Sub

    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1.Click
    End Sub

    Private Sub ListBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox1.KeyPress

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click


    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click


    End Sub


    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click


    End Sub


    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click


    End Sub

    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Saves the pending flag changes to Restauracion, then reloads the grid with the month's
    ''' punteada presences pivoted by day. For each row it computes a row total and a per-worker
    ''' total, colours the cells by tag and status, hides the helper rows and empties the pending
    ''' array. One connection serves both the updates and the reload, and Finally disposes it.
    ''' </summary>
    Private Sub PuntearCeldasSeleccionadasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PuntearCeldasSeleccionadasToolStripMenuItem.Click
        Cursor = Cursors.WaitCursor
        Dim oC110 As New SqlConnection(CadenaConexionPrivavia)
        Try
        oC110.Open()
        ' A Return here still runs the Finally block, so the connection is disposed and the cursor
        ' restored.
        If oC110.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Return
        End If

        ' Value is set to each loop index from 0 to lineaGuardar, so every value stays inside the
        ' bar's range.
        ProgressBar2.Maximum = lineaGuardar
        ProgressBar2.Minimum = 0
        For i As Long = ProgressBar2.Minimum To ProgressBar2.Maximum


            ' Each of the three fields is updated with its own statement, and only when its slot
            ' is not "*". A row can therefore change one flag without touching the others.
            If MatrizGUARDAR(i, 1) <> "*" Then
                ' Fill runs the UPDATE into a throwaway table, since it returns no rows. Each
                ' statement commits on its own. An exception partway through leaves the earlier
                ' rows written, skips the reload and leaves MatrizGUARDAR as it was.
                Dim AexT As New SqlCommand(" UPDATE Restauracion 
                                        SET  CONTROLPARTE = @valor
                                        FROM Restauracion
                                        WHERE ID = @id  ", oC110)
                AexT.Parameters.AddWithValue("@valor", CStr(MatrizGUARDAR(i, 1) & ""))
                AexT.Parameters.AddWithValue("@id", CStr(MatrizGUARDAR(i, 0) & ""))
                Dim DaAxT As New SqlDataAdapter(AexT)
                Dim DTaxT As New DataTable
                DaAxT.Fill(DTaxT)
            End If
            If MatrizGUARDAR(i, 2) <> "*" Then
                Dim AexT As New SqlCommand(" UPDATE Restauracion 
                                        SET  N1OK = @valor
                                        FROM Restauracion
                                        WHERE ID = @id  ", oC110)
                AexT.Parameters.AddWithValue("@valor", CStr(MatrizGUARDAR(i, 2) & ""))
                AexT.Parameters.AddWithValue("@id", CStr(MatrizGUARDAR(i, 0) & ""))
                Dim DaAxT As New SqlDataAdapter(AexT)
                Dim DTaxT As New DataTable
                DaAxT.Fill(DTaxT)
            End If
            If MatrizGUARDAR(i, 3) <> "*" Then
                Dim AexT As New SqlCommand(" UPDATE Restauracion 
                                        SET  N2OK = @valor
                                        FROM Restauracion
                                        WHERE ID = @id  ", oC110)
                AexT.Parameters.AddWithValue("@valor", CStr(MatrizGUARDAR(i, 3) & ""))
                AexT.Parameters.AddWithValue("@id", CStr(MatrizGUARDAR(i, 0) & ""))
                Dim DaAxT As New SqlDataAdapter(AexT)
                Dim DTaxT As New DataTable
                DaAxT.Fill(DTaxT)
            End If


            ' Lets the progress bar repaint during a long save. Other UI events can also run
            ' between updates.
            Application.DoEvents()
            ProgressBar2.Value = i

        Next

        ' The DataSource is treated as a DataTable. If the grid has none, dtLimpia becomes Nothing
        ' and the clear is skipped.
        dtLimpia = DataGridView1.DataSource
        If dtLimpia IsNot Nothing Then dtLimpia.Rows.Clear()

        ' The database name is no3 followed by ModoSG. Each block sums prcantidad per day of
        ' prfecha. Several entries on the same day for the same worker, client, subclient and
        ' category add into one cell, and a day with no entries stays NULL. UNION drops exact
        ' duplicate rows, but the CP tag keeps the three blocks apart. The three blocks always
        ' return NOK '0', ESTADO '0' and CERRADO 'N', so the tags 0, 2, 3, N3 and N14, NOK '1',
        ' and the ESTADO and CERRADO styling below can only come from FiltroHoras rows.
        Dim oCmd51 As SqlCommand
        Dim oDa51 As SqlDataAdapter
        Dim oDt51 As DataTable

        ' Three pivoted blocks are tagged SYDANIA, TTIN1 and TTIN2, each holding one row per worker,
        ' client, subclient and category with the hours for each day of the month. Only entries
        ' with prpunteada = 'S' are included, each block for its own concepts. CadenaSublientes is
        ' appended straight after the last condition, so it must start with AND or be empty.
        ' FiltroHoras is added with UNION, so it must return the same number of columns in the
        ' same order. Sorting by CP DESC puts TTIN2, TTIN1 and SYDANIA ahead of N3, N14, 3, 2 and 0
        ' for each worker, and the totals loop below depends on that order.
        oCmd51 = New SqlCommand("

(SELECT prtrabajador, trnombrecompleto, clnombre, cclnombre, canombre, '0' as TOTALHORAS2, '0' as TOTALHORASTTI,'SYDANIA' as CP,
[01] as Dia1,[02] as Dia2,[03] as Dia3,
[04] as Dia4,[05] as Dia5,[06] as Dia6,[07] as Dia7,[08] as Dia8,[09] as Dia9,[10] as Dia10,
[11] as Dia11,[12] as Dia12,[13] as Dia13,
[14] as Dia14,[15] as Dia15,[16] as Dia16,[17] as Dia17,[18] as Dia18,[19] as Dia19,[20] as Dia20,
[21] as Dia21,[22] as Dia22,[23] as Dia23,
[24] as Dia24,[25] as Dia25,[26] as Dia26,[27] as Dia27,[28] as Dia28,[29] as Dia29,[30] as Dia30, [31] as Dia31, '0' as NOK, '0' AS ESTADO, 'N' AS CERRADO
from (SELECT  prtrabajador, trnombrecompleto, clnombre, cclnombre, canombre, 
prcantidad,datepart(day,prfecha) as dia

FROM         no3" & ModoSG & ".dbo.presen INNER JOIN
                      no3" & ModoSG & ".dbo.contra ON no3" & ModoSG & ".dbo.presen.prcontrato = no3" & ModoSG & ".dbo.contra.ctcontrato INNER JOIN
                      no3" & ModoSG & ".dbo.cencli ON no3" & ModoSG & ".dbo.contra.ctcliente = no3" & ModoSG & ".dbo.cencli.cclcodigo AND no3" & ModoSG & ".dbo.contra.ctcencli = no3" & ModoSG & ".dbo.cencli.cclcentrocliente AND no3" & ModoSG & ".dbo.contra.ctempresa = no3" & ModoSG & ".dbo.cencli.cclempresa AND 
                      no3" & ModoSG & ".dbo.contra.ctcentro = no3" & ModoSG & ".dbo.cencli.cclcentro INNER JOIN
                      no3" & ModoSG & ".dbo.trabajador ON no3" & ModoSG & ".dbo.trabajador.trtrabajador = no3" & ModoSG & ".dbo.presen.prtrabajador INNER JOIN
                      no3" & ModoSG & ".dbo.catego ON no3" & ModoSG & ".dbo.contra.ctcatepuesto = no3" & ModoSG & ".dbo.catego.cacodigo INNER JOIN
                      no3" & ModoSG & ".dbo.clientes ON no3" & ModoSG & ".dbo.cencli.cclcodigo = no3" & ModoSG & ".dbo.clientes.clcodigo AND no3" & ModoSG & ".dbo.cencli.cclempresa = no3" & ModoSG & ".dbo.clientes.clempresa AND no3" & ModoSG & ".dbo.cencli.cclcentro = no3" & ModoSG & ".dbo.clientes.clcentro
WHERE     (no3" & ModoSG & ".dbo.presen.prconcepto = '1' OR
                      no3" & ModoSG & ".dbo.presen.prconcepto = '101' OR
                      no3" & ModoSG & ".dbo.presen.prconcepto = '4' OR
                      no3" & ModoSG & ".dbo.presen.prconcepto = '104' OR
                      no3" & ModoSG & ".dbo.presen.prconcepto = '25' OR
                      no3" & ModoSG & ".dbo.presen.prconcepto = '125') AND (no3" & ModoSG & ".dbo.presen.prpunteada = 'S') " & CadenaSublientes & ") s

PIVOT (sum (prcantidad) for dia in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],
[11], [12], [13], [14], [15], [16], [17], [18], [19], [20],
[21], [22], [23], [24], [25], [26], [27], [28], [29], [30], [31] )) as pvb2)

UNION

(SELECT  prtrabajador, trnombrecompleto, clnombre, cclnombre, canombre, '0' as TOTALHORAS2, '0' as TOTALHORASTTI,'TTIN1' as CP,
[01] as Dia1,[02] as Dia2,[03] as Dia3,
[04] as Dia4,[05] as Dia5,[06] as Dia6,[07] as Dia7,[08] as Dia8,[09] as Dia9,[10] as Dia10,
[11] as Dia11,[12] as Dia12,[13] as Dia13,
[14] as Dia14,[15] as Dia15,[16] as Dia16,[17] as Dia17,[18] as Dia18,[19] as Dia19,[20] as Dia20,
[21] as Dia21,[22] as Dia22,[23] as Dia23,
[24] as Dia24,[25] as Dia25,[26] as Dia26,[27] as Dia27,[28] as Dia28,[29] as Dia29,[30] as Dia30, [31] as Dia31, '0' as NOK, '0' AS ESTADO, 'N' AS CERRADO
from (SELECT  prtrabajador, trnombrecompleto, clnombre, cclnombre, canombre, 
prcantidad,datepart(day,prfecha) as dia

FROM         no3" & ModoSG & ".dbo.presen INNER JOIN
                      no3" & ModoSG & ".dbo.contra ON no3" & ModoSG & ".dbo.presen.prcontrato = no3" & ModoSG & ".dbo.contra.ctcontrato INNER JOIN
                      no3" & ModoSG & ".dbo.cencli ON no3" & ModoSG & ".dbo.contra.ctcliente = no3" & ModoSG & ".dbo.cencli.cclcodigo AND no3" & ModoSG & ".dbo.contra.ctcencli = no3" & ModoSG & ".dbo.cencli.cclcentrocliente AND no3" & ModoSG & ".dbo.contra.ctempresa = no3" & ModoSG & ".dbo.cencli.cclempresa AND 
                      no3" & ModoSG & ".dbo.contra.ctcentro = no3" & ModoSG & ".dbo.cencli.cclcentro INNER JOIN
                      no3" & ModoSG & ".dbo.trabajador ON no3" & ModoSG & ".dbo.trabajador.trtrabajador = no3" & ModoSG & ".dbo.presen.prtrabajador INNER JOIN
                      no3" & ModoSG & ".dbo.catego ON no3" & ModoSG & ".dbo.contra.ctcatepuesto = no3" & ModoSG & ".dbo.catego.cacodigo INNER JOIN
                      no3" & ModoSG & ".dbo.clientes ON no3" & ModoSG & ".dbo.cencli.cclcodigo = no3" & ModoSG & ".dbo.clientes.clcodigo AND no3" & ModoSG & ".dbo.cencli.cclempresa = no3" & ModoSG & ".dbo.clientes.clempresa AND no3" & ModoSG & ".dbo.cencli.cclcentro = no3" & ModoSG & ".dbo.clientes.clcentro
WHERE     ( no3" & ModoSG & ".dbo.presen.prconcepto = '14') AND (no3" & ModoSG & ".dbo.presen.prpunteada = 'S') " & CadenaSublientes & ") s

PIVOT (sum (prcantidad) for dia in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],
[11], [12], [13], [14], [15], [16], [17], [18], [19], [20],
[21], [22], [23], [24], [25], [26], [27], [28], [29], [30], [31] )) as pvb5)

UNION

(SELECT  prtrabajador, trnombrecompleto, clnombre, cclnombre, canombre, '0' as TOTALHORAS2, '0' as TOTALHORASTTI,'TTIN2' as CP,
[01] as Dia1,[02] as Dia2,[03] as Dia3,
[04] as Dia4,[05] as Dia5,[06] as Dia6,[07] as Dia7,[08] as Dia8,[09] as Dia9,[10] as Dia10,
[11] as Dia11,[12] as Dia12,[13] as Dia13,
[14] as Dia14,[15] as Dia15,[16] as Dia16,[17] as Dia17,[18] as Dia18,[19] as Dia19,[20] as Dia20,
[21] as Dia21,[22] as Dia22,[23] as Dia23,
[24] as Dia24,[25] as Dia25,[26] as Dia26,[27] as Dia27,[28] as Dia28,[29] as Dia29,[30] as Dia30, [31] as Dia31, '0' as NOK, '0' AS ESTADO, 'N' AS CERRADO
from (SELECT  prtrabajador, trnombrecompleto, clnombre, cclnombre, canombre, 
prcantidad,datepart(day,prfecha) as dia
FROM         no3" & ModoSG & ".dbo.presen INNER JOIN
                      no3" & ModoSG & ".dbo.contra ON no3" & ModoSG & ".dbo.presen.prcontrato = no3" & ModoSG & ".dbo.contra.ctcontrato INNER JOIN
                      no3" & ModoSG & ".dbo.cencli ON no3" & ModoSG & ".dbo.contra.ctcliente = no3" & ModoSG & ".dbo.cencli.cclcodigo AND no3" & ModoSG & ".dbo.contra.ctcencli = no3" & ModoSG & ".dbo.cencli.cclcentrocliente AND no3" & ModoSG & ".dbo.contra.ctempresa = no3" & ModoSG & ".dbo.cencli.cclempresa AND 
                      no3" & ModoSG & ".dbo.contra.ctcentro = no3" & ModoSG & ".dbo.cencli.cclcentro INNER JOIN
                      no3" & ModoSG & ".dbo.trabajador ON no3" & ModoSG & ".dbo.trabajador.trtrabajador = no3" & ModoSG & ".dbo.presen.prtrabajador INNER JOIN
                      no3" & ModoSG & ".dbo.catego ON no3" & ModoSG & ".dbo.contra.ctcatepuesto = no3" & ModoSG & ".dbo.catego.cacodigo INNER JOIN
                      no3" & ModoSG & ".dbo.clientes ON no3" & ModoSG & ".dbo.cencli.cclcodigo = no3" & ModoSG & ".dbo.clientes.clcodigo AND no3" & ModoSG & ".dbo.cencli.cclempresa = no3" & ModoSG & ".dbo.clientes.clempresa AND no3" & ModoSG & ".dbo.cencli.cclcentro = no3" & ModoSG & ".dbo.clientes.clcentro
WHERE     ( no3" & ModoSG & ".dbo.presen.prconcepto = '3' ) AND (no3" & ModoSG & ".dbo.presen.prpunteada = 'S') " & CadenaSublientes & ") s

PIVOT (sum (prcantidad) for dia in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],
[11], [12], [13], [14], [15], [16], [17], [18], [19], [20],
[21], [22], [23], [24], [25], [26], [27], [28], [29], [30], [31] )) as pvb4)

UNION

" & FiltroHoras & "

order by trnombrecompleto, CP DESC", oC110)


        oDa51 = New SqlClient.SqlDataAdapter(oCmd51)
        oDt51 = New DataTable
        oDa51.Fill(oDt51)

        ' These are only default row colours. The per-cell styles set in the loop below take
        ' precedence over them.
        DataGridView1.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        ' Binding creates the grid rows the loop below walks. The loop finds cells by the query's
        ' column names: prtrabajador, CP, NOK, ESTADO, CERRADO, TOTALHORAS2, TOTALHORASTTI and
        ' Dia1 to Dia31. The CERRADO branch also styles columns named TRABAJADOR, CLIENTE,
        ' SUBCLIENTE and CATEGORIA, so the grid needs columns with those names.
        DataGridView1.DataSource = oDt51
        oC110.Close()
        ' The SYDANIA totals are carried across the rows of one worker. They are cleared here for the
        ' first worker and at each change of worker.
        TOTALHORASTTI = 0
        TOTALHORASTTIN2 = 0
        TOTALHORASTTIN1 = 0
        ' Starts at 0, which the test below reads as "no previous row". The first row therefore
        ' relies on the reset just above.
        Dim OtroTrabajador As Integer

        Dim cantifilas1 As Integer = DataGridView1.RowCount
        For Each fila As DataGridViewRow In DataGridView1.Rows
            ' With the sort by name and then CP descending, a worker's TTIN2, TTIN1 and SYDANIA
            ' rows come before that worker's N3, N14, 3, 2 and 0 rows. Worked case: worker 7 has a
            ' TTIN1 row with 5 on day 1 and 3 on day 2, so TOTALHORASTTIN1 becomes 8. That row and
            ' worker 7's N14 row both show 8. When the first row of worker 9 arrives, this test
            ' clears it.
            If fila.Cells("prtrabajador").Value <> OtroTrabajador And OtroTrabajador <> 0 Then
                TOTALHORASTTI = 0
                TOTALHORASTTIN2 = 0
                TOTALHORASTTIN1 = 0
            End If
            ' i1 only counts to 31. The day is picked through lineas.
            For i1 As Integer = 1 To 31
                ' A NULL day had no entries in the pivot, so it adds nothing and keeps its row
                ' colour.
                If fila.Cells(DiasMes(lineas)).Value Is DBNull.Value Then

                Else
                    If fila.Cells("CP").Value IsNot DBNull.Value Then
                        If fila.Cells("CP").Value = "2" Then
                            ' Rows tagged 2, N3 or N14 with NOK "0" are painted orange with black
                            ' text, and rows tagged 3, N3 or N14 with NOK "1" dark green with
                            ' white text. Rows tagged 0 are summed but not coloured. For example,
                            ' a row tagged 2 with 8 on day 3 and 6 on day 10 shows 14 in an orange
                            ' TOTALHORAS2.
                            TOTALHORAS = TOTALHORAS + fila.Cells(DiasMes(lineas)).Value
                            fila.Cells(DiasMes(lineas)).Style.BackColor = Color.Orange
                            fila.Cells(DiasMes(lineas)).Style.ForeColor = Color.Black
                            fila.Cells("TOTALHORAS2").Style.BackColor = Color.Orange
                            fila.Cells("TOTALHORAS2").Style.ForeColor = Color.Black
                        End If
                    End If
                    If fila.Cells("CP").Value IsNot DBNull.Value Then
                        If fila.Cells("CP").Value = "0" Then
                            TOTALHORAS = TOTALHORAS + fila.Cells(DiasMes(lineas)).Value
                        End If
                    End If
                    If fila.Cells("CP").Value IsNot DBNull.Value Then
                        If fila.Cells("CP").Value = "3" Then
                            TOTALHORAS = TOTALHORAS + fila.Cells(DiasMes(lineas)).Value
                            fila.Cells(DiasMes(lineas)).Style.BackColor = Color.DarkGreen
                            fila.Cells(DiasMes(lineas)).Style.ForeColor = Color.White
                            fila.Cells("TOTALHORAS2").Style.BackColor = Color.DarkGreen
                            fila.Cells("TOTALHORAS2").Style.ForeColor = Color.White
                        End If
                    End If
                    If fila.Cells("CP").Value IsNot DBNull.Value Then
                        ' N3 and N14 rows are split by NOK: "0" gives orange and "1" gives dark
                        ' green. Both are added to the row total.
                        If fila.Cells("CP").Value = "N3" And fila.Cells("NOK").Value = "0" Then
                            TOTALHORAS = TOTALHORAS + fila.Cells(DiasMes(lineas)).Value
                            fila.Cells(DiasMes(lineas)).Style.BackColor = Color.Orange
                            fila.Cells(DiasMes(lineas)).Style.ForeColor = Color.Black
                            fila.Cells("TOTALHORAS2").Style.BackColor = Color.Orange
                            fila.Cells("TOTALHORAS2").Style.ForeColor = Color.Black
                        End If
                    End If
                    If fila.Cells("CP").Value IsNot DBNull.Value Then
                        If fila.Cells("CP").Value = "N14" And fila.Cells("NOK").Value = "0" Then
                            TOTALHORAS = TOTALHORAS + fila.Cells(DiasMes(lineas)).Value
                            fila.Cells(DiasMes(lineas)).Style.BackColor = Color.Orange
                            fila.Cells(DiasMes(lineas)).Style.ForeColor = Color.Black
                            fila.Cells("TOTALHORAS2").Style.BackColor = Color.Orange
                            fila.Cells("TOTALHORAS2").Style.ForeColor = Color.Black
                        End If
                    End If
                    If fila.Cells("CP").Value IsNot DBNull.Value Then
                        If fila.Cells("CP").Value = "N14" And fila.Cells("NOK").Value = "1" Then
                            TOTALHORAS = TOTALHORAS + fila.Cells(DiasMes(lineas)).Value
                            fila.Cells(DiasMes(lineas)).Style.BackColor = Color.DarkGreen
                            fila.Cells(DiasMes(lineas)).Style.ForeColor = Color.White
                            fila.Cells("TOTALHORAS2").Style.BackColor = Color.DarkGreen
                            fila.Cells("TOTALHORAS2").Style.ForeColor = Color.White
                        End If
                    End If
                    If fila.Cells("CP").Value IsNot DBNull.Value Then
                        If fila.Cells("CP").Value = "N3" And fila.Cells("NOK").Value = "1" Then
                            TOTALHORAS = TOTALHORAS + fila.Cells(DiasMes(lineas)).Value
                            fila.Cells(DiasMes(lineas)).Style.BackColor = Color.DarkGreen
                            fila.Cells(DiasMes(lineas)).Style.ForeColor = Color.White
                            fila.Cells("TOTALHORAS2").Style.BackColor = Color.DarkGreen
                            fila.Cells("TOTALHORAS2").Style.ForeColor = Color.White
                        End If
                    End If

                    If fila.Cells("CP").Value IsNot DBNull.Value Then
                        ' The SYDANIA hours are moved into the running total and their day cells are
                        ' cleared, so only the total remains. For example, 8 on day 1 and 4 on day
                        ' 2 give 12, which the later rows of the same worker show in
                        ' TOTALHORASTTI.
                        If fila.Cells("CP").Value = "SYDANIA" Then
                            TOTALHORASTTI = TOTALHORASTTI + fila.Cells(DiasMes(lineas)).Value
                            fila.Cells(DiasMes(lineas)).Value = DBNull.Value
                        End If
                    End If
                    If fila.Cells("CP").Value IsNot DBNull.Value Then
                        If fila.Cells("CP").Value = "TTIN1" Then
                            ' Same as SYDANIA but into the TTIN1 total. Clearing the cell leaves
                            ' only the total visible when the row is shown.
                            TOTALHORASTTIN1 = TOTALHORASTTIN1 + fila.Cells(DiasMes(lineas)).Value
                            fila.Cells(DiasMes(lineas)).Value = DBNull.Value
                        End If
                    End If
                    If fila.Cells("CP").Value IsNot DBNull.Value Then
                        If fila.Cells("CP").Value = "TTIN2" Then
                            TOTALHORASTTIN2 = TOTALHORASTTIN2 + fila.Cells(DiasMes(lineas)).Value
                            fila.Cells(DiasMes(lineas)).Value = DBNull.Value
                        End If
                    End If

                    ' This runs after the tag colouring, so a day of a row with ESTADO "L" turns
                    ' yellow even if it was painted orange or green above.
                    If fila.Cells("ESTADO").Value IsNot DBNull.Value Then
                        If fila.Cells("ESTADO").Value = "L" Then
                            fila.Cells(DiasMes(lineas)).Style.BackColor = Color.Yellow
                            fila.Cells(DiasMes(lineas)).Style.ForeColor = Color.Black
                        End If
                    End If
                    ' The check runs once for each non-null day, but it only ever sets the same
                    ' four name cells to dark blue.
                    If fila.Cells("CERRADO").Value IsNot DBNull.Value Then
                        If fila.Cells("CERRADO").Value = "S" Then
                            fila.Cells("TRABAJADOR").Style.BackColor = Color.DarkBlue
                            fila.Cells("TRABAJADOR").Style.ForeColor = Color.White
                            fila.Cells("CLIENTE").Style.BackColor = Color.DarkBlue
                            fila.Cells("CLIENTE").Style.ForeColor = Color.White
                            fila.Cells("SUBCLIENTE").Style.BackColor = Color.DarkBlue
                            fila.Cells("SUBCLIENTE").Style.ForeColor = Color.White
                            fila.Cells("CATEGORIA").Style.BackColor = Color.DarkBlue
                            fila.Cells("CATEGORIA").Style.ForeColor = Color.White

                        End If
                    End If
                End If
                lineas = lineas + 1

            Next
            ' N14 rows show the TTIN1 total and N3 rows the TTIN2 total; all other tags show the
            ' plain SYDANIA total. This only works because the sort puts those SYDANIA rows ahead of the N
            ' rows of the same worker.
            Select Case fila.Cells("CP").Value
                Case "0"
                    fila.Cells("TOTALHORAS2").Value = TOTALHORAS
                    fila.Cells("TOTALHORASTTI").Value = TOTALHORASTTI
                Case "2"
                    fila.Cells("TOTALHORAS2").Value = TOTALHORAS
                    fila.Cells("TOTALHORASTTI").Value = TOTALHORASTTI
                Case "3"
                    fila.Cells("TOTALHORAS2").Value = TOTALHORAS
                    fila.Cells("TOTALHORASTTI").Value = TOTALHORASTTI
                Case "N14"
                    fila.Cells("TOTALHORAS2").Value = TOTALHORAS
                    fila.Cells("TOTALHORASTTI").Value = TOTALHORASTTIN1
                Case "N3"
                    fila.Cells("TOTALHORAS2").Value = TOTALHORAS
                    fila.Cells("TOTALHORASTTI").Value = TOTALHORASTTIN2
                Case "SYDANIA"
                    fila.Cells("TOTALHORAS2").Value = TOTALHORAS
                    fila.Cells("TOTALHORASTTI").Value = TOTALHORASTTI
                Case "TTIN1"
                    fila.Cells("TOTALHORAS2").Value = TOTALHORAS
                    fila.Cells("TOTALHORASTTI").Value = TOTALHORASTTIN1
                Case "TTIN2"
                    fila.Cells("TOTALHORAS2").Value = TOTALHORAS
                    fila.Cells("TOTALHORASTTI").Value = TOTALHORASTTIN2
            End Select
            ' Clearing here makes TOTALHORAS a per-row figure, while the SYDANIA, TTIN1 and TTIN2
            ' totals carry on until the worker changes.
            TOTALHORAS = 0

            OtroTrabajador = fila.Cells("prtrabajador").Value
            ' Restores the day index so the next row starts again at Dia1.
            lineas = 1

        Next

        For Each fila2 As DataGridViewRow In DataGridView1.Rows
            ' The SYDANIA rows only feed the totals and are hidden after all totals are computed.
            If fila2.Cells("CP").Value = "SYDANIA" Or fila2.Cells("CP").Value = "TTIN1" Or fila2.Cells("CP").Value = "TTIN2" Or fila2.Cells("CP").Value = "TTIN3" Then
                ' The grid refuses to hide the row holding the current cell, so the current cell
                ' is cleared before each row is hidden.
                DataGridView1.CurrentCell = Nothing
                fila2.Visible = False
            End If
        Next
        ' After a save and reload, the pending list starts empty again. ReDim gives a fresh 101 by
        ' 5 array of Nothing, and the next save begins at row 0.
        lineaGuardar = 0
        MatrizGUARDAR = Nothing
        ReDim MatrizGUARDAR(100, 4)
        Cursor = Cursors.Default
        Finally
            oC110.Dispose()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click

    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

    End Sub
End Class
