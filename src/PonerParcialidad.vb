' Lists the contracts of one centre and month, works out a new weekly hours figure for each from
' the hours booked in the period, and records chosen results in a trace table. The search click
' builds the date filter and runs two queries through CadenaConexionSYDANIA. The first fills the
' main grid with booked hours per contract; the second fills a second grid with rows for four
' labour codes. It then folds the hours of type 75 and 76 rows into an overlapping contract of the
' same worker and turns each row's hours into horas3. A header click repeats those passes, and the
' picture buttons export the main grid to Excel or write a trace row per ticked contract.
Imports System.Activator
Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime.InteropServices
Public Class PonerParcialidad
    Dim valorCentrptt2, Cadena11 As Object
    ''' <summary>
    ''' mes11 is the selected month number as text; the hours pass builds the first and last day of
    ''' that month from it.
    ''' </summary>
    Dim mes11 As Object
    ''' <summary>
    ''' Each checkbox column is a single instance kept for the form's life; Columns.Clear on every
    ''' search takes it off the grid so it can be inserted again at index 0.
    ''' </summary>
    Dim celdapp As New DataGridViewCheckBoxColumn()
    Dim celdappb As New DataGridViewCheckBoxColumn()
    Dim celdapp2 As New DataGridViewCheckBoxColumn()
    ''' <summary>
    ''' Used only by the trace insert; it is never opened here, so the adapter's Fill opens and
    ''' closes it around each command.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    ''' <summary>
    ''' Row count of the main grid at the last search; the header-click pass loops over this many
    ''' rows.
    ''' </summary>
    Dim cuantasg2 As Object

    Private Sub PictureBox1bus_Click(sender As Object, e As EventArgs) Handles PictureBox1bus.Click
        ' Only these five names set a centre code; any other text leaves the code from the
        ' previous search, or Nothing, which the queries then send as an empty string.
        Select Case ComboBox2del.Text
            Case Is = "Madrid" : valorCentrptt2 = "1"
            Case Is = "Guadalajara" : valorCentrptt2 = "19"
            Case Is = "Malaga" : valorCentrptt2 = "2"
            Case Is = "Sevilla" : valorCentrptt2 = "3"
            Case Is = "Barcelona" : valorCentrptt2 = "8"
        End Select
        ' Starting with the year filter means Cadena11 is never empty below, so every month case
        ' takes its Else branch and appends the month; the year goes in as @ano while the month is
        ' written into the SQL text as a literal.
        Cadena11 = "" : Cadena11 = " AND YEAR(res2.fechainicio) = @ano "

        Me.Cursor = Cursors.WaitCursor
        ' With no month chosen only the year filter applies and mes11 keeps its previous value,
        ' which the 30-day case below still uses for its month bounds.
        Select Case ComboBox7mes.Text
            Case Is = "ENERO" : If Cadena11 = "" Then Cadena11 = " AND MONTH(res2.fechainicio) = '1'" Else : Cadena11 = Cadena11 & " AND MONTH(res2.fechainicio) = '1'" : mes11 = "1"
            Case Is = "FEBRERO" : If Cadena11 = "" Then Cadena11 = " AND MONTH(res2.fechainicio) = '2'" : mes11 = "2" Else : Cadena11 = Cadena11 & " AND MONTH(res2.fechainicio) = '2'" : mes11 = "2"
            Case Is = "MARZO" : mes11 = "3" : If Cadena11 = "" Then Cadena11 = " AND MONTH(res2.fechainicio) = '3'" Else : Cadena11 = Cadena11 & " AND MONTH(res2.fechainicio) = '3'"
            Case Is = "ABRIL" : mes11 = "4" : If Cadena11 = "" Then Cadena11 = " AND MONTH(res2.fechainicio) = '4'" Else : Cadena11 = Cadena11 & " AND MONTH(res2.fechainicio) = '4'"
            Case Is = "MAYO" : mes11 = "5" : If Cadena11 = "" Then Cadena11 = " AND MONTH(res2.fechainicio) = '5'" Else : Cadena11 = Cadena11 & " AND MONTH(res2.fechainicio) = '5'"
            Case Is = "JUNIO" : mes11 = "6" : If Cadena11 = "" Then Cadena11 = " AND MONTH(res2.fechainicio) = '6'" Else : Cadena11 = Cadena11 & " AND MONTH(res2.fechainicio) = '6'"
            Case Is = "JULIO" : mes11 = "7" : If Cadena11 = "" Then Cadena11 = " AND MONTH(res2.fechainicio) = '7'" Else : Cadena11 = Cadena11 & " AND MONTH(res2.fechainicio) = '7'"
            Case Is = "AGOSTO" : mes11 = "8" : If Cadena11 = "" Then Cadena11 = " AND MONTH(res2.fechainicio) = '8'" Else : Cadena11 = Cadena11 & " AND MONTH(res2.fechainicio) = '8'"
            Case Is = "SEPTIEMBRE" : mes11 = "9" : If Cadena11 = "" Then Cadena11 = " AND MONTH(res2.fechainicio) = '9'" Else : Cadena11 = Cadena11 & " AND MONTH(res2.fechainicio) = '9'"
            Case Is = "OCTUBRE" : mes11 = "10" : If Cadena11 = "" Then Cadena11 = " AND MONTH(res2.fechainicio) = '10'" Else : Cadena11 = Cadena11 & " AND MONTH(res2.fechainicio) = '10'"
            Case Is = "NOVIEMBRE" : mes11 = "11" : If Cadena11 = "" Then Cadena11 = " AND MONTH(res2.fechainicio) = '11'" Else : Cadena11 = Cadena11 & " AND MONTH(res2.fechainicio) = '11'"
            Case Is = "DICIEMBRE" : mes11 = "12" : If Cadena11 = "" Then Cadena11 = " AND MONTH(res2.fechainicio) = '12'" Else : Cadena11 = Cadena11 & " AND MONTH(res2.fechainicio) = '12'"
        End Select

        ' One connection serves both queries and is closed once the second grid is filled, or as
        ' soon as either Fill fails.
        Dim cn11 As New SqlConnection(CadenaConexionSYDANIA)
        cn11.Open()
        ' There are three branches. Departments below 3, and other clients' requests with no PISOS
        ' row, use horas2 from parts marked PARTEOK = 'S'. Department 3 or above with other
        ' clients use HORASTOTAL of requests that have a PISOS row. Clients 199, 520 and 402 count
        ' only some labour codes. idlabor is compared as text, so the 600–799 range holds only for
        ' three-digit codes. The grid code reads columns by this select order.
        Dim SqlQuery1 As Object = "select CTCONTRATO,idcliente,trtrabajador, trnombrecompleto,trnumss, ctfechaini,        
ctfechafinprev,ctfechafinreal,cttipcon,cthorassemana, SUM(horas2) as horas,'0' as horas3      
from contra ctra          inner join PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION res2 on ctcontrato = CONTRATO and ctempresa = EMPRESA and ctcentro = CENTRO   
inner join trabajador on trtrabajador = cttrabajador and trempresa = ctempresa       
 where  ctempresa = '1' " & Cadena11 & "  
        and ctcentro = @centro           and (res2.ESTADO is null or (res2.ESTADO <> 'C' and res2.ESTADO <> 'F'))   
and res2.TIPOCONTRATO = 'DIARIO DE CONTRATO' and res2.PARTEOK = 'S'
and (IDDPTO < 3 or (IDDPTO >= 3 and idcliente <> '199' and idcliente <> '520'  and idcliente <> '402' and not exists (select 1 from PRIVAVIA" & ModoSG2 & ".DBO.PISOS pis0 where pis0.IDPETICION = res2.id))) 

group by cttrabajador, ctfechaini, ctfechafinprev,cttipcon,ctempresa,idcliente,trtrabajador, trnombrecompleto,trnumss,    
CTCONTRATO,ctfechafinreal,cthorassemana   

union all      

select CTCONTRATO,idcliente,trtrabajador, trnombrecompleto,trnumss, ctfechaini,         
ctfechafinprev,ctfechafinreal,cttipcon,cthorassemana, SUM(HORASTOTAL) as horas,'0' as horas3          
from contra ctra              inner join PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION res2 on ctcontrato = CONTRATO and ctempresa = EMPRESA and ctcentro = CENTRO        
inner join trabajador on trtrabajador = cttrabajador and trempresa = ctempresa          inner join PRIVAVIA" & ModoSG2 & ".DBO.PISOS pis1 on ID= IDPETICION          
 where  ctempresa = '1' " & Cadena11 & "  
        and ctcentro = @centro          
and (res2.ESTADO is null or (res2.ESTADO <> 'C' and res2.ESTADO <> 'F'))            
and res2.TIPOCONTRATO = 'DIARIO DE CONTRATO' and (IDDPTO >= 3 and (ctcliente <> '199' and ctcliente <> '520'  and ctcliente <> '402'))         
and res2.id in (select IDPETICION  from  PRIVAVIA" & ModoSG2 & ".DBO.PISOS )     
       
group by cttrabajador, ctfechaini, ctfechafinprev,cttipcon,ctempresa,idcliente,trtrabajador, trnombrecompleto,trnumss,         
CTCONTRATO,ctfechafinreal,cthorassemana    

union all

select CTCONTRATO,idcliente,trtrabajador, trnombrecompleto,trnumss, ctfechaini,        
ctfechafinprev,ctfechafinreal,cttipcon,cthorassemana, SUM(HORASTOTAL) as horas,'0' as horas3      
from contra ctra          inner join PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION res2 on ctcontrato = CONTRATO and ctempresa = EMPRESA and ctcentro = CENTRO   
inner join trabajador on trtrabajador = cttrabajador and trempresa = ctempresa   
inner join PRIVAVIA" & ModoSG2 & ".DBO.pisos on ID = IDPETICION
 where  ctempresa = '1' " & Cadena11 & "  
        and ctcentro = @centro 
and (res2.ESTADO is null or (res2.ESTADO <> 'C' and res2.ESTADO <> 'F'))   
and res2.TIPOCONTRATO = 'DIARIO DE CONTRATO' 
and (IDDPTO >= 3 and (ctcliente = '199' or ctcliente = '520'  or ctcliente = '402')) 
and (PISOS.idlabor > '599' and PISOS.idlabor < '800' and (PISOS.idlabor <> '611' and PISOS.idlabor <> '624' )
OR (PISOS.idlabor = '800' OR PISOS.idlabor = '804' OR PISOS.idlabor = '803' OR PISOS.idlabor = '806'))
group by cttrabajador, ctfechaini, ctfechafinprev,cttipcon,ctempresa,idcliente,trtrabajador, trnombrecompleto,trnumss,    
CTCONTRATO,ctfechafinreal,cthorassemana   

order by trtrabajador,ctfechaini,cttipcon"
        ' The same @ano and @centro go to all three union branches, since they share the filter
        ' text.
        Dim SqlCommand12 As New SqlClient.SqlCommand(SqlQuery1, cn11)
        SqlCommand12.Parameters.AddWithValue("@ano", ComboBox5ano.Text)
        SqlCommand12.Parameters.AddWithValue("@centro", If(valorCentrptt2, ""))
        Dim adapter12 As New SqlDataAdapter(SqlCommand12)
        Dim vacio As New DataTable
        Try
            adapter12.Fill(vacio)
        Catch ex As Exception
            MsgBox("Error al sacar la lista de trabajadores", vbCritical) : Me.Cursor = Cursors.Default : Cadena11 = "" : cn11.Close() : Exit Sub
        End Try
        Label2pp.Text = vacio.Rows.Count

        ' Clearing first drops the old columns, so after binding, the query columns sit at 1 to 12
        ' behind the inserted Sel column; the indices below follow the select order, showing
        ' trtrabajador as SYDANIA, cthorassemana as Horas actual, horas as Horas nuevas and horas3
        ' as H. semana nuevas.
        DataGridView199pp.Columns.Clear()
        DataGridView199pp.DataSource = vacio
        DataGridView199pp.Columns.Insert(0, celdapp)

        DataGridView199pp.Columns(1).HeaderText = "Contrato"
        DataGridView199pp.Columns(1).Width = 80
        DataGridView199pp.Columns(2).HeaderText = "IDCli"
        DataGridView199pp.Columns(2).Width = 90
        DataGridView199pp.Columns(3).HeaderText = "SYDANIA"
        DataGridView199pp.Columns(3).Width = 60
        DataGridView199pp.Columns(4).HeaderText = "Trabajador"
        DataGridView199pp.Columns(4).Width = 200
        DataGridView199pp.Columns(5).HeaderText = "SS"
        DataGridView199pp.Columns(5).Width = 80
        DataGridView199pp.Columns(6).HeaderText = "Fecha inicio"
        DataGridView199pp.Columns(6).Width = 80
        DataGridView199pp.Columns(7).HeaderText = "Fecha fin prev"
        DataGridView199pp.Columns(7).Width = 80
        DataGridView199pp.Columns(8).HeaderText = "Fecha fin Real"
        DataGridView199pp.Columns(8).Width = 80
        DataGridView199pp.Columns(9).HeaderText = "Tipo alta"
        DataGridView199pp.Columns(9).Width = 80
        DataGridView199pp.Columns(10).HeaderText = "Horas actual"
        DataGridView199pp.Columns(10).Width = 60
        DataGridView199pp.Columns(11).HeaderText = "Horas nuevas"
        DataGridView199pp.Columns(11).Width = 60
        DataGridView199pp.Columns(12).HeaderText = "H. semana nuevas"
        DataGridView199pp.Columns(12).Width = 60

        For ccc = 0 To 12
            DataGridView199pp.Columns(ccc).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' Repeats only the third branch of the first query but keeps just labour codes 800, 803,
        ' 804 and 806, so each contract here also appears in the main grid, with hours from these
        ' codes alone.
        Dim SqlQuery3 As Object = "select CTCONTRATO,idcliente,trtrabajador, trnombrecompleto,trnumss, ctfechaini,        
ctfechafinprev,ctfechafinreal,cttipcon,cthorassemana, SUM(HORASTOTAL) as horas,'0' as horas3      
from contra ctra          inner join PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION res2 on ctcontrato = CONTRATO and ctempresa = EMPRESA and ctcentro = CENTRO   
inner join trabajador on trtrabajador = cttrabajador and trempresa = ctempresa   
inner join PRIVAVIA" & ModoSG2 & ".DBO.pisos on ID = IDPETICION
 where  ctempresa = '1' " & Cadena11 & "  
        and ctcentro = @centro 
and (res2.ESTADO is null or (res2.ESTADO <> 'C' and res2.ESTADO <> 'F'))   
and res2.TIPOCONTRATO = 'DIARIO DE CONTRATO' 
and (IDDPTO >= 3 and (ctcliente = '199' or ctcliente = '520'  or ctcliente = '402')) 
and (PISOS.idlabor = '800' OR PISOS.idlabor = '804' OR PISOS.idlabor = '803' OR PISOS.idlabor = '806')
group by cttrabajador, ctfechaini, ctfechafinprev,cttipcon,ctempresa,idcliente,trtrabajador, trnombrecompleto,trnumss,    
CTCONTRATO,ctfechafinreal,cthorassemana   

order by trtrabajador,ctfechaini,cttipcon"
        Dim SqlCommand13 As New SqlClient.SqlCommand(SqlQuery3, cn11)
        SqlCommand13.Parameters.AddWithValue("@ano", ComboBox5ano.Text)
        SqlCommand13.Parameters.AddWithValue("@centro", If(valorCentrptt2, ""))
        Dim adapter13 As New SqlDataAdapter(SqlCommand13)
        Dim vacio3 As New DataTable
        Try
            adapter13.Fill(vacio3)
        Catch ex As Exception
            MsgBox("Error al sacar la lista de trabajadores", vbCritical) : Me.Cursor = Cursors.Default : Cadena11 = "" : cn11.Close() : Exit Sub
        End Try
        cn11.Close()
        Label4bajas.Text = vacio3.Rows.Count
        DataGridView1Bajas.Columns.Clear()
        DataGridView1Bajas.DataSource = vacio3

        DataGridView1Bajas.Columns.Insert(0, celdappb)

        DataGridView1Bajas.Columns(1).HeaderText = "Contrato"
        DataGridView1Bajas.Columns(1).Width = 80
        DataGridView1Bajas.Columns(2).HeaderText = "IDCli"
        DataGridView1Bajas.Columns(2).Width = 90
        DataGridView1Bajas.Columns(3).HeaderText = "SYDANIA"
        DataGridView1Bajas.Columns(3).Width = 60
        DataGridView1Bajas.Columns(4).HeaderText = "Trabajador"
        DataGridView1Bajas.Columns(4).Width = 200
        DataGridView1Bajas.Columns(5).HeaderText = "SS"
        DataGridView1Bajas.Columns(5).Width = 80
        DataGridView1Bajas.Columns(6).HeaderText = "Fecha inicio"
        DataGridView1Bajas.Columns(6).Width = 80
        DataGridView1Bajas.Columns(7).HeaderText = "Fecha fin prev"
        DataGridView1Bajas.Columns(7).Width = 80
        DataGridView1Bajas.Columns(8).HeaderText = "Fecha fin Real"
        DataGridView1Bajas.Columns(8).Width = 80
        DataGridView1Bajas.Columns(9).HeaderText = "Tipo alta"
        DataGridView1Bajas.Columns(9).Width = 80

        ' The hours columns are hidden in this grid, which shows contract and worker data only.
        DataGridView1Bajas.Columns(10).Visible = False
        DataGridView1Bajas.Columns(11).Visible = False
        DataGridView1Bajas.Columns(12).Visible = False

        For cpd = 0 To 12
            DataGridView1Bajas.Columns(cpd).HeaderCell.Style.BackColor = Color.Orange
        Next


        ' cuantasg2 keeps the count for the header-click pass; countRowVar1 is the last row index,
        ' so an empty result skips the loop.
        Dim countRowVar1 As Integer = vacio.Rows.Count
        cuantasg2 = vacio.Rows.Count
        countRowVar1 = vacio.Rows.Count - 1

        ' Rows of type 75 or 76 give their hours to the first other row of the same worker whose
        ' start to planned end covers the 75/76 row's start and whose type is not 75 or 76.
        ' Example: a 76 row starting 10/03 with 12 hours and a contract from 01/03 to 31/03 with
        ' 100 leave the contract at 112. The 75/76 row is retyped to 0 first, so no pass moves it
        ' twice; its own horas stay as they were.
        For i = 0 To countRowVar1
            Try
                If DataGridView199pp.Rows(i).Cells("cttipcon").Value = "75" Or DataGridView199pp.Rows(i).Cells("cttipcon").Value = "76" Then
                    Dim cct As Object = DataGridView199pp.Rows(i).Cells("trtrabajador").Value
                    ' Only the first ten characters of the start date's text are kept, the date
                    ' without its time, and that text is compared with the other rows' dates by
                    ' late binding.
                    Dim cfi As Object = Mid(DataGridView199pp.Rows(i).Cells("ctfechaini").Value, 1, 10)
                    Dim chr As Object = DataGridView199pp.Rows(i).Cells("horas").Value  ' cuando en entradas se nos conviertan en altas, sumamos a la siguiente que sea mayor o igual que fechaini o fecha finprev. y menor o igual a finprev
                    DataGridView199pp.Rows(i).Cells("cttipcon").Value = "0"
                    For b = 0 To vacio.Rows.Count - 1
                        If DataGridView199pp.Rows(b).Cells("trtrabajador").Value = cct Then
                            If (DataGridView199pp.Rows(b).Cells("ctfechaini").Value <= cfi And DataGridView199pp.Rows(b).Cells("ctfechafinprev").Value >= cfi) And (DataGridView199pp.Rows(b).Cells("cttipcon").Value <> "75" And DataGridView199pp.Rows(b).Cells("cttipcon").Value <> "76") And b <> i Then
                                DataGridView199pp.Rows(b).Cells("horas").Value = DataGridView199pp.Rows(b).Cells("horas").Value + chr : Exit For
                            End If
                        End If
                    Next
                    chr = "0"
                End If
            Catch ex As Exception
                ' Any failure in this pass stops the handler before horas3 is computed, with the
                ' cursor reset.
                MsgBox("Error al final", vbOKOnly)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

        Next


        ' Turns each row's booked hours into a weekly figure. resta15 counts days with both ends
        ' included; a contract over 7 days ends at its planned end if CheckBox1 is ticked,
        ' otherwise at the date in DateTimePicker1.
        For i = 0 To vacio.Rows.Count - 1
            Dim fechafinborrar As String = Mid(DateTimePicker1.Value, 1, 10)
            Dim resta15 As Object
            Dim ctfechaini2 As String
            Dim ctfechafinprev2 As String
            Dim resta2 As Object
            Dim resta3 As Object
            Dim resta4 As Object
            Dim septemp As Object
            ctfechaini2 = Mid(DataGridView199pp.Rows(i).Cells("ctfechaini").Value, 1, 10)
            ctfechafinprev2 = Mid(DataGridView199pp.Rows(i).Cells("ctfechafinprev").Value, 1, 10)
            septemp = DateSerial(Year(ctfechaini2), Month(ctfechaini2) + 1, 0)
            resta4 = DateDiff("d", ctfechaini2, septemp) + 1
            ' Adding 1 counts both end days: a start of 03/02 and an end of 09/02 give 7.
            resta2 = DateDiff("d", ctfechaini2, fechafinborrar) + 1
            resta3 = DateDiff("d", ctfechaini2, ctfechafinprev2) + 1
            If resta3 > 7 Then
                If CheckBox1.Checked Then
                    resta15 = DateDiff("d", ctfechaini2, ctfechafinprev2) + 1
                Else
                    resta15 = resta2
                End If

            Else
                resta15 = DateDiff("d", ctfechaini2, ctfechafinprev2) + 1
            End If

            ' For 30 days or more the period is clipped to the chosen month. Example for FEBRERO
            ' 2024: a contract from 15/01 to 31/03 gets 01/02 and 29/02 (day 0 of March) as
            ' bounds, so resta15 becomes 29 and 80 hours give 80 * 7 / 29 = 19.31, capped at 40.
            If resta15 >= 30 Then
                ' The text is built day first, so CDate reads it as intended only where the
                ' culture orders dates day/month/year.
                Dim fecha15 As Date = CDate("01/" & mes11 & "/" & ComboBox5ano.Text)
                Dim fecha21 As Date = DateSerial(ComboBox5ano.Text, mes11 + 1, 0)
                Dim rdesde15 As Date

                If ctfechaini2 < fecha15 Then
                    rdesde15 = fecha15
                Else : rdesde15 = ctfechaini2
                End If
                Dim rhasta15 As Date
                If ctfechafinprev2 > fecha21 Then rhasta15 = fecha21 Else rhasta15 = ctfechafinprev2

                resta15 = DateDiff("d", Mid(rdesde15, 1, 10), Mid(rhasta15, 1, 10)) + 1

                DataGridView199pp.Rows(i).Cells("horas3").Value = DataGridView199pp.Rows(i).Cells("horas").Value * 7 / resta15
                If DataGridView199pp.Rows(i).Cells("horas3").Value > 40 Then DataGridView199pp.Rows(i).Cells("horas3").Value = 40
            End If
            ' After clipping, resta15 may drop under 30, so the tests below run on the new value:
            ' 30 or 31 days stop at 30 and keep the capped figure, 8 to 29 days recompute the same
            ' horas * 7 / resta15 without the 40 cap, and 7 or fewer take horas as it is.
            If resta15 > 30 Then resta15 = 30
            If resta15 >= 8 And resta15 < 30 Then
                ' Reduces to horas * 7 / resta15: 80 hours over 14 days give 80 * 1000 / 80 * 40 /
                ' 1000 = 40.
                DataGridView199pp.Rows(i).Cells("horas3").Value = DataGridView199pp.Rows(i).Cells("horas").Value * 1000 / (40 * resta15 / 7) * 40 / 1000
            End If
            ' A week or less counts as one week, so the booked hours are the weekly figure, capped
            ' at 40; zero or negative spans, from a picker date before the start, also land here.
            If resta15 <= 7 Then
                DataGridView199pp.Rows(i).Cells("horas3").Value = DataGridView199pp.Rows(i).Cells("horas").Value
                If DataGridView199pp.Rows(i).Cells("horas3").Value > 40 Then DataGridView199pp.Rows(i).Cells("horas3").Value = 40
            End If

            ' horas3 is stored back as text with two decimals in the current culture's format; the
            ' trace insert turns any comma into a dot before sending it.
            Dim precio9 As Decimal = DataGridView199pp.Rows(i).Cells("horas3").Value
            DataGridView199pp.Rows(i).Cells("horas3").Value = String.Format("{0:N2}", precio9)


        Next

        ' Rows whose new weekly figure equals the current contract hours turn dark green; the test
        ' compares the formatted text with the cthorassemana value.
        For Each jj As DataGridViewRow In DataGridView199pp.Rows
            If jj.Cells("horas3").Value = jj.Cells("cthorassemana").Value Then
                jj.Cells("horas3").Style.BackColor = Color.DarkGreen
                jj.Cells("horas3").Style.ForeColor = Color.White
            End If
        Next
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' The names set here are how other code finds the columns: the trace step reads Sel in the
    ''' main grid, and Selb is the second grid's column. CheckBox2 becomes a 100 by 100 toggle
    ''' button.
    ''' </summary>
    Private Sub PonerParcialidad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        celdapp.Name = "Sel"
        celdapp.HeaderText = "Sel"
        celdapp.Width = 30

        celdapp2.Name = "Sel2"
        celdapp2.HeaderText = "Sel"
        celdapp2.Width = 30

        celdappb.Name = "Selb"
        celdappb.HeaderText = "Sel"
        celdappb.Width = 30

        CheckBox2.Appearance = System.Windows.Forms.Appearance.Button
        CheckBox2.Font = New Font("Microsoft Sans Serif", 16)
        CheckBox2.AutoSize = False
        CheckBox2.Size = New Size(100, 100)

    End Sub

    ''' <summary>
    ''' Exports the visible columns of the main grid, the Sel checkbox included, to a new Excel
    ''' workbook, with headers on row 7 and data from row 8, leaving rows 1 to 6 for the logo and
    ''' the title in D3.
    ''' </summary>
    Private Sub PictureBox2CUPIS_Click(sender As Object, e As EventArgs) Handles PictureBox2CUPIS.Click
        Me.Cursor = Cursors.WaitCursor
        Dim appExcel As New Microsoft.Office.Interop.Excel.Application
        Dim libro As Microsoft.Office.Interop.Excel.Workbook = appExcel.Workbooks.Add()
        Dim hoja As Microsoft.Office.Interop.Excel.Worksheet = libro.Worksheets.Add()

        Dim NumeroColumnas As Integer = DataGridView199pp.ColumnCount
        Dim NumeroFilas As Integer = DataGridView199pp.RowCount
        Dim encabezado As Integer = 1
        ' encabezado advances only on visible columns, so hidden grid columns leave no gap in the
        ' sheet.
        For aaa = 1 To NumeroColumnas
            If DataGridView199pp.Columns(aaa - 1).Visible = True Then
                hoja.Cells(7, encabezado) = DataGridView199pp.Columns(aaa - 1).HeaderText.ToString
                hoja.Cells(7, encabezado).Interior.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightSeaGreen)
                hoja.Cells(7, encabezado).Font.Bold = True
                encabezado = encabezado + 1
            End If
        Next
        Dim c As Integer = 1

        For i = 0 To NumeroFilas - 1
            For y = 0 To NumeroColumnas - 1
                If DataGridView199pp.Columns(y).Visible = True Then
                    ' c restarts at 1 for each row, so values line up under the headers written
                    ' above.
                    hoja.Cells(i + 8, c) = DataGridView199pp.Rows(i).Cells(y).Value
                    c = c + 1
                End If
            Next
            c = 1
        Next

        hoja.Rows(7).Font.Bold = 1
        hoja.Rows(7).HorizontalAlignment = 3
        hoja.Columns.AutoFit()

        Dim CentrarLog As Object
        CentrarLog = hoja.Cells(1, 1)
        Dim leftlog15 As Double = CentrarLog.Offset(0, 1).Left - CentrarLog.Left
        Dim leftlog As Single = CentrarLog.Left + (leftlog15 / 2) - 120
        If leftlog < 1 Then leftlog = 1
        Dim toplog15 As Double = CentrarLog.Offset(1, 0).Top - CentrarLog.Top
        Dim toplog As Single = CentrarLog.Top + (toplog15 / 2) - 77.5
        If toplog < 1 Then toplog = 1
        With hoja.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With
        hoja.Cells(3, 4).value = "Trabajadores"
        ' The logo is written to the temporary folder first because AddPicture takes a file path.
        ' The file is overwritten on each export.
        Dim Mainpath = Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        Dim bmpstamp = My.Resources.logopegatina2
        bmpstamp.Save(Mainpath)
        ' The picture is placed at 5,5 with a size of 100 by 50 points, linked to the temporary
        ' file and also saved with the workbook.
        Dim Stamp = hoja.Shapes.AddPicture(Mainpath, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)
        ' Excel is shown and left open for the user; the references are then dropped without
        ' closing the workbook.
        appExcel.Application.Visible = True

        hoja = Nothing
        libro = Nothing
        appExcel = Nothing
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' A header click reruns both search passes on the grid's current rows, using CheckBox1 and
    ''' DateTimePicker1 as they are now and the month of the last search, without querying again.
    ''' Type 75/76 rows moved by the search already carry type 0, so their hours are not added
    ''' twice.
    ''' </summary>
    Private Sub DataGridView199pp_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView199pp.ColumnHeaderMouseClick
        Me.Cursor = Cursors.WaitCursor
        For dcd = 0 To cuantasg2 - 1
            Try
                'OJO ! Y SI EL DE ABAJO DE UNA ENTRADA SE NOS CONVIERTE A ALTA? LE SUMAMOS TAMBIEN
                If DataGridView199pp.Rows(dcd).Cells("cttipcon").Value = "75" Or DataGridView199pp.Rows(dcd).Cells("cttipcon").Value = "76" Then
                    Dim cct As Object = DataGridView199pp.Rows(dcd).Cells("trtrabajador").Value
                    Dim cfi As Object = Mid(DataGridView199pp.Rows(dcd).Cells("ctfechaini").Value, 1, 10)
                    Dim chr As Object = DataGridView199pp.Rows(dcd).Cells("horas").Value  ' cuando en entradas se nos conviertan en altas, sumamos a la siguiente que sea mayor o igual que fechaini o fecha finprev. y menor o igual a finprev
                    DataGridView199pp.Rows(dcd).Cells("cttipcon").Value = "0"
                    For b = 0 To cuantasg2 - 1
                        If DataGridView199pp.Rows(b).Cells("trtrabajador").Value = cct Then
                            If (DataGridView199pp.Rows(b).Cells("ctfechaini").Value <= cfi And DataGridView199pp.Rows(b).Cells("ctfechafinprev").Value >= cfi) And (DataGridView199pp.Rows(b).Cells("cttipcon").Value <> "75" And DataGridView199pp.Rows(b).Cells("cttipcon").Value <> "76") And b <> dcd Then
                                DataGridView199pp.Rows(b).Cells("horas").Value = DataGridView199pp.Rows(b).Cells("horas").Value + chr : Exit For
                            End If
                        End If
                    Next
                    chr = "0"
                End If
            Catch ex As Exception
                MsgBox("Error al final", vbOKOnly)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

        Next


        ' horas3 is recalculated from each row's present horas, which include any hours moved in
        ' by the search pass.
        For i = 0 To cuantasg2 - 1
            Dim fechafinborrar As String = Mid(DateTimePicker1.Value, 1, 10)
            Dim resta15 As Object
            Dim ctfechaini2 As String
            Dim ctfechafinprev2 As String
            Dim resta2 As Object
            Dim resta3 As Object
            Dim resta4 As Object
            Dim septemp As Object
            ctfechaini2 = Mid(DataGridView199pp.Rows(i).Cells("ctfechaini").Value, 1, 10)
            ctfechafinprev2 = Mid(DataGridView199pp.Rows(i).Cells("ctfechafinprev").Value, 1, 10)
            septemp = DateSerial(Year(ctfechaini2), Month(ctfechaini2) + 1, 0)
            resta4 = DateDiff("d", ctfechaini2, septemp) + 1
            resta2 = DateDiff("d", ctfechaini2, fechafinborrar) + 1
            resta3 = DateDiff("d", ctfechaini2, ctfechafinprev2) + 1
            If resta3 > 7 Then
                If CheckBox1.Checked Then
                    resta15 = DateDiff("d", ctfechaini2, ctfechafinprev2) + 1
                Else
                    resta15 = resta2
                End If

            Else
                resta15 = DateDiff("d", ctfechaini2, ctfechafinprev2) + 1
            End If

            ' Unlike the search, this pass does not format horas3 and does not recolour rows.
            If resta15 >= 30 Then
                Dim fecha15 As Date = CDate("01/" & mes11 & "/" & ComboBox5ano.Text)
                Dim fecha21 As Date = DateSerial(ComboBox5ano.Text, mes11 + 1, 0)
                Dim rdesde15 As Date
                If ctfechaini2 < fecha15 Then
                    rdesde15 = fecha15
                Else : rdesde15 = ctfechaini2
                End If
                Dim rhasta15 As Date
                If ctfechafinprev2 > fecha21 Then rhasta15 = fecha21 Else rhasta15 = ctfechafinprev2
                resta15 = DateDiff("d", Mid(rdesde15, 1, 10), Mid(rhasta15, 1, 10)) + 1
                DataGridView199pp.Rows(i).Cells("horas3").Value = DataGridView199pp.Rows(i).Cells("horas").Value * 7 / resta15
                If DataGridView199pp.Rows(i).Cells("horas3").Value > 40 Then DataGridView199pp.Rows(i).Cells("horas3").Value = 40
            End If
            If resta15 > 30 Then resta15 = 30
            If resta15 >= 8 And resta15 < 30 Then
                DataGridView199pp.Rows(i).Cells("horas3").Value = DataGridView199pp.Rows(i).Cells("horas").Value * 1000 / (40 * resta15 / 7) * 40 / 1000
            End If
            If resta15 <= 7 Then
                DataGridView199pp.Rows(i).Cells("horas3").Value = DataGridView199pp.Rows(i).Cells("horas").Value
                If DataGridView199pp.Rows(i).Cells("horas3").Value > 40 Then DataGridView199pp.Rows(i).Cells("horas3").Value = 40
            End If


        Next

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Writes one TRAZASPARCIALIDAD row per ticked contract, with the current weekly hours as old
    ''' and horas3 as new, once the user confirms the count.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' A picture box takes no focus, so EndEdit commits a checkbox still being edited before its
        ' value is read below.
        DataGridView199pp.EndEdit()
        Me.PictureBox1.Select()
        Dim cn As Integer = 0
        Dim cne As Integer = 0
        For Each myrows As DataGridViewRow In Me.DataGridView199pp.Rows
            ' An untouched checkbox cell holds Nothing, which the Boolean conversion reads as
            ' False.
            Dim celaSeleccionada As Boolean = myrows.Cells("Sel").Value
            If celaSeleccionada Then
                cne = cne + 1
            End If
        Next

        If cne = 0 Then MsgBox("No hay nada seleccionado") : Exit Sub

        Dim rrr = MsgBox("Se van a confirmar que se han procesado " & cne & " contratos", vbYesNo, "¿Es correcto?")
        If rrr = vbNo Then MsgBox("Operación cancelada", vbCritical) : Exit Sub
        Me.Cursor = Cursors.WaitCursor

        For Each myrows As DataGridViewRow In Me.DataGridView199pp.Rows
            Dim celaSeleccionada As Boolean = myrows.Cells("Sel").Value
            If celaSeleccionada Then


                ' The insert runs through an adapter's Fill, which executes the command and reads
                ' no rows into the table.
                Dim cmdinsertcont As SqlCommand = New SqlCommand("INSERT INTO TRAZASPARCIALIDAD (TPEMPRESA, TPCENTRO,TPFECHAMOD,TPUSUARIO,TPCONTRATO
         ,TPHORASANTIGUAS,TPHORASNUEVAS) 
         VALUES('1',@centro,@fecha,@usuario,
         @param3, @param1,@param2)", ConexionPrivavia)
                Dim adapter13 As New SqlDataAdapter(cmdinsertcont)
                Dim vacio As New DataTable
                ' Both hour figures are sent as text, with any comma from the grid's formatted
                ' values turned into a dot.
                Dim cthorassemana3 = Replace(myrows.Cells("cthorassemana").Value, ",", ".")
                Dim horas3 = Replace(myrows.Cells("HORAS3").Value, ",", ".")
                ' The centre is the code of the last search, not what ComboBox2del shows now.
                cmdinsertcont.Parameters.AddWithValue("@centro", If(valorCentrptt2, ""))
                ' The date is sent as text in the current culture's format.
                cmdinsertcont.Parameters.AddWithValue("@fecha", CStr(DateTime.Now))
                cmdinsertcont.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                cmdinsertcont.Parameters.AddWithValue("@param1", cthorassemana3)
                cmdinsertcont.Parameters.AddWithValue("@param2", horas3)
                cmdinsertcont.Parameters.AddWithValue("@param3", Trim(myrows.Cells("CTCONTRATO").Value))
                ' A failed insert ends the loop; rows already written were unticked, so running it
                ' again sends only the rest.
                Try : adapter13.Fill(vacio) : Catch ex As Exception : MsgBox("ERROR AL METER LA TRAZA" & vbCrLf & ex.Message, vbCritical) : Me.Cursor = Cursors.Default : Exit Sub : End Try
                myrows.Cells("Sel").Value = False


            End If
        Next
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' When ticked, the hours pass uses each contract's planned end, so the date picker is hidden;
    ''' unticked, the picker date ends the period.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then DateTimePicker1.Visible = False Else : DateTimePicker1.Visible = True

    End Sub
End Class
