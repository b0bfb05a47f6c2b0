Imports System.Data.SqlClient

Partial Public Class VerPeticionesETT
    Inherits System.Windows.Forms.Form

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1VPETT.ValueChanged

        'FECHA DESDE
        Dim dia As String = Mid((DateTimePicker1VPETT.Value), 1, 2)
        ' Mid reads the Date through its culture string. Positions 1, 4 and 7 hold day, month and
        ' year only when it renders as dd/MM/yyyy with a four-digit year.
        Dim dia2 As String = Mid((DateTimePicker2VPETT.Value), 1, 2)
        Dim mes As String = Mid((DateTimePicker1VPETT.Value), 4, 2)
        Dim mes2 As String = Mid((DateTimePicker2VPETT.Value), 4, 2)
        Dim ano As String = Mid((DateTimePicker1VPETT.Value), 7, 4)
        Dim ano2 As String = Mid((DateTimePicker2VPETT.Value), 7, 4)
        ' The parts are rejoined as yyyyMMdd so that plain string comparison follows calendar
        ' order. For example, 05/03/2024 becomes "20240305", which sorts before "20240412".
        Dim strFechaDesdeVP As String = ano & mes & dia
        Dim strFechaHastaVP As String = ano2 & mes2 & dia2

        If strFechaDesdeVP > strFechaHastaVP Then
            strFechaDesdeVP = dia & "/" & mes & "/" & ano
            ' Moving the start date past the end pulls the end date up to match. This assignment
            ' fires DateTimePicker2_ValueChanged, which then finds the dates equal and changes
            ' nothing.
            DateTimePicker2VPETT.Value = strFechaDesdeVP
        End If

    End Sub
    Public Function VerFormAbierto(ByVal vsNombre As String) As Boolean
        ' This matches on Form.Name, not the caption. SingleOrDefault throws
        ' InvalidOperationException if two open forms share the name, so the result is False for
        ' none and True for exactly one.
        Dim fAbierto = (From fAbierto1 As Form In Application.OpenForms.OfType(Of Form)() Where fAbierto1.Name = vsNombre).SingleOrDefault
        Return Not (fAbierto Is Nothing)
    End Function

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2VPETT.ValueChanged

        'FECHA HASTA
        Dim dia As String = Mid((DateTimePicker1VPETT.Value), 1, 2)
        Dim dia2 As String = Mid((DateTimePicker2VPETT.Value), 1, 2)
        Dim mes As String = Mid((DateTimePicker1VPETT.Value), 4, 2)
        Dim mes2 As String = Mid((DateTimePicker2VPETT.Value), 4, 2)
        Dim ano As String = Mid((DateTimePicker1VPETT.Value), 7, 4)
        Dim ano2 As String = Mid((DateTimePicker2VPETT.Value), 7, 4)
        Dim strFechaDesdeVP As String = ano & mes & dia
        Dim strFechaHastaVP As String = ano2 & mes2 & dia2

        If strFechaHastaVP < strFechaDesdeVP Then
            strFechaHastaVP = dia2 & "/" & mes2 & "/" & ano2
            ' This mirrors the start-date rule. An end date moved before the start pulls the start
            ' date back to it, and the re-entered DateTimePicker1_ValueChanged finds them equal
            ' and stops.
            DateTimePicker1VPETT.Value = strFechaHastaVP
        End If

    End Sub

    Private Sub VerPeticionesETT_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If VarAcceso = "10" Then
            ' The exclude button is made visible here only when VarAcceso is "10".
            Buttonexcluirt.Visible = True

        End If

        valorEmpresaVPE = "1"

        Me.Cursor = Cursors.WaitCursor

        ComboBox4VPETT.Items.Clear()

        ComboBox4VPETT.Items.Add("ETT")

        valorEmpresaVPE = "1" ' de momento lo fuerzo a 1 (ETT)
        VarBBDD = "1"

        Label4.Visible = True
        ComboBox2VPETT.Visible = True
        VarServicioOEtt = "T"
        ComboBox2VPETT.Items.Clear()
        ComboBox2VPETT.Items.Add("Madrid")
        ComboBox2VPETT.Items.Add("Malaga")
        ComboBox2VPETT.Items.Add("Sevilla")
        ComboBox2VPETT.Items.Add("Guadalajara")
        ComboBox2VPETT.Items.Add("Barcelona")
        ComboBox2VPETT.Items.Add("Bilbao")
        ComboBox2VPETT.Items.Add("Valencia")

        ' Clears any previously selected worker, so each load starts with no worker chosen.
        ResTrabajadorTTIVPE = ""

        BotConfirma.Name = "BConfirmar"
        BotConfirma.HeaderText = "C"
        BotConfirma.Image = My.Resources.OK2
        BotMODIFICAR.Name = "BMODIFICAR"
        BotMODIFICAR.HeaderText = "M"
        BotMODIFICAR.Image = My.Resources.editar
        BotELIMINAR.Name = "BELIMINAR"
        BotELIMINAR.HeaderText = "E"
        BotELIMINAR.Image = My.Resources.cancelar
        BotDIARIO.Name = "BTDIARIO"
        BotDIARIO.HeaderText = "D"
        BotDIARIO.Image = My.Resources.mas
        BotLLAMADO.Name = "BTDLLAMADO"
        BotLLAMADO.HeaderText = "D"
        BotLLAMADO.Image = My.Resources.llamado2
        BotLLAMADO.Width = 25
        BotConfirma.Width = 25
        BotMODIFICAR.Width = 25
        BotELIMINAR.Width = 25
        BotDIARIO.Width = 25

        DateTimePicker1VPETT.Select() 'Pongo el foco en el datepiker1 (fecha desde)
        DataGridView1VPETT.ClearSelection() 'Quitamos el cursor del datagrid.
        Me.Cursor = Cursors.Default


    End Sub

    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1VPETT.Click
        ResTrabajadorTTIVPE = ListBox1VPETT.SelectedValue
        TextBox1VPETT.Text = ResTrabajadorTTIVPE

        Me.Cursor = Cursors.WaitCursor

        ' Aquí obtenemos el resultado de la conexión
        Dim aTrabajador As New SqlCommand("SELECT TRNUMSS,trtrabajador,TRNOMBRECOMPLETO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and trEMPRESA = @empresa", ConexionSYDANIA)
        aTrabajador.Parameters.AddWithValue("@trabajador", CStr(ResTrabajadorTTIVPE))
        ' The worker is only found under the company in valorEmpresaVPE, which Load sets to "1".
        aTrabajador.Parameters.AddWithValue("@empresa", CStr(valorEmpresaVPE))
        ' Fill opens ConexionSYDANIA if it is closed and closes it again afterwards, leaving the
        ' connection in the state it was found.
        Dim invR As New SqlDataAdapter(aTrabajador)
        Dim TablaEmpresa As New DataTable
        Try
            invR.Fill(TablaEmpresa)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", vbCritical, Nothing)
            ' The cursor is restored before leaving; otherwise the wait cursor would stay after a
            ' failed lookup.
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        TextBox2VPETT.Text = Convert.ToString(TablaEmpresa.Rows(0).Item("TRNOMBRECOMPLETO"))
        ' The code taken from the list is replaced with the trtrabajador value stored in the
        ' database.
        TextBox1VPETT.Text = Convert.ToString(TablaEmpresa.Rows(0).Item("trtrabajador"))

        ListBox1VPETT.Visible = False

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1VPETT.ColumnHeaderMouseClick
        For Each row As DataGridViewRow In DataGridView1VPETT.Rows
            'Ponemos en verde los estados confirmados
            Dim estado As Object
            If row.Cells("STATUS").Value IsNot DBNull.Value Then
                estado = row.Cells("STATUS").Value
            Else
                ' A missing STATUS counts as unconfirmed, so the TIPO cell is painted red. Any
                ' value other than "N" or "S" leaves TIPO unpainted.
                estado = "N"
            End If


            'para pintar en tipo
            If row.Cells("TIPOCONTRATO").Value IsNot DBNull.Value Then
                'COMPRUEBO QUE SEA DE TIPO "DIARIO DE CONTRATO" (contrato)
                If Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And estado = "N" Then
                    row.Cells("TIPO").Style.BackColor = Color.IndianRed
                End If
                If Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And estado = "S" Then
                    row.Cells("TIPO").Style.BackColor = Color.LightSeaGreen
                End If
            End If

            If Trim(row.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" Then
                row.Cells("TIPO").Value = "Presencia"
                ' llamadox appears only when the client is none of 520, 199 and 402 and the
                ' department is 1 or 2. Every other DIARIO DE CONTRATO row gets mas.
                If row.Cells("IDCLIENTE").Value <> "520" And row.Cells("IDCLIENTE").Value <> "199" And row.Cells("IDCLIENTE").Value <> "402" And (row.Cells("IDDPTO").Value = "1" Or row.Cells("IDDPTO").Value = "2") Then
                    ' Columns 2 and 3 are addressed by position, so reordering the grid columns
                    ' changes which cells receive these images and tags.
                    row.Cells(3).Value = New Bitmap(My.Resources.llamadox)
                Else
                    row.Cells(3).Value = New Bitmap(My.Resources.mas)
                End If

            End If


            If Trim(row.Cells("TIPOCONTRATO").Value) <> "DIARIO DE CONTRATO" Then

                If Trim(row.Cells("TIPOCONTRATO").Value) = "PPNS" Then
                    row.Cells("TIPO").Value = "PPNS Sin uso"
                    row.Cells(3).Value = New Bitmap(My.Resources.llamadox)
                    ' PPNS and DASJ rows have both column 2 and column 3 tagged "disabled". DIARIO
                    ' DE CONTRATO rows (the Else branch below) have only column 2 tagged.
                    row.Cells(3).Tag = "disabled"
                    row.Cells(2).Value = New Bitmap(My.Resources.llamadox)
                    row.Cells(2).Tag = "disabled"

                ElseIf Trim(row.Cells("TIPOCONTRATO").Value) = "DASJ" Then
                    row.Cells("TIPO").Value = "DASJ Sin uso"
                    row.Cells(3).Value = New Bitmap(My.Resources.llamadox)
                    row.Cells(3).Tag = "disabled"
                    row.Cells(2).Value = New Bitmap(My.Resources.llamadox)
                    row.Cells(2).Tag = "disabled"

                Else
                    row.Cells("TIPO").Value = "Contrato"
                End If
            Else
                row.Cells(2).Value = New Bitmap(My.Resources.llamadox)
                row.Cells(2).Tag = "disabled"
            End If

            'inserto color para ver la semaforizacion
            If Trim(row.Cells("tipocontrato").Value) IsNot DBNull.Value Then
                If Trim(row.Cells("tipocontrato").Value) = "MENSUAL" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.LightBlue
                    row.Cells("CLIENTE").Style.ForeColor = Color.Black
                End If

                If Trim(row.Cells("tipocontrato").Value) = "FIN DE OBRA" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Black
                    row.Cells("CLIENTE").Style.ForeColor = Color.White

                End If

                If Trim(row.Cells("tipocontrato").Value) = "SEMANAL" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.DarkBlue
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If

                If Trim(row.Cells("tipocontrato").Value) = "INDEFINIDO" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Black
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If

                If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE 2 A 4 DIAS" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.DarkGray
                    row.Cells("CLIENTE").Style.ForeColor = Color.White
                End If

                If Trim(row.Cells("tipocontrato").Value) = "DIARIO" Then
                    row.Cells("CLIENTE").Style.BackColor = Color.White
                    row.Cells("CLIENTE").Style.ForeColor = Color.Black

                End If

                ' This comes after the plain DIARIO case, so a DIARIO request whose end date is
                ' after its start date turns blue instead of white.
                If Trim(row.Cells("tipocontrato").Value) = "DIARIO" And row.Cells("FECHAFIN").Value > row.Cells("FECHAINICIO").Value Then
                    row.Cells("CLIENTE").Style.BackColor = Color.Blue
                    row.Cells("CLIENTE").Style.ForeColor = Color.White

                End If

            End If

            'cambiamos color de las contabilizadas.
            If row.Cells("CONTABILIZADA").Value IsNot DBNull.Value Then
                If row.Cells("CONTABILIZADA").Value = "S" Then
                    If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                        If row.Cells("ESTADO").Value = "C" Then
                            ' Counted requests in state C or F turn CATEGORIA yellow, and those in
                            ' state P turn it red. Requests that are not counted keep their
                            ' colour.
                            row.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                        End If
                        If row.Cells("ESTADO").Value = "F" Then
                            row.Cells("CATEGORIA").Style.BackColor = Color.Yellow
                        End If
                        If row.Cells("ESTADO").Value = "P" Then
                            row.Cells("CATEGORIA").Style.BackColor = Color.Red
                        End If

                    End If

                End If
            End If

            'condicion para el color de contratos
            If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" Then
                ' This runs after the contract-type colours above, so DIARIO DE CONTRATO rows
                ' always end up orange in CLIENTE.
                row.Cells("CLIENTE").Style.BackColor = Color.DarkOrange
                ' TRABAJADOR is coloured in this order and the last match wins: white for DIARIO
                ' DE CONTRATO, pink if confirmed, olive if CONTRATO is above "0", red if ESTADO is
                ' "P".
                row.Cells("trabajador").Style.BackColor = Color.White
            End If

            If row.Cells("CONFIRMADO").Value IsNot DBNull.Value Then
                If row.Cells("CONFIRMADO").Value = "S" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.LightPink

                End If

            End If

            If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" Then
                totalMarca = totalMarca + 1
            End If

            If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" And row.Cells("CONFIRMADO").Value = "S" Then
                totalConf = totalConf + 1
            End If

            If Trim(row.Cells("Total").Value) = Trim(row.Cells("Confirmados").Value) Then 'pinto la cabecera de veces
                ' Total and Confirmados are compared as trimmed text. Equal text gives dark green
                ' and anything else gives dark red.
                row.Cells("Total").Style.BackColor = Color.DarkGreen
                row.Cells("Total").Style.ForeColor = Color.White
            Else
                row.Cells("Total").Style.BackColor = Color.DarkRed
                row.Cells("Total").Style.ForeColor = Color.White
            End If


            If row.Cells("CONTRATO").Value IsNot DBNull.Value Then
                If row.Cells("CONTRATO").Value > "0" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Olive
                End If
            End If

            If row.Cells("ESTADO").Value IsNot DBNull.Value Then

                If row.Cells("ESTADO").Value = "P" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Red
                End If
            End If
            If row.Cells("OBSERVACIONPEDAL").Value IsNot DBNull.Value Then
                If row.Cells("OBSERVACIONPEDAL").Value = "P" Then
                    ' A "P" observation marks both the entry and exit hour cells.
                    row.Cells("HORAENTRADA").Style.BackColor = Color.Orange
                    row.Cells("HORASALIDA").Style.BackColor = Color.Orange
                End If
            End If
        Next
    End Sub
End Class
