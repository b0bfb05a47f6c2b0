' Builds a yearly grid that counts, for one company, centre and year, the distinct days each
' worker spent on each of seven categories per client, with one column per month and a row total.
' Load and the company-list click fill the company list and the centre combo, which keep the
' shared fields valorEmpresaCA and valorCentroCa current. PictureBox1_Click runs the query with
' those fields into the shared table dt6xca and then computes each row's total. The two search
' boxes filter dt6xca's default view, and a header click reapplies the layout. PictureBox2_Click
' copies whatever rows the grid shows into a new Excel sheet, and the guard checkbox widens the
' company list after a confirmation and a logged reason.
Imports System.Data.SqlClient
Imports Microsoft.Office.Core


Public Class CuadranteAnual
    Dim DIARIO As Object = ""
    Dim DIARIOC As Object = ""
    Dim TOTALHORAS As Decimal
    Dim TOTALHORASTTI As Decimal
    Dim TOTALHORASTTIN1 As Decimal
    Dim TOTALHORASTTIN2 As Decimal
    Dim TOTALHORASTTIN3 As Decimal
    Dim dtLimpia As New DataTable
    Dim lineas As Integer = 1
    Dim DiasMes(31) As String
    Dim FiltroHoras = ""
    Dim ANNO = ""
    Dim MES = ""
    Dim CantiArray As Integer = 1
    Dim MatrizDias(75, CantiArray)
    Dim MatrizGUARDAR(100, 4)
    Dim dtLimpia3 As New DataTable
    Dim cuantosGuardar As Integer = 1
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
    Dim cuantoslineasexecl
    Dim verdatosgs = ""
    Dim verdatosgs2 = ""
    Dim VarEstado = ""
    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim FechaSalida2B As String
    Dim FechaSalida3B As String
    Dim FECHASERVER As Date
    ''' <summary>
    ''' Running sum used by the total pass over each grid row; it is reset to 0 after each row so
    ''' the sums do not carry over from one row to the next.
    ''' </summary>
    Dim totalParcial As Decimal = 0
    Dim total As Decimal = 0
    ''' <summary>
    ''' Connection for the worker name search and the worker lookup. It is never opened explicitly;
    ''' each SqlDataAdapter.Fill opens it and closes it again.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    ''' <summary>
    ''' Connection used by PictureBox1_Click for the yearly query. Load, the company click and the
    ''' guard checkbox declare a local connection with the same name, which hides this field inside
    ''' those methods.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim cadenatra
    Dim cadenatra2
    Dim cadena3
    Dim VarIdcli
    Dim cadenita = ""
    Dim cadenita3 = ""
    Dim cadenita4 = ""
    Dim cadenita2 = ""
    Dim cadenitaA = ""
    ''' <summary>
    ''' Result table of the yearly query. The grid binds to it, the two search boxes set its
    ''' DefaultView.RowFilter, and the grid's DataSource points back to this same object between
    ''' queries.
    ''' </summary>
    Dim dt6xca As New DataTable

    ''' <summary>
    ''' Owner-drawn company list. Each item shows its company name; codes 1, 3, 4, 5, 6 and 9 get
    ''' their own background colour and the others a white one.
    ''' </summary>
    Private Sub ListBoxempguvCP_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBoxempguvCA.DrawItem
        ' Verificar que el índice del elemento sea válido
        If e.Index >= 0 AndAlso e.Index < ListBoxempguvCA.Items.Count Then
            ' Obtener el texto del elemento
            Dim text As String = ListBoxempguvCA.Items(e.Index).ToString()

            ' Definir el color de fondo según el texto
            Dim backgroundColor As Color
            Dim backgroundColor2 As Color = Color.White
            ' elidca is a form-level field, left holding whichever item was painted last. The
            ' Click handler sets it from SelectedItem before reading it.
            elidca = TryCast(ListBoxempguvCA.Items(e.Index), listavvr)
            ' CampoOculto is a String. Comparing it with the integer cases converts it, so "1"
            ' matches Case 1; any code without a colour falls to Case Else.
            Select Case elidca.CampoOculto
                Case 1
                    backgroundColor = Color.DarkGreen
                Case 3
                    backgroundColor = Color.DimGray
                Case 4
                    backgroundColor = Color.SaddleBrown
                Case 5
                    backgroundColor = Color.DarkBlue
                Case 6
                    backgroundColor = Color.Crimson
                Case 9
                    backgroundColor = Color.DarkViolet
                Case Else
                    backgroundColor = Color.White
            End Select


            ' Pintar el fondo del elemento
            e.DrawBackground()
            ' The brush is created per item and disposed by Using, so repainting a long list does
            ' not accumulate brushes.
            Using backBrush As New SolidBrush(backgroundColor)
                e.Graphics.FillRectangle(backBrush, e.Bounds)
            End Using

            ' Dibujar el texto del elemento
            e.Graphics.DrawString(text, ListBoxempguvCA.Font, If(backgroundColor = Color.White, Brushes.Black, Brushes.White), e.Bounds)

            ' Dibujar el foco si es necesario
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                ' The focus rectangle is drawn only on the selected item, on top of the custom
                ' background.
                e.DrawFocusRectangle()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Set while painting the company list; ListBoxempguvCP_Click sets it from the selected item
    ''' before reading it.
    ''' </summary>
    Dim elidca As listavvr
    Dim empseleccionadaguvCA
    ''' <summary>
    ''' List item that shows a company name and carries its code. The code is kept as text, so later
    ''' comparisons and SQL parameters receive strings such as "3".
    ''' </summary>
    Class listavvr
        Public Property CampoVisible As String
        Public Property CampoOculto As String

        ''' <summary>
        ''' A ListBox without a DisplayMember shows each item's ToString, so this is what puts the
        ''' company name on screen.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return CampoVisible
        End Function
    End Class
    Dim primercentro = 0
    Dim valorEmpresaCA
    ''' <summary>
    ''' Selected centre id from ComboBox2CUPISa. It is refreshed from SelectedValue before each
    ''' query so the query uses what the combo shows.
    ''' </summary>
    Dim valorCentroCa
    ''' <summary>
    ''' Prepares the form: the current year, the companies the user may see, the colour of the first
    ''' company and its centres. Any failure to connect or query shows a message and leaves the
    ''' lists unfilled.
    ''' </summary>
    Private Sub CuadranteAnual_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim vbAno As Integer
        vbAno = DateAndTime.Year(Date.Now)
        ' The year is kept as combo text and later sent as a string @ANNO; SQL Server converts it
        ' to an integer when comparing it with YEAR(fechainicio).
        ComboBox5CUPISa.Text = vbAno

        Dim vbMes As Integer
        vbMes = DateAndTime.Month(Date.Now)

        Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ' A local connection, hiding the field of the same name, so the queries below run on this
        ' open connection.
        ConexionPrivavia.Open()
        If ConexionPrivavia.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        'EMPRESA
        Dim consulta As String = ""
        ' Users with varAutorizado "N" see only the companies in their own employee detail rows.
        ' Everyone else sees every company. Both variants exclude codes 2, 7, 8 and 0, and both
        ' sort by code descending.
        If AsignacionVariables.varAutorizado = "N" Then
            consulta = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @IDEMPLEADO 
         group by EMPRESA,epnombre order by EMPRESA desc"

        Else
            consulta = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If

        Dim cadenaCO As String = ""
        Dim COMANDOCO As New SqlCommand(consulta, ConexionPrivavia)
        ' @IDEMPLEADO is added in both cases. The query text decides whether it is referenced, and
        ' an unreferenced parameter does no harm.
        COMANDOCO.Parameters.AddWithValue("@IDEMPLEADO", AsignacionVariables.IDEmpleado)
        Dim DATATABLECO As New DataTable
        Dim DAco As New SqlDataAdapter(COMANDOCO)
        Try
            DAco.Fill(DATATABLECO)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        If AsignacionVariables.varAutorizado = "N" Then
            If DATATABLECO.Rows.Count > 1 Then
                For B = 0 To DATATABLECO.Rows.Count - 1
                    If cadenaCO = "" Then
                        cadenaCO = Convert.ToString(DATATABLECO.Rows(B)("EMPRESA"))
                    Else
                        cadenaCO = cadenaCO & "," & Convert.ToString(DATATABLECO.Rows(B)("EMPRESA"))
                    End If
                Next
            End If
        End If

        ' The list is rebuilt from scratch, so items from an earlier load never remain.
        ListBoxempguvCA.Items.Clear()
        ListBoxempguvCA.ForeColor = Color.White
        For i As Integer = 0 To DATATABLECO.Rows.Count - 1
            Dim item As New listavvr()
            ' Establecer el objeto asociado con el elemento
            item.CampoVisible = Convert.ToString(DATATABLECO.Rows(i)("epnombre"))
            item.CampoOculto = Convert.ToString(DATATABLECO.Rows(i)("EMPRESA"))
            ' Añadir el elemento a la ListBox
            ListBoxempguvCA.Items.Add(item)
            ' This always reads row 0, so after the loop the current company is the first row,
            ' which is the highest code because of the descending order. Example: rows 9, 5 and 3
            ' give "9", and the panels turn DarkViolet. With no rows the loop never runs and
            ' valorEmpresaCA stays unset.
            valorEmpresaCA = Convert.ToString(DATATABLECO.Rows(0)("EMPRESA"))
            ' Same colour map as the owner-drawn list, applied to the three panels so they match
            ' the chosen company.
            Select Case valorEmpresaCA
                Case 1
                    Panel1.BackColor = Color.DarkGreen
                    Panel3.BackColor = Color.DarkGreen
                    Panel5.BackColor = Color.DarkGreen
                Case 3
                    Panel1.BackColor = Color.DimGray
                    Panel3.BackColor = Color.DimGray
                    Panel5.BackColor = Color.DimGray
                Case 4
                    Panel1.BackColor = Color.SaddleBrown
                    Panel3.BackColor = Color.SaddleBrown
                    Panel5.BackColor = Color.SaddleBrown
                Case 5
                    Panel1.BackColor = Color.DarkBlue
                    Panel3.BackColor = Color.DarkBlue
                    Panel5.BackColor = Color.DarkBlue
                Case 6
                    Panel1.BackColor = Color.Crimson
                    Panel3.BackColor = Color.Crimson
                    Panel5.BackColor = Color.Crimson
                Case 9

                    Panel1.BackColor = Color.DarkViolet
                    Panel3.BackColor = Color.DarkViolet
                    Panel5.BackColor = Color.DarkViolet

                Case Else
                    Panel1.BackColor = Color.White
                    Panel3.BackColor = Color.White
                    Panel5.BackColor = Color.White
            End Select
        Next
        ' Owner drawing is turned on after the items are in place, so every item is painted by
        ' ListBoxempguvCP_DrawItem with its company colour.
        ListBoxempguvCA.Select()
        ListBoxempguvCA.DrawMode = DrawMode.OwnerDrawFixed
        ' Removing before adding means repeated runs of this code, here and in
        ' CheckBoxguardia_CheckedChanged, do not attach the painter more than once.
        RemoveHandler ListBoxempguvCA.DrawItem, AddressOf ListBoxempguvCP_DrawItem
        AddHandler ListBoxempguvCA.DrawItem, AddressOf ListBoxempguvCP_DrawItem

        Dim Empresa = valorEmpresaCA
        '--------------------------------------------------------------------------------------------------------------
        'CENTROS

        Dim consulta2 As String = ""
        ' Centres for "N" users come from their own detail rows. With the guard box checked, the
        ' centres of everyone in their department whose access level is neither 700 nor 7 are
        ' included. Other users get every centre linked to the company.
        If AsignacionVariables.varAutorizado = "N" Then
            If CheckBoxguardia.Checked = True Then
                consulta2 = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (@EMPRESA) and DPTO = @DPTO AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"
            Else
                consulta2 = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (@EMPRESA) and IDEMPLEADO = @IDEMPLEADO 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
            End If
        Else
            consulta2 = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (@EMPRESA) 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If

        Dim COMANDO As New SqlCommand(consulta2, ConexionPrivavia)
        ' @EMPRESA carries a single code, so IN (@EMPRESA) behaves as an equality test. Example:
        ' "5" matches company 5 only. If no company was loaded, Convert.ToString of an unset value
        ' gives an empty string.
        COMANDO.Parameters.AddWithValue("@EMPRESA", Convert.ToString(Empresa))
        COMANDO.Parameters.AddWithValue("@DPTO", Trim(AsignacionVariables.VarIDDPTOUsuario))
        COMANDO.Parameters.AddWithValue("@IDEMPLEADO", AsignacionVariables.IDEmpleado)
        Dim DATATABLEC As New DataTable
        Dim DAc2 As New SqlDataAdapter(COMANDO)
        Try
            DAc2.Fill(DATATABLEC)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Dim IntArray(DATATABLEC.Rows.Count, 10)
        Dim idc As String = ""
        Dim Fla As Integer = 0
        Dim col As Integer = 0
        If AsignacionVariables.varAutorizado = "N" Then
            If DATATABLEC.Rows.Count > 1 Then
                For B = 0 To DATATABLEC.Rows.Count - 1
                    Fla += 1
                    col = 1
                    IntArray(Fla, col) = Convert.ToString(DATATABLEC.Rows(B)("EMPRESA"))
                    IntArray(Fla, col + 1) = Convert.ToString(DATATABLEC.Rows(B)("CENTRO"))
                Next
            End If
        End If

        For B = 1 To Fla
            If IntArray(B, 1) <> "" Then
                If idc = "" Then
                    idc = " (idempleado = '" & AsignacionVariables.IDEmpleado & "' and centro = '" & IntArray(B, 2) & "' and empresa = '" & IntArray(B, 1) & "')"
                Else
                    idc = idc & " or (idempleado = '" & AsignacionVariables.IDEmpleado & "' and centro = '" & IntArray(B, 2) & "' and empresa = '" & IntArray(B, 1) & "')"
                End If
            End If
        Next
        idc = " AND (" & idc & ")"
        With ComboBox2CUPISa
            ' Binding the table makes the first centre the selection and raises
            ' SelectedIndexChanged, which already updates valorCentroCa; the read below repeats it
            ' after binding ends.
            .DataSource = DATATABLEC
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With
        ComboBox2CUPISa.DropDownStyle = ComboBoxStyle.DropDownList
        valorCentroCa = ComboBox2CUPISa.SelectedValue

        primercentro = 1

    End Sub
    ''' <summary>
    ''' Runs the yearly query for the current company, the selected centre, the year in
    ''' ComboBox5CUPISa and, if one is given, a single worker. It shows the result in the grid with
    ''' a computed total per row and restores the cursor on success or failure.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1CUPISa.Click
        AsignacionVariables.Cadena1 = ""
        Me.Cursor = Cursors.WaitCursor
        ' Clears any view filter so the grid is not left hiding rows of the new result.
        dt6xca.DefaultView.RowFilter = Nothing
        ' Emptying the search boxes raises their TextChanged handlers when they held text. Those
        ' handlers install a LIKE '%%' filter, which is removed again just before the fill.
        TextBoxBconc.Text = ""
        TextBoxBcli.Text = ""
        valorCentroCa = ComboBox2CUPISa.SelectedValue
        AsignacionVariables.Cadena1 = ""
        cadena3 = ""
        ' A worker code in TextBox1CUPISa adds an IDTRABAJADOR condition to every block of the
        ' query. An empty box leaves Cadena1 blank and all workers are included.
        If TextBox1CUPISa.Text <> "" Then
            If AsignacionVariables.Cadena1 = "" Then
                AsignacionVariables.Cadena1 = " AND IDTRABAJADOR = @IDTRABAJADOR"
            Else
                AsignacionVariables.Cadena1 = AsignacionVariables.Cadena1 + " AND IDTRABAJADOR = @IDTRABAJADOR"
            End If
        End If


        ANNO = ComboBox5CUPISa.Text

        Dim tj01 = ""
        Dim tj02 = ""
        Dim tj03 = ""
        Dim tj04 = ""
        Dim tj05 = ""
        ' Seven UNION ALL blocks share the same filters: status not C or F (or null), the contract
        ' type, a worker present, the year, company and centre. The blocks differ only in the
        ' labour code and the label: codes above 600 and below 800 give "Dias trabajados", 806
        ' "Baja", 800 "Vacaciones" (also matched on ANOVACACIONES), 807 "Dias Libres", 804
        ' "Asuntos propios", 803 "Ausencia justificada" and 805 "Sanción". The total column starts
        ' as the literal '0'.
        Dim consultaCco = " (SELECT  idtrabajador,trabajador,cliente, 'Dias trabajados' as vunombre , '0' as total,  [01] as Mes1,[02] as Mes2,[03] as Mes3, 
 [04] as Mes4,[05] as Mes5,[06] as Mes6,[07] as Mes7,[08] as Mes8,[09] as Mes9,[10] as Mes10,  [11] as Mes11,[12] as Mes12 
 from (SELECT  idtrabajador,trabajador,cliente, datepart(MONTH,FECHAINICIO) as Mes,    count(distinct  FECHAINICIO)   as horas2  
 FROM    
 RESTAURACION INNER JOIN PISOS ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN    
 no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo  inner join 
 no3001.dbo.clientes on IDCLIENTE = clcodigo and                                    clcentro = centro and clempresa = EMPRESA   
 inner join no3001.dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE  
 WHERE        ((RESTAURACION. ESTADO <> 'C' and ESTADO <> 'F')  OR RESTAURACION.ESTADO IS NULL) AND           
 TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (RESTAURACION.TRABAJADOR IS NOT NULL)  AND YEAR(fechainicio)= @ANNO  AND 
 (RESTAURACION.EMPRESA = @EMPRESA) AND (RESTAURACION.CENTRO = @CENTRO)    " & AsignacionVariables.Cadena1 & "               and (PISOS.idlabor > '600' and PISOS.idlabor < '800' )    
 
				group by idtrabajador,trabajador,FECHAINICIO,cliente)  s    
				PIVOT (sum ( HORAS2) for Mes in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],   
				[11], [12] )) as pvb)    

