' Runs the search for a request-listing form. It turns the form's filters into SQL fragments and
' builds one SELECT over Restauracion. When CheckBox7conett is ticked, that SELECT is joined by
' UNION to a second one that picks up rows stored under company '1' but tagged in ZONA for the
' selected company and client. The result fills the shared table dt8p4, which is bound to
' DataGridViewVerPetPis. Filter text for the main branch collects in the form-level Cadena1, and
' for the union branch in cadenita3 and inseckt; user-entered values travel as SQL parameters.
' After binding, four action columns are inserted once and headers and widths are set by position.
' A pass over the rows then recolours cells, rewrites the TIPO text and counts contract-day rows
' for three summary labels, so it needs the columns to be in place first.
Imports System.IO.Path
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Threading.Thread
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Math
Imports Microsoft.Reporting.WinForms
Imports Newtonsoft.Json
Imports System.Net.Http



Partial Public Class VerPeticionesPisos
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click


        ListBox1.Visible = False


        ' Users with access "7" must enter a client. Without one the search stops here, before any
        ' counter, cursor or grid is touched.
        If VarAcceso = "7" Then

            If TextBox11PP.Text = "" Then


                MsgBox("Falta poner el cliente")
                Exit Sub

            End If

        End If

        ' These counters are module-level and reset on every search. They feed Label11, Label13
        ' and Label15 at the end.
        totalMarca = 0
        totalConf = 0
        ' The wait cursor is set only after the early Exit Sub, so a refused search leaves the
        ' normal cursor.
        Cursor = Cursors.WaitCursor


        Dim id As String
        Dim einzz As String = ""
        ' inseckt stays Nothing unless a worker is entered. Concatenating Nothing with & gives an
        ' empty string, so the union branch then gets no worker condition.
        Dim inseckt As Object

        ' With CheckBoxcatVPETTp ticked no department condition is added. Otherwise the combo text
        ' picks one, and unmatched text also adds none. The same einzz fragment goes into both
        ' branches.
        If CheckBoxcatVPETTp.Checked = False Then

            id = ComboBoxcatVPETTp.Text

            Select Case id

                Case "Sala"

                    einzz = " and iddpto = '1'"

                Case "Cocina"

                    einzz = " and iddpto = '2'"

                Case "Pisos"

                    einzz = " and iddpto = '3'"

                Case "Otros"

                    ' "Otros" is the only choice that matches a range of departments rather than a
                    ' single one.
                    einzz = " and iddpto > '3'"

                Case Else

                    einzz = ""

            End Select

        Else

            einzz = ""

        End If

        ' The center and company are sent as @centro and @empresa. The company also drives the
        ' ZONA test in the union branch.
        valorCentroVPP = ComboBox2.SelectedValue
        valorEmpresaVPP = empseleccionadaguvpp


        ' From the second search on, the grid's DataSource is dt8p4, which is bound below.
        ' Clearing its rows here stops Fill from mixing the new results with the previous search's
        ' rows.
        dtLimpia = Me.DataGridViewVerPetPis.DataSource

        If Not dtLimpia Is Nothing Then

            dtLimpia.Rows.Clear()

        End If

        USUARIOTXT = ""
        ' Mid converts the picker's Date to text in the current culture and keeps the first ten
        ' characters. That is the date part without the time when the culture writes dates with
        ' ten characters.
        USUARIOTXT = Mid(DateTimePicker1VPPIS.Value, 1, 10)
        USUARIOTXT2 = ""
        USUARIOTXT2 = Mid(DateTimePicker2VPPIS.Value, 1, 10)

        ' Cadena1 holds the extra conditions for the main SELECT and cadenita3 those for the union
        ' branch. Both are form-level and are rebuilt on each click.
        Cadena1 = ""
        cadenita3 = ""

        ' A worker number filters both branches through @idtrabajador: Cadena1 covers the main
        ' SELECT and inseckt the union branch.
        If TextBox1.Text <> "" Then

            TTIALD = TextBox1.Text

            If Cadena1 = "" Then
                Cadena1 = " and idtrabajador = @idtrabajador"

            Else
                Cadena1 = Cadena1 & " and idtrabajador = @idtrabajador"

            End If



            inseckt = " and idtrabajador = @idtrabajador"

        End If

        ' Every fragment is joined with AND, so each ticked checkbox narrows the result further.
        ' This one leaves out the 'DIARIO DE CONTRATO' and 'PRESENCIA SIN' types in both branches.
        If CheckBox1.Checked = True Then

            If Cadena1 = "" Then

                Cadena1 = " and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')"

            Else

                Cadena1 = Cadena1 & " and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')"

            End If

            If cadenita3 = "" Then
                cadenita3 = "  and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')"
            Else
                cadenita3 = cadenita3 & " and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')"
            End If

        End If


        ' CheckBox3 keeps only 'DIARIO DE CONTRATO' rows, in both branches.
        If CheckBox3.Checked = True Then

            If Cadena1 = "" Then

                Cadena1 = " and tipocontrato = 'DIARIO DE CONTRATO'"


            Else

                Cadena1 = Cadena1 & " and tipocontrato = 'DIARIO DE CONTRATO'"

            End If


            If cadenita3 = "" Then
                cadenita3 = " and tipocontrato = 'DIARIO DE CONTRATO'"
            Else
                cadenita3 = cadenita3 & " and tipocontrato = 'DIARIO DE CONTRATO'"
            End If

        End If

        ' Pending keeps contract-day requests whose Restauracion.id has no pisos row with a
        ' matching IDPETICION. It is added to both branches.
        If CheckBoxPendientes.Checked = True Then


            If Cadena1 = "" Then

                Cadena1 = " AND TIPOCONTRATO = 'DIARIO DE CONTRATO' and Restauracion.id not in (select IDPETICION from pisos where Restauracion.id = IDPETICION)"


            Else

                Cadena1 = Cadena1 & " AND TIPOCONTRATO = 'DIARIO DE CONTRATO' and Restauracion.id not in (select IDPETICION from pisos where Restauracion.id = IDPETICION)"

            End If


            If cadenita3 = "" Then
                cadenita3 = " AND TIPOCONTRATO = 'DIARIO DE CONTRATO' and Restauracion.id not in (select IDPETICION from pisos where Restauracion.id = IDPETICION)"
            Else

                cadenita3 = cadenita3 & "  AND TIPOCONTRATO = 'DIARIO DE CONTRATO' and Restauracion.id not in (select IDPETICION from pisos where Restauracion.id = IDPETICION)"

            End If


        End If


        ' The client filter goes only into Cadena1. The union branch selects its client through
        ' the ZONA code in @varidcli instead.
        If TextBox11PP.Text <> "" Then


            If Cadena1 = "" Then

                Cadena1 = " and Restauracion.idcliente = @idcliente"

            Else

                Cadena1 = Cadena1 & " and Restauracion.idcliente = @idcliente"

            End If


        End If

        ' A subclient matches on idsubcliente or on characters 9 to 11 of ZONA2 (start 9, length
        ' 3), in the main SELECT only. CLI2VPP is set only here, yet @idsubcliente is sent on
        ' every search. It has an effect only when this fragment is present.
        If ComboBox3.Text <> "" Then

            CLI2VPP = ComboBox3.SelectedValue

            If Cadena1 = "" Then

                Cadena1 = " and (Restauracion.idsubcliente = @idsubcliente or SUBSTRING(ZONA2,9,3) = @idsubcliente) "

            Else

                Cadena1 = Cadena1 & " and (Restauracion.idsubcliente = @idsubcliente or SUBSTRING(ZONA2,9,3) = @idsubcliente)  "

            End If

        End If

        cadenita4 = ""
        ' Both ends of the range are inclusive, and both branches use it.
        Dim consultapreFECHAS As String = " and (fechainicio >= @fechadesde and fechainicio <= @fechahasta)"

        Dim consultapreACTIVOSNONOS As String = ""

        Dim consultaedempresa As String = ""

        ' The join and the department condition apply to the main query and to the union
        ' branch.
        If VarAcceso <> "10" And varAutorizado = "N" Then

            ' For users whose access is not "10" and who are not authorised, rows are limited
            ' through DETALLEEMPLEADOS, which links company, center, client and subclient to
            ' employees. One request can match several employee rows, so the SELECT DISTINCT in
            ' both branches returns each identical row once.
            consultaedempresa = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on DETALLEEMPLEADOS.empresa = Restauracion.EMPRESA and DETALLEEMPLEADOS.centro = Restauracion.CENTRO and DETALLEEMPLEADOS.idcliente = Restauracion.IDCLIENTE and Restauracion.IDSUBCLIENTE = DETALLEEMPLEADOS.idsubcliente
                                     inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO"

            ' The DPTO and NivelAcceso test uses @dpto, taken from the trimmed VarIDDPTOUsuario.
            consultapreACTIVOSNONOS = " and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)"

            ' With CheckBoxguardia unticked, the join narrows to assignments of the employee in
            ' IDEmpleado and the department test is dropped.
            If CheckBoxguardia.Checked = False Then
                consultaedempresa = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on DETALLEEMPLEADOS.empresa = Restauracion.EMPRESA and DETALLEEMPLEADOS.centro = Restauracion.CENTRO and DETALLEEMPLEADOS.idcliente = Restauracion.IDCLIENTE
                and Restauracion.IDSUBCLIENTE = DETALLEEMPLEADOS.idsubcliente and DETALLEEMPLEADOS.IDEMPLEADO = @idempleado"
                consultapreACTIVOSNONOS = ""
            End If

        End If

        ' CheckBox7conett adds a second SELECT with the same 50 columns in the same order. UNION
        ' requires that match, so a column added to one list must be added to the other at the
        ' same position. UNION also drops rows that both branches return.
        If CheckBox7conett.Checked = True Then

            Dim doc As String = ""
            Dim dni As String = ""

            ' Pads the client code to 3 digits, e.g. "5" becomes "005" and "42" becomes "042". An
            ' empty entry or one longer than 3 characters leaves VarIdcli empty, so the union
            ' branch adds no rows rather than those of an earlier search's client.
            VarIdcli = ""
            If Len(TextBox11PP.Text) > 0 Then
                If Len(TextBox11PP.Text) = 2 Then VarIdcli = "0" & TextBox11PP.Text
                If Len(TextBox11PP.Text) = 1 Then VarIdcli = "00" & TextBox11PP.Text
                If Len(TextBox11PP.Text) = 3 Then VarIdcli = TextBox11PP.Text
            End If

            ' This branch reads rows of company '1' in the chosen center whose ZONA holds the
            ' selected company in its first character and the padded client in the next three. For
            ' example, company "2" with client "5" matches a ZONA starting "2005". It reuses the
            ' date range, cadenita3, einzz, inseckt, the state test and the access condition, but
            ' not the client or subclient filters.
            cadenita4 = "union
            SELECT distinct idpadre,Restauracion.id, 'P' AS TIPO,cast(Restauracion.idcliente as NVARCHAR) + ' ' + Restauracion.CLIENTE as cliente,cast(Restauracion.idsubcliente as NVARCHAR) + ' ' +  SUBCLIENTE as SUBCLIENTE,CATEGORIA, IDTRABAJADOR, 
         TRABAJADOR,IMPRESO,FECHAINICIO, 
		 FECHAFIN, HORAENTRADA,HORASALIDA,horas, SALON, TIPOCONTRATO, PEDIDOPOR , Restauracion.OBSERVACIONES, GUARDIA, CONFIRMADO, CONTABILIZADA,modificada,ESTADO,departamento,STATUS, Restauracion.empresa,Restauracion.centro,
         Restauracion.idcliente,Restauracion.idsubcliente,CONTRATO, RECIBIDOPOR,IDCATEGORIA,tipotrabajo,okentrada,oksalida,zona,isnull(CPD,0) as CPD,IDPETICIONN4,grupo,HORASCONTRATO,LETRACONTRATO,IDDPTO,proyecto,contraserv,linea,MOTIVOIMPREVISTO,imprevisto,zona2, Restauracion.CLIENTE as cliente2,SUBCLIENTE as SUBCLIENTE2
		 FROM Restauracion 
        " & consultaedempresa & " 

         WHERE  (RESTAURACION.EMPRESA = '1') AND (RESTAURACION.CENTRO = @centro) 
         AND TIPOCONTRATO = 'DIARIO DE CONTRATO'     
         And SUBSTRING(ZONA,1,1) = @empresa AND SUBSTRING(ZONA,2,3) = @varidcli 
         " & consultapreFECHAS & " AND IDPADRE IS NOT NULL " & cadenita3 & " " & einzz & " " & inseckt & "
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) " & consultapreACTIVOSNONOS & " "

        Else

            cadenita4 = ""

        End If

        If DataGridViewVerPetPis.CurrentCell IsNot Nothing Then DataGridViewVerPetPis.CurrentCell.Selected = False

        Dim consulta As Object

        ' ESTADO <> 'F' and ESTADO <> 'C' are unknown for NULL, so without the OR ESTADO IS NULL
        ' rows with no state would be dropped. The ORDER BY follows the union fragment, so it
        ' sorts the combined result by company descending, then idpadre, id and entry time.
        consulta = "SELECT distinct idpadre,Restauracion.id, 'P' AS TIPO,cast(Restauracion.idcliente as NVARCHAR) + ' ' + CLIENTE as cliente, cast(Restauracion.idsubcliente as NVARCHAR) + ' ' +  SUBCLIENTE as SUBCLIENTE,CATEGORIA, IDTRABAJADOR, TRABAJADOR,IMPRESO,FECHAINICIO, 
		 FECHAFIN, HORAENTRADA,HORASALIDA,horas, SALON, TIPOCONTRATO, PEDIDOPOR , Restauracion.OBSERVACIONES, GUARDIA, CONFIRMADO, CONTABILIZADA,modificada,ESTADO,departamento,STATUS, Restauracion.empresa,Restauracion.centro,
         Restauracion.idcliente,Restauracion.idsubcliente,CONTRATO, RECIBIDOPOR,IDCATEGORIA,tipotrabajo,okentrada,oksalida,zona,isnull(CPD,0) as CPD,IDPETICIONN4,grupo,HORASCONTRATO,LETRACONTRATO,IDDPTO,proyecto,contraserv,linea,MOTIVOIMPREVISTO,imprevisto,zona2, Restauracion.CLIENTE as cliente2,SUBCLIENTE as SUBCLIENTE2
		 FROM Restauracion 
        " & consultaedempresa & " 
         WHERE  (Restauracion.EMPRESA = @empresa AND Restauracion.CENTRO = @centro) " & consultapreFECHAS & " and 
         IDPADRE IS NOT NULL " & Cadena1 & " " & einzz & " AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) " & consultapreACTIVOSNONOS & " 
         " & cadenita4 & " 
         order by Restauracion.empresa desc,idpadre, Restauracion.id,HORAENTRADA"

        ' All ten parameters are added on every search, whether or not their fragment is in the
        ' text; the server ignores those the statement does not use. The & "" turns a Nothing
        ' variable into an empty string. A parameter whose value is Nothing counts as not
        ' supplied, and the command fails if the statement refers to it.
        Dim comando As SqlCommand = New SqlCommand(consulta, ConexionPrivavia)
        comando.Parameters.AddWithValue("@idtrabajador", TextBox1.Text)
        comando.Parameters.AddWithValue("@idcliente", TextBox11PP.Text)
        comando.Parameters.AddWithValue("@varidcli", VarIdcli & "")
        comando.Parameters.AddWithValue("@fechadesde", USUARIOTXT & "")
        comando.Parameters.AddWithValue("@fechahasta", USUARIOTXT2 & "")
        comando.Parameters.AddWithValue("@empresa", valorEmpresaVPP & "")
        comando.Parameters.AddWithValue("@centro", valorCentroVPP & "")
        comando.Parameters.AddWithValue("@idsubcliente", CLI2VPP & "")
        comando.Parameters.AddWithValue("@idempleado", IDEmpleado & "")
        comando.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario) & "")

        Dim adaptador As SqlDataAdapter = New SqlDataAdapter(comando)

        ' Fill adds or refreshes rows in the existing dt8p4 instead of replacing the table. That
        ' is why its rows were cleared through dtLimpia first.
        adaptador.Fill(dt8p4)

        Dim cuentaventana As Integer


        cuentaventana = dt8p4.Rows.Count

        Me.DataGridViewVerPetPis.DataSource = dt8p4

        ' contaCOM2 lets the four action columns be inserted only while it is 0. They remain in
        ' the grid afterwards, so data columns start at index 4.
        If contaCOM2 = 0 Then

            Me.DataGridViewVerPetPis.Columns.Insert(0, BotConfirma)
            Me.DataGridViewVerPetPis.Columns.Insert(1, BotMODIFICAR)
            Me.DataGridViewVerPetPis.Columns.Insert(2, BotELIMINAR)
            Me.DataGridViewVerPetPis.Columns.Insert(3, BotDIARIO)
            contaCOM2 = 1

        End If

        ' Positions follow the SELECT list shifted by four. Index 4 is idpadre, 10 IDTRABAJADOR
        ' (shown as "SYDANIA"), 19 TIPOCONTRATO, 27 departamento, 34 RECIBIDOPOR, and 37 and 38
        ' okentrada and oksalida. Reordering the SELECT moves every header onto a different
        ' column.
        Me.DataGridViewVerPetPis.Columns(4).HeaderText = "Nº"
        Me.DataGridViewVerPetPis.Columns(4).Width = 50

        Me.DataGridViewVerPetPis.Columns(5).HeaderText = "Petición"
        Me.DataGridViewVerPetPis.Columns(5).Width = 60

        Me.DataGridViewVerPetPis.Columns(6).HeaderText = "T"
        Me.DataGridViewVerPetPis.Columns(6).Width = 55


        Me.DataGridViewVerPetPis.Columns(7).HeaderText = "Cliente"
        Me.DataGridViewVerPetPis.Columns(7).Width = 180

        Me.DataGridViewVerPetPis.Columns(8).HeaderText = "Subcliente"
        Me.DataGridViewVerPetPis.Columns(8).Width = 100

        Me.DataGridViewVerPetPis.Columns(9).HeaderText = "Categoria"
        Me.DataGridViewVerPetPis.Columns(9).Width = 130

        Me.DataGridViewVerPetPis.Columns(10).HeaderText = "SYDANIA"
        Me.DataGridViewVerPetPis.Columns(10).Width = 40

        Me.DataGridViewVerPetPis.Columns(11).HeaderText = "Trabajador"
        Me.DataGridViewVerPetPis.Columns(11).Width = 150

        Me.DataGridViewVerPetPis.Columns(12).HeaderText = "I"
        Me.DataGridViewVerPetPis.Columns(12).Width = 30

        Me.DataGridViewVerPetPis.Columns(13).HeaderText = "Inicio"
        Me.DataGridViewVerPetPis.Columns(13).Width = 70

        Me.DataGridViewVerPetPis.Columns(14).HeaderText = "Fin"
        Me.DataGridViewVerPetPis.Columns(14).Width = 70

        Me.DataGridViewVerPetPis.Columns(15).HeaderText = "Entrada"
        Me.DataGridViewVerPetPis.Columns(15).Width = 45

        Me.DataGridViewVerPetPis.Columns(16).HeaderText = "Salida"
        Me.DataGridViewVerPetPis.Columns(16).Width = 45

        Me.DataGridViewVerPetPis.Columns(17).HeaderText = "H"
        Me.DataGridViewVerPetPis.Columns(17).Width = 30

        Me.DataGridViewVerPetPis.Columns(18).HeaderText = "Salon"
        Me.DataGridViewVerPetPis.Columns(18).Width = 100

        Me.DataGridViewVerPetPis.Columns(19).HeaderText = "Tipo Contrato"
        Me.DataGridViewVerPetPis.Columns(19).Width = 100

        Me.DataGridViewVerPetPis.Columns(20).HeaderText = "Pedido por"
        Me.DataGridViewVerPetPis.Columns(20).Width = 100

        Me.DataGridViewVerPetPis.Columns(21).HeaderText = "Observaciones"
        Me.DataGridViewVerPetPis.Columns(21).Width = 150

        Me.DataGridViewVerPetPis.Columns(22).HeaderText = "G"
        Me.DataGridViewVerPetPis.Columns(22).Width = 30

        ' Indexes 23 to 26 are CONFIRMADO, CONTABILIZADA, modificada and ESTADO. They are hidden
        ' but still read by name in the row loop.
        Me.DataGridViewVerPetPis.Columns(23).Visible = False
        Me.DataGridViewVerPetPis.Columns(24).Visible = False
        Me.DataGridViewVerPetPis.Columns(25).Visible = False
        Me.DataGridViewVerPetPis.Columns(26).Visible = False

        Me.DataGridViewVerPetPis.Columns(27).HeaderText = "DPTO"
        Me.DataGridViewVerPetPis.Columns(27).Width = 80

        ' Indexes 28 to 33 are STATUS, empresa, centro, idcliente, idsubcliente and CONTRATO. They
        ' are hidden but used for colouring and the TIPO text.
        Me.DataGridViewVerPetPis.Columns(28).Visible = False
        Me.DataGridViewVerPetPis.Columns(29).Visible = False
        Me.DataGridViewVerPetPis.Columns(30).Visible = False
        Me.DataGridViewVerPetPis.Columns(31).Visible = False
        Me.DataGridViewVerPetPis.Columns(32).Visible = False
        Me.DataGridViewVerPetPis.Columns(33).Visible = False

        Me.DataGridViewVerPetPis.Columns(34).HeaderText = "Hecho por"
        Me.DataGridViewVerPetPis.Columns(34).Width = 100

        Me.DataGridViewVerPetPis.Columns(35).Visible = False
        Me.DataGridViewVerPetPis.Columns(36).Visible = False

        Me.DataGridViewVerPetPis.Columns(37).HeaderText = "E"
        Me.DataGridViewVerPetPis.Columns(37).Width = 25
        Me.DataGridViewVerPetPis.Columns(38).HeaderText = "S"
        Me.DataGridViewVerPetPis.Columns(38).Width = 25
        Me.DataGridViewVerPetPis.Columns(39).Visible = False
        Me.DataGridViewVerPetPis.Columns(40).Visible = False
        Me.DataGridViewVerPetPis.Columns(41).Visible = False
        Me.DataGridViewVerPetPis.Columns(42).Visible = False
        Me.DataGridViewVerPetPis.Columns(43).Visible = False
        Me.DataGridViewVerPetPis.Columns(44).Visible = False
        Me.DataGridViewVerPetPis.Columns(45).Visible = False
        Me.DataGridViewVerPetPis.Columns(46).Visible = False
        Me.DataGridViewVerPetPis.Columns(47).Visible = False
        Me.DataGridViewVerPetPis.Columns(48).Visible = False
        Me.DataGridViewVerPetPis.Columns(49).Visible = False
        Me.DataGridViewVerPetPis.Columns(50).Visible = False
        Me.DataGridViewVerPetPis.Columns(51).Visible = False

        ' The orange headers span the action columns and every data column up to oksalida at index
        ' 38.
        For contador = 0 To 38
            DataGridViewVerPetPis.Columns(contador).HeaderCell.Style.BackColor = Color.Orange
        Next


        DataGridViewVerPetPis.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewVerPetPis.Columns(37).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewVerPetPis.Columns(38).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        SUMA = 0
        SUMA2 = 0

        ' Values written in this pass (TIPO, FECHAINICIO, FECHAFIN) go into dt8p4's bound rows,
        ' while styles stay on the grid. When several checks colour the same cell, the later one
        ' wins, so the order of the checks decides the final colour.
        For Each fila As DataGridViewRow In Me.DataGridViewVerPetPis.Rows

            ' Convert.ToString turns DBNull into an empty string, so rows without a contract type
            ' are not counted. For example, 12 contract-day rows with 9 confirmed give labels of
            ' 12, 9 and 3.
            If Trim(Convert.ToString(fila.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" Then

                totalMarca = totalMarca + 1

            End If


            If Trim(Convert.ToString(fila.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" And Convert.ToString(fila.Cells("CONFIRMADO").Value) = "S" Then

                totalConf = totalConf + 1


            End If

            ' ESTADO colours the category cell: C and F yellow, X light sky blue, L light green.
            ' Any other value leaves it unchanged.
            If Not fila.Cells("ESTADO").Value Is DBNull.Value Then

                If fila.Cells("ESTADO").Value = "C" Then

                    fila.Cells("CATEGORIA").Style.BackColor = Color.Yellow

                End If

                If fila.Cells("ESTADO").Value = "F" Then

                    fila.Cells("CATEGORIA").Style.BackColor = Color.Yellow

                End If

                If fila.Cells("ESTADO").Value = "X" Then

                    fila.Cells("CATEGORIA").Style.BackColor = Color.LightSkyBlue

                End If

                If fila.Cells("ESTADO").Value = "L" Then

                    fila.Cells("CATEGORIA").Style.BackColor = Color.LightGreen

                End If

            End If

            ' SYDANIA holds STATUS, with NULL read as "N". A contract-day row with no status
            ' therefore gets the IndianRed marker.
            Dim SYDANIA As Object

            If Not fila.Cells("STATUS").Value Is DBNull.Value Then

                SYDANIA = fila.Cells("STATUS").Value

            Else

                SYDANIA = "N"

            End If

            If Not fila.Cells("TIPOCONTRATO").Value Is DBNull.Value Then

                If Trim(fila.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And SYDANIA = "N" Then

                    fila.Cells("TIPO").Style.BackColor = Color.IndianRed

                End If

                If Trim(fila.Cells("TIPOCONTRATO").Value) = "DIARIO DE CONTRATO" And SYDANIA = "S" Then

                    fila.Cells("TIPO").Style.BackColor = Color.LightSeaGreen

                End If

            End If

            ' These four tests overwrite the 'P' that the SELECT put in TIPO. Each pair differs
            ' only in the empresa test and sets the same text. The result is "Presencia" for
            ' contract-day rows and "Contrato" for all others, whatever the company.
            If Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) = "DIARIO DE CONTRATO" And fila.Cells("empresa").Value = "1" Then

                fila.Cells("TIPO").Value = "Presencia"

            End If

            If Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) <> "DIARIO DE CONTRATO" And fila.Cells("empresa").Value = "1" Then

                fila.Cells("TIPO").Value = "Contrato"

            End If

            If Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) = "DIARIO DE CONTRATO" And fila.Cells("empresa").Value <> "1" Then

                fila.Cells("TIPO").Value = "Presencia"

            End If

            If Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) <> "DIARIO DE CONTRATO" And fila.Cells("empresa").Value <> "1" Then

                fila.Cells("TIPO").Value = "Contrato"

            End If

            ' PPNS and DASJ rows replace that text and put imgLlamadox, tagged "disabled", in
            ' action cells 2 and 3. Cell 2's image is replaced again at the end of the loop, but
            ' its Tag stays "disabled".
            If Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) = "PPNS" Then

                fila.Cells("TIPO").Value = "PPNS Sin uso"
                fila.Cells(3).Value = imgLlamadox
                fila.Cells(3).Tag = "disabled"
                fila.Cells(2).Value = imgLlamadox
                fila.Cells(2).Tag = "disabled"

            End If

            If Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) = "DASJ" Then


                fila.Cells("TIPO").Value = "DASJ Sin uso"
                fila.Cells(3).Value = imgLlamadox
                fila.Cells(3).Tag = "disabled"
                fila.Cells(2).Value = imgLlamadox
                fila.Cells(2).Tag = "disabled"

            End If

            ' Rows with NULL tipocontrato skip this whole block, including the confirmation and
            ' CONTABILIZADA colours.
            If fila.Cells("tipocontrato").Value Is DBNull.Value Then
            Else

                If Trim(fila.Cells("tipocontrato").Value) = "MENSUAL" Then

                    fila.Cells("CLIENTE").Style.BackColor = Color.LightBlue
                    fila.Cells("CLIENTE").Style.ForeColor = Color.Black

                End If

                If Trim(fila.Cells("tipocontrato").Value) = "FIN DE OBRA" Then

                    fila.Cells("CLIENTE").Style.BackColor = Color.Black
                    fila.Cells("CLIENTE").Style.ForeColor = Color.White

                End If

                If Trim(fila.Cells("tipocontrato").Value) = "SEMANAL" Then

                    fila.Cells("CLIENTE").Style.BackColor = Color.DarkBlue
                    fila.Cells("CLIENTE").Style.ForeColor = Color.White

                End If


                If Trim(fila.Cells("tipocontrato").Value) = "INDEFINIDO" Then

                    fila.Cells("CLIENTE").Style.BackColor = Color.Black
                    fila.Cells("CLIENTE").Style.ForeColor = Color.White


                End If

                If Trim(fila.Cells("tipocontrato").Value) = "DIARIO DE 2 A 4 DIAS" Then

                    fila.Cells("CLIENTE").Style.BackColor = Color.DarkGray
                    fila.Cells("CLIENTE").Style.ForeColor = Color.White

                End If

                If Trim(fila.Cells("tipocontrato").Value) = "DIARIO" Then

                    fila.Cells("CLIENTE").Style.BackColor = Color.White
                    fila.Cells("CLIENTE").Style.ForeColor = Color.Black

                End If

                ' A DIARIO row whose end date is after its start date turns the white set just
                ' above into blue. AndAlso stops before the comparison when either date is NULL.
                If Trim(fila.Cells("tipocontrato").Value) = "DIARIO" AndAlso fila.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso fila.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso fila.Cells("FECHAFIN").Value > fila.Cells("FECHAINICIO").Value Then

                    fila.Cells("CLIENTE").Style.BackColor = Color.Blue
                    fila.Cells("CLIENTE").Style.ForeColor = Color.White

                End If

                ' The CONTABILIZADA and contract-day checks below can replace this pink.
                If Not fila.Cells("CONFIRMADO").Value Is DBNull.Value Then
                    If fila.Cells("CONFIRMADO").Value = "S" Then
                        fila.Cells("TRABAJADOR").Style.BackColor = Color.LightPink
                    End If
                End If


                ' For rows with CONTABILIZADA "S", ESTADO colours the worker cell. F is the
                ' exception and colours the category cell.
                If Not fila.Cells("CONTABILIZADA").Value Is DBNull.Value Then


                    If fila.Cells("CONTABILIZADA").Value = "S" Then

                        If Not fila.Cells("ESTADO").Value Is DBNull.Value Then

                            If fila.Cells("ESTADO").Value = "C" Then

                                fila.Cells("TRABAJADOR").Style.BackColor = Color.Yellow

                            End If

                            If fila.Cells("ESTADO").Value = "F" Then

                                fila.Cells("CATEGORIA").Style.BackColor = Color.Yellow

                            End If


                            If fila.Cells("ESTADO").Value = "X" Then

                                fila.Cells("TRABAJADOR").Style.BackColor = Color.LightSkyBlue

                            End If

                            If fila.Cells("ESTADO").Value = "L" Then

                                fila.Cells("TRABAJADOR").Style.BackColor = Color.LightGreen

                            End If

                        End If

                    End If
                End If

                ' This runs after the confirmation and CONTABILIZADA colours and overrides them
                ' for contract-day rows. The CONTRATO test after this block can still recolour the
                ' worker cell.
                If Trim(fila.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" Then

                    fila.Cells("CLIENTE").Style.BackColor = Color.DarkOrange
                    fila.Cells("trabajador").Style.BackColor = Color.White

                End If

            End If

            ' A CONTRATO above "0" makes the worker cell olive. ESTADO "P" then turns it red, and
            ' only while CONTRATO is not NULL.
            If Not fila.Cells("CONTRATO").Value Is DBNull.Value Then

                If fila.Cells("CONTRATO").Value > "0" Then

                    fila.Cells("TRABAJADOR").Style.BackColor = Color.Olive

                End If

                If Not fila.Cells("ESTADO").Value Is DBNull.Value Then

                    If fila.Cells("ESTADO").Value = "P" Then


                        fila.Cells("TRABAJADOR").Style.BackColor = Color.Red

                    End If

                End If

            End If

            ' For access "7", INDEFINIDO and FIN DE OBRA rows whose end date has passed get black
            ' date cells and both dates emptied. The next test empties FECHAFIN on every such row,
            ' expired or not. The DBNull check comes first with AndAlso, so a NULL end date is
            ' never compared.
            If VarAcceso = "7" Then


                If fila.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso Trim(fila.Cells("FECHAFIN").Value) < Date.Now And (Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) = "INDEFINIDO" Or Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) = "FIN DE OBRA") Then
                    fila.Cells("FECHAINICIO").Style.BackColor = Color.Black
                    fila.Cells("FECHAFIN").Style.BackColor = Color.Black
                    fila.Cells("FECHAFIN").Value = DBNull.Value
                    fila.Cells("FECHAinicio").Value = DBNull.Value

                End If

                If Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) = "INDEFINIDO" Or Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value)) = "FIN DE OBRA" Then

                    fila.Cells("FECHAFIN").Value = DBNull.Value

                End If

            End If

            ' okentrada and oksalida show red for "N" and green with white text for "S".
            If Trim(fila.Cells("okentrada").Value) = "N" Then

                fila.Cells("okentrada").Style.BackColor = Color.Red
                fila.Cells("okentrada").Style.ForeColor = Color.Black

            End If

            If Trim(fila.Cells("oksalida").Value) = "N" Then

                fila.Cells("oksalida").Style.BackColor = Color.Red
                fila.Cells("oksalida").Style.ForeColor = Color.Black

            End If


            If Trim(fila.Cells("okentrada").Value) = "S" Then

                fila.Cells("okentrada").Style.BackColor = Color.Green
                fila.Cells("okentrada").Style.ForeColor = Color.White

            End If

            If Trim(fila.Cells("oksalida").Value) = "S" Then

                fila.Cells("oksalida").Style.BackColor = Color.Green
                fila.Cells("oksalida").Style.ForeColor = Color.White

            End If

            ' Access "7" users get imgLlamadox in action cells 1 and 2 instead of the edit and
            ' cancel images.
            If VarAcceso = "7" Then

                fila.Cells(1).Value = imgLlamadox
                fila.Cells(2).Value = imgLlamadox

            Else

                fila.Cells(1).Value = imgEditar
                fila.Cells(2).Value = imgCancelar


            End If

        Next

        ' Label15 shows contract-day rows minus confirmed ones. The default cursor comes back only
        ' here, at the normal end of the search.
        cadenita = ""
        Cadena1 = ""
        Label11.Text = totalMarca
        Label13.Text = totalConf
        Label15.Text = totalMarca - totalConf
        Cursor = Cursors.Default

    End Sub

End Class
