' Builds per-client text files of workers' social security numbers for a chosen company, centre
' and date range, and shows the rows found in DataGridView1. Button1 reads contract rows whose
' dates overlap the picked range. Button2 reads payroll history rows with filters fixed in its
' SQL. Both handlers then run the same grouping loop, which writes one file per client or
' client_subclient key into a company folder on a network share. valorEmpresa and valorCentro are
' set by the combo handlers and again by the click handlers, and the two date-picker handlers keep
' the start date no later than the end date.
Imports System.IO
Imports System.Data.SqlClient

Public Class FicherosTC2

    Dim ANNO = ""
    Dim MES = ""
    ''' <summary>
    ''' Holds the table bound to the grid before a new query, so its rows can be cleared before the
    ''' grid is rebound.
    ''' </summary>
    Dim dt8 As New DataTable
    Dim dt8X As New DataTable
    ''' <summary>
    ''' FechaSalida2 and FechaSalida3B hold the start and end dates as dd/mm/yyyy for the SQL
    ''' parameters. FechaSalida3 and FechaSalida2B hold the same dates with underscores for file
    ''' names. FechaSalida4 holds yyyymm, built from the start date, as the folder name.
    ''' </summary>
    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim FechaSalida4 As String
    Dim FechaSalida2B As String
    Dim FechaSalida3B As String
    ''' <summary>
    ''' Key of the group the loop is filling: a client code, or client_subclient. "0" means no row
    ''' has been read yet.
    ''' </summary>
    Dim CLIAHORA As String
    Dim NOMBREARCHIVO
    ''' <summary>
    ''' Queries contracts for the chosen company and centre whose dates touch the picked range,
    ''' binds them to the grid, then walks the grid rows in order and writes each client's
    ''' accumulated SS lines to its own text file.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Day, month and year are cut by position from the picker value's string form, so this
        ' assumes a dd/MM/yyyy culture. Under any other short-date format the pieces come out
        ' wrong.
        Dim dia1 = Mid(DateTimePicker1.Value, 1, 2)
        Dim dia2 = Mid(DateTimePicker2.Value, 1, 2)
        Dim mes1 = Mid(DateTimePicker1.Value, 4, 2)
        Dim mes2 = Mid(DateTimePicker2.Value, 4, 2)
        Dim ano1 = Mid(DateTimePicker1.Value, 7, 4)
        Dim ano2 = Mid(DateTimePicker2.Value, 7, 4)

        Cursor = Cursors.WaitCursor

        ' If the text matches none of these cities, valorCentro keeps whatever value it had
        ' before.
        If ComboBox5.Text = "Madrid" Then
            valorCentro = "1"
        ElseIf ComboBox5.Text = "Guadalajara" Then
            valorCentro = "19"
        ElseIf ComboBox5.Text = "Malaga" Then
            valorCentro = "2"
        ElseIf ComboBox5.Text = "Sevilla" Then
            valorCentro = "3"
        ElseIf ComboBox5.Text = "Barcelona" Then
            valorCentro = "8"
        ElseIf ComboBox5.Text = "Bilbao" Then
            valorCentro = "48"
        ElseIf ComboBox5.Text = "Valencia" Then
            valorCentro = "46"
        End If

        ' ComboBox1_SelectedIndexChanged hides the centre combo for companies other than 1 ETT and
        ' 5 ALD, so those companies always query centre 1.
        If ComboBox5.Visible = False Then
            valorCentro = "1"
        End If


        ' This runs after the hidden-combo check, so choosing 9 HOR always ends with centre 8 and
        ' overrides the centre-1 default set just above.
        If ComboBox1.Text = "1 ETT" Then
            valorEmpresa = "1"
        ElseIf ComboBox1.Text = "3 OUT" Then
            valorEmpresa = "3"
        ElseIf ComboBox1.Text = "6 RIA" Then
            valorEmpresa = "6"
        ElseIf ComboBox1.Text = "5 ALD" Then
            valorEmpresa = "5"
        ElseIf ComboBox1.Text = "9 HOR" Then
            valorEmpresa = "9"
            valorCentro = "8"
        End If

        FechaSalida2 = dia1 & "/" & mes1 & "/" & ano1
        FechaSalida3B = dia2 & "/" & mes2 & "/" & ano2

        ' Only the start date's year and month are used, so a range that crosses into the next
        ' month still lands in the start month's folder.
        FechaSalida4 = ano1 & mes1

        Dim ssadeW As New SqlConnection(CadenaConexionSYDANIA)
        ssadeW.Open()

        ' The previous table's rows are cleared before the query runs, so if the fill throws, the
        ' grid is left empty rather than showing stale rows.
        dt8 = DataGridView1.DataSource
        If dt8 IsNot Nothing Then dt8.Rows.Clear()

        ' Returns one row per distinct client, subclient and SS number, with the SS reformatted as
        ' its first two characters, a space, then the next ten. A contract matches if it starts
        ' inside the range, ends inside it, or has a far-future end and started by the range end.
        ' The order by client then subclient is required, because the loop below only detects a
        ' new group when the key changes from one row to the next. The date parameters are passed
        ' as strings, so the server converts them.
        Dim conulta22 As New SqlCommand("SELECT DISTINCT clientes.clcodigo, clientes.clnombre, PRIVAVIA" & ModoSG2 & ".DBO.restauracion.idsubcliente ,           
        substring(trabajador.trnumss,1,2)  + ' ' + substring(trabajador.trnumss,3,10) as ss2            
        FROM PRIVAVIA" & ModoSG2 & ".DBO.restauracion INNER JOIN trabajador ON PRIVAVIA" & ModoSG2 & ".DBO.restauracion.empresa = trabajador.trempresa AND       
        PRIVAVIA" & ModoSG2 & ".DBO.restauracion.idtrabajador = trabajador.trtrabajador INNER JOIN clientes ON PRIVAVIA" & ModoSG2 & ".DBO.restauracion.empresa = clientes.clempresa AND      
        PRIVAVIA" & ModoSG2 & ".DBO.restauracion.CENTRO = clientes.clcentro AND PRIVAVIA" & ModoSG2 & ".DBO.restauracion.IDCLIENTE = clientes.clcodigo
						 where  empresa = @empresa and centro = @centro and tipocontrato = 'DIARIO DE CONTRATO' AND
                         ((fechainicio >= @desde and fechainicio <= @hasta) or 
                         (fechafin <= @hasta and fechafin >= @desde) or 
                         (fechafin >= '1/1/2030' and fechainicio <= @hasta)) order by clcodigo,PRIVAVIA" & ModoSG2 & ".DBO.restauracion.idsubcliente", ssadeW)
        ' A Nothing value becomes an empty string, so both parameters are always supplied to the
        ' command.
        conulta22.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        conulta22.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        conulta22.Parameters.AddWithValue("@desde", FechaSalida2)
        conulta22.Parameters.AddWithValue("@hasta", FechaSalida3B)

        Dim sdW As New SqlDataAdapter(conulta22)
        Dim dtW As New DataTable
        ' On a fill error the connection is closed and the cursor restored before the exception is
        ' rethrown, so no files are written.
        Try
            sdW.Fill(dtW)
        Catch
            ssadeW.Close()
            Cursor = Cursors.Default
            Throw
        End Try
        DataGridView1.DataSource = dtW

        ' Column indexes follow the SELECT order: client code, client name, subclient, SS.
        DataGridView1.Columns(0).HeaderText = "CLI"
        DataGridView1.Columns(0).Width = 80
        DataGridView1.Columns(1).HeaderText = "NOMCLI"
        DataGridView1.Columns(1).Width = 80
        DataGridView1.Columns(2).HeaderText = "SUB"
        DataGridView1.Columns(2).Width = 60
        DataGridView1.Columns(3).HeaderText = "SS"
        DataGridView1.Columns(3).Width = 50

        Dim records As Integer
        records = dtW.Rows.Count()

        ' Underscore forms are used here because slashes cannot appear in file names.
        FechaSalida3 = dia1 & "_" & mes1 & "_" & ano1
        FechaSalida2B = dia2 & "_" & mes2 & "_" & ano2
        Dim texto As String = ""

        ssadeW.Close()

        CLIAHORA = "0"
        Dim contar As Integer = 0

        ' The company folder is created under the share and ModoSG, named by FechaSalida4.
        ' CreateDirectory does nothing if the folder already exists. A company code outside these
        ' cases creates no folder, and the Select in the loop then writes no files.
        Select Case valorEmpresa
            Case "1"
                My.Computer.FileSystem.CreateDirectory("\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\ETT\" & FechaSalida4)
            Case "3"
                My.Computer.FileSystem.CreateDirectory("\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\OUT\" & FechaSalida4)
            Case "6"
                My.Computer.FileSystem.CreateDirectory("\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\riarys\" & FechaSalida4)
            Case "5"
                My.Computer.FileSystem.CreateDirectory("\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\ALD\" & FechaSalida4)
            Case "9"
                My.Computer.FileSystem.CreateDirectory("\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\HOR\" & FechaSalida4)
        End Select

        My.Computer.FileSystem.CreateDirectory("\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\" & FechaSalida4)

        ' Every grid row advances the bar, including rows skipped for a null client code.
        ProgressBar1.Maximum = DataGridView1.Rows.Count
        ProgressBar1.Visible = True
        Dim contador As Integer = 0
        Dim destinoss As String = ""

        ' Rows are grouped by key as they arrive. While the key matches, each SS line is appended
        ' to texto. When the key changes, texto is written to the previous key's file and then
        ' restarted with the current row's SS. Example: rows 100/A, 100/B, 200/A. The first row
        ' matches the "0" sentinel and the key becomes "100". The second row matches through tu.
        ' The third row writes "100_….txt" with two lines, and texto then holds the third row's
        ' SS.
        For Each row As DataGridViewRow In DataGridView1.Rows
            ' Rows with a null client code are skipped entirely. They neither extend nor close a
            ' group.
            If row.Cells("clcodigo").Value IsNot DBNull.Value Then
                contar += 1
                contador += 1
                ' cc is the client_subclient form and tu is the client code alone. Testing against
                ' both lets a plain client key absorb all of that client's subclients, while a
                ' suffixed key matches only its own subclient.
                Dim cc = row.Cells("clcodigo").Value & "_" & row.Cells("idsubcliente").Value
                Dim tu As String = row.Cells("clcodigo").Value

                If CLIAHORA = tu Or CLIAHORA = "0" Or CLIAHORA = cc Then
                    texto = texto + row.Cells("SS2").Value + Environment.NewLine
                Else
                    ' contador is 1 only when a write happened on the previous row, which means
                    ' the group now being closed holds just that row. texto is then replaced with
                    ' destinoss, that row's SS without the trailing line break.
                    If contador = 1 Then
                        texto = destinoss
                    End If

                    ' Files are named key_start_AL_end.txt inside the company and month folder.
                    ' StreamWriter replaces an existing file of the same name rather than
                    ' appending to it.
                    Select Case valorEmpresa
                        Case "1"
                            Dim documento As String = "\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\ETT\" & FechaSalida4 & "\" & CLIAHORA & "_" & FechaSalida3 & "_AL_" & FechaSalida2B & ".txt"
                            Dim archivod = New StreamWriter(documento)
                            archivod.Write(texto)
                            texto = ""
                            texto = row.Cells("SS2").Value + Environment.NewLine
                            archivod.Close()
                        Case "3"
                            Dim documento As String = "\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\OUT\" & FechaSalida4 & "\" & CLIAHORA & "_" & FechaSalida3 & "_AL_" & FechaSalida2B & ".txt"
                            Dim archivod = New StreamWriter(documento)
                            archivod.Write(texto)
                            texto = ""
                            texto = row.Cells("SS2").Value + Environment.NewLine
                            archivod.Close()
                        Case "6"
                            Dim documento As String = "\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\riarys\" & FechaSalida4 & "\" & CLIAHORA & "_" & FechaSalida3 & "_AL_" & FechaSalida2B & ".txt"
                            Dim archivod = New StreamWriter(documento)
                            archivod.Write(texto)
                            texto = ""
                            texto = row.Cells("SS2").Value + Environment.NewLine
                            archivod.Close()
                        Case "5"
                            Dim documento As String = "\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\ALD\" & FechaSalida4 & "\" & CLIAHORA & "_" & FechaSalida3 & "_AL_" & FechaSalida2B & ".txt"
                            Dim archivod = New StreamWriter(documento)
                            archivod.Write(texto)
                            texto = ""
                            texto = row.Cells("SS2").Value + Environment.NewLine
                            archivod.Close()
                        Case "9"
                            Dim documento As String = "\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\HOR\" & FechaSalida4 & "\" & CLIAHORA & "_" & FechaSalida3 & "_AL_" & FechaSalida2B & ".txt"
                            Dim archivod = New StreamWriter(documento)
                            archivod.Write(texto)
                            texto = ""
                            texto = row.Cells("SS2").Value + Environment.NewLine
                            archivod.Close()
                    End Select

                    ' Resetting contador and remembering this row's SS lets the next write detect
                    ' a one-row group.
                    contador = 0
                    destinoss = row.Cells("SS2").Value
                End If

                ' Clients 520, 199 and 402, and client 1 when the centre is 8, are keyed as
                ' client_subclient, so each subclient gets its own file. Every other client is
                ' keyed by code alone.
                Select Case row.Cells("clcodigo").Value
                    Case "520"
                        CLIAHORA = row.Cells("clcodigo").Value & "_" & row.Cells("idsubcliente").Value
                    Case "199"
                        CLIAHORA = row.Cells("clcodigo").Value & "_" & row.Cells("idsubcliente").Value
                    Case "402"
                        CLIAHORA = row.Cells("clcodigo").Value & "_" & row.Cells("idsubcliente").Value
                    Case "1"
                        Select Case valorCentro
                            Case "8"
                                CLIAHORA = row.Cells("clcodigo").Value & "_" & row.Cells("idsubcliente").Value
                            Case Else
                                CLIAHORA = row.Cells("clcodigo").Value
                        End Select
                    Case Else
                        CLIAHORA = row.Cells("clcodigo").Value
                End Select

            End If
            ProgressBar1.Value = contar
        Next

        MsgBox("Ficheros generados con exito")
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Shows the centre selector only for 1 ETT and 5 ALD. Its Visible flag is what the click
    ''' handlers read to force centre 1.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

        If ComboBox1.SelectedItem <> "1 ETT" And ComboBox1.SelectedItem <> "5 ALD" Then
            ComboBox5.Visible = False
            Label5.Visible = False
        Else
            ComboBox5.Visible = True
            Label5.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The yyyymmdd strings are fixed width, so comparing them as text orders them like dates. If
    ''' the start date is now later than the end date, the end date is moved to match it. That
    ''' assignment raises DateTimePicker2_ValueChanged, which then finds the two dates equal and
    ''' changes nothing.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged

        Dim fechaciega1 As String
        Dim fechaciega2 As String

        Dim dia1 = Mid(DateTimePicker1.Value, 1, 2)
        Dim dia2 = Mid(DateTimePicker2.Value, 1, 2)
        Dim mes1 = Mid(DateTimePicker1.Value, 4, 2)
        Dim mes2 = Mid(DateTimePicker2.Value, 4, 2)
        Dim ano1 = Mid(DateTimePicker1.Value, 7, 4)
        Dim ano2 = Mid(DateTimePicker2.Value, 7, 4)

        fechaciega1 = ano1 & mes1 & dia1
        fechaciega2 = ano2 & mes2 & dia2

        If fechaciega1 > fechaciega2 Then
            fechaciega1 = dia1 & "/" & mes1 & "/" & ano1
            DateTimePicker2.Value = fechaciega1

        End If
    End Sub

    ''' <summary>
    ''' Mirrors the start-date handler: an end date earlier than the start date pulls the start date
    ''' back to it.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        Dim fechaciega1 As String
        Dim fechaciega2 As String

        Dim dia1 = Mid(DateTimePicker1.Value, 1, 2)
        Dim dia2 = Mid(DateTimePicker2.Value, 1, 2)
        Dim mes1 = Mid(DateTimePicker1.Value, 4, 2)
        Dim mes2 = Mid(DateTimePicker2.Value, 4, 2)
        Dim ano1 = Mid(DateTimePicker1.Value, 7, 4)
        Dim ano2 = Mid(DateTimePicker2.Value, 7, 4)

        fechaciega1 = ano1 & mes1 & dia1
        fechaciega2 = ano2 & mes2 & dia2

        If fechaciega2 < fechaciega1 Then
            fechaciega2 = dia2 & "/" & mes2 & "/" & ano2
            DateTimePicker1.Value = fechaciega2
        End If
    End Sub

    ''' <summary>
    ''' Updates valorCentro as soon as a city is picked. Both click handlers map the city again
    ''' before they query.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        Select Case ComboBox5.SelectedItem
            Case "Madrid"
                valorCentro = "1"
            Case "Guadalajara"
                valorCentro = "19"
            Case "Malaga"
                valorCentro = "2"
            Case "Sevilla"
                valorCentro = "3"
            Case "Barcelona"
                valorCentro = "8"
            Case "Bilbao"
                valorCentro = "48"
            Case "Valencia"
                valorCentro = "46"
        End Select
    End Sub

    ''' <summary>
    ''' Runs the same grouping and file-writing loop as Button1_Click, but over payroll history rows
    ''' selected by SQL with no parameters. The picked dates and the centre affect only folder
    ''' names, file names and the grouping keys.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim dia1 = Mid(DateTimePicker1.Value, 1, 2)
        Dim dia2 = Mid(DateTimePicker2.Value, 1, 2)
        Dim mes1 = Mid(DateTimePicker1.Value, 4, 2)
        Dim mes2 = Mid(DateTimePicker2.Value, 4, 2)
        Dim ano1 = Mid(DateTimePicker1.Value, 7, 4)
        Dim ano2 = Mid(DateTimePicker2.Value, 7, 4)

        Cursor = Cursors.WaitCursor

        ' Unlike Button1_Click, 9 HOR does not force centre 8 here. An unmatched selection keeps
        ' the previous valorEmpresa.
        Select Case ComboBox1.SelectedItem
            Case "1 ETT"
                valorEmpresa = "1"
            Case "3 OUT"
                valorEmpresa = "3"
            Case "6 RIA"
                valorEmpresa = "6"
            Case "5 ALD"
                valorEmpresa = "5"
            Case "9 HOR"
                valorEmpresa = "9"
        End Select
        Select Case ComboBox5.SelectedItem
            Case "Madrid"
                valorCentro = "1"
            Case "Guadalajara"
                valorCentro = "19"
            Case "Malaga"
                valorCentro = "2"
            Case "Sevilla"
                valorCentro = "3"
            Case "Barcelona"
                valorCentro = "8"
            Case "Bilbao"
                valorCentro = "48"
            Case "Valencia"
                valorCentro = "46"
        End Select
        If ComboBox5.Visible = False Then
            valorCentro = "1"
        End If

        FechaSalida2 = dia1 & "/" & mes1 & "/" & ano1
        FechaSalida3B = dia2 & "/" & mes2 & "/" & ano2

        FechaSalida4 = ano1 & mes1

        Dim ssadeW As New SqlConnection(CadenaConexionSYDANIA)
        ssadeW.Open()

        dt8 = DataGridView1.DataSource
        If dt8 IsNot Nothing Then dt8.Rows.Clear()

        ' Joins payroll lines to their headers on every key column, then left-joins clients,
        ' client centres and workers. It filters on a fixed year, payroll type 'R', convenio 1,
        ' company 1 and three concept codes. Lines starting with -- are SQL comments and have no
        ' effect. cclcentrocliente is aliased to idsubcliente so the loop below can read the same
        ' column names as in Button1_Click. Ordering by client and then client centre keeps each
        ' group's rows together.
        Dim conulta22 As New SqlCommand("SELECT DISTINCT clientes.clcodigo, clientes.clnombre, cclcentrocliente as idsubcliente,           
        substring(trabajador.trnumss,1,2)  + ' ' + substring(trabajador.trnumss,3,10) as ss2 

from dbo.hiscon INNER JOIN
                         dbo.hiscab ON dbo.hiscon.hnempresa = dbo.hiscab.hcempresa AND dbo.hiscon.hncentro = dbo.hiscab.hccentro AND dbo.hiscon.hncontrato = dbo.hiscab.hccontrato AND dbo.hiscon.hnanyoliq = dbo.hiscab.hcanyoliq AND 
                         dbo.hiscon.hnmesliq = dbo.hiscab.hcmesliq AND dbo.hiscon.hntiponom = dbo.hiscab.hctiponom AND dbo.hiscon.hnnumnom = dbo.hiscab.hcnumnom LEFT OUTER JOIN
                         dbo.tabcon ON dbo.hiscon.hnconcepto = dbo.tabcon.tccodigo LEFT OUTER JOIN
                         dbo.produc ON dbo.hiscab.hctrabajador = dbo.produc.productor LEFT OUTER JOIN
                         dbo.catego ON dbo.hiscab.hccatepuesto = dbo.catego.cacodigo LEFT OUTER JOIN
						 dbo.clientes ON dbo.hiscab.hccliente = dbo.clientes.clcodigo and dbo.hiscab.hccentro = clcentro and dbo.hiscab.hcempresa = clempresa LEFT OUTER JOIN
                         dbo.cencli ON dbo.hiscab.hccliente = dbo.cencli.cclcodigo AND dbo.hiscab.hccencli = dbo.cencli.cclcentrocliente LEFT OUTER JOIN
						 dbo.trabajador ON hctrabajador = trtrabajador and trempresa = hcempresa 
                         --LEFT OUTER JOIN PRIVAVIA.dbo.DETALLEATRASOS on trtrabajador = DATIDTRABAJADOR 
						 --LEFT OUTER JOIN PRIVAVIA.dbo.DOCUMENTOS on DATIDDOCUMENTO = DSID and DSIDCLIENTE = DATIDCLIENTE

WHERE        (year(dbo.hiscab.hcfechadesde) >= 2023 and year(hcfechahasta) <= 2023) and dbo.hiscon.hntiponom = 'R' 
and dbo.hiscab.hcconvenio = 1 and dbo.hiscab.hcempresa = 1  --and DATPAGADO = 1 --and (DATFECHAPAGO >= '1/6/2023' and DATFECHAPAGO < '1/7/2023')
--and DSNOMBREDOC like '%_2022%'
and hnconcepto in (90900, 90951,90952) order by clcodigo,cclcentrocliente", ssadeW)

        Dim sdW As New SqlDataAdapter(conulta22)
        Dim dtW As New DataTable
        Try
            sdW.Fill(dtW)
        Catch
            ssadeW.Close()
            Cursor = Cursors.Default
            Throw
        End Try
        DataGridView1.DataSource = dtW

        DataGridView1.Columns(0).HeaderText = "CLI"
        DataGridView1.Columns(0).Width = 80
        DataGridView1.Columns(1).HeaderText = "NOMCLI"
        DataGridView1.Columns(1).Width = 80
        DataGridView1.Columns(2).HeaderText = "SUB"
        DataGridView1.Columns(2).Width = 60
        DataGridView1.Columns(3).HeaderText = "SS"
        DataGridView1.Columns(3).Width = 50

        Dim records As Integer
        records = dtW.Rows.Count()

        FechaSalida3 = dia1 & "_" & mes1 & "_" & ano1
        FechaSalida2B = dia2 & "_" & mes2 & "_" & ano2
        Dim texto As String = ""

        ssadeW.Close()

        CLIAHORA = "0"
        Dim contar As Integer = 0

        Select Case valorEmpresa
            Case "1"
                ' Company 1 uses a fixed folder named in this path instead of the month folder
                ' built from FechaSalida4.
                My.Computer.FileSystem.CreateDirectory("\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\ETT atrasos\2023")
            Case "3"
                My.Computer.FileSystem.CreateDirectory("\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\OUT\" & FechaSalida4)
            Case "6"
                My.Computer.FileSystem.CreateDirectory("\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\riarys\" & FechaSalida4)
            Case "5"
                My.Computer.FileSystem.CreateDirectory("\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\ALD\" & FechaSalida4)
            Case "9"
                My.Computer.FileSystem.CreateDirectory("\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\HOR\" & FechaSalida4)
        End Select

        My.Computer.FileSystem.CreateDirectory("\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\" & FechaSalida4)

        ProgressBar1.Maximum = DataGridView1.Rows.Count
        ProgressBar1.Visible = True
        Dim contador As Integer = 0
        Dim destinoss As String = ""

        For Each row As DataGridViewRow In DataGridView1.Rows
            If row.Cells("clcodigo").Value IsNot DBNull.Value Then
                contar += 1
                contador += 1
                Dim cc = row.Cells("clcodigo").Value & "_" & row.Cells("idsubcliente").Value
                Dim tu As String = row.Cells("clcodigo").Value

                If CLIAHORA = tu Or CLIAHORA = "0" Or CLIAHORA = cc Then
                    texto = texto + row.Cells("SS2").Value + Environment.NewLine
                Else
                    If contador = 1 Then
                        texto = destinoss
                    End If

                    Select Case valorEmpresa
                        Case "1"
                            ' The file name is the key alone, so a later run writes over the same
                            ' file whatever dates were picked.
                            Dim documento As String = "\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\ETT atrasos\2023\" & CLIAHORA & ".txt"
                            Dim archivod = New StreamWriter(documento)
                            archivod.Write(texto)
                            texto = ""
                            texto = row.Cells("SS2").Value + Environment.NewLine
                            archivod.Close()
                        Case "3"
                            Dim documento As String = "\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\OUT\" & FechaSalida4 & "\" & CLIAHORA & "_" & FechaSalida3 & "_AL_" & FechaSalida2B & ".txt"
                            Dim archivod = New StreamWriter(documento)
                            archivod.Write(texto)
                            texto = ""
                            texto = row.Cells("SS2").Value + Environment.NewLine
                            archivod.Close()
                        Case "6"
                            Dim documento As String = "\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\riarys\" & FechaSalida4 & "\" & CLIAHORA & "_" & FechaSalida3 & "_AL_" & FechaSalida2B & ".txt"
                            Dim archivod = New StreamWriter(documento)
                            archivod.Write(texto)
                            texto = ""
                            texto = row.Cells("SS2").Value + Environment.NewLine
                            archivod.Close()
                        Case "5"
                            Dim documento As String = "\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\ALD\" & FechaSalida4 & "\" & CLIAHORA & "_" & FechaSalida3 & "_AL_" & FechaSalida2B & ".txt"
                            Dim archivod = New StreamWriter(documento)
                            archivod.Write(texto)
                            texto = ""
                            texto = row.Cells("SS2").Value + Environment.NewLine
                            archivod.Close()
                        Case "9"
                            Dim documento As String = "\\" & rutacapIP & "\datos\shercocap\administracion\Ficheros_TC2\no3" & ModoSG & "\HOR\" & FechaSalida4 & "\" & CLIAHORA & "_" & FechaSalida3 & "_AL_" & FechaSalida2B & ".txt"
                            Dim archivod = New StreamWriter(documento)
                            archivod.Write(texto)
                            texto = ""
                            texto = row.Cells("SS2").Value + Environment.NewLine
                            archivod.Close()
                    End Select

                    contador = 0
                    destinoss = row.Cells("SS2").Value
                End If

                ' Unlike Button1_Click, client 1 is always keyed by code alone here, whatever the
                ' centre.
                Select Case row.Cells("clcodigo").Value
                    Case "520"
                        CLIAHORA = row.Cells("clcodigo").Value & "_" & row.Cells("idsubcliente").Value
                    Case "199"
                        CLIAHORA = row.Cells("clcodigo").Value & "_" & row.Cells("idsubcliente").Value
                    Case "402"
                        CLIAHORA = row.Cells("clcodigo").Value & "_" & row.Cells("idsubcliente").Value
                    Case Else
                        CLIAHORA = row.Cells("clcodigo").Value
                End Select

            End If
            ' The bar follows the count of rows with a client code, so it may stop short of its
            ' maximum.
            ProgressBar1.Value = contar
        Next

        ' The message is shown once the loop finishes. Any file or connection error raised earlier
        ' propagates out of the handler before this point.
        MsgBox("Ficheros generados con exito")
        Cursor = Cursors.Default

    End Sub
End Class
