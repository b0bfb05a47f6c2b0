' Prepares the new-request reception form. On load it reads the companies and work centres the
' current user may see, over a connection held open for the whole handler. It colours the header
' panels by company, fills the company list and the centre combo, then loads pending validated
' client requests into the grid. Shared state travels through AsignacionVariables: varAutorizado
' and IDEmpleado choose between per-employee and unrestricted queries, and VarAcceso picks the
' department and the category filter. The handler writes back Dpto, valorCentroNP, FORMAPEDIDO and
' other values for later steps, while the contract-type combo handler shows the extra substitution
' fields and stores the chosen type.
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json

Partial Public Class RecepcionNuevaPeticion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each change of contract type. TextBox7RNPE and TextBox16RNPE are cleared first so a
    ''' value typed for one type never carries over. SUSTITUCION shows the two boxes, Label19 and
    ''' the substitution panel. TEMPORAL shows the boxes and label but hides the panel. Any other
    ''' value hides and disables all of them.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4RNPE.SelectedIndexChanged
        TextBox16RNPE.Text = ""
        TextBox7RNPE.Text = ""
        Dim Resultdiasfinicio As Long

        ' Counts day boundaries between the two pickers and adds two; e.g. pickers on day 1 and
        ' day 10 of the same month give 9 + 2 = 11.
        Resultdiasfinicio = DateDiff(DateInterval.Day, DateTimePicker1RNPE.Value, DateTimePicker2RNPE.Value) + 2

        If ComboBox4RNPE.Text = "SUSTITUCION" Or ComboBox4RNPE.Text = "TEMPORAL" Then
            If ComboBox4RNPE.Text = "SUSTITUCION" Then
                Panel7susPC.Visible = True
            Else
                Panel7susPC.Visible = False
            End If
            TextBox7RNPE.Enabled = True
            TextBox16RNPE.Enabled = True
            TextBox7RNPE.Visible = True
            TextBox16RNPE.Visible = True
            Label19.Visible = True

        Else
            TextBox7RNPE.Enabled = False
            TextBox16RNPE.Enabled = False
            TextBox7RNPE.Visible = False
            TextBox16RNPE.Visible = False
            Label19.Visible = False
            Panel7susPC.Visible = False
        End If
        ' Stores the raw combo text, so an empty or unexpected selection is stored as it stands.
        AsignacionVariables.ResTipoContrato = ComboBox4RNPE.Text
    End Sub
    Private Sub RecepcionNuevaPeticion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        Dim Conexion As SqlConnection
        Conexion = New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ' Every Exit Sub inside this Using block still disposes the connection, and each early
        ' exit resets the cursor to Default before leaving.
        Using Conexion
        Conexion.Open()
        If Conexion.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim ConsultaEmp As String = ""
        ' "N" restricts the list to companies linked to the employee in DETALLEEMPLEADOS; any
        ' other value lists every company. Both queries exclude 2, 7, 8 and 0 and sort descending,
        ' so row 0 is the highest remaining company number.
        If (AsignacionVariables.varAutorizado = "N") Then
            ConsultaEmp = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @IDEmpleado 
         group by EMPRESA,epnombre order by EMPRESA desc"
        Else
            ConsultaEmp = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If

        Dim CadenadeEmpresas As String = ""

        Dim Cmd As New SqlCommand(ConsultaEmp, Conexion)
        ' The parameter is added in both cases; the unrestricted query simply doesn't reference
        ' it.
        Cmd.Parameters.AddWithValue("@IDEmpleado", CStr(AsignacionVariables.IDEmpleado))
        Dim Dt As New DataTable
        Dim Da As New SqlDataAdapter(Cmd)
        Try
            Da.Fill(Dt)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' The comma list is built only for restricted users with more than one company; e.g. rows
        ' 9, 5, 1 give "9,5,1". With a single company it stays empty.
        If (AsignacionVariables.varAutorizado = "N") Then
            If Dt.Rows.Count > 1 Then
                For contDt = 0 To Dt.Rows.Count - 1
                    If CadenadeEmpresas = "" Then
                        CadenadeEmpresas = Convert.ToString(Dt.Rows(contDt)("EMPRESA"))
                    Else
                        CadenadeEmpresas = CadenadeEmpresas & "," & Convert.ToString(Dt.Rows(contDt)("EMPRESA"))
                    End If
                Next
            End If
        End If
        ListBoxempguvGC.Items.Clear()
        ListBoxempguvGC.ForeColor = Color.White
        For i = 0 To Dt.Rows.Count - 1
            ' Each row becomes a listavvr item holding the company name to show and the company id
            ' kept hidden.
            Dim lv1 As New listavvr
            lv1.CampoVisible = Convert.ToString(Dt.Rows(i)("epnombre"))
            lv1.CampoOculto = Convert.ToString(Dt.Rows(i)("EMPRESA"))
            ListBoxempguvGC.Items.Add(lv1)


            ' Row 0 is read on every pass, so after the loop valorEmpresacpcl and the panel colour
            ' match the first, highest-numbered company whatever the row count. With no rows the
            ' loop never runs and the field keeps its earlier value.
            Me.valorEmpresacpcl = Convert.ToString(Dt.Rows(0)("EMPRESA"))

            ' Companies 1, 3, 4, 5, 6 and 9 each get their own colour on the three panels; any
            ' other value leaves them white.
            Select Case Me.valorEmpresacpcl
                Case 1
                    Panel2.BackColor = Color.DarkGreen
                    Panel3.BackColor = Color.DarkGreen
                    Panel5.BackColor = Color.DarkGreen
                Case 3
                    Panel2.BackColor = Color.DimGray
                    Panel3.BackColor = Color.DimGray
                    Panel5.BackColor = Color.DimGray
                Case 4
                    Panel2.BackColor = Color.SaddleBrown
                    Panel3.BackColor = Color.SaddleBrown
                    Panel5.BackColor = Color.SaddleBrown
                Case 5
                    Panel2.BackColor = Color.DarkBlue
                    Panel3.BackColor = Color.DarkBlue
                    Panel5.BackColor = Color.DarkBlue
                Case 6
                    Panel2.BackColor = Color.Crimson
                    Panel3.BackColor = Color.Crimson
                    Panel5.BackColor = Color.Crimson
                Case 9
                    Panel2.BackColor = Color.DarkViolet
                    Panel3.BackColor = Color.DarkViolet
                    Panel5.BackColor = Color.DarkViolet
                Case Else
                    Panel2.BackColor = Color.White
                    Panel3.BackColor = Color.White
                    Panel5.BackColor = Color.White
            End Select
        Next

        ListBoxempguvGC.Select()
        ' Owner-draw mode makes the list call ListBoxempguvGC_DrawItem for each item, so item text
        ' comes from that handler rather than the default rendering.
        ListBoxempguvGC.DrawMode = DrawMode.OwnerDrawFixed
        AddHandler ListBoxempguvGC.DrawItem, AddressOf ListBoxempguvGC_DrawItem
        Dim varempelegida = valorEmpresacpcl
        Dim Consulta As String = ""

        ' The centre query uses the single company picked above; with one parameter, IN (@Empresa)
        ' matches exactly that value. Restricted users see only their own centres in that company,
        ' others see every centre linked to it in DETALLECENTROS. The unrestricted query returns
        ' no empresa column.
        If (AsignacionVariables.varAutorizado = "N") Then
            Consulta = ("SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (@Empresa) and IDEMPLEADO = @IDEmpleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc")
        Else
            Consulta = ("SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (@Empresa) 
        group by ctrid,ctrcentro order by ctrcentro desc")
        End If


        Dim Cmd2 As New SqlCommand(Consulta, Conexion)
        Cmd2.Parameters.AddWithValue("@Empresa", varempelegida)
        Cmd2.Parameters.AddWithValue("@IDEmpleado", CStr(AsignacionVariables.IDEmpleado))
        Dim Dt2 As New DataTable
        Dim Da2 As New SqlDataAdapter(Cmd2)
        Try
            Da2.Fill(Dt2)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", vbCritical)
            Me.Cursor = Cursors.Default

            Exit Sub
        End Try
        ' VB array bounds are inclusive, so rows 1 to Count are used, with column 1 holding the
        ' company and column 2 the centre; index 0 stays empty.
        Dim centrosdisp(Dt2.Rows.Count, 10)

        Dim CadenadeCentros As String = ""

        Dim intcontfilas, intcontcolumnas As Integer
        intcontfilas = 0

        intcontcolumnas = 0
        ' Filled only for restricted users with more than one centre; otherwise intcontfilas stays
        ' 0 and the loop below does nothing.
        If (AsignacionVariables.varAutorizado = "N") Then
            If Dt2.Rows.Count > 1 Then
                For contDt = 0 To Dt2.Rows.Count - 1
                    intcontfilas = intcontfilas + 1
                    intcontcolumnas = 1
                    centrosdisp(intcontfilas, intcontcolumnas) = Convert.ToString(Dt2.Rows(contDt)("EMPRESA"))
                    centrosdisp(intcontfilas, intcontcolumnas + 1) = Convert.ToString(Dt2.Rows(contDt)("CENTRO"))

                Next
            End If
        End If

        ' Example: employee 15 with rows (5,20) and (5,31) yields " AND ( (idempleado = '15' and
        ' centro = '20' and empresa = '5') or (idempleado = '15' and centro = '31' and empresa =
        ' '5'))" after the wrapping below.
        For contDt = 1 To intcontfilas
            If centrosdisp(contDt, 1) <> "" Then
                If CadenadeCentros = "" Then
                    CadenadeCentros = " (idempleado = '" & AsignacionVariables.IDEmpleado & "' and centro = '" & centrosdisp(contDt, 2) & "' and empresa = '" & centrosdisp(contDt, 1) & "')"
                Else
                    CadenadeCentros = CadenadeCentros & " or (idempleado = '" & AsignacionVariables.IDEmpleado & "' and centro = '" & centrosdisp(contDt, 2) & "' and empresa = '" & centrosdisp(contDt, 1) & "')"
                End If
            End If
        Next

        CadenadeCentros = " AND (" & CadenadeCentros & ")"


        ' Binding all of Dt2 lists every centre. ValueMember CENTRO makes SelectedValue return the
        ' centre id. After binding, the first row (highest name in descending order) is selected,
        ' and that is what valorCentroNP picks up.
        With ComboBox2RNPEx
            .DataSource = Dt2
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With

        ComboBox2RNPEx.DropDownStyle = ComboBoxStyle.DropDownList

        AsignacionVariables.valorCentroNP = ComboBox2RNPEx.SelectedValue



        ' Uses the ConexionPrivavia field, not the local connection; the adapter opens and closes
        ' it itself when it is closed. The left join with IS NULL keeps categories in catego that
        ' have no row in EnlaceDptoCat.
        Dim CmdEmpCentro As New SqlCommand("select cacodigo from no3001.dbo.catego left join PRIVAVIA.DBO.EnlaceDptoCat on cacodigo = IDCATEGORIA
                                    where IDCATEGORIA is null", ConexionPrivavia)
        Dim DtEmpCentro As New DataTable
        Dim DaEmpCentro As New SqlDataAdapter(CmdEmpCentro)
        Try
            DaEmpCentro.Fill(DtEmpCentro)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' This is only a warning: after the message the load carries on.
        If DtEmpCentro.Rows.Count > "0" Then
            MsgBox("Hay categorias no definidas en la tabla de asignación, ponte en contacto con informática para incluirla", vbCritical)
            Me.Cursor = Cursors.Default
        End If

        AsignacionVariables.VarBBDD = "1"

        ' VarAcceso selects the department. Writing the combo Text selects the matching list item
        ' when one exists, and the next Select relies on that. Codes 2, 13, 14 and 12 also lock
        ' the quantity box. Unknown codes set Dpto to Restauracion without touching the combo.
        Select Case AsignacionVariables.VarAcceso
            Case "8"
                AsignacionVariables.Dpto = "Restauracion"
                ComboBox6RNPE.Text = "Restauracion"
            Case "4"
                AsignacionVariables.Dpto = "Cocina"
                ComboBox6RNPE.Text = "Cocina"
            Case "2"
                AsignacionVariables.Dpto = "PisosETT"
                ComboBox6RNPE.Text = "PisosETT"
                CantidadRNPE.Enabled = False
            Case "13"
                AsignacionVariables.Dpto = "PisosNH"
                ComboBox6RNPE.Text = "PisosNH"
                CantidadRNPE.Enabled = False
            Case "14"
                AsignacionVariables.Dpto = "PisosPP"
                ComboBox6RNPE.Text = "PisosPP"
                CantidadRNPE.Enabled = False
            Case "12"
                AsignacionVariables.Dpto = "RRHH"
                ComboBox6RNPE.Text = "RRHH"
                CantidadRNPE.Enabled = False
            Case Else
                AsignacionVariables.Dpto = "Restauracion"

        End Select
        AsignacionVariables.valorCentroNP = ComboBox2RNPEx.SelectedValue

        ' This second pass works from the combo's selected item and sets VarHABITAOHORAS: "H" for
        ' Restauracion, Cocina and RRHH, "A" for the Pisos departments. If nothing is selected no
        ' case matches and VarHABITAOHORAS keeps its previous value. No access code above sets
        ' PisosAD.
        Select Case ComboBox6RNPE.SelectedItem
            Case "Restauracion"
                AsignacionVariables.Dpto = "Restauracion"
                VarHABITAOHORAS = "H"
            Case "Cocina"
                AsignacionVariables.Dpto = "Cocina"
                VarHABITAOHORAS = "H"
            Case "PisosAD"
                AsignacionVariables.Dpto = "PisosAD"
                VarHABITAOHORAS = "A"
                CantidadRNPE.Enabled = False
            Case "RRHH"
                AsignacionVariables.Dpto = "RRHH"
                CantidadRNPE.Enabled = False
                VarHABITAOHORAS = "H"
            Case "PisosPP"
                AsignacionVariables.Dpto = "PisosPP"
                CantidadRNPE.Enabled = False
                VarHABITAOHORAS = "A"
            Case "PisosNH"
                AsignacionVariables.Dpto = "PisosNH"
                CantidadRNPE.Enabled = False
                VarHABITAOHORAS = "A"
            Case "PisosETT"
                AsignacionVariables.Dpto = "PisosETT"
                VarHABITAOHORAS = "A"
                CantidadRNPE.Enabled = False
        End Select
        ' Clears the chosen worker, client and Label23 before any choice is made on this form.
        AsignacionVariables.ResTrabajador = ""
        AsignacionVariables.ResTrabajadorSYDANIA = ""
        Label23.Text = ""
        AsignacionVariables.Cli = ""

        Me.Cursor = Cursors.WaitCursor

        ' Dpto is overwritten with the selected item here, so later code sees the combo selection
        ' rather than the access-code mapping above.
        AsignacionVariables.Dpto = ComboBox6RNPE.SelectedItem
        AsignacionVariables.FORMAPEDIDO = ComboBox3RNPE.SelectedItem
        ' The date comes from the server's GETDATE. Because of FROM Restauracion, a row comes back
        ' only when that table has at least one row, which the Rows(0) read below needs.
        Dim CmdFECHASERVER As New SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM Restauracion ", ConexionPrivavia)
        Dim DtFECHASERVER As New DataTable
        Dim DaFECHASERVER As New SqlDataAdapter(CmdFECHASERVER)
        Try
            DaFECHASERVER.Fill(DtFECHASERVER)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Stored as text through Convert.ToString, so its format follows the current culture.
        Me.FECHASERVER = Convert.ToString(DtFECHASERVER.Rows(0)("FECHASERVER"))

        Dim mostrarsoloeventualesstring As String = ""

        ' Exactly one of three results: access 8 keeps category types '1' and '2', access 10
        ' applies no filter, and any other code keeps types above '2'. The text is appended as raw
        ' SQL to the request query below.
        If AsignacionVariables.VarAcceso = "8" Then 'Restauracion
            If mostrarsoloeventualesstring = "" Then
                mostrarsoloeventualesstring = " and (PCTIPOCAT = '1' or PCTIPOCAT = '2')"
            Else
                mostrarsoloeventualesstring &= " and (PCTIPOCAT = '1' or PCTIPOCAT = '2')"
            End If
        End If

        If AsignacionVariables.VarAcceso <> "8" And AsignacionVariables.VarAcceso <> "10" Then
            If mostrarsoloeventualesstring = "" Then
                mostrarsoloeventualesstring = " and (PCTIPOCAT > '2')"
            Else
                mostrarsoloeventualesstring &= " and (PCTIPOCAT > '2')"
            End If
        End If
        If AsignacionVariables.VarAcceso = "10" Then
            mostrarsoloeventualesstring = ""
        End If

        ' Loads requests that are not completed, are validated and have contract type 'C',
        ' earliest start first. The grid setup below addresses columns by their position in this
        ' SELECT list, so adding or reordering fields shifts every header and width.
        Dim Cmd4 As New SqlCommand("SELECT 
            [IDPETCLI]
            ,[PCLIENTE]
            ,[PCSUBCLIENTE]
            ,[PCCATEGORIA]
            ,[PCFECHAINICIO]
            ,[PCFECHAFIN],[PCHORAENTRADA]
            ,[PCHORASALIDA]
            ,[PCHORAS],PCCANTIDAD
            ,[PCFECHA],[PCOBSERVACIONES],[PCCOMPLETADA],PCPROYECTO,[PCUBICACION]
            ,[PCGRUPO],[PCIDCLIENTE]
      ,[PCIDSUBCLIENTE]
      ,[PCCANTIDAD]
      ,[PCIDCATEGORIA],[PCEMPRESA]
      ,[PCCENTRO],NombreCompleto,[PCPAXRESUELTAS],PCTIPOCAT,NombreCompleto ,PCTIPOCONTRATOSG,PCNOMBRESUS,PCDNISUS,PCSSSUS,PCMOTIVOSUS,pcidpadre2,PCIMPREVISTO
        FROM EMPLEADO INNER JOIN
                         PETICIONESCLIENTES ON EMPLEADO.Id = PETICIONESCLIENTES.PCIDEMP where PCCOMPLETADA = 'N' 
        and PCVALIDADO = 'S' and PCTIPOCONTRATO = 'C'  " & mostrarsoloeventualesstring & "  
        ORDER BY PCFECHAINICIO ", ConexionPrivavia)
        Dim Da4 As New SqlDataAdapter(Cmd4)
        Try
            ' Fill adds rows to whatever dt4Rp already holds.
            Da4.Fill(Me.dt4Rp)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim ContPet_cl = Me.dt4Rp.Rows.Count
        DataGridViewPetCli.DataSource = Me.dt4Rp

        ' PCCANTIDAD and NombreCompleto each appear twice in the SELECT. The adapter renames the
        ' second copies, which sit at positions 18 and 25 and are hidden below.
        Me.DataGridViewPetCli.Columns(0).HeaderText = "Nº"
        Me.DataGridViewPetCli.Columns(0).Width = 70

        Me.DataGridViewPetCli.Columns(1).HeaderText = "Cliente"
        Me.DataGridViewPetCli.Columns(1).Width = 180

        Me.DataGridViewPetCli.Columns(2).HeaderText = "Subcliente"
        Me.DataGridViewPetCli.Columns(2).Width = 180

        Me.DataGridViewPetCli.Columns(3).HeaderText = "Categoria"
        Me.DataGridViewPetCli.Columns(3).Width = 160

        Me.DataGridViewPetCli.Columns(4).HeaderText = "Inicio"
        Me.DataGridViewPetCli.Columns(4).Width = 80

        Me.DataGridViewPetCli.Columns(5).HeaderText = "Fin"
        Me.DataGridViewPetCli.Columns(5).Width = 80

        Me.DataGridViewPetCli.Columns(6).HeaderText = "Entrada"
        Me.DataGridViewPetCli.Columns(6).Width = 50

        Me.DataGridViewPetCli.Columns(7).HeaderText = "Salida"
        Me.DataGridViewPetCli.Columns(7).Width = 50

        Me.DataGridViewPetCli.Columns(8).HeaderText = "Horas"
        Me.DataGridViewPetCli.Columns(8).Width = 50

        Me.DataGridViewPetCli.Columns(9).HeaderText = "Cant"
        Me.DataGridViewPetCli.Columns(9).Width = 35

        Me.DataGridViewPetCli.Columns(10).HeaderText = "Fecha Pet."
        Me.DataGridViewPetCli.Columns(10).Width = 100

        Me.DataGridViewPetCli.Columns(11).HeaderText = "Observaciones"
        Me.DataGridViewPetCli.Columns(11).Width = 150

        ' Positions 12 and 13 hold PCCOMPLETADA and PCPROYECTO.
        Me.DataGridViewPetCli.Columns(12).Visible = False

        Me.DataGridViewPetCli.Columns(13).Visible = False

        Me.DataGridViewPetCli.Columns(14).HeaderText = "Ubicación"
        Me.DataGridViewPetCli.Columns(14).Width = 150
        Me.DataGridViewPetCli.Columns(15).HeaderText = "Grupo"
        Me.DataGridViewPetCli.Columns(15).Width = 150
        Me.DataGridViewPetCli.Columns(16).Visible = False
        Me.DataGridViewPetCli.Columns(17).Visible = False
        Me.DataGridViewPetCli.Columns(18).Visible = False
        Me.DataGridViewPetCli.Columns(19).Visible = False
        Me.DataGridViewPetCli.Columns(20).Visible = False
        Me.DataGridViewPetCli.Columns(21).Visible = False
        Me.DataGridViewPetCli.Columns(22).HeaderText = "Pedido por"
        Me.DataGridViewPetCli.Columns(22).Width = 150
        Me.DataGridViewPetCli.Columns(23).Visible = False
        Me.DataGridViewPetCli.Columns(24).Visible = False
        Me.DataGridViewPetCli.Columns(25).Visible = False
        Me.DataGridViewPetCli.Columns(26).HeaderText = "Tipo petición"
        Me.DataGridViewPetCli.Columns(26).Width = 100
        Me.DataGridViewPetCli.Columns(27).HeaderText = "Nombre sustitución"
        Me.DataGridViewPetCli.Columns(27).Width = 150
        Me.DataGridViewPetCli.Columns(28).HeaderText = "DNI/NIE"
        Me.DataGridViewPetCli.Columns(28).Width = 90
        Me.DataGridViewPetCli.Columns(29).HeaderText = "SS"
        Me.DataGridViewPetCli.Columns(29).Width = 100
        Me.DataGridViewPetCli.Columns(30).HeaderText = "Motivo"
        Me.DataGridViewPetCli.Columns(30).Width = 200
        Me.DataGridViewPetCli.Columns(31).Visible = False

        Me.DataGridViewPetCli.Columns(32).Visible = False
        ' Only headers 0 to 30 are coloured; positions 31 and 32 are hidden anyway.
        For CONTCOLORCELDA = 0 To 30
            Me.DataGridViewPetCli.Columns(CONTCOLORCELDA).HeaderCell.Style.BackColor = Color.Orange
        Next
        ' Restores the cursor on the success path; each earlier exit restores it itself.
        Me.Cursor = Cursors.Default
        End Using
    End Sub
End Class