union all

 (SELECT  idtrabajador,trabajador,cliente, 'Baja' as vunombre , '0' as total,  [01] as Mes1,[02] as Mes2,[03] as Mes3, 
 [04] as Mes4,[05] as Mes5,[06] as Mes6,[07] as Mes7,[08] as Mes8,[09] as Mes9,[10] as Mes10,  [11] as Mes11,[12] as Mes12 
 from (SELECT  idtrabajador,trabajador,cliente, datepart(MONTH,FECHAINICIO) as Mes,    count(distinct  FECHAINICIO)   as horas2  
 FROM    
 RESTAURACION INNER JOIN PISOS ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN    
 no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo  inner join 
 no3001.dbo.clientes on IDCLIENTE = clcodigo and                                    clcentro = centro and clempresa = EMPRESA   
 inner join no3001.dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE  
 WHERE        ((RESTAURACION. ESTADO <> 'C' and ESTADO <> 'F')  OR RESTAURACION.ESTADO IS NULL) AND           
 TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (RESTAURACION.TRABAJADOR IS NOT NULL)  AND YEAR(fechainicio)=@ANNO  AND 
 (RESTAURACION.EMPRESA = @EMPRESA) AND (RESTAURACION.CENTRO = @CENTRO)      " & AsignacionVariables.Cadena1 & "              and PISOS.HABITACIONES > '0' and (PISOS.idlabor = '806' )    

				group by idtrabajador,trabajador,FECHAINICIO,cliente
				)  s    
				PIVOT (sum ( HORAS2) for Mes in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],   
				[11], [12] )) as pvb) 
				
