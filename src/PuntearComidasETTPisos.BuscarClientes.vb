' Lists the client/subclient pairs that have reconciled PISOS rows with labour code 814 or 816,
' for the year, month and centre chosen in the combo boxes. It splits them across two grids: pairs
' with no CLIENTESCERRADOSCOMIDAS row for that month and year go to DataGridView199, and pairs
' with one go to DataGridView1fac. The Load handler fills the centre list, sets up the two "Sel"
' columns and seeds the year before any search. The click handler turns the selections into the
' shared filter strings and MES, and runs the first query. It runs the second query only if the
' first succeeded, then empties the filter strings.
Imports System.Data.SqlClient
Partial Public Class PuntearComidasETTPisos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs both searches. ComboBox1 holds the year, ComboBox2 the Spanish month name, ComboBox3
    ''' the centre name and ComboBox4 the company. The grid setup relies on Load having prepared
    ''' celda and celdaf.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click

        ' The cursor goes back to the default on every exit path: at the end of the method and in
        ' both Catch blocks.
        Me.Cursor = Cursors.WaitCursor
        Dim valorEmpresptt = ComboBox4.Text
        ' Only "ETT" sets the company value; any other text leaves valorEmpresptti as Load or an
        ' earlier click left it.
        If valorEmpresptt = "ETT" Then
            valorEmpresptti = "1"
        Else
        End If
        Dim valorCentro = ComboBox3.Text
        ' Maps the centre name to the code placed in the SQL text. A name outside these cases
        ' keeps the previous code, which Load starts at "1". Malaga and Sevilla both give "3".
        Select Case valorCentro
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
            Case "Malaga"
                valorCentrptt = "3"
            Case "Sevilla"
                valorCentrptt = "3"
        End Select
        ' The strings are emptied first, so the If tests below always take their first branch, and
        ' the year clause is set fresh rather than appended to the previous search.
        Cadena1 = ""
        CadenaSP = ""
        CadenaSIN = ""
        CadenaCliPTTI = ""
        ' The year reaches Cadena1 through the @anio parameter, while CadenaSP and CadenaSIN put
        ' the ComboBox1 text directly into the string.
        If Cadena1 = "" Then
            Cadena1 = " AND YEAR(fechainicio) = @anio "
        Else
            Cadena1 = Cadena1 + " AND YEAR(fechainicio) = @anio"
        End If
        If CadenaSP = "" Then
            CadenaSP = " AND YEAR([prfecha]) = '" + ComboBox1.Text + "' "
        Else
            CadenaSP = CadenaSP & " AND YEAR([prfecha]) = '" & ComboBox1.Text & "'"
        End If
        ' CadenaSIN is assigned outright rather than tested, and it refers to fechainicio through
        ' the r alias.
        CadenaSIN = " AND YEAR(r.fechainicio) = '" + ComboBox1.Text + "' "
        Dim valorMes = ComboBox2.Text
        ' Each month adds a MONTH clause to the three strings and sets MES, which both queries
        ' compare with ccmes. Because the year clause is already present, the Else branches are
        ' the ones that run. For example, "MARZO" gives MES = "3" and Cadena1 = " AND
        ' YEAR(fechainicio) = @anio  AND MONTH(fechainicio) = '3'". Text that matches no month
        ' adds no month filter and leaves MES unchanged from before.
        Select Case valorMes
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
        End Select
        'cadena para comprobar si ya esta facturado en clientes facturados, que solo valdra para cliente concretos:
        If valorEmpresptti = "1" Then
            CadenaCliPTTI = ""
        Else
        End If

        ' The inner query joins RESTAURACION to PISOS by request id, and to the clientes and
        ' cencli tables of the database named "no3" followed by ModoSG. It counts PISOS rows per
        ' client and subclient as PresenciasSG. It keeps only company '1', the chosen centre, the
        ' Cadena1 period, and pairs with no CLIENTESCERRADOSCOMIDAS row for that centre, MES and
        ' year. The outer SELECT drops empresa and centro and orders by client name, then
        ' subclient name.
        Dim cadena = "SELECT    distinct     can.IDCLIENTE, can.clnombre, can.IDsubCLIENTE, can.cclnombre,  
