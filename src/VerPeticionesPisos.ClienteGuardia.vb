' Fills this form's company list, centre combo and client search results from SQL queries whose
' scope depends on the user's authorisation flag and on the Guardia check box. Ticking or clearing
' Guardia reloads the companies, then the centres for the first company returned. The results are
' kept in shared fields (empseleccionadaguvpp, valorEmpresaVPP, valorCentroVPP) and in ComboBox2.
' Typing three or more characters in the client box then searches clients for that company and
' centre. The search reads those fields and the combo, so it depends on a reload having run first.
Imports System.Data.SqlClient

Partial Public Class VerPeticionesPisos
    Inherits System.Windows.Forms.Form

#Region "eventos cuadro de texto buscar clientes 2"

    ''' <summary>
    ''' Searches clients by name as the user types and binds the matches to ListBox3 (name shown,
    ''' client code as value). It first works out which centres the user may see, then runs one of
    ''' two client queries, depending on whether the user is authorised.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8PP.TextChanged
        ' Nothing happens until the text has at least three characters, so one or two letters
        ' never start a query.
        If Len(TextBox8PP.Text) > 2 Then
            Me.Cursor = Cursors.Default
            ListBox3.Visible = True
            Me.TopMost = True

            ' The centre comes from the combo filled by the Guardia handler, and the company from
            ' the first company that handler loaded. Both are stored in shared fields that the
            ' trace call in that handler also reads.
            valorCentroVPP = ComboBox2.SelectedValue
            valorEmpresaVPP = empseleccionadaguvpp

            Dim enn = 0
            cadenitaA = ""

            Dim EMPdestinoVPPgu = empseleccionadaguvpp

            'Consultar centro
            Dim textomaterial As String = ""
            ' Three centre queries: non-authorised with Guardia lists centres of employees in the
            ' user's department, leaving out two access levels; non-authorised without Guardia
            ' lists centres linked to the user's own employee ID; authorised lists every centre
            ' attached to the company. The authorised variant returns no empresa column, which is
            ' fine because the pair matrix below is filled only for non-authorised users.
            If varAutorizado = "N" Then
                If CheckBoxguardia.Checked = True Then
                    textomaterial = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (" & empseleccionadaguvpp & ") and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"
                Else
                    textomaterial = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & empseleccionadaguvpp & ") and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
                End If
            Else
                textomaterial = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & EMPdestinoVPPgu & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
            End If

            Dim comandomat3 = New SqlCommand(textomaterial, ConexionPrivavia)
            ' Both parameters are added whichever query text was chosen, so each variant finds the
            ' one it references.
            comandomat3.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
            comandomat3.Parameters.AddWithValue("@idempleado", IDEmpleado)
            Dim tablemat3 = New DataTable
            Dim sdamat3 = New SqlDataAdapter(comandomat3)

            Try
                sdamat3.Fill(tablemat3)
            Catch ex As Exception
                MsgBox("No se ha podido ver a que centros tienes acceso", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' Row 0 and column 0 are never used. Pair i goes in row i, with empresa in column 1
            ' and centro in column 2, with one row for each centre returned.
            Dim MatrizMaterial(tablemat3.Rows.Count, 10)
            Dim textomaterial2 As String = ""
            Dim EncontrMaterial3 = 0
            Dim color3 = 0


            ' Pairs are collected only for non-authorised users and only when more than one centre
            ' came back. With a single centre the matrix stays empty and the clause built below
            ' has no conditions.
            If varAutorizado = "N" Then
                If tablemat3.Rows.Count > 1 Then
                    For i2 = 0 To tablemat3.Rows.Count - 1
                        EncontrMaterial3 += 1
                        color3 = 1
                        MatrizMaterial(EncontrMaterial3, color3) = Convert.ToString(tablemat3.Rows(i2).Item("EMPRESA"))
                        MatrizMaterial(EncontrMaterial3, color3 + 1) = Convert.ToString(tablemat3.Rows(i2).Item("CENTRO"))

                    Next
                End If
            End If

            ' Each stored pair becomes one condition, and the conditions are joined with OR. For
            ' example, with employee 42 and pairs (3, 15) and (3, 20) the text becomes "
            ' (idempleado = '42' and centro = '15' and empresa = '3') or (idempleado = '42' and
            ' centro = '20' and empresa = '3')".
            For i1 = 1 To EncontrMaterial3
                If MatrizMaterial(i1, 1) <> "" Then
                    If textomaterial2 = "" Then
                        textomaterial2 = " (idempleado = '" & IDEmpleado & "' and centro = '" & MatrizMaterial(i1, 2) & "' and empresa = '" & MatrizMaterial(i1, 1) & "')"
                    Else
                        textomaterial2 = textomaterial2 & " or (idempleado = '" & IDEmpleado & "' and centro = '" & MatrizMaterial(i1, 2) & "' and empresa = '" & MatrizMaterial(i1, 1) & "')"

                    End If
                End If

            Next

            ' Wrapping the OR list in " AND ( … )" lets it be appended after an existing WHERE
            ' condition as a single group.
            textomaterial2 = " AND (" & textomaterial2 & ")"

            ' Authorised users search the client table directly, filtered only by company, centre
            ' and name, on the other connection.
            If varAutorizado = "S" Then
                enn = 1
                Dim cadenapro = ""
                Dim cadenainner = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on clempresa = EMPRESA and clcentro = CENTRO and clcodigo = IDCLIENTE"
                cadenapro = "AND clcentro = '" & valorCentroVPP & "' and clempresa = '" & valorEmpresaVPP & "'"
                ' cadenainner is emptied before it goes into the query, so the client table is
                ' read with no join to employee links.
                cadenainner = ""
                ' LIKE with wildcards on both sides matches the typed text anywhere in the name.
                ' Only clients whose blocked flag is N are returned.
                Dim consultareal = "SELECT distinct CLCODIGO, CLNOMBRE FROM CLIENTES 
                                " & cadenainner & "
                                WHERE  (clientes.clbloqueado = N'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                AND CLNOMBRE  LIKE '%' + @texto + '%' ORDER BY CLNOMBRE"

                Dim comando11x = New SqlCommand(consultareal, ConexionSYDANIA)
                comando11x.Parameters.AddWithValue("@empresa", valorEmpresaVPP)
                comando11x.Parameters.AddWithValue("@centro", valorCentroVPP)
                comando11x.Parameters.AddWithValue("@texto", TextBox8PP.Text)

                Dim table11 = New DataTable
                Dim sda11 = New SqlDataAdapter(comando11x)

                Try
                    sda11.Fill(table11)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' Rebinding the data source replaces whatever an earlier keystroke showed.
                With ListBox3
                    .DataSource = table11
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With
            Else
                Dim sqlAccesoEmpleado = ""
                Dim innercadenautrab = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on clempresa = EMPRESA and clcentro = CENTRO and clcodigo = IDCLIENTE"
                Dim innercadenautrab2 = "inner join PRIVAVIA.dbo.EMPLEADOS on IDEMPLEADO = ID"
                Dim textoadicionalgv = ""
                Dim textoadicionalgv2 = ""


                If CheckBoxguardia.Checked = True Then
                    innercadenautrab2 = ""
                    textoadicionalgv2 = ""
                Else
                    innercadenautrab2 = "inner join PRIVAVIA.dbo.EMPLEADO on IDEMPLEADO = ID"
                    textoadicionalgv2 = ""
                End If
                'motivo que no este en guardia y luego que este
                sqlAccesoEmpleado = textomaterial2

                ' textoadicionalgv is inserted just before ORDER BY. Without Guardia it keeps only
                ' clients linked to the user's own employee ID, and with Guardia it keeps clients
                ' linked to any employee in the user's department.
                If CheckBoxguardia.Checked = False Then
                    textoadicionalgv = " and IDEMPLEADO = @idempleado "
                    textoadicionalgv2 = "where IDEMPLEADO = '" & IDEmpleado & "' "
                Else
                    textoadicionalgv = " and DPTO = @dpto"
                    textoadicionalgv2 = "where DPTO = '" & Trim(VarIDDPTOUsuario) & "'"

                End If

                ' DISTINCT because a client linked to several employees would otherwise appear
                ' once per link. The join matches the employee row's centre to the client's.
                Dim consultarealguvpp = "SELECT distinct CLCODIGO, CLNOMBRE, DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.centro from no3001.dbo.clientes 
                    inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = DETALLEEMPLEADOS.CENTRO
                    inner join PRIVAVIA.dbo.EMPLEADO on IDEMPLEADO = ID
                    WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @texto + '%' " & textoadicionalgv & " ORDER BY CLNOMBRE"

                ' Runs on the employee connection and reaches the client table through its
                ' three-part name. All five parameters are supplied, so either filter variant
                ' finds its own.
                Dim comando11gu = New SqlCommand(consultarealguvpp, ConexionPrivavia)
                comando11gu.Parameters.AddWithValue("@empresa", valorEmpresaVPP)
                comando11gu.Parameters.AddWithValue("@centro", valorCentroVPP)
                comando11gu.Parameters.AddWithValue("@texto", TextBox8PP.Text)
                comando11gu.Parameters.AddWithValue("@idempleado", IDEmpleado)
                comando11gu.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))

                Dim table11gu = New DataTable
                Dim sda11gu = New SqlDataAdapter(comando11gu)

                ' Any failure of the fill, not only a permissions problem, shows this message and
                ' exits, leaving ListBox3 bound to its previous results.
                Try
                    sda11gu.Fill(table11gu)
                Catch ex As Exception
                    MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                With ListBox3
                    .DataSource = table11gu
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With

            End If

            Me.Cursor = Cursors.Default
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Closes the two connections used by the queries in this class once the form has closed.
    ''' </summary>
    Private Sub VerPeticionesPisos_Closed(sender As Object, e As System.EventArgs) Handles Me.Closed
        ConexionPrivavia.Close()
        ConexionSYDANIA.Close()
    End Sub

#Region "cambiar el centro de trabajo"


    ''' <summary>
    ''' Turning Guardia on asks for confirmation and a written reason and logs them; turning it off
    ''' restores the plain caption. In both cases the handler then reloads the company list and the
    ''' centre combo for the new scope.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxguardia.CheckedChanged
        Me.Cursor = Cursors.WaitCursor
        ' Setting Checked back to False in this block raises CheckedChanged again. That nested
        ' call runs the unchecked branch and a full reload before control returns here.
        If CheckBoxguardia.Checked = True Then
            valor3 = MsgBox("ZONA AMPLIADA: SE REGISTRAN TODOS LOS MOVIMIENTOS EN ESTE AREA", vbYesNo, "ESTA SEGURO ?")
            If valor3 = vbYes Then
                ' Cancel gives an empty reason, which unchecks the box again.
                Dim locvpq As String = InputBox("Escribe el motivo de porque pinchas guardia")
                If locvpq = "" Then
                    CheckBoxguardia.Checked = False
                    Exit Sub
                End If
                ' The caption and white text show that Guardia is on, together with NOMBREACCESO.
                CheckBoxguardia.Text = "Guardia Acceso " & NOMBREACCESO
                CheckBoxguardia.ForeColor = Color.White

                ' Records the reason with the current time and the user's employee ID. The company
                ' and centre passed are the ones stored by the last search or reload, not any
                ' chosen later.
                GuardaTraza("2", "4", locvpq, Date.Now, IDEmpleado, "0", "0", "0", valorEmpresaVPP, valorCentroVPP)
            Else
                ' The nested handler call already reloads for the unchecked state. Because there
                ' is no Exit Sub here, this call then carries on and reloads once more.
                CheckBoxguardia.Checked = False
            End If
        Else
            CheckBoxguardia.Text = "Guardia"
            CheckBoxguardia.ForeColor = Color.Black
        End If


        Dim textomaterial As String = ""
        ' Company scope follows the same three cases as the centre query: the department's
        ' employees with Guardia, the user's own links without it, or every company for authorised
        ' users. Each variant leaves out the same fixed set of company codes.
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked = True Then
                textomaterial = "SELECT DETALLEEMPLEADOS.EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on DETALLEEMPLEADOS.EMPRESA = epempresa
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA not in (2,7,8,0) and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
         group by DETALLEEMPLEADOS.EMPRESA,epnombre order by DETALLEEMPLEADOS.EMPRESA desc"
            Else
                textomaterial = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @idempleado 
         group by EMPRESA,epnombre order by EMPRESA desc"
            End If
        Else
            textomaterial = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If

        Dim textomaterial2 As String = ""
        Dim comandomat = New SqlCommand(textomaterial, ConexionPrivavia)
        comandomat.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        comandomat.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim tablemat = New DataTable
        Dim sdamat = New SqlDataAdapter(comandomat)

        ' Unlike the centre query, this message includes the exception text.
        Try
            sdamat.Fill(tablemat)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        If varAutorizado = "N" Then
            If tablemat.Rows.Count > 1 Then
                For i2 = 0 To tablemat.Rows.Count - 1
                    If textomaterial2 = "" Then
                        textomaterial2 = Convert.ToString(tablemat.Rows(i2).Item("EMPRESA"))
                    Else
                        textomaterial2 = textomaterial2 & "," & Convert.ToString(tablemat.Rows(i2).Item("EMPRESA"))

                    End If
                Next
            End If

        End If

        ' The list is cleared first, so repeated toggles do not pile up duplicate companies.
        ListBoxempguvpp.Items.Clear()
        ListBoxempguvpp.ForeColor = Color.White

        ' Each row becomes a listavpp item with the company name as the visible text and the
        ' company code as the hidden value.
        For i = 0 To tablemat.Rows.Count - 1
            Dim list As New listavpp
            list.CampoVisible = Convert.ToString(tablemat.Rows(i).Item("epnombre"))
            list.CampoOculto = Convert.ToString(tablemat.Rows(i).Item("EMPRESA")) 'campo oculto.
            ListBoxempguvpp.Items.Add(list)

            ' Reads row 0 on every pass, so the selected company is always the first row, which is
            ' the highest code because of the descending order. With no rows the loop does not run
            ' and the previous company stays selected.
            empseleccionadaguvpp = Convert.ToString(tablemat.Rows(0).Item("EMPRESA"))

            ' The code string is compared with each numeric Case. Case Else only whitens the label
            ' background and keeps the previous label text and panel colour.
            Select Case empseleccionadaguvpp
                Case 1
                    Labelselecemp.Text = "Trabajadores externos"
                    Labelselecemp.BackColor = Color.DarkGreen
                    Panelbudvpp.BackColor = Color.DarkGreen
                Case 3
                    Labelselecemp.Text = "Trabajadores internos"
                    Labelselecemp.BackColor = Color.DimGray
                    Panelbudvpp.BackColor = Color.DimGray
                Case 4
                    Labelselecemp.Text = "Trabajadores internos"
                    Labelselecemp.BackColor = Color.SaddleBrown
                    Panelbudvpp.BackColor = Color.SaddleBrown
                Case 5
                    Labelselecemp.Text = "Trabajadores internos"
                    Labelselecemp.BackColor = Color.DarkBlue
                    Panelbudvpp.BackColor = Color.DarkBlue
                Case 6
                    Labelselecemp.Text = "Trabajadores internos"
                    Labelselecemp.BackColor = Color.Crimson
                    Panelbudvpp.BackColor = Color.Crimson
                Case 9
                    Labelselecemp.Text = "Trabajadores internos"
                    Labelselecemp.BackColor = Color.DarkViolet
                    Panelbudvpp.BackColor = Color.DarkViolet
                Case 10
                    Labelselecemp.Text = "Trabajadores internos"
                    Labelselecemp.BackColor = Color.DarkOrange
                    Panelbudvpp.BackColor = Color.DarkOrange
                Case 11
                    Labelselecemp.Text = "Trabajadores internos"
                    Labelselecemp.BackColor = Color.DarkTurquoise
                    Panelbudvpp.BackColor = Color.DarkTurquoise
                Case Else
                    Labelselecemp.BackColor = Color.White
            End Select
        Next
        ListBoxempguvpp.Select()

        ListBoxempguvpp.DrawMode = DrawMode.OwnerDrawFixed
        ' Removing the handler before adding it stops each toggle from attaching another copy,
        ' which would run ListBox1_DrawItem several times per item.
        RemoveHandler ListBoxempguvpp.DrawItem, AddressOf ListBox1_DrawItem
        AddHandler ListBoxempguvpp.DrawItem, AddressOf ListBox1_DrawItem

        ' cargar centros en combos de cada peticion segun EMPRESA que he visto
        Dim EMPdestinoVPPgu = empseleccionadaguvpp

        'Consultar centro
        Dim textomaterialgu As String = ""
        ' Same three centre variants as in the search, restricted to the single company chosen
        ' above.
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked = True Then
                textomaterialgu = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (" & empseleccionadaguvpp & ") and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"
            Else
                textomaterialgu = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & empseleccionadaguvpp & ") and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
            End If
        Else
            textomaterialgu = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & EMPdestinoVPPgu & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If

        Dim comandomat32 = New SqlCommand(textomaterialgu, ConexionPrivavia)
        comandomat32.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        comandomat32.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim tablemat32 = New DataTable
        Dim sdamat32 = New SqlDataAdapter(comandomat32)

        Try
            sdamat32.Fill(tablemat32)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Same layout as the search: pairs from row 1, empresa in column 1, centro in column 2, one
        ' row for each centre returned.
        Dim MatrizMaterial2(tablemat32.Rows.Count, 10)
        Dim textomaterial22 As String = ""
        Dim EncontrMaterial32 = 0
        Dim color32 = 0

        ' Collects empresa/centro pairs and builds the OR clause in the same way as the search
        ' handler, again only for non-authorised users with more than one centre.
        If varAutorizado = "N" Then
            If tablemat32.Rows.Count > 1 Then
                For i2 = 0 To tablemat32.Rows.Count - 1
                    EncontrMaterial32 += 1
                    color32 = 1
                    MatrizMaterial2(EncontrMaterial32, color32) = Convert.ToString(tablemat32.Rows(i2).Item("EMPRESA"))
                    MatrizMaterial2(EncontrMaterial32, color32 + 1) = Convert.ToString(tablemat32.Rows(i2).Item("CENTRO"))

                Next
            End If
        End If

        For i1 = 1 To EncontrMaterial32
            If MatrizMaterial2(i1, 1) <> "" Then
                If textomaterial22 = "" Then
                    textomaterial22 = " (idempleado = '" & IDEmpleado & "' and centro = '" & MatrizMaterial2(i1, 2) & "' and empresa = '" & MatrizMaterial2(i1, 1) & "')"
                Else
                    textomaterial22 = textomaterial22 & " or (idempleado = '" & IDEmpleado & "' and centro = '" & MatrizMaterial2(i1, 2) & "' and empresa = '" & MatrizMaterial2(i1, 1) & "')"

                End If
            End If
        Next

        textomaterial22 = " AND (" & textomaterial22 & ")"

        ' Binds the centres with the name shown and the centre ID as value. Because of the
        ' descending order, the first entry is the centre whose name sorts last.
        With ComboBox2
            .DataSource = tablemat32
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()

        End With
        ' DropDownList stops free typing, so SelectedValue can only be a centre from the list.
        ComboBox2.DropDownStyle = ComboBoxStyle.DropDownList
        primercentro = 1
        ' Stores the combo's current centre, the first row after binding; it is Nothing when no
        ' centres were returned. The search handler re-reads the combo anyway when it runs.
        valorCentroVPP = ComboBox2.SelectedValue
        DateTimePicker1VPPIS.Select()

        ' Focus moves to the date picker, and the grid is left with no row selected after the
        ' reload.
        DataGridViewVerPetPis.ClearSelection()
        Me.Cursor = Cursors.Default
    End Sub


#End Region

End Class
