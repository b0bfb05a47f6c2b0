' Records per-client marks for the month held in MES, the year in ComboBox5PETT and the centre
' code that the city combo writes into valorCentrpttE. One handler turns one ticked client's type
' 75 and 76 contracts into one concept 13 movement per worker, priced from TextBox1mov, and then
' marks that client in CLIENTESFACTURADOS. Another marks several ticked clients there without
' writing movements. Both reload DataGridView1facE from that table. Two more handlers add or
' delete CLIENTESCERRADOS rows and then rerun the search through PictureBox1_Click. Movements go
' through ConexionSYDANIA and the marker tables through ConexionPrivavia, and each statement runs
' on its own, so an error part-way leaves the earlier writes in place.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Net.Mail

Partial Public Class PuntearETT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the amount typed in TextBox1mov as a movement for each worker of exactly one ticked
    ''' client, marks that client for the month and refreshes the marked-client grid. Every error
    ''' path clears Cadena1ETT and CadenaSPETT before it leaves.
    ''' </summary>
    Private Sub PictureBox1_Click_1(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' EndEdit commits a checkbox cell that is still being edited, so a tick the user has just
        ' clicked is read below. Moving focus to another control takes the grid out of edit mode.
        DataGridViewpisfac1.EndEdit()
        PictureBox3PREP.Select()
        Dim contadorclientes As Integer = 0
        Dim idclips
        Dim idsubclips
        ' This first pass only counts the ticks. The checks below require exactly one ticked row,
        ' and that is what ensures the second pass sets cadena, idclips and idsubclips before they
        ' are used.
        For Each rows As DataGridViewRow In DataGridViewpisfac1.Rows
            Dim chk = CBool(rows.Cells("Selff").Value)
            If chk = True Then
                contadorclientes = contadorclientes + 1
            End If
        Next
        If contadorclientes = 0 Then
            MsgBox("Selecciona algun cliente")
            Exit Sub
        End If
        If contadorclientes > 1 Then
            MsgBox("Solo de uno en uno")
            Exit Sub
        End If
        ' Only an empty amount stops here. Any other text goes on to the server as typed, apart
        ' from the comma change below.
        If TextBox1mov.Text = "" Then
            MsgBox("Pon la cantidad")
            Exit Sub
        End If
        Dim cadena As String
        For Each rows As DataGridViewRow In DataGridViewpisfac1.Rows
            Dim chk = CBool(rows.Cells("Selff").Value)
            If chk = True Then
                idclips = rows.Cells("IDCLIENTE").Value
                idsubclips = rows.Cells("IDSUBCLIENTE").Value
                ' Groups the client's contracts of type 75 or 76 that start in the chosen month
                ' and year by worker, so each worker yields one row however many contracts they
                ' have. cpd and fecha are separate minimums and can come from different contracts.
                ' For example, contracts with cpd 480 starting on the 15th and cpd 500 starting on
                ' the 3rd give cpd 480 and the 3rd.
                cadena = "select '1' as empresa,ctcentro, min(ctcpd) as cpd,'1' AS LINEA, 
        cttrabajador,'13' as concepto,min(ctfechaini) as fecha, 'p' as origen,'1' as unidad, '0' as precio, '0' as dcto,
        '','','','N' as facturada, ctcliente, ctcencli,'','0' as freciofacturacion, '0' as dcto2
        from contra
        where  MONTH(ctfechaini) = @mes AND  year(ctfechaini) = @year 
        and (cttipcon = '75' or cttipcon = '76')
        and ctcliente = @cliente and  ctcencli = @subcliente and ctempresa = '1' 
        AND ctcentro = @centro
        group by ctcentro, cttrabajador,ctcliente, ctcencli"
            End If
        Next
        Me.Cursor = Cursors.WaitCursor
        ' Month, year, client, subclient and centre all go as string parameters, and the year is
        ' the raw combo text.
        Dim Comando2b = New SqlCommand(cadena, ConexionSYDANIA)
        Comando2b.Parameters.AddWithValue("@mes", Convert.ToString(MES))
        Comando2b.Parameters.AddWithValue("@year", ComboBox5PETT.Text)
        Comando2b.Parameters.AddWithValue("@cliente", Convert.ToString(idclips))
        Comando2b.Parameters.AddWithValue("@subcliente", Convert.ToString(idsubclips))
        Comando2b.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrpttE))
        Dim dbLector1b As SqlDataAdapter
        dbLector1b = New SqlDataAdapter(Comando2b)
        Dim GrdGeneral1b As New DataTable
        Comando2b.CommandTimeout = 1000
        Try
            dbLector1b.Fill(GrdGeneral1b)
        Catch ex As Exception
            ' Nothing has been written yet when this query fails, so restoring the cursor and
            ' leaving is enough.
            MsgBox("No se ha podido buscar los 75 y 76" & vbCrLf & ex.Message)
            Me.Cursor = Cursors.Default
            Cadena1ETT = ""
            CadenaSPETT = ""
            Exit Sub
        End Try
        ' The count in the question is the number of worker rows found. With zero rows the user
        ' can still confirm; then no movement is written, but the client is still marked below.
        Dim numtra1b As Integer = GrdGeneral1b.Rows.Count
        Dim mensaje1b = "¿Estas seguro de añadir el coste extra del cliente " & idclips & " de " & numtra1b & " trabajadores?"
        Dim respuesta1b = MsgBox(mensaje1b, MsgBoxStyle.YesNo)
        ' Answering No skips both inserts and leaves without reloading the list or showing the
        ' success message.
        If respuesta1b = MsgBoxResult.Yes Then
            ' Commas become dots, so an amount typed as 12,5 reaches the server as 12.5. It stays
            ' a string parameter, and the server converts it when it stores it in mvprecio and
            ' mvprefac.
            Dim texto1b As String = Replace(TextBox1mov.Text, ",", ".")
            For cont1b As Integer = 0 To GrdGeneral1b.Rows.Count - 1
                Dim cpd1b As String = Convert.ToString(GrdGeneral1b.Rows(cont1b).Item("cpd"))
                Dim trabajador1b As String = Convert.ToString(GrdGeneral1b.Rows(cont1b).Item("cttrabajador"))
                ' The date part goes as a date, so neither the culture nor the server's date
                ' format settings change it.
                Dim fechaa1b As Date = Convert.ToDateTime(GrdGeneral1b.Rows(cont1b).Item("fecha")).Date
                ' Reads every existing line number for this worker's cpd so that the new movement
                ' gets the next line above them.
                Dim comando4b1b As New SqlCommand("select mvlinea from [movtos] 
                where mvcpd = @cpd", ConexionSYDANIA)
                comando4b1b.Parameters.AddWithValue("@cpd", cpd1b)
                ' Stays 1 when the worker has no movement lines yet.
                Dim numerolinea1b As Integer = 1
                Dim dbLector2b1b As New SqlDataAdapter(comando4b1b)
                Dim Dregistros2b1b As New DataTable
                ' CommandTimeout is in seconds. This read gets 10000 and the other commands here
                ' get 1000.
                comando4b1b.CommandTimeout = 10000
                Try
                    dbLector2b1b.Fill(Dregistros2b1b)
                    ' mirarlinea3b1b holds one more than the highest line seen so far and starts
                    ' from "0".
                    Dim mirarlinea1b As String = "0"
                    Dim mirarlinea3b1b As String = "0"
                    If Dregistros2b1b.Rows.Count > 0 Then
                        For cont101b As Integer = 0 To Dregistros2b1b.Rows.Count - 1
                            mirarlinea1b = Convert.ToString(Dregistros2b1b.Rows(cont101b).Item("mvlinea"))
                            If Val(mirarlinea1b) < Val(mirarlinea3b1b) Then
                            Else
                                mirarlinea3b1b = Val(mirarlinea1b) + 1
                            End If
                        Next cont101b
                        ' The string result is converted to Integer when it is assigned.
                        numerolinea1b = mirarlinea3b1b
                    Else
                        numerolinea1b = 1
                    End If
                Catch ex As Exception
                    MsgBox("No se ha podido leer las lineas de movimientos" & vbCrLf & ex.Message)
                    Me.Cursor = Cursors.Default
                    Cadena1ETT = ""
                    CadenaSPETT = ""
                    Exit Sub
                End Try
                Dim cadena2b1b As String
                ' Inserts the movement with concept 13, origin P and unit 1. The same amount is
                ' written to both mvprecio and mvprefac, and mvomitir and mvfacturada start as N.
                cadena2b1b = "insert into no3001.dbo.[movtos] ( [mvempresa]
      ,[mvcentro]
      ,[mvcpd]
      ,[mvlinea]
      ,[mvtrabajador]
      ,[mvconcepto]
      ,[mvfecha]
      ,[mvorigen]
      ,[mvunidad]
      ,[mvprecio]
      ,[mvpordto]
      ,[mvomitir]
      ,[mvfacturada]
      ,[mvcliente]
      ,[mvcencli]
      ,[mvprefac]
      ,[mvdtofac]) 
        values ('1',@centro,@cpd,@linea,@trabajador,'13',@fecha,'P','1',
      @precio,'0','N','N',@cliente,@subcliente,@precio,'0')"
                Dim sqlcomm1 = New SqlCommand(cadena2b1b, ConexionSYDANIA)
                sqlcomm1.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrpttE))
                sqlcomm1.Parameters.AddWithValue("@cpd", cpd1b)
                sqlcomm1.Parameters.AddWithValue("@linea", numerolinea1b)
                sqlcomm1.Parameters.AddWithValue("@trabajador", trabajador1b)
                sqlcomm1.Parameters.AddWithValue("@fecha", fechaa1b)
                sqlcomm1.Parameters.AddWithValue("@precio", texto1b)
                sqlcomm1.Parameters.AddWithValue("@cliente", Convert.ToString(idclips))
                sqlcomm1.Parameters.AddWithValue("@subcliente", Convert.ToString(idsubclips))
                Dim dbLector1 As SqlDataAdapter
                dbLector1 = New SqlDataAdapter(sqlcomm1)
                Dim GrdGeneral As New DataTable
                sqlcomm1.CommandTimeout = 1000
                Try
                    ' Fill runs the insert, which returns no rows, so GrdGeneral stays empty. A
                    ' failure here leaves the movements of earlier workers in place and skips the
                    ' marker insert.
                    dbLector1.Fill(GrdGeneral)
                Catch ex As Exception
                    MsgBox("No se ha podido añadir en Net4 los clientes facturados" & vbCrLf & ex.Message)
                    Me.Cursor = Cursors.Default
                    Cadena1ETT = ""
                    CadenaSPETT = ""
                    Exit Sub
                End Try
            Next cont1b
            ' This runs only after every movement insert has succeeded. It goes through
            ' ConexionPrivavia while the movements use ConexionSYDANIA, so the two writes share no
            ' transaction.
            Dim cadena2b11b As String
            ' The marker row takes company 1 and the same centre, client, subclient, month and
            ' year that selected the contracts.
            cadena2b11b = "insert into CLIENTESFACTURADOS ( [CCFEMPRESA]
      ,[CCFCENTRO]
      ,[CCFIDCLIENTE]
      ,[CCFIDSUBCLIENTE]
      ,[CCFMES]
      ,[CCFYEAR]) values ('1',@centro,@cliente,@subcliente,@mes
      ,@year)"
            Dim sqlcomm11 = New SqlCommand(cadena2b11b, ConexionPrivavia)
            sqlcomm11.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrpttE))
            sqlcomm11.Parameters.AddWithValue("@cliente", Convert.ToString(idclips))
            sqlcomm11.Parameters.AddWithValue("@subcliente", Convert.ToString(idsubclips))
            sqlcomm11.Parameters.AddWithValue("@mes", Convert.ToString(MES))
            sqlcomm11.Parameters.AddWithValue("@year", ComboBox5PETT.Text)
            Dim dbLector11 As SqlDataAdapter
            dbLector11 = New SqlDataAdapter(sqlcomm11)
            Dim GrdGeneral11 As New DataTable
            sqlcomm11.CommandTimeout = 1000
            Try
                dbLector11.Fill(GrdGeneral11)
            Catch ex As Exception
                MsgBox("No se ha podido añadir en SG los clientes facturados" & vbCrLf & ex.Message)
                Me.Cursor = Cursors.Default
                Cadena1ETT = ""
                CadenaSPETT = ""
                Exit Sub
            End Try
        Else
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Me.Cursor = Cursors.Default
        ' Lists the distinct marked clients of the month and year with their names. The inner join
        ' leaves out any marker row that has no client in no3001.dbo.clientes with the same code,
        ' centre and company.
        Dim Cadena11f1 = "select distinct     CCFCENTRO,CCFIDCLIENTE, clnombre, CCFIDSUBCLIENTE       
        from CLIENTESFACTURADOS inner join no3001.dbo.clientes on CCFIDCLIENTE = clcodigo and clcentro = CCFcentro        
        and clempresa = CCFEMPRESA            where  CCFMES = @mes AND CCFYEAR = @year
        group by CCFCENTRO,CCFIDCLIENTE, clnombre, CCFIDSUBCLIENTE          order by clnombre, CCFIDSUBCLIENTE"
        Dim Comando21f = New SqlCommand(Cadena11f1, ConexionPrivavia)
        Comando21f.Parameters.AddWithValue("@mes", Convert.ToString(MES))
        Comando21f.Parameters.AddWithValue("@year", ComboBox5PETT.Text)
        Dim dbLector1f As SqlDataAdapter
        dbLector1f = New SqlDataAdapter(Comando21f)
        Dim GrdGeneral1f As New DataTable
        Comando21f.CommandTimeout = 1000
        Try
            dbLector1f.Fill(GrdGeneral1f)
            ' The columns are cleared before binding so that the headers and widths below apply to
            ' the newly generated columns. These are indexed by position, in the order of the
            ' select.
            DataGridView1facE.Columns.Clear()
            DataGridView1facE.DataSource = GrdGeneral1f
            DataGridView1facE.Columns(0).HeaderText = "Centro"
            DataGridView1facE.Columns(0).Width = 50
            DataGridView1facE.Columns(1).HeaderText = "IDC"
            DataGridView1facE.Columns(1).Width = 40
            DataGridView1facE.Columns(2).HeaderText = "Cliente"
            DataGridView1facE.Columns(2).Width = 230
            DataGridView1facE.Columns(3).HeaderText = "IDS"
            DataGridView1facE.Columns(3).Width = 35
            For i As Integer = 0 To 3
                DataGridView1facE.Columns.Item(i).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes facturados" & vbCrLf & ex.Message)
            Me.Cursor = Cursors.Default
            Cadena1ETT = ""
            CadenaSPETT = ""
            Exit Sub
        End Try
        Me.Cursor = Cursors.Default
        MsgBox("Añadido con exito")
    End Sub

    ''' <summary>
    ''' Marks every ticked client in CLIENTESFACTURADOS for the month without writing movements,
    ''' then reloads the marked-client grid. Here there is no one-client limit and no amount check.
    ''' </summary>
    Private Sub PictureBoxacf_Click(sender As Object, e As EventArgs) Handles PictureBoxacf.Click
        DataGridViewpisfac1.EndEdit()
        PictureBox3PREP.Select()
        Dim contadorclientes As Integer = 0
        Dim idclips
        Dim idsubclips
        For Each rows As DataGridViewRow In DataGridViewpisfac1.Rows
            Dim chk = CBool(rows.Cells("Selff").Value)
            If chk = True Then
                contadorclientes = contadorclientes + 1
            End If
        Next
        If contadorclientes = 0 Then
            MsgBox("Selecciona algun cliente")
            Exit Sub
        End If
        ' Each ticked row gets its own insert. An error shows a message naming that client and
        ' subclient, and the loop then goes on to the next row, so the reload and the closing
        ' message still follow.
        For Each rows As DataGridViewRow In DataGridViewpisfac1.Rows
            Dim chk = CBool(rows.Cells("Selff").Value)
            If chk = True Then
                idclips = rows.Cells("IDCLIENTE").Value
                idsubclips = rows.Cells("IDSUBCLIENTE").Value
                Dim cadena2b11b As String
                cadena2b11b = "insert into CLIENTESFACTURADOS ( [CCFEMPRESA]
      ,[CCFCENTRO]
      ,[CCFIDCLIENTE]
      ,[CCFIDSUBCLIENTE]
      ,[CCFMES]
      ,[CCFYEAR]) values ('1',@centro,@cliente,@subcliente,@mes
      ,@year)"
                Dim sqlcomm11 = New SqlCommand(cadena2b11b, ConexionPrivavia)
                sqlcomm11.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrpttE))
                sqlcomm11.Parameters.AddWithValue("@cliente", Convert.ToString(idclips))
                sqlcomm11.Parameters.AddWithValue("@subcliente", Convert.ToString(idsubclips))
                sqlcomm11.Parameters.AddWithValue("@mes", Convert.ToString(MES))
                sqlcomm11.Parameters.AddWithValue("@year", ComboBox5PETT.Text)
                Dim dbLector11 As SqlDataAdapter
                dbLector11 = New SqlDataAdapter(sqlcomm11)
                Dim GrdGeneral11 As New DataTable
                sqlcomm11.CommandTimeout = 1000
                Try
                    dbLector11.Fill(GrdGeneral11)
                Catch ex As Exception
                    MsgBox("No se ha podido añadir en SG los clientes facturados " & idclips & " / " & idsubclips & "" & vbCrLf & ex.Message)
                    Me.Cursor = Cursors.Default
                    Cadena1ETT = ""
                    CadenaSPETT = ""
                End Try
            End If
        Next
        ' The reload is the same as in PictureBox1_Click_1. The loop has no Exit Sub, so this
        ' always runs once at least one row is ticked.
        Me.Cursor = Cursors.Default
        Dim Cadena11f1 = "select distinct     CCFCENTRO,CCFIDCLIENTE, clnombre, CCFIDSUBCLIENTE       
        from CLIENTESFACTURADOS inner join no3001.dbo.clientes on CCFIDCLIENTE = clcodigo and clcentro = CCFcentro        
        and clempresa = CCFEMPRESA            where  CCFMES = @mes AND CCFYEAR = @year
        group by CCFCENTRO,CCFIDCLIENTE, clnombre, CCFIDSUBCLIENTE          order by clnombre, CCFIDSUBCLIENTE"
        Dim Comando21f = New SqlCommand(Cadena11f1, ConexionPrivavia)
        Comando21f.Parameters.AddWithValue("@mes", Convert.ToString(MES))
        Comando21f.Parameters.AddWithValue("@year", ComboBox5PETT.Text)
        Dim dbLector1f As SqlDataAdapter
        dbLector1f = New SqlDataAdapter(Comando21f)
        Dim GrdGeneral1f As New DataTable
        Comando21f.CommandTimeout = 1000
        Try
            dbLector1f.Fill(GrdGeneral1f)
            DataGridView1facE.Columns.Clear()
            DataGridView1facE.DataSource = GrdGeneral1f
            DataGridView1facE.Columns(0).HeaderText = "Centro"
            DataGridView1facE.Columns(0).Width = 50
            DataGridView1facE.Columns(1).HeaderText = "IDC"
            DataGridView1facE.Columns(1).Width = 40
            DataGridView1facE.Columns(2).HeaderText = "Cliente"
            DataGridView1facE.Columns(2).Width = 230
            DataGridView1facE.Columns(3).HeaderText = "IDS"
            DataGridView1facE.Columns(3).Width = 35
            For i As Integer = 0 To 3
                DataGridView1facE.Columns.Item(i).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes facturados" & vbCrLf & ex.Message)
            Me.Cursor = Cursors.Default
            Cadena1ETT = ""
            CadenaSPETT = ""
            Exit Sub
        End Try
        Me.Cursor = Cursors.Default
        MsgBox("Añadido con exito")
    End Sub

    ''' <summary>
    ''' Maps the city shown in the combo to its centre code in valorCentrpttE, which every query and
    ''' insert in these handlers uses as the centre. Text that is not listed leaves the previous
    ''' code in place.
    ''' </summary>
    Private Sub ComboBox2PETT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2PETT.SelectedIndexChanged
        Select Case ComboBox2PETT.Text
            Case "Madrid"
                valorCentrpttE = "1"
            Case "Guadalajara"
                valorCentrpttE = "19"
            Case "Malaga"
                valorCentrpttE = "2"
            Case "Sevilla"
                valorCentrpttE = "3"
            Case "Barcelona"
                valorCentrpttE = "8"
            Case "Valencia"
                valorCentrpttE = "46"
            Case "Bilbao"
                valorCentrpttE = "48"
        End Select
    End Sub

    ''' <summary>
    ''' Pasar: closes the month of the last search (MES and ComboBox5PETT) for every ticked open client
    ''' with a CLIENTESCERRADOS row, then reloads the lists through the search.
    ''' </summary>
    Private Sub PictureBox3PREP_Click(sender As Object, e As EventArgs) Handles PictureBox3PREP.Click
        ' This handler reads DataGridPETT1 and its Sel column, not the DataGridViewpisfac1 grid
        ' that the other handlers use.
        DataGridPETT1.EndEdit()
        PictureBox1PETT.Select()
        Dim contadorclientes As Integer = 0
        For Each rows As DataGridViewRow In DataGridPETT1.Rows
            If CBool(rows.Cells("Sel").Value) = True Then contadorclientes = contadorclientes + 1
        Next
        If contadorclientes = 0 Then
            MsgBox("Selecciona algun cliente")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Each ticked row is inserted on its own. The first failure stops the handler: rows
        ' already inserted stay closed, and neither the search nor the completion message runs.
        For Each rows As DataGridViewRow In DataGridPETT1.Rows
            If CBool(rows.Cells("Sel").Value) = True Then
                Dim sqlcierre = New SqlCommand("insert into CLIENTESCERRADOS ([CCEMPRESA],[CCCENTRO],[CCIDCLIENTE],[CCIDSUBCLIENTE],[CCMES],[CCYEAR])
                    values ('1',@centro,@cliente,@subcliente,@mes,@year)", ConexionPrivavia)
                sqlcierre.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrpttE))
                sqlcierre.Parameters.AddWithValue("@cliente", Convert.ToString(rows.Cells("IDCLIENTE").Value))
                sqlcierre.Parameters.AddWithValue("@subcliente", Convert.ToString(rows.Cells("IDSUBCLIENTE").Value))
                sqlcierre.Parameters.AddWithValue("@mes", Convert.ToString(MES))
                sqlcierre.Parameters.AddWithValue("@year", ComboBox5PETT.Text)
                Dim dbcierre As New SqlDataAdapter(sqlcierre)
                Dim dtcierre As New DataTable
                Try
                    dbcierre.Fill(dtcierre)
                Catch ex As Exception
                    MsgBox("ERROR AL BLOQUEAR LOS CLIENTES PUNTEADOS" & vbCrLf & ex.Message)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            End If
        Next
        ' Runs the search handler with this click's sender and event arguments. It is reached only
        ' after every insert has succeeded.
        PictureBox1_Click(sender, e)
        MsgBox("¡¡Completado!!")
    End Sub

    ''' <summary>
    ''' Reabrir (shown only to the users Load lets through): deletes the CLIENTESCERRADOS row of every
    ''' ticked closed client, then reloads the lists through the search.
    ''' </summary>
    Private Sub PictureBox4PREP_Click(sender As Object, e As EventArgs) Handles PictureBox4PREP.Click
        ' Reads DataGridViewpisfac1 and its Selff column, and needs that grid to carry a ccid
        ' column naming the CLIENTESCERRADOS row.
        DataGridViewpisfac1.EndEdit()
        PictureBox1PETT.Select()
        Dim contadorclientes As Integer = 0
        For Each rows As DataGridViewRow In DataGridViewpisfac1.Rows
            If CBool(rows.Cells("Selff").Value) = True Then contadorclientes = contadorclientes + 1
        Next
        If contadorclientes = 0 Then
            MsgBox("Selecciona algun cliente")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        For Each rows As DataGridViewRow In DataGridViewpisfac1.Rows
            If CBool(rows.Cells("Selff").Value) = True Then
                ' Deletes by ccid alone, sent as a string, so which row goes depends only on that
                ' id and not on the centre, month or year in the form.
                Dim sqlabrir = New SqlCommand("delete from CLIENTESCERRADOS where ccid = @ccid", ConexionPrivavia)
                sqlabrir.Parameters.AddWithValue("@ccid", Convert.ToString(rows.Cells("ccid").Value))
                Dim dbabrir As New SqlDataAdapter(sqlabrir)
                Dim dtabrir As New DataTable
                Try
                    dbabrir.Fill(dtabrir)
                Catch ex As Exception
                    MsgBox("ERROR AL DESBLOQUEAR EL CLIENTE" & vbCrLf & ex.Message)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            End If
        Next
        ' No completion message follows this reload. A failed delete stops the loop and skips the
        ' reload, and the deletions made before it stay done.
        PictureBox1_Click(sender, e)
    End Sub

End Class