union all

 (SELECT  idtrabajador,trabajador,cliente, 'Vacaciones' as vunombre , '0' as total,  [01] as Mes1,[02] as Mes2,[03] as Mes3, 
 [04] as Mes4,[05] as Mes5,[06] as Mes6,[07] as Mes7,[08] as Mes8,[09] as Mes9,[10] as Mes10,  [11] as Mes11,[12] as Mes12 
 from (SELECT idtrabajador,trabajador,cliente, datepart(MONTH,FECHAINICIO) as Mes,    count(distinct  FECHAINICIO)   as horas2  
 FROM    
 RESTAURACION INNER JOIN PISOS ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN    
 no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo  inner join 
 no3001.dbo.clientes on IDCLIENTE = clcodigo and                                    clcentro = centro and clempresa = EMPRESA   
 inner join no3001.dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE  
 WHERE        ((RESTAURACION. ESTADO <> 'C' and ESTADO <> 'F')  OR RESTAURACION.ESTADO IS NULL) AND           
 TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (RESTAURACION.TRABAJADOR IS NOT NULL)  AND YEAR(fechainicio)=@ANNO  AND 
 (RESTAURACION.EMPRESA = @EMPRESA) AND (RESTAURACION.CENTRO = @CENTRO)      " & AsignacionVariables.Cadena1 & "              and PISOS.HABITACIONES > '0' and (PISOS.idlabor = '800' )  
 and ANOVACACIONES = @ANNO
 
				group by idtrabajador,trabajador,FECHAINICIO,cliente
				)  s    
				PIVOT (sum ( HORAS2) for Mes in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],   
				[11], [12] )) as pvb) 
				
