' Lets an employee switch on a guard mode, which widens the companies and centres they can pick,
' and reloads those pickers whenever the mode changes or a company is clicked. It also checks
' whether two work shifts overlap and looks up a risk code for a category. The checkbox handler
' fills ListBoxempguvPS with companies and ComboBox2VPETTSC with centres of the first listed
' company. The click handler later rebinds the combo for the clicked company. Both handlers read
' and write shared form state: valorEmpresaPS, valorCentroPS, elidPS and varAutorizado. The two
' overlap functions work only on time-of-day values.
Imports System.Data.SqlClient
Imports iTextSharp.text.pdf
Imports Microsoft.Reporting.WinForms
Imports System.Text.RegularExpressions
Partial Public Class presenciassincontrato
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ticking the box needs a Yes to the warning and a non-empty reason before the label changes
    ''' and GuardaTraza records the reason with the current time, employee, company and centre. Any
    ''' refusal sets Checked back to False. WinForms raises CheckedChanged again for that change, so
    ''' a full unchecked run of this handler happens before the outer run continues. The outer run
    ''' then also sees Checked as False.
    ''' </summary>
    Private Sub CheckBoxguardia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxguardia.CheckedChanged
        Me.Cursor = Cursors.WaitCursor
        If CheckBoxguardia.Checked Then
            valor3 = MsgBox("ZONA AMPLIADA: SE REGISTRAN TODOS LOS MOVIMIENTOS EN ESTE AREA", MsgBoxStyle.YesNo, "ESTA SEGURO ?")
            If valor3 = MsgBoxResult.Yes Then
                Dim input As String = InputBox("Escribe el motivo de porque pinchas guardia")
                ' InputBox returns an empty string both on Cancel and on an empty entry, so either
                ' one leaves the box unticked.
                If input = "" Then
                    CheckBoxguardia.Checked = False
                    Exit Sub
                End If
                CheckBoxguardia.Text = "Guardia Acceso " & NOMBREACCESO
                CheckBoxguardia.ForeColor = Color.White
                GuardaTraza("2", "4", input, Date.Now, IDEmpleado, "0", "0", "0", valorEmpresaPS, valorCentroPS)
            Else
                CheckBoxguardia.Checked = False
            End If
        Else
            CheckBoxguardia.Text = "Guardia"
            CheckBoxguardia.ForeColor = Color.Black
        End If

        ' Each exit path below that follows a successful Open closes ctw before it leaves.
        Dim ctw As New SqlConnection(CadenaConexionPrivavia)
        ctw.Open()
        If ctw.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim sentencia As String = ""
        'miramos si el empleado es coordinador
        If varAutorizado = "N" Then
            ' Without authorisation, guard mode lists companies of any employee in the user's
            ' department other than NivelAcceso 700 or 7. Otherwise the list holds only companies
            ' on this employee's own detail rows. Authorised users get every company. Every
            ' variant leaves out companies 2, 7, 8 and 0, and orders by company descending.
            If CheckBoxguardia.Checked Then
                sentencia = "SELECT DETALLEEMPLEADOS.EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on DETALLEEMPLEADOS.EMPRESA = epempresa
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA not in (2,7,8,0) and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
         group by DETALLEEMPLEADOS.EMPRESA,epnombre order by DETALLEEMPLEADOS.EMPRESA desc"
            Else
                sentencia = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @idempleado 
         group by EMPRESA,epnombre order by EMPRESA desc"
            End If

        Else
            sentencia = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If

        Dim empresasAutorizadas As String = ""
        Dim cm As New SqlCommand(sentencia, ctw)
        ' Both parameters are added whichever query was chosen; each query text uses at most one
        ' of them.
        cm.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        cm.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dbd As New DataTable
        Dim da2 As New SqlDataAdapter(cm)
        Try
            da2.Fill(dbd)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" + vbLf + ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ctw.Close()
            Exit Sub
        End Try

        'cargamos la variable que luego usamos en la busqueda de centros y trabajadores autorizados
        If varAutorizado = "N" Then
            ' The comma list is built only when two or more companies come back. For example, rows
            ' 6, 5 and 3 give "6,5,3".
            If dbd.Rows.Count > 1 Then
                For x = 0 To dbd.Rows.Count - 1
                    If empresasAutorizadas = "" Then
                        empresasAutorizadas = Convert.ToString(dbd.Rows(x).Item("EMPRESA"))
                    Else
                        empresasAutorizadas = empresasAutorizadas & "," & Convert.ToString(dbd.Rows(x).Item("EMPRESA"))
                    End If
                Next
            End If
        End If
        ListBoxempguvPS.Items.Clear()
        ListBoxempguvPS.ForeColor = Color.White
        ' Each row becomes a listavvr that shows epnombre and carries the company id in
        ' CampoOculto.
        For x As Integer = 0 To dbd.Rows.Count - 1
            Dim ListEmpGVar As New listavvr()
            ListEmpGVar.CampoVisible = Convert.ToString(dbd.Rows(x).Item("epnombre"))
            ListEmpGVar.CampoOculto = Convert.ToString(dbd.Rows(x).Item("EMPRESA"))
            ListBoxempguvPS.Items.Add(ListEmpGVar)

            ' Every pass reads row 0, so valorEmpresaPS ends up as the first, and highest, company
            ' id. With no rows the loop never runs and the previous value stays. The Select Case
            ' compares the string with integers, so "5" picks DarkBlue. Ids without a case give
            ' white panels.
            valorEmpresaPS = Convert.ToString(dbd.Rows(0).Item("EMPRESA"))
            Select Case valorEmpresaPS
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
        ListBoxempguvPS.Select()
        ListBoxempguvPS.DrawMode = DrawMode.OwnerDrawFixed
        ' Removing before adding keeps exactly one DrawItem subscription however many times the
        ' box is toggled.
        RemoveHandler ListBoxempguvPS.DrawItem, AddressOf ListBoxempguvGC_DrawItem
        AddHandler ListBoxempguvPS.DrawItem, AddressOf ListBoxempguvGC_DrawItem

        'llamamos a los centros
        Dim empresaSeleccionada As Object = valorEmpresaPS
        'miramos si el empleado es coordinador
        Dim sentenciactr As String = ""
        If varAutorizado = "N" Then
            ' The centre queries mirror the company queries, filtered by the single company chosen
            ' above. That id is written straight into the IN list rather than passed as a
            ' parameter.
            If CheckBoxguardia.Checked Then
                sentenciactr = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (" & valorEmpresaPS & ") and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7) 
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"
            Else
                sentenciactr = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & valorEmpresaPS & ") and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
            End If

        Else
            sentenciactr = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & empresaSeleccionada & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If

        Dim cm2 As New SqlCommand(sentenciactr, ctw)
        cm2.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        cm2.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dba As New DataTable
        Dim da2a As New SqlDataAdapter(cm2)
        Try
            da2a.Fill(dba)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ctw.Close()
            Exit Sub
        End Try
        'cargamos la variable que luego usamos en la busqueda de trabajadores 
        Dim matrizcentros(dba.Rows.Count, 10)
        Dim varEmpresaSel As String = ""
        Dim fil As Integer = 0
        Dim col As Integer = 0
        ' Centres go into rows 1 upward of matrizcentros, with the company in column 1 and the
        ' centre in column 2. Row 0 and column 0 stay empty. In this handler centres are stored
        ' only when there are two or more.
        If varAutorizado = "N" Then
            If dba.Rows.Count > 1 Then
                For y As Integer = 0 To dba.Rows.Count - 1
                    fil = fil + 1
                    col = 1
                    matrizcentros(fil, col) = Convert.ToString(dba.Rows(y).Item("EMPRESA"))
                    matrizcentros(fil, col + 1) = Convert.ToString(dba.Rows(y).Item("CENTRO"))
                Next
            End If
        End If

        ' Joins one condition per stored centre with OR. For example, rows (5,12) and (5,14) for
        ' employee E give " AND ( (idempleado = 'E' and centro = '12' and empresa = '5') or
        ' (idempleado = 'E' and centro = '14' and empresa = '5'))". When no centres were stored,
        ' the result is " AND ()".
        For y As Integer = 1 To fil Step 1
            If matrizcentros(y, 1) <> "" Then
                If varEmpresaSel = "" Then
                    varEmpresaSel = " (idempleado = '" & IDEmpleado & "' and centro = '" & matrizcentros(y, 2) & "' and empresa = '" & matrizcentros(y, 1) & "')"
                Else
                    varEmpresaSel = varEmpresaSel & " or (idempleado = '" & IDEmpleado & "' and centro = '" & matrizcentros(y, 2) & "' and empresa = '" & matrizcentros(y, 1) & "')"
                End If
            End If
        Next
        varEmpresaSel = " AND (" & varEmpresaSel & ")"

        ' Binding shows ctrcentro and uses CENTRO as the value, so the first row's centre becomes
        ' the selected value that valorCentroPS reads below.
        With ComboBox2VPETTSC
            .DataSource = dba
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With

        ' DropDownList stops free typing, so the combo's value always comes from a bound row.
        ComboBox2VPETTSC.DropDownStyle = ComboBoxStyle.DropDownList
        valorCentroPS = ComboBox2VPETTSC.SelectedValue
        ctw.Close()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reloads the centres and panel colours for the clicked company. A click that leaves no item
    ''' selected only resets the cursor.
    ''' </summary>
    Private Sub ListBoxempguvPS_Click(sender As Object, e As EventArgs) Handles ListBoxempguvPS.Click
        Me.Cursor = Cursors.WaitCursor
        elidPS = TryCast(ListBoxempguvPS.SelectedItem, listavvr)
        If elidPS Is Nothing Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' For company 1, PasandoTrabajadores opens modally first and the reload waits until it
        ' closes.
        If elidPS.CampoOculto = "1" Then
            PasandoTrabajadores.ShowDialog()
            ' The selection is read again after the dialog, so the rest of the handler uses
            ' whichever item is selected once the dialog closes.
            elidPS = TryCast(ListBoxempguvPS.SelectedItem, listavvr)
        End If
        valorEmpresaPS = elidPS.CampoOculto

        Dim empresaPulsada As String = elidPS.CampoOculto
        Dim empresaSeleccionada As String = elidPS.CampoOculto

        ComboBox2VPETTSC.Select()

        ' Uses the same colour-per-company mapping as the checkbox handler, comparing the string
        ' id with integer cases.
        Select Case elidPS.CampoOculto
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

        '----------------llamamos a los centros--------------
        Dim sentenciactr As String = ""
        ' These are the same three centre queries as in the checkbox handler, but the IN list
        ' holds the clicked company.
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked Then
                sentenciactr = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (" & empresaPulsada & ") and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"
            Else
                sentenciactr = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & empresaPulsada & ") and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
            End If

        Else
            sentenciactr = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & empresaSeleccionada & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If

        Dim ctw As New SqlConnection(CadenaConexionPrivavia)
        ctw.Open()
        If ctw.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim cm2 As New SqlCommand(sentenciactr, ctw)
        cm2.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        cm2.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dba As New DataTable
        Dim da2a As New SqlDataAdapter(cm2)
        Try
            da2a.Fill(dba)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ctw.Close()
            Exit Sub
        End Try
        'cargamos la variable que luego usamos en la busqueda de trabajadores 
        Dim matrizcentros(dba.Rows.Count, 10)
        Dim varEmpresaSel As String = ""
        Dim fil As Integer = 0
        Dim col As Integer = 0
        ' Unlike the checkbox handler, a single returned centre is enough to fill matrizcentros
        ' here.
        If varAutorizado = "N" Then
            If dba.Rows.Count > 0 Then
                For y As Integer = 0 To dba.Rows.Count - 1
                    fil = fil + 1
                    col = 1
                    matrizcentros(fil, col) = Convert.ToString(dba.Rows(y).Item("EMPRESA"))
                    matrizcentros(fil, col + 1) = Convert.ToString(dba.Rows(y).Item("CENTRO"))
                Next
            End If
        End If
        For y As Integer = 1 To fil Step 1
            If matrizcentros(y, 1) <> "" Then
                If varEmpresaSel = "" Then
                    varEmpresaSel = " (idempleado = '" & IDEmpleado & "' and centro = '" & matrizcentros(y, 2) & "' and empresa = '" & matrizcentros(y, 1) & "')"
                Else
                    varEmpresaSel = varEmpresaSel & " or (idempleado = '" & IDEmpleado & "' and centro = '" & matrizcentros(y, 2) & "' and empresa = '" & matrizcentros(y, 1) & "')"
                End If
            End If
        Next
        varEmpresaSel = " AND (" & varEmpresaSel & ")"

        With ComboBox2VPETTSC
            .DataSource = dba
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"

            ' Company "1" (compared as a number) forces the text "Madrid" and selects centre value
            ' 1, and valorCentroNP is set to "1". Any other company takes the first bound centre
            ' into valorCentroNP.
            If empresaPulsada = 1 Then
                .Text = "Madrid"
                valorCentroNP = "1"
                ComboBox2VPETTSC.SelectedValue = 1
            Else
                valorCentroNP = ComboBox2VPETTSC.SelectedValue
            End If
            .Select()

        End With

        ComboBox2VPETTSC.DropDownStyle = ComboBoxStyle.DropDownList
        ' valorCentroPS takes whatever the combo holds after the special case above.
        valorCentroPS = ComboBox2VPETTSC.SelectedValue

        ' Both text boxes are emptied on every company change.
        TextBox8VPETTSC.Text = ""

        TextBox11VPETTSC.Text = ""
        ctw.Close()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Treats each pair as times of day. An end earlier than its start means the shift crosses
    ''' midnight, so that end is pushed 24 hours ahead before comparing. For example, 08:00–16:00
    ''' against 16:00–00:00 becomes 08:00–16:00 against 16:00–24:00. That is not an overlap, so the
    ''' result is False.
    ''' </summary>
    Function VerificarSolapamiento(inicio1 As TimeSpan, fin1 As TimeSpan, inicio2 As TimeSpan, fin2 As TimeSpan) As Boolean
        If fin1 < inicio1 Then
            ' Intervalo 1 pasa la medianoche
            fin1 = fin1.Add(TimeSpan.FromDays(1))
        End If

        If fin2 < inicio2 Then
            ' Intervalo 2 pasa la medianoche
            fin2 = fin2.Add(TimeSpan.FromDays(1))
        End If

        ' Comparar los intervalos
        Dim inicioIntervalo1 As TimeSpan = inicio1
        Dim finIntervalo1 As TimeSpan = fin1
        Dim inicioIntervalo2 As TimeSpan = inicio2
        Dim finIntervalo2 As TimeSpan = fin2

        ' When shift 2 starts earlier in the day than shift 1 and the two do not overlap as given,
        ' both of its ends move a day ahead.
        ' For example, 22:00–06:00 against 02:00–04:00 becomes 22:00–30:00 against 26:00–28:00,
        ' and these overlap, so the result is True.
        If inicio2 < inicio1 AndAlso Not (inicioIntervalo1 < finIntervalo2 AndAlso finIntervalo1 > inicioIntervalo2) Then
            inicioIntervalo2 = inicio2.Add(TimeSpan.FromDays(1))
            finIntervalo2 = fin2.Add(TimeSpan.FromDays(1))
        End If

        ' The strict comparisons mean two shifts that only share an endpoint do not count as
        ' overlapping.
        If inicioIntervalo1 < finIntervalo2 AndAlso finIntervalo1 > inicioIntervalo2 Then
            Return True ' Se solapan
        Else
            Return False ' No se solapan
        End If
    End Function
    ''' <summary>
    ''' A zero exit is read as blank and replaced by 23:59:59, so a shift ending exactly at midnight
    ''' never counts as crossing it. Crossing shifts get 24 hours added to their end, and one
    ''' interval is then moved a day ahead depending on which crosses. For example, 22:00–06:00
    ''' against 05:00–07:00 becomes 22:00–30:00 against 29:00–31:00. These overlap, so the result is
    ''' True.
    ''' </summary>
    Function VerificarSolapamiento2(horaEntrada1 As TimeSpan, horaSalida1 As TimeSpan, horaEntrada2 As TimeSpan, horaSalida2 As TimeSpan) As Boolean
        ' Verificar si la salida es en blanco y sustituirla por "23:59:59"
        If horaSalida1 = TimeSpan.Zero Then
            horaSalida1 = New TimeSpan(23, 59, 59)
        End If

        If horaSalida2 = TimeSpan.Zero Then
            horaSalida2 = New TimeSpan(23, 59, 59)
        End If

        ' Comparar los intervalos
        Dim inicioIntervalo1 As TimeSpan = horaEntrada1
        Dim finIntervalo1 As TimeSpan = horaSalida1
        Dim inicioIntervalo2 As TimeSpan = horaEntrada2
        Dim finIntervalo2 As TimeSpan = horaSalida2

        ' Verificar si los intervalos pasan la medianoche y ajustar los valores
        If horaEntrada1 > horaSalida1 Then
            finIntervalo1 = horaSalida1.Add(TimeSpan.FromHours(24))
        End If

        If horaEntrada2 > horaSalida2 Then
            finIntervalo2 = horaSalida2.Add(TimeSpan.FromHours(24))
        End If

        ' Verificar si es la segunda noche y ajustar los valores
        If horaEntrada1 > horaSalida1 AndAlso horaEntrada2 < horaEntrada1 Then
            ' Both the start and the end of shift 2 move forward here.
            ' The next block moves the start of shift 1 when shift 2 is the one crossing midnight.
            inicioIntervalo2 = inicioIntervalo2.Add(TimeSpan.FromHours(24))
            finIntervalo2 = finIntervalo2.Add(TimeSpan.FromHours(24))
        End If

        If horaEntrada2 > horaSalida2 AndAlso horaEntrada1 < horaEntrada2 Then
            inicioIntervalo1 = inicioIntervalo1.Add(TimeSpan.FromHours(24))
        End If

        ' Verificar si los intervalos se solapan
        If finIntervalo1 <= inicioIntervalo2 OrElse finIntervalo2 <= inicioIntervalo1 Then
            Return False ' No se solapan
        Else
            Return True ' Se solapan
        End If
    End Function
    ''' <summary>
    ''' Returns the CodigoRiesgo of the first row for the category, as an Integer. With no matching
    ''' row or any other failure, it shows a message and returns Nothing. The adapter opens
    ''' ConexionPrivavia if it is closed and leaves it in the state it found it.
    ''' </summary>
    Private Function BuscaSuCurso(ByVal SuCatego As String)
        Dim resultadodevuelto
        Dim numerocurso As Integer = 0
        Try
            Dim cm As New System.Data.SqlClient.SqlCommand(" select * from  PRIVAVIA.dbo.EnlaceDptoCat where IDCATEGORIA = @categoria", ConexionPrivavia)
            ' A Nothing category is sent as an empty string, so the parameter always has a value.
            cm.Parameters.AddWithValue("@categoria", If(SuCatego, ""))
            Dim da As New System.Data.SqlClient.SqlDataAdapter(cm)
            Dim dt As New DataTable
            da.Fill(dt)
            ' The value goes through a string and then an implicit Integer conversion. A
            ' non-numeric CodigoRiesgo, or an empty table at Rows(0), throws and ends in the
            ' catch.
            numerocurso = Convert.ToString(dt.Rows(0).Item("CodigoRiesgo"))
            resultadodevuelto = numerocurso
        Catch ex As Exception
            MsgBox("Error a la hora de buscar el curso por categoría", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
        End Try
        Return resultadodevuelto
    End Function
    ''' <summary>
    ''' Holds a display text and a hidden key for list items. ToString returns the visible name
    ''' wherever the item is shown as text.
    ''' </summary>
    Public Class listavvr
        Public Property CampoVisible As String
        Public Property CampoOculto As String
        Public Overrides Function ToString() As String
            Return Me.CampoVisible
        End Function
    End Class
    Partial Public Class CClassPDFPage
        Inherits PdfPageEventHelper
    End Class
End Class
