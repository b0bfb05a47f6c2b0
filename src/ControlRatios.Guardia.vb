' Handles switching the guard check box on the ControlRatios form. Turning it on asks for
' confirmation and a reason, and records a trace entry. Either way, it then reloads the company
' list and the centre combo box from the database. The company query depends on varAutorizado and
' on the guard state. The first company returned sets the panel colours and drives the centre
' query. The first bound centre is kept in valorCentror. The nested listavvr class holds each list
' entry's shown name and hidden company code.
Partial Public Class ControlRatios
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Setting Checked = False inside this handler changes the value and raises CheckedChanged
    ''' again. A declined or empty-reason guard request therefore also runs a reload in normal mode
    ''' through that nested call.
    ''' </summary>
    Private Sub CheckBoxguardia_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxguardia.CheckedChanged
        ' The early exits after a failed connection or a failed query put the cursor back to
        ' Default themselves.
        Cursor = Cursors.WaitCursor

        'avisamos de que estamos pasando a modo guardia y que podemos escribir MANUALES
        If CheckBoxguardia.Checked = True Then
            ' valor3 keeps the Yes/No answer so it can be tested just below.
            valor3 = MsgBox("ZONA AMPLIADA: SE REGISTRAN TODOS LOS MOVIMIENTOS EN ESTE AREA", MsgBoxStyle.YesNo, "ESTA SEGURO ?")
            If valor3 = vbYes Then
                Dim motivo As String = InputBox("Escribe el motivo de porque pinchas guardia", , "")
                ' InputBox returns "" on Cancel as well as on an empty answer, so both undo the
                ' check.
                If motivo = "" Then
                    CheckBoxguardia.Checked = False
                    Exit Sub
                End If
                CheckBoxguardia.Text = "Guardia Acceso " & NOMBREACCESO
                CheckBoxguardia.ForeColor = Color.White
                ' empant and valorCentror still hold the company and centre from the previous
                ' load, because both are refreshed further down.
                GuardaTraza("2", "4", motivo, Date.Now, IDEmpleado, "0", "0", "0", empant, valorCentror)
            Else
                CheckBoxguardia.Checked = False
            End If

        Else
            CheckBoxguardia.Text = "Guardia"
            CheckBoxguardia.ForeColor = Color.Black
        End If

        'Conectamos con la base de datos
        Dim cnsw As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        ' Open errors are swallowed here. The State check below decides whether to go on.
        Try
            cnsw.Open() 'Abrimos la conexion
        Catch ex As Exception
        End Try
        '-----------------------------
        'COMPROBAMOS QUE LA CONEXION NO ES NULA
        '--------------------------------------
        If cnsw.State = ConnectionState.Open Then

        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            cnsw.Dispose()
            Cursor = Cursors.Default
            Exit Sub
        End If

        Dim Sqlempresas As String = ""
        ' There are three choices. With varAutorizado "N" and guard on, the query takes companies
        ' of any employee in the user's department that passes the NivelAcceso filter. With "N"
        ' and guard off, it takes only companies linked to this employee. Any other value takes
        ' every company. All three exclude the same company codes and sort by code descending.
        If varAutorizado = "N" Then
            'CARGAMOS LO QUE HAYA AUTORIZADO PERO COMO ES CENTRAL NO TENDRA RESTRICCION DE AUTORIZACION
            If CheckBoxguardia.Checked = True Then
                Sqlempresas = "SELECT DETALLEEMPLEADOS.EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on DETALLEEMPLEADOS.EMPRESA = epempresa
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA not in (2,7,8,0) and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
         group by DETALLEEMPLEADOS.EMPRESA,epnombre order by DETALLEEMPLEADOS.EMPRESA desc"
            Else
                Sqlempresas = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @idempleado 
         group by EMPRESA,epnombre order by EMPRESA desc"
            End If
        Else
            Sqlempresas = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If

        Dim empresas As String = ""
        Dim comm32 As New SqlClient.SqlCommand(Sqlempresas, cnsw)
        ' Both parameters are always added, so the one command serves whichever query text was
        ' chosen. SQL Server accepts declared parameters that the text does not use.
        comm32.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        comm32.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dt32 As New DataTable
        Dim da32 As New SqlClient.SqlDataAdapter(comm32)
        Try
            da32.Fill(dt32)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, MsgBoxStyle.Critical)
            cnsw.Dispose()
            Cursor = Cursors.Default
            Exit Sub
        End Try

        'AÑADIMOS CADA EMPRESA CON ACCESO
        If varAutorizado = "N" Then
            ' The comma list is built only with two or more rows. For rows 9, 6 and 5 it becomes
            ' "9,6,5". With a single row empresas stays "".
            If dt32.Rows.Count > 1 Then
                For i = 0 To dt32.Rows.Count - 1
                    If empresas = "" Then
                        empresas = Convert.ToString(dt32.Rows(i).Item("EMPRESA"))
                    Else
                        empresas = empresas + "," + Convert.ToString(dt32.Rows(i).Item("EMPRESA"))
                    End If
                Next
            End If
        End If

        ListBoxempguvvr.Items.Clear()
        ListBoxempguvvr.ForeColor = Color.White


        ' Each row becomes a listavvr item: epnombre is shown and the company code stays hidden.
        For i = 0 To dt32.Rows.Count - 1
            Dim item0 = New listavvr
            'Añadimos la información al item
            item0.CampoVisible = Convert.ToString(dt32.Rows(i).Item("epnombre"))
            item0.CampoOculto = Convert.ToString(dt32.Rows(i).Item("EMPRESA"))
            ListBoxempguvvr.Items.Add(item0)

            ' Row 0 is read on every pass, so empant ends as the first company listed, the highest
            ' code given the descending order. For example, "5" converts to match Case 5 and
            ' colours the three panels DarkBlue. With no rows, empant and the colours keep their
            ' old values.
            empant = Convert.ToString(dt32.Rows(0).Item("EMPRESA"))
            Select Case empant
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
        '-----------FIN-------------

        ListBoxempguvvr.Select()
        ' The handler is removed before it is added, so repeated toggles leave exactly one
        ' DrawItem handler attached. Removing a handler that is not attached does nothing.
        ListBoxempguvvr.DrawMode = DrawMode.OwnerDrawFixed
        RemoveHandler ListBoxempguvvr.DrawItem, AddressOf ListBoxempguvvr_DrawItem
        AddHandler ListBoxempguvvr.DrawItem, AddressOf ListBoxempguvvr_DrawItem

        ' The centre query is filtered only by this one company. The single @empresa parameter
        ' inside IN matches just that value.
        Dim empresap = empant
        Dim cadenctr As String = ""
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked = True Then
                ' The three-way choice here mirrors the company query above, now listing centres
                ' sorted by name descending.
                cadenctr = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (@empresa) and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"
            Else
                cadenctr = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (@empresa) and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
            End If
        Else
            cadenctr = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (@empresa) 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If

        Dim comm3 As New SqlClient.SqlCommand(cadenctr, cnsw)
        comm3.Parameters.AddWithValue("@empresa", empresap)
        comm3.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        comm3.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dt3 As New DataTable
        Dim da3 As New SqlClient.SqlDataAdapter(comm3)
        Try
            da3.Fill(dt3)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            cnsw.Dispose()
            Cursor = Cursors.Default
            Exit Sub
        End Try


        ' VB array bounds are upper indexes, so this gives Rows.Count + 1 rows by 11 columns. Rows
        ' are filled from index 1. Column 1 holds the company and column 2 the centre.
        Dim Array_Centro(,) As Object = New Object(dt3.Rows.Count, 10) {}
        Dim UbicacionCampoEmpresas = ""

        Dim contadorcentro As Integer = 0
        Dim contadorcentro2 As Integer = 0


        If varAutorizado = "N" Then
            ' The array is filled only for "N" with more than one centre. Otherwise contadorcentro
            ' stays 0 and the loop below does not run.
            If dt3.Rows.Count > 1 Then
                For i = 0 To dt3.Rows.Count - 1
                    contadorcentro = contadorcentro + 1
                    contadorcentro2 = 1
                    Array_Centro(contadorcentro, contadorcentro2) = Convert.ToString(dt3.Rows(i).Item("EMPRESA"))
                    Array_Centro(contadorcentro, contadorcentro2 + 1) = Convert.ToString(dt3.Rows(i).Item("CENTRO"))
                Next
            End If

        End If


        ' Each filled entry adds an OR branch for this employee with that centre and company.
        ' Entries (1,10) and (1,12) give "(… centro = '10' and empresa = '1') or (… centro = '12'
        ' and empresa = '1')".
        For j = 1 To contadorcentro

            If Array_Centro(j, 1) = "" Then
            Else
                If UbicacionCampoEmpresas = "" Then
                    UbicacionCampoEmpresas = " (idempleado = '" & IDEmpleado & "' and centro = '" & Array_Centro(j, 2) & "' and empresa = '" & Array_Centro(j, 1) & "')"
                Else
                    UbicacionCampoEmpresas = UbicacionCampoEmpresas + " or (idempleado = '" & IDEmpleado & "' and centro = '" & Array_Centro(j, 2) & "' and empresa = '" & Array_Centro(j, 1) & "')"
                End If
            End If
        Next

        UbicacionCampoEmpresas = " AND (" & UbicacionCampoEmpresas & ")"

        ' The combo shows ctrcentro and returns CENTRO as SelectedValue, read straight from dt3.
        With ComboBoxcentrat
            .DataSource = dt3
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With
        ' DropDownList blocks free typing, so the selection can only be one of the bound centres.
        ComboBoxcentrat.DropDownStyle = ComboBoxStyle.DropDownList
        primercentro = 1
        ' After binding, the first row is selected, which is the last centre by name. GuardaTraza
        ' uses this value on the next toggle.
        valorCentror = ComboBoxcentrat.SelectedValue
        ' Dispose also closes the open connection. The data tables stay usable because Fill has
        ' already copied the rows into them.
        cnsw.Dispose()

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Holds one company entry: CampoVisible is the name and CampoOculto the company code.
    ''' </summary>
    Public Class listavvr
        Public Property CampoVisible As String
        Public Property CampoOculto As String
        ''' <summary>
        ''' Returning the name lets the ListBox display it by default while the code stays in
        ''' CampoOculto.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.CampoVisible
        End Function
    End Class

End Class