union all

 (SELECT idtrabajador,trabajador,cliente, 'Dias Libres' as vunombre , '0' as total,  [01] as Mes1,[02] as Mes2,[03] as Mes3, 
 [04] as Mes4,[05] as Mes5,[06] as Mes6,[07] as Mes7,[08] as Mes8,[09] as Mes9,[10] as Mes10,  [11] as Mes11,[12] as Mes12 
 from (SELECT  idtrabajador,trabajador,cliente, datepart(MONTH,FECHAINICIO) as Mes,    count(distinct  FECHAINICIO)   as horas2  
 FROM    
 RESTAURACION INNER JOIN PISOS ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN    
 no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo  inner join 
 no3001.dbo.clientes on IDCLIENTE = clcodigo and                                    clcentro = centro and clempresa = EMPRESA   
 inner join no3001.dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE  
 WHERE        ((RESTAURACION. ESTADO <> 'C' and ESTADO <> 'F')  OR RESTAURACION.ESTADO IS NULL) AND           
 TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (RESTAURACION.TRABAJADOR IS NOT NULL)  AND YEAR(fechainicio)=@ANNO  AND 
 (RESTAURACION.EMPRESA = @EMPRESA) AND (RESTAURACION.CENTRO = @CENTRO)      " & AsignacionVariables.Cadena1 & "              and PISOS.HABITACIONES > '0' and (PISOS.idlabor = '807' )   
 
				group by idtrabajador,trabajador,FECHAINICIO,cliente
				)  s    
				PIVOT (sum ( HORAS2) for Mes in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],   
				[11], [12] )) as pvb) 
				
union all

 (SELECT  idtrabajador,trabajador,cliente, 'Asuntos propios' as vunombre , '0' as total,  [01] as Mes1,[02] as Mes2,[03] as Mes3, 
 [04] as Mes4,[05] as Mes5,[06] as Mes6,[07] as Mes7,[08] as Mes8,[09] as Mes9,[10] as Mes10,  [11] as Mes11,[12] as Mes12 
 from (SELECT  idtrabajador,trabajador,cliente, datepart(MONTH,FECHAINICIO) as Mes,    count(distinct  FECHAINICIO)   as horas2  
 FROM    
 RESTAURACION INNER JOIN PISOS ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN    
 no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo  inner join 
 no3001.dbo.clientes on IDCLIENTE = clcodigo and                                    clcentro = centro and clempresa = EMPRESA   
 inner join no3001.dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE  
 WHERE        ((RESTAURACION. ESTADO <> 'C' and ESTADO <> 'F')  OR RESTAURACION.ESTADO IS NULL) AND           
 TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (RESTAURACION.TRABAJADOR IS NOT NULL)  AND YEAR(fechainicio) = @ANNO  AND 
 (RESTAURACION.EMPRESA = @EMPRESA) AND (RESTAURACION.CENTRO = @CENTRO)      " & AsignacionVariables.Cadena1 & "              and PISOS.HABITACIONES > '0' and (PISOS.idlabor = '804' )   
 
				group by idtrabajador,trabajador,FECHAINICIO,cliente
				)  s    
				PIVOT (sum ( HORAS2) for Mes in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],   
				[11], [12] )) as pvb) 
				
union all

 (SELECT  idtrabajador,trabajador,cliente, 'Ausencia justificada' as vunombre , '0' as total,  [01] as Mes1,[02] as Mes2,[03] as Mes3, 
 [04] as Mes4,[05] as Mes5,[06] as Mes6,[07] as Mes7,[08] as Mes8,[09] as Mes9,[10] as Mes10,  [11] as Mes11,[12] as Mes12 
 from (SELECT  idtrabajador,trabajador,cliente, datepart(MONTH,FECHAINICIO) as Mes,    count(distinct  FECHAINICIO)   as horas2  
 FROM    
 RESTAURACION INNER JOIN PISOS ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN    
 no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo  inner join 
 no3001.dbo.clientes on IDCLIENTE = clcodigo and                                    clcentro = centro and clempresa = EMPRESA   
 inner join no3001.dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE  
 WHERE        ((RESTAURACION. ESTADO <> 'C' and ESTADO <> 'F')  OR RESTAURACION.ESTADO IS NULL) AND           
 TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (RESTAURACION.TRABAJADOR IS NOT NULL)  AND YEAR(fechainicio)=@ANNO  AND 
 (RESTAURACION.EMPRESA = @EMPRESA) AND (RESTAURACION.CENTRO = @CENTRO)      " & AsignacionVariables.Cadena1 & "               and PISOS.HABITACIONES > '0' and (PISOS.idlabor = '803' )   
 
				group by idtrabajador,trabajador,FECHAINICIO,cliente
				)  s    
				PIVOT (sum ( HORAS2) for Mes in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],   
				[11], [12] )) as pvb) 
				