can.presenciasSG        
 FROM  (select           RESTAURACION.IDCLIENTE, clnombre, 
 cclnombre, RESTAURACION.idsubCLIENTE,COUNT(*) AS PresenciasSG , RESTAURACION.empresa,RESTAURACION.CENTRO     
 FROM  RESTAURACION INNER JOIN                           PISOS ON RESTAURACION.ID = PISOS.IDPETICION inner join no3" & ModoSG & ".dbo.clientes on IDCLIENTE = clcodigo and clcentro = centro and clempresa = EMPRESA     
        inner join no3" & ModoSG & ".dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE            
 WHERE   ((PISOS.IDLABOR = '814' or PISOS.IDLABOR = '816')) and PISOS.conciliado = 'S'        
 and RESTAURACION.EMPRESA = '1' AND (RESTAURACION.CENTRO = '" & valorCentrptt & "') " & Cadena1 & "  
 and  not EXISTS (select * from CLIENTESCERRADOSCOMIDAS where CCEMPRESA = '1' and CCCENTRO = '" & valorCentrptt & "' and IDCLIENTE = CCIDCLIENTE and
CCIDSUBCLIENTE = IDSUBCLIENTE and ccmes = '" & MES & "' and ccyear = @anio)
 GROUP BY RESTAURACION.IDCLIENTE, clnombre,  cclnombre ,IDsubCLIENTE,
 RESTAURACION.empresa,RESTAURACION.CENTRO) as can       
 order by can.clnombre,can.cclnombre   "

        ' ComboBox1.Text is bound once as @anio and serves both the YEAR test in Cadena1 and the
        ' ccyear comparison. Fill opens ConexionPrivavia if it is closed and closes it again
        ' afterwards.
        Dim Comando As New SqlCommand(cadena, ConexionPrivavia)
        Comando.Parameters.AddWithValue("@anio", ComboBox1.Text)
        Dim Adaptador As New SqlDataAdapter(Comando)

        Dim Dt1 As New DataTable()

        Try
            Adaptador.Fill(Dt1)
            ' Clearing the columns first removes the previous search's columns, including celda,
            ' so celda is not already in the grid when it is inserted below.
            DataGridView199.Columns.Clear()
            DataGridView199.DataSource = Dt1
            ' Inserting the Sel column at index 0 shifts the five query columns to indexes 1 to 5
            ' (IDCLIENTE, clnombre, IDsubCLIENTE, cclnombre, presenciasSG), which is why the
            ' header settings start at 1.
            DataGridView199.Columns.Insert(0, celda) 'cursivaextra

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

            ' Colours headers 0 to 5, the Sel column plus the five data columns; the loop stops
            ' when d reaches 6.
            Dim d As Integer = 0
            Do Until d = (5 + 1)
                DataGridView199.Columns(d).HeaderCell.Style.BackColor = Color.Orange
                d += 1
            Loop

        Catch ex As Exception
            ' After this failure the second query is skipped, so DataGridView1fac keeps whatever
            ' the previous click put in it.
            MsgBox("No se ha podido obtener los clientes disponibles", vbCritical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            CadenaSP = ""
            Return
        End Try
        'cadena para que salgan los que ya han sido facturados:
        Dim cadena1f = "SELECT    distinct     can.IDCLIENTE, can.clnombre, can.IDsubCLIENTE, can.cclnombre,  
can.presenciasSG , ccid       
 FROM  (select           RESTAURACION.IDCLIENTE, clnombre, 
 cclnombre, RESTAURACION.idsubCLIENTE,COUNT(*) AS PresenciasSG , RESTAURACION.empresa,RESTAURACION.CENTRO , ccid    
 FROM  RESTAURACION INNER JOIN                           PISOS ON RESTAURACION.ID = PISOS.IDPETICION inner join no3" & ModoSG & ".dbo.clientes on IDCLIENTE = clcodigo and clcentro = centro and clempresa = EMPRESA     
        inner join no3" & ModoSG & ".dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE 
inner join CLIENTESCERRADOSCOMIDAS on CCEMPRESA = '1' and CCCENTRO = CENTRO and IDCLIENTE = CCIDCLIENTE and
CCIDSUBCLIENTE = IDSUBCLIENTE and ccmes = '" & MES & "' and ccyear = @anio
 WHERE   ((PISOS.IDLABOR = '814' or PISOS.IDLABOR = '816')) and PISOS.conciliado = 'S'        
 and RESTAURACION.EMPRESA = '1' AND (RESTAURACION.CENTRO = '" & valorCentrptt & "') " & Cadena1 & "  
 and  EXISTS (select * from CLIENTESCERRADOSCOMIDAS where CCEMPRESA = '1' and CCCENTRO = '" & valorCentrptt & "' and IDCLIENTE = CCIDCLIENTE and
CCIDSUBCLIENTE = IDSUBCLIENTE and ccmes = '" & MES & "' and ccyear = @anio)
 GROUP BY RESTAURACION.IDCLIENTE, clnombre,  cclnombre ,IDsubCLIENTE,
 RESTAURACION.empresa,RESTAURACION.CENTRO, ccid) as can       
 order by can.clnombre,can.cclnombre   "

        ' Uses the same joins and filters as the first query, but inner joins
        ' CLIENTESCERRADOSCOMIDAS for MES and the year and requires EXISTS instead of NOT EXISTS.
        ' It therefore returns the pairs the first grid leaves out. It also returns ccid and
        ' groups by it, so a pair with several matching closing rows appears once per ccid.
        Dim Comando1f As New SqlCommand(cadena1f, ConexionPrivavia)
        Comando1f.Parameters.AddWithValue("@anio", ComboBox1.Text)
        Dim Adapatador1f As New SqlDataAdapter(Comando1f)

        Dim Dt1f As New DataTable()


        Try
            Adapatador1f.Fill(Dt1f)
            DataGridView1fac.Columns.Clear()
            DataGridView1fac.DataSource = Dt1f
            ' As in the first grid, the Sel column at index 0 moves ccid to index 6, which is
            ' hidden below. The orange loop still covers only indexes 0 to 5.
            DataGridView1fac.Columns.Insert(0, celdaf) 'cursivaextra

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
            DataGridView1fac.Columns(6).Visible = False
            Dim f As Integer = 0
            Do Until f = (5 + 1)
                DataGridView1fac.Columns(f).HeaderCell.Style.BackColor = Color.Orange
                f += 1
            Loop
        Catch ex As Exception
            ' If Fill throws, the Clear above has not run, so this grid still shows the previous
            ' click's results while the first grid already shows the new ones.
            MsgBox("No se ha podido obtener los clientes facturados", vbCritical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            CadenaSP = ""
            Return
        End Try

        ' Both searches are done; emptying the strings leaves no filter text in these shared
        ' fields after the click.
        Cadena1 = ""
        CadenaSP = ""
        CadenaSIN = ""
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Prepares the form before the first search. It fills the centre names in ComboBox3, names and
    ''' sizes the selection columns celda and celdaf, and sets the starting company, centre and year
    ''' values.
    ''' </summary>
    Private Sub PuntearComidasETTPisos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' These names must match the Case labels in PictureBox3_Click exactly, or the centre code
        ' is left unchanged.
        ComboBox3.Items.Add("Madrid")
        ComboBox3.Items.Add("Guadalajara")
        ComboBox3.Items.Add("Malaga")
        ComboBox3.Items.Add("Sevilla")
        ComboBox3.Items.Add("Barcelona")
        ComboBox3.Items.Add("Valencia")
        ComboBox3.Items.Add("Bilbao")

        celda.Name = "Sel" 'cursivaextra
        celda.HeaderText = "Sel" 'cursivaextra
        celda.Width = 30 'cursivaextra

        ' celdaf gets a different Name from celda but the same header text, so both grids show
        ' "Sel" in their first column.
        celdaf.Name = "Self" 'cursivaextra
        celdaf.HeaderText = "Sel" 'cursivaextra
        celdaf.Width = 30 'cursivaextra


        ' The click handler falls back on these defaults when ComboBox4 is not "ETT" or ComboBox3
        ' holds a name without a matching case.
        valorEmpresptti = "1"
        valorCentrptt = "1"

        Dim mesActual As Integer = DateAndTime.Month(Date.Now)
        Dim año As Integer = DateAndTime.Year(Date.Now)

        ' Only the year is preselected, with the Integer converted to text implicitly. No month is
        ' chosen, so a search made before picking one filters by year only.
        ComboBox1.Text = año
    End Sub

End Class