union all

 (SELECT  idtrabajador,trabajador,cliente, 'Sanción' as vunombre , '0' as total,  [01] as Mes1,[02] as Mes2,[03] as Mes3, 
 [04] as Mes4,[05] as Mes5,[06] as Mes6,[07] as Mes7,[08] as Mes8,[09] as Mes9,[10] as Mes10,  [11] as Mes11,[12] as Mes12 
 from (SELECT  idtrabajador,trabajador,cliente, datepart(MONTH,FECHAINICIO) as Mes,    count(distinct  FECHAINICIO)   as horas2  
 FROM    
 RESTAURACION INNER JOIN PISOS ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN    
 no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo  inner join 
 no3001.dbo.clientes on IDCLIENTE = clcodigo and                                    clcentro = centro and clempresa = EMPRESA   
 inner join no3001.dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE  
 WHERE        ((RESTAURACION. ESTADO <> 'C' and ESTADO <> 'F')  OR RESTAURACION.ESTADO IS NULL) AND           
 TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (RESTAURACION.TRABAJADOR IS NOT NULL)  AND YEAR(fechainicio)=@ANNO  AND 
 (RESTAURACION.EMPRESA = @EMPRESA) AND (RESTAURACION.CENTRO = @CENTRO)      " & AsignacionVariables.Cadena1 & "               and (PISOS.idlabor = '805' )   
 
				group by idtrabajador,trabajador,FECHAINICIO,cliente
				)  s    
				PIVOT (sum ( HORAS2) for Mes in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],   
				[11], [12] )) as pvb) 				

				order by trabajador,cliente,vunombre"

        ' Each inner query groups by FECHAINICIO, so every distinct date counts once, and the
        ' PIVOT sums those ones per month. Example: entries on Jan 3, Jan 3 and Jan 5 give Mes1 =
        ' 2. A month with no entries is NULL.
        Dim consultaC As String = consultaCco

        DataGridView1CUPISa.Columns.Clear()
        ' Between queries the grid's DataSource is dt6xca itself. Clearing its rows here stops
        ' Fill from appending the new result to the old one; on the first run DataSource is
        ' Nothing and this is skipped.
        dtLimpia3 = DataGridView1CUPISa.DataSource
        If dtLimpia3 IsNot Nothing Then
            dtLimpia3.Rows.Clear()
            DataGridView1CUPISa.Columns.Clear()
        End If
        ' Uses the connection field, which Fill opens and closes for this single query.
        Dim comando As New SqlCommand(consultaC, ConexionPrivavia)
        comando.Parameters.AddWithValue("@ANNO", ComboBox5CUPISa.Text)
        ' @IDTRABAJADOR is always supplied. It is referenced only when Cadena1 added the worker
        ' condition.
        comando.Parameters.AddWithValue("@IDTRABAJADOR", TextBox1CUPISa.Text)
        comando.Parameters.AddWithValue("@EMPRESA", Convert.ToString(valorEmpresaCA))
        comando.Parameters.AddWithValue("@CENTRO", Convert.ToString(valorCentroCa))
        Dim da As New SqlDataAdapter(comando)
        Try
            ' Resets any filter set by the search-box handlers when the boxes were emptied above,
            ' so every fetched row becomes visible.
            dt6xca.DefaultView.RowFilter = Nothing
            da.Fill(dt6xca)
            ' cuantoslineasexecl records how many rows the query returned.
            cuantoslineasexecl = dt6xca.Rows.Count
        Catch ex As Exception
            MsgBox("ERROR AL EJECUTAR LA CONSULTA" & vbNewLine & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        DataGridView1CUPISa.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1CUPISa.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        DataGridView1CUPISa.DataSource = Nothing
        ' Setting DataSource to Nothing first makes the grid regenerate its columns from dt6xca,
        ' giving the 17 columns that the index-based layout below expects.
        DataGridView1CUPISa.DataSource = dt6xca


        ' The first five columns (id, worker, client, category, total) are frozen so they stay
        ' visible while the month columns scroll sideways.
        DataGridView1CUPISa.Columns(0).HeaderText = "SYDANIA"
        DataGridView1CUPISa.Columns(0).Width = 50
        DataGridView1CUPISa.Columns(0).Frozen = True
        DataGridView1CUPISa.Columns(1).HeaderText = "Trabajador"
        DataGridView1CUPISa.Columns(1).Width = 180
        DataGridView1CUPISa.Columns(1).Frozen = True
        DataGridView1CUPISa.Columns(2).HeaderText = "Cliente"
        DataGridView1CUPISa.Columns(2).Width = 180
        DataGridView1CUPISa.Columns(2).Frozen = True
        DataGridView1CUPISa.Columns(3).HeaderText = "Labor"
        DataGridView1CUPISa.Columns(3).Width = 160
        DataGridView1CUPISa.Columns(3).Frozen = True
        DataGridView1CUPISa.Columns(4).HeaderText = "Total"
        DataGridView1CUPISa.Columns(4).Width = 55
        DataGridView1CUPISa.Columns(4).Frozen = True

        DataGridView1CUPISa.Columns(5).HeaderText = "ENE"
        DataGridView1CUPISa.Columns(6).HeaderText = "FEB"
        DataGridView1CUPISa.Columns(7).HeaderText = "MAR"
        DataGridView1CUPISa.Columns(8).HeaderText = "ABR"
        DataGridView1CUPISa.Columns(9).HeaderText = "MAY"
        DataGridView1CUPISa.Columns(10).HeaderText = "JUN"
        DataGridView1CUPISa.Columns(11).HeaderText = "JUL"
        DataGridView1CUPISa.Columns(12).HeaderText = "AGO"
        DataGridView1CUPISa.Columns(13).HeaderText = "SEP"
        DataGridView1CUPISa.Columns(14).HeaderText = "OCT"
        DataGridView1CUPISa.Columns(15).HeaderText = "NOV"
        DataGridView1CUPISa.Columns(16).HeaderText = "DIC"

        DataGridView1CUPISa.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Month columns are 5 to 16, January to December. Column 4 is right-aligned by the next
        ' loop, which replaces the centre alignment set just before.
        For i = 5 To 16
            DataGridView1CUPISa.Columns(i).Width = 45
        Next
        For I = 4 To 16
            DataGridView1CUPISa.Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
        For C = 0 To 16
            DataGridView1CUPISa.Columns(C).HeaderCell.Style.BackColor = Color.Orange
        Next
        ' For each row the twelve month cells are added, skipping NULL months, and the sum is
        ' written to the "total" column. Example: Mes1 = 2, Mes3 = 5 and the rest NULL give a
        ' total of 7.
        For Each filaD As DataGridViewRow In DataGridView1CUPISa.Rows
            For Col = 5 To 16
                If filaD.Cells(Col).Value IsNot DBNull.Value Then
                    total += filaD.Cells(Col).Value
                End If
            Next
            filaD.Cells("total").Value = total
            ' total is a form-level field, so it is zeroed after every row; otherwise each row
            ' would also include the sums of the rows above it.
            total = 0
            lineas = 1
        Next

        cadenatra = ""
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs)
        AsignacionVariables.ResTrabajador = ""
        AsignacionVariables.ResTrabajadorSYDANIA = ""
        valorCentroCa = ComboBox2CUPISa.SelectedValue
    End Sub
    ''' <summary>
    ''' Keeps valorCentroCa equal to the combo's selection, including the change raised when a new
    ''' centre list is bound.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2CUPISa.SelectedIndexChanged
        valorCentroCa = ComboBox2CUPISa.SelectedValue
    End Sub

    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1.Click
        ' SelectedValue comes from the TRTRABAJADOR column bound in TextBox2_TextChanged.
        AsignacionVariables.ResTrabajadorSYDANIA = ListBox1.SelectedValue
        TextBox1CUPISa.Text = AsignacionVariables.ResTrabajadorSYDANIA

        Dim comando = New SqlCommand("SELECT TRNUMSS,TRNOMBRECOMPLETO FROM dbo.Trabajador 
        WHERE TRTRABAJADOR = @TRTRABAJADOR and trempresa = @EMPRESA ", ConexionSYDANIA)
        comando.Parameters.AddWithValue("@TRTRABAJADOR", Convert.ToString(AsignacionVariables.ResTrabajadorSYDANIA))
        comando.Parameters.AddWithValue("@EMPRESA", Convert.ToString(valorEmpresaCA))
        Dim da = New SqlDataAdapter(comando)
        Dim dt = New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' With no item selected, or a code that does not exist for the current company, there is
        ' no row and nothing is filled in.
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If
        ' Writing the name raises TextBox2_TextChanged, which shows the list again and repeats the
        ' search. The list is hidden only after that, so the order of these two lines matters.
        TextBox2an.Text = Convert.ToString(dt.Rows(0)("TRNOMBRECOMPLETO"))
        ListBox1.Visible = False
    End Sub

    ''' <summary>
    ''' Searches worker names as the user types. Nothing happens up to three characters; from the
    ''' fourth character on, every keystroke re-queries active, unblocked, non-structure workers of
    ''' the current company whose name contains the text.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2an.TextChanged
        valorCentroCa = ComboBox2CUPISa.SelectedValue
        ' TopMost keeps this form above other windows while the suggestion list is in use.
        TopMost = True
        If Len(TextBox2an.Text) > 3 Then

            ListBox1.Visible = True
            ' ConexionSYDANIA is not opened here; Fill opens and closes it.
            Dim comando = New SqlCommand("SELECT distinct TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or 
            trestructura is null) AND (trTRABAJADOR is NOT null)  AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @NOMBRE + N'%')  and trempresa = @EMPRESA 
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            ' The text is passed as a parameter and wrapped in % on the server, so the match is a
            ' contains search. Example: four typed letters match those letters anywhere in the
            ' name.
            comando.Parameters.AddWithValue("@NOMBRE", TextBox2an.Text)
            comando.Parameters.AddWithValue("@EMPRESA", Convert.ToString(valorEmpresaCA))
            Dim dt As New DataTable
            Dim da = New SqlDataAdapter(comando)
            Try
                da.Fill(dt)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' Rebinding replaces the previous suggestions. Display and value members map each
            ' entry to its name and worker code for ListBox1_Click.
            With ListBox1
                .DataSource = dt
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the month widths, alignments, header colour and row totals after a header click
    ''' sorts the grid. It assumes the 17 columns created by PictureBox1_Click are present.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1CUPISa.ColumnHeaderMouseClick
        DataGridView1CUPISa.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        For i = 5 To 16
            DataGridView1CUPISa.Columns(i).Width = 45
        Next
        For I = 4 To 16
            DataGridView1CUPISa.Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
        For C = 0 To 16
            DataGridView1CUPISa.Columns(C).HeaderCell.Style.BackColor = Color.Orange
        Next
        For Each filaD As DataGridViewRow In DataGridView1CUPISa.Rows
            For Col = 5 To 16
                If filaD.Cells(Col).Value IsNot DBNull.Value Then
                    total += filaD.Cells(Col).Value
                End If
            Next
            filaD.Cells("total").Value = total
            total = 0
            lineas = 1
        Next

    End Sub

    ''' <summary>
    ''' Exports the visible grid columns and the rows the grid currently shows, so the search filter
    ''' and the sort order both carry over into a new Excel workbook, then leaves Excel open for the
    ''' user.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2CUPISa.Click
        Me.Cursor = Cursors.WaitCursor
        Dim EXCEL As New Microsoft.Office.Interop.Excel.Application
        Dim workbook As Microsoft.Office.Interop.Excel.Workbook = EXCEL.Workbooks.Add
        Dim hojatrabajo As Microsoft.Office.Interop.Excel.Worksheet

        hojatrabajo = workbook.Worksheets.Add
        Dim X, Y As Integer
        ' Counts are taken from the grid rather than dt6xca, so rows hidden by the view filter are
        ' not exported.
        Y = DataGridView1CUPISa.ColumnCount
        X = DataGridView1CUPISa.RowCount

        Dim I, J As Integer
        I = 1
        For J = 1 To Y
            If (DataGridView1CUPISa.Columns(J - 1).Visible) Then
                hojatrabajo.Cells(7, I) = DataGridView1CUPISa.Columns(J - 1).HeaderText.ToString
                hojatrabajo.Cells(7, I).Interior.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightSeaGreen)
                hojatrabajo.Cells(7, I).Font.Bold = True
                I = I + 1
            End If
        Next

        Dim I2 As Integer = 1
        ' Data starts on row 8, right under the headers. I2 restarts at 1 for each row so the
        ' values line up with the header columns.
        For J = 0 To X - 1
            For J2 = 0 To Y - 1
                If DataGridView1CUPISa.Columns(J2).Visible Then
                    hojatrabajo.Cells(J + 8, I2) = DataGridView1CUPISa.Rows(J).Cells(J2).Value
                    I2 = I2 + 1
                End If
            Next
            I2 = 1
        Next

        hojatrabajo.Rows(7).Font.Bold = 1
        hojatrabajo.Rows(7).HorizontalAlignment = 3

        ' AutoFit runs after the data is written so the widths fit the longest value in each
        ' column.
        hojatrabajo.Columns.AutoFit()

        'Encabezado Nombre Empresa
        Dim Rango0 = hojatrabajo.Cells(1, 1)

        ' Obtener ancho y alto del rango0 en puntos
        Dim rangoAncho0 As Double = rango0.Offset(0, 1).Left - rango0.Left
        Dim rangoAlto0 As Double = rango0.Offset(1, 0).Top - rango0.Top


        ' Calcular la posición de la imagen
        Dim imgLeft0 As Single = rango0.Left + (rangoAncho0 / 2) + 120
        Dim imgTop0 As Single = rango0.Top + (rangoAlto0 / 2) - 77.5

        ' Asegurarse de que la posición de la imagen sea válida
        If imgLeft0 < 1 Then imgLeft0 = 1
        If imgTop0 < 1 Then imgTop0 = 1


        ' Rows 1 to 6 stay free for the title in D3 and the logo placed at the top left.
        hojatrabajo.Cells(3, 4).Font.Bold = True
        hojatrabajo.Cells(3, 4).Font.Size = 24
        hojatrabajo.Cells(3, 4).WrapText = False
        hojatrabajo.Cells(3, 4).value = "CUADRANTE ANUAL"

        ' Aqui insertamo la imagen en la ubicación indicada 
        Dim rutaImagen As String = IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2" & ".PNG")
        ' The logo is written as a PNG into the temporary folder on every export, overwriting the
        ' previous copy, because AddPicture takes a file path.
        My.Resources.logopegatina2.Save(rutaImagen)
        ' The picture is placed at fixed coordinates, 5 points from the top-left corner, at 100 by
        ' 50 points, linked and saved with the workbook.
        hojatrabajo.Shapes.AddPicture(rutaImagen, MsoTriState.msoCTrue, MsoTriState.msoCTrue, 5, 5, 100, 50)
        ' Excel stays visible and open; the references are dropped only on this side, and closing
        ' the workbook is left to the user.
        EXCEL.Application.Visible = True
        hojatrabajo = Nothing
        workbook = Nothing
        EXCEL = Nothing
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows in Label6totales the sum of the selected grid cells after a mouse selection. Empty
    ''' (NULL) cells are skipped. Example: selecting cells holding 2 and 5 shows 7.
    ''' </summary>
    Private Sub DataGridView1CUPIS_MouseUp(sender As Object, e As MouseEventArgs) Handles DataGridView1CUPISa.MouseUp
        Try
            ' This local Double hides the form-level total field, so the row-total accumulator is
            ' not touched here.
            Dim total As Double
            For Each celda As DataGridViewCell In DataGridView1CUPISa.SelectedCells
                If Not celda.Value Is DBNull.Value Then
                    ' A selected text cell, such as a worker name, cannot be converted. The
                    ' exception ends the loop and the message is shown instead of a sum.
                    total += Convert.ToDouble(celda.Value)  'com la selección multiple
                End If
            Next
            Label6totales.Text = Total.ToString
        Catch ex As Exception
            MsgBox("No se puede sumar" & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the worker code and name so the next query covers every worker. The emptied name box
    ''' is too short to trigger a search.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TextBox1CUPISa.Text = ""
        TextBox2an.Text = ""
    End Sub

    ''' <summary>
    ''' Filters dt6xca by category text and, when the client box is filled, by client too. An empty
    ''' category box gives LIKE '%%', which matches every row with a category.
    ''' </summary>
    Private Sub TextBoxBconc_TextChanged(sender As Object, e As EventArgs) Handles TextBoxBconc.TextChanged
        Dim wcli = ""
        If TextBoxBcli.Text <> "" Then
            wcli = wcli & " and cliente LIKE '%" & TextBoxBcli.Text & "%'"
        End If
        Try
            ' An expression the DataView cannot parse throws; the exception is caught and the
            ' previous filter stays in place.
            dt6xca.DefaultView.RowFilter = "vunombre like '%" & TextBoxBconc.Text & "%'" & wcli
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Counterpart of TextBoxBconc_TextChanged: the client condition comes first and the category
    ''' condition is added when that box is filled, so both boxes always act together.
    ''' </summary>
    Private Sub TextBoxBcli_TextChanged(sender As Object, e As EventArgs) Handles TextBoxBcli.TextChanged
        Dim wconc = ""
        If TextBoxBconc.Text <> "" Then
            wconc = wconc & " and vunombre LIKE '%" & TextBoxBconc.Text & "%'"
        End If
        Try
            ' Example: client text "ab" with an empty category box gives "cliente LIKE '%ab%'"
            ' alone.
            dt6xca.DefaultView.RowFilter = "cliente LIKE '%" & TextBoxBcli.Text & "%'" & wconc
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Switches the form to the clicked company: it colours the panels, reloads the centres for
    ''' that company and clears the worker fields so no worker from another company stays selected.
    ''' </summary>
    Private Sub ListBoxempguvCP_Click(sender As Object, e As EventArgs) Handles ListBoxempguvCA.Click
        Me.Cursor = Cursors.WaitCursor
        elidca = TryCast(ListBoxempguvCA.SelectedItem, listavvr)
        If elidca Is Nothing Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Company "1" first opens PasandoTrabajadores as a modal dialog. The selection is read
        ' again afterwards in case it changed while the dialog was open.
        If elidca.CampoOculto = "1" Then
            PasandoTrabajadores.ShowDialog()
            elidca = TryCast(ListBoxempguvCA.SelectedItem, listavvr)
        End If

        ' From here on every query uses this company code.
        valorEmpresaCA = elidca.CampoOculto
        Dim Valorneg = elidca.CampoOculto
        Dim Valorneg2 = elidca.CampoOculto


        Select Case elidca.CampoOculto
            Case 1
                Panel1.BackColor = Color.DarkGreen
                Panel3.BackColor = Color.DarkGreen
                Panel5.BackColor = Color.DarkGreen
            Case 3
                Panel1.BackColor = Color.DimGray
                Panel3.BackColor = Color.DimGray
                Panel5.BackColor = Color.DimGray
            Case 4
                Panel1.BackColor = Color.SaddleBrown
                Panel3.BackColor = Color.SaddleBrown
                Panel5.BackColor = Color.SaddleBrown
            Case 5
                Panel1.BackColor = Color.DarkBlue
                Panel3.BackColor = Color.DarkBlue
                Panel5.BackColor = Color.DarkBlue
            Case 6
                Panel1.BackColor = Color.Crimson
                Panel3.BackColor = Color.Crimson
                Panel5.BackColor = Color.Crimson
            Case 9
                Panel1.BackColor = Color.DarkViolet
                Panel3.BackColor = Color.DarkViolet
                Panel5.BackColor = Color.DarkViolet
            Case Else
                Panel1.BackColor = Color.White
                Panel3.BackColor = Color.White
                Panel5.BackColor = Color.White
        End Select

        ComboBox2CUPISa.Select()

        Dim consulta2 As String = ""
        ' Only two variants here: the user's own centres for "N" users, or every centre of the
        ' company for others; the guard checkbox is not consulted in this method.
        If AsignacionVariables.varAutorizado = "N" Then
            consulta2 = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (@EMPRESA) and IDEMPLEADO = @IDEMPLEADO 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
        Else
            consulta2 = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (@EMPRESA) 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If


        ' A local connection used only for the centre query. It is closed at the end of the
        ' method.
        Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ConexionPrivavia.Open()
        If ConexionPrivavia.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim COMANDO As New SqlCommand(consulta2, ConexionPrivavia)
        ' Valorneg holds the same code as valorEmpresaCA, passed as text to the single-value IN.
        COMANDO.Parameters.AddWithValue("@EMPRESA", Convert.ToString(Valorneg))
        COMANDO.Parameters.AddWithValue("@IDEMPLEADO", AsignacionVariables.IDEmpleado)
        Dim DATATABLEC As New DataTable
        Dim DAc2 As New SqlDataAdapter(COMANDO)
        Try
            DAc2.Fill(DATATABLEC)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Dim IntArray(DATATABLEC.Rows.Count, 10)
        Dim idc As String = ""
        Dim Fla As Integer = 0
        Dim col As Integer = 0
        If AsignacionVariables.varAutorizado = "N" Then
            If DATATABLEC.Rows.Count > 0 Then
                For B = 0 To DATATABLEC.Rows.Count - 1
                    Fla += 1
                    col = 1
                    IntArray(Fla, col) = Convert.ToString(DATATABLEC.Rows(B)("EMPRESA"))
                    IntArray(Fla, col + 1) = Convert.ToString(DATATABLEC.Rows(B)("CENTRO"))
                Next
            End If
        End If

        For B = 1 To Fla
            If IntArray(B, 1) <> "" Then
                If idc = "" Then
                    idc = " (idempleado = '" & AsignacionVariables.IDEmpleado & "' and centro = '" & IntArray(B, 2) & "' and empresa = '" & IntArray(B, 1) & "')"
                Else
                    idc = idc & " or (idempleado = '" & AsignacionVariables.IDEmpleado & "' and centro = '" & IntArray(B, 2) & "' and empresa = '" & IntArray(B, 1) & "')"
                End If
            End If
        Next
        idc = " AND (" & idc & ")"

        ' Rebinding the combo selects the first centre of the new company and raises
        ' SelectedIndexChanged, which updates valorCentroCa.
        With ComboBox2CUPISa
            .DataSource = DATATABLEC
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With

        ComboBox2CUPISa.DropDownStyle = ComboBoxStyle.DropDownList
        valorCentroCa = ComboBox2CUPISa.SelectedValue
        primercentro = 1

        ' Clearing the worker code drops the IDTRABAJADOR filter; clearing the name is too short
        ' to start a search.
        TextBox1CUPISa.Text = ""
        TextBox2an.Text = ""

        ConexionPrivavia.Close()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Turns the extended company view on or off. Turning it on needs confirmation and a reason
    ''' that is logged. In both cases the company list is then rebuilt with the query that matches
    ''' the box's new state.
    ''' </summary>
    Private Sub CheckBoxguardia_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxguardia.CheckedChanged
        Me.Cursor = Cursors.WaitCursor
        If CheckBoxguardia.Checked = True Then
            ' Confirmation is required before the extended view. On Yes, the typed reason is
            ' logged through GuardaTraza with the current company and centre. InputBox returns an
            ' empty string on Cancel, and with no reason the box is unchecked again.
            AsignacionVariables.valor3 = MsgBox("ZONA AMPLIADA: SE REGISTRAN TODOS LOS MOVIMIENTOS EN ESTE AREA", MsgBoxStyle.YesNo, "ESTA SEGURO ?")
            If AsignacionVariables.valor3 = vbYes Then
                Dim Var11 As String
                Var11 = InputBox("Escribe el motivo de porque pinchas guardia",,)
                If Var11 = "" Then
                    ' Unchecking here raises this handler again with the box cleared, which
                    ' restores the caption and rebuilds the list before this outer call exits.
                    CheckBoxguardia.Checked = False
                    Exit Sub
                End If
                ' The caption shows the access name of the user holding the extended view.
                CheckBoxguardia.Text = "Guardia Acceso " & AsignacionVariables.NOMBREACCESO
                CheckBoxguardia.ForeColor = Color.White
                'consulta guarda accesos
                AsignacionVariables.GuardaTraza("2", "4", Var11, Date.Now, AsignacionVariables.IDEmpleado, "0", "0", "0", valorEmpresaCA, valorCentroCa)
            Else
                ' On No the box is unchecked, which re-enters this handler. After that inner call
                ' returns, this call also goes on to rebuild the list.
                CheckBoxguardia.Checked = False
            End If
        Else
            CheckBoxguardia.Text = "Guardia"
            CheckBoxguardia.ForeColor = Color.Black
        End If


        ' A local connection for the company query below.
        Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ConexionPrivavia.Open()
        If ConexionPrivavia.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim consulta As String = ""

        ' With the box checked, "N" users see every company that has staff in their department
        ' whose access level is neither 700 nor 7. Otherwise they see only their own companies.
        ' Other users always see every company except 2, 7, 8 and 0.
        If AsignacionVariables.varAutorizado = "N" Then
            If CheckBoxguardia.Checked = True Then
                consulta = "SELECT DETALLEEMPLEADOS.EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on DETALLEEMPLEADOS.EMPRESA = epempresa
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA not in (2,7,8,0) and DPTO = @DPTO AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
         group by DETALLEEMPLEADOS.EMPRESA,epnombre order by DETALLEEMPLEADOS.EMPRESA desc"
            Else
                consulta = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @IDEMPLEADO 
         group by EMPRESA,epnombre order by EMPRESA desc"
            End If

        Else
            consulta = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If
        Dim cadenaCO As String = ""
        Dim COMANDOCO As New SqlCommand(consulta, ConexionPrivavia)
        ' Both parameters are supplied every time; the selected query text uses @DPTO or
        ' @IDEMPLEADO.
        COMANDOCO.Parameters.AddWithValue("@DPTO", Trim(AsignacionVariables.VarIDDPTOUsuario))
        COMANDOCO.Parameters.AddWithValue("@IDEMPLEADO", AsignacionVariables.IDEmpleado)
        Dim DATATABLECO As New DataTable
        Dim DAco As New SqlDataAdapter(COMANDOCO)
        Try
            DAco.Fill(DATATABLECO)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        If AsignacionVariables.varAutorizado = "N" Then
            If DATATABLECO.Rows.Count > 1 Then
                For B = 0 To DATATABLECO.Rows.Count - 1
                    If cadenaCO = "" Then
                        cadenaCO = Convert.ToString(DATATABLECO.Rows(B)("EMPRESA"))
                    Else
                        cadenaCO = cadenaCO & "," & Convert.ToString(DATATABLECO.Rows(B)("EMPRESA"))
                    End If
                Next
            End If
        End If

        ' The list is rebuilt and owner-drawn the same way as in Load.
        ListBoxempguvCA.Items.Clear()
        ListBoxempguvCA.ForeColor = Color.White
        For i As Integer = 0 To DATATABLECO.Rows.Count - 1
            Dim item As New listavvr()
            ' Establecer el objeto asociado con el elemento
            item.CampoVisible = Convert.ToString(DATATABLECO.Rows(i)("epnombre"))
            item.CampoOculto = Convert.ToString(DATATABLECO.Rows(i)("EMPRESA"))
            ' Añadir el elemento a la ListBox
            ListBoxempguvCA.Items.Add(item)
            ' As in Load, the first row, which has the highest code, becomes the current company.
            valorEmpresaCA = Convert.ToString(DATATABLECO.Rows(0)("EMPRESA"))
            ' The panel colour here follows AsignacionVariables.valorEmpresaVCOn rather than the
            ' company just chosen from the first row.
            Select Case AsignacionVariables.valorEmpresaVCOn
                Case 1
                    Panel1.BackColor = Color.DarkGreen
                    Panel3.BackColor = Color.DarkGreen
                    Panel5.BackColor = Color.DarkGreen
                Case 3
                    Panel1.BackColor = Color.DimGray
                    Panel3.BackColor = Color.DimGray
                    Panel5.BackColor = Color.DimGray
                Case 4
                    Panel1.BackColor = Color.SaddleBrown
                    Panel3.BackColor = Color.SaddleBrown
                    Panel5.BackColor = Color.SaddleBrown
                Case 5
                    Panel1.BackColor = Color.DarkBlue
                    Panel3.BackColor = Color.DarkBlue
                    Panel5.BackColor = Color.DarkBlue
                Case 6
                    Panel1.BackColor = Color.Crimson
                    Panel3.BackColor = Color.Crimson
                    Panel5.BackColor = Color.Crimson
                Case 9
                    Panel1.BackColor = Color.DarkViolet
                    Panel3.BackColor = Color.DarkViolet
                    Panel5.BackColor = Color.DarkViolet
                Case Else
                    Panel1.BackColor = Color.White
                    Panel3.BackColor = Color.White
                    Panel5.BackColor = Color.White
            End Select
        Next
        ' The same remove-then-add pair as in Load keeps the painter attached once, however many
        ' times the box is toggled.
        ListBoxempguvCA.Select()
        ListBoxempguvCA.DrawMode = DrawMode.OwnerDrawFixed
        RemoveHandler ListBoxempguvCA.DrawItem, AddressOf ListBoxempguvCP_DrawItem
        AddHandler ListBoxempguvCA.DrawItem, AddressOf ListBoxempguvCP_DrawItem

    End Sub
End Class
