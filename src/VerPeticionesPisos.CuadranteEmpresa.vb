' Handles three user actions on the building-requests form. The turns button checks whether a
' schedule of free shifts exists for the selected client, month and year, then either offers to
' create it or opens the grid that shows it. The stock button copies the one selected grid row
' into shared variables and opens the stock assignment dialog. Clicking a company in the list box
' colours the header and loads the centres the user may pick into ComboBox2. Each handler fills
' the shared variables before it opens the next form, so the values are already set when that form
' runs.
Imports System.Data.SqlClient

Partial Public Class VerPeticionesPisos
    Inherits System.Windows.Forms.Form

    Private Sub Buttonturnos_Click(sender As Object, e As EventArgs) Handles Buttonturnos.Click
        If TextBox11PP.Text = "" Then
            MsgBox("No hay nungun cliente seleccionado")
        Else
            Dim mesactual As String
            Dim anoactual As String
            ' Mid works on the date turned into text with the current culture. Characters 4–5 and
            ' 7–10 are the month and the four-digit year only when that culture writes
            ' day/month/year with two-digit day and month.
            mesactual = Mid(DateTimePicker1VPPIS.Value, 4, 2)
            anoactual = Mid(DateTimePicker1VPPIS.Value, 7, 4)
            Dim conexion As SqlCommand
            conexion = New SqlCommand("SELECT CUIDCLIENTE,CUEMPRESA,CUGOBER,CUPISOS,CUZONAS,CUVALET,CUMES,CUANO,CUCENTRO
        FROM PRIVAVIA.dbo.CUADRANTESLIBRES 
        where CUIDCLIENTE = @idcliente and CUEMPRESA = @empresa and CUCENTRO = @centro 
        and CUMES = @mes and CUANO = @ano", ConexionPrivavia)
            ' The client id is trimmed. Appending "" turns a Nothing company or centre value into
            ' an empty string, so a parameter is never left without a value.
            conexion.Parameters.AddWithValue("@idcliente", Trim(TextBox11PP.Text))
            conexion.Parameters.AddWithValue("@empresa", valorEmpresaVPP & "")
            conexion.Parameters.AddWithValue("@centro", valorCentroVPP & "")
            conexion.Parameters.AddWithValue("@mes", mesactual)
            conexion.Parameters.AddWithValue("@ano", anoactual)
            Dim adaptadorcuadrante As New SqlDataAdapter(conexion)
            Dim ProgRecup As New DataTable
            Try
                ' If the query fails, the user sees the database message, the cursor is reset and
                ' the handler stops. No schedule is created or shown.
                adaptadorcuadrante.Fill(ProgRecup)
            Catch ex As Exception
                MsgBox("No se ha podido comprobar si el cliente tiene cuadrante de turnos" & vbLf & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' An empty result means there is no schedule for this client, company, centre, month
            ' and year.
            If ProgRecup.Rows.Count = 0 Then
                Dim mensajeerrorbd = "No hay cuadrante de turnos creado. ¿Quieres crearlo?"
                Dim resultadoerrorbbdd As MsgBoxResult = MsgBox(mensajeerrorbd, MsgBoxStyle.YesNo)
                If resultadoerrorbbdd = MsgBoxResult.Yes Then
                    ' The pptur variables must be set before the creation form is shown, because
                    ' they carry the client, company, centre, month, year and client name.
                    ppturempc = valorEmpresaVPP
                    ppturcentc = valorCentroVPP
                    ppturclic = Trim(TextBox11PP.Text)
                    ppturañoc = anoactual
                    ppturmesc = mesactual
                    ppturnomclic = Trim(TextBox8PP.Text)
                    ' ShowDialog blocks until the creation form closes. Disposing it means the
                    ' next access to the default instance builds a fresh form. The user must then
                    ' press the button again to view the schedule.
                    CrearCuadranteLibre.ShowDialog()
                    CrearCuadranteLibre.Dispose()
                    MsgBox("Cuadrante de turnos creado, dale al boton turnos para verlo")
                End If
            Else
                ' When the schedule already exists, the same shared values are set and gridlibre
                ' opens non-modally, so this handler returns at once.
                ppturempc = valorEmpresaVPP
                ppturcentc = valorCentroVPP
                ppturclic = Trim(TextBox11PP.Text)
                ppturañoc = anoactual
                ppturmesc = mesactual
                ppturnomclic = Trim(TextBox8PP.Text)
                gridlibre.Show()
            End If
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim empresas As String = ""
        Dim centros As String = ""
        Dim contador As Integer = 0
        ' Every selected row is counted and its values are written into the sk variables, so with
        ' several rows the last one wins. That case is rejected below, so AsignarStock only opens
        ' with the values of a single row.
        For Each filaindividual As DataGridViewRow In DataGridViewVerPetPis.SelectedRows
            contador = contador + 1
            sktrabador = Trim(filaindividual.Cells("trabajador").Value)
            skidtrabador = Trim(filaindividual.Cells("IDtrabajador").Value)
            skempresaTra = Trim(filaindividual.Cells("empresa").Value)
            skidcliente = Trim(filaindividual.Cells("idcliente").Value)
            skcentro = valorCentroVPP
            skempresa = valorEmpresaVPP
            Dim comprobarclienteesservicios As String = Trim(filaindividual.Cells("idcliente").Value)
            ' For the listed client ids, some only together with particular centres, the client id
            ' is replaced by characters 2–4 of the trimmed zona cell. Both company values are then
            ' forced to "1". For example, a zona of "Z1234" gives the client id "123".
            If comprobarclienteesservicios = "199" Or
                comprobarclienteesservicios = "520" Or
                comprobarclienteesservicios = "402" Or
                (comprobarclienteesservicios = "268") Or
                (comprobarclienteesservicios = "1000") Or
                (comprobarclienteesservicios = "268" And valorCentroVPP = 3) Or
                (comprobarclienteesservicios = "1" And valorCentroVPP = 8) Or
                (comprobarclienteesservicios = "1" And valorCentroVPP = 46) Or
                (comprobarclienteesservicios = "1" And valorCentroVPP = 48) Then
                skidcliente = Mid(Trim(filaindividual.Cells("zona").Value), 2, 3)
                skempresa = "1"
                skempresaTra = "1"
            End If
        Next
        ' Zero rows and more than one row both stop here. Only a single selected row opens the
        ' stock dialog.
        If contador = 0 Then
            MsgBox("No hay nada seleccionado")
        Else
            If contador > 1 Then
                MsgBox("Hay varias seleccionadas, selecciona solo un registro")
            Else
                AsignarStock.ShowDialog()
            End If
        End If
    End Sub

    Private Sub ListBoxempguvpp_Click(sender As Object, e As EventArgs) Handles ListBoxempguvpp.Click
        Me.Cursor = Cursors.WaitCursor
        ' TryCast gives Nothing when no item is selected or the item is not a listavpp, and then
        ' the cursor is restored before leaving.
        elid = TryCast(ListBoxempguvpp.SelectedItem, listavpp)
        If elid Is Nothing Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' For CampoOculto "1", the PasandoTrabajadores dialog runs first. The selection is read
        ' again after it closes, so any change made while the dialog was open is used below.
        If elid.CampoOculto = "1" Then
            PasandoTrabajadores.ShowDialog()
            elid = TryCast(ListBoxempguvpp.SelectedItem, listavpp)
        End If
        empseleccionadaguvpp = elid.CampoOculto
        Dim empresas = elid.CampoOculto
        Dim empresas2 = elid.CampoOculto
        ComboBox2.Select()
        ' CampoOculto is compared with integer cases. The label text set in each case is replaced
        ' by CampoVisible right after the Select, so only the colours remain. Codes not listed get
        ' DarkSeaGreen.
        Select Case elid.CampoOculto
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
                Labelselecemp.BackColor = Color.DarkSeaGreen
                Panelbudvpp.BackColor = Color.DarkSeaGreen
        End Select
        Labelselecemp.Text = elid.CampoVisible
        Dim FiltroCentro As String = ""
        Dim FiltroDptos As String = ""
        ' Three centre queries. A non-authorised user with the guard box checked sees the centres
        ' of every employee in their department, leaving out access levels 700 and 7. Without the
        ' box they see only centres in their own employee details. An authorised user sees every
        ' centre linked to the selected company.
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked Then 'filtra los centros para que solo se elijan los disponibles
                FiltroCentro = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (" & empresas & ") and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"
            Else
                FiltroCentro = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & empresas & ") and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
            End If
        Else
            FiltroCentro = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & empresas2 & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If
        ' Both parameters are always added, whichever query was chosen. A query that does not
        ' reference one of them simply ignores it.
        Dim conexion As SqlCommand = New SqlCommand(FiltroCentro, ConexionPrivavia)
        conexion.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        conexion.Parameters.AddWithValue("@idempleado", IDEmpleado & "")
        Dim dttablacentros As DataTable = New DataTable
        Dim adaptablacentros As New SqlDataAdapter(conexion)
        Try
            adaptablacentros.Fill(dttablacentros)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' VB array bounds are inclusive, so the array holds rows 0 to Count. Filling starts at row
        ' 1 and only columns 1 (company) and 2 (centre) are written.
        Dim CombinacionesEmpleadovsCentro(dttablacentros.Rows.Count, 10) As Object
        Dim MiCombinacionEmpleadVsCentro As String = ""
        Dim ContadorMatriz_Filas As Integer = 0
        Dim ContadorMatriz_Columnas As Integer = 0
        ' Only non-authorised users fill the array. For authorised users the row counter stays 0
        ' and the loop below adds nothing.
        If varAutorizado = "N" Then
            If dttablacentros.Rows.Count > 0 Then 'comprueba que hay registros en el datatable
                For i = 0 To dttablacentros.Rows.Count - 1 'recorre cada uno de los registros del data table
                    ContadorMatriz_Filas = ContadorMatriz_Filas + 1
                    ContadorMatriz_Columnas = 1
                    CombinacionesEmpleadovsCentro(ContadorMatriz_Filas, ContadorMatriz_Columnas) = Convert.ToString(dttablacentros.Rows(i).Item("EMPRESA"))
                    CombinacionesEmpleadovsCentro(ContadorMatriz_Filas, ContadorMatriz_Columnas + 1) = Convert.ToString(dttablacentros.Rows(i).Item("CENTRO"))
                Next
            End If
        End If
        ' One condition is built per filled row, joined with "or", and rows with an empty company
        ' are skipped. For example, the rows (5, 12) and (5, 30) give "(idempleado = '…' and
        ' centro = '12' and empresa = '5') or (idempleado = '…' and centro = '30' and empresa =
        ' '5')".
        For bucle_sacoinstrucciones = 1 To ContadorMatriz_Filas 'genera las combinaciones entre empleado-empresa-centro
            If CombinacionesEmpleadovsCentro(bucle_sacoinstrucciones, 1) <> "" Then
                If MiCombinacionEmpleadVsCentro = "" Then
                    MiCombinacionEmpleadVsCentro = " (idempleado = '" & IDEmpleado & "' and centro = '" & CombinacionesEmpleadovsCentro(bucle_sacoinstrucciones, 2) & "' and empresa = '" & CombinacionesEmpleadovsCentro(bucle_sacoinstrucciones, 1) & "')"
                Else
                    MiCombinacionEmpleadVsCentro = MiCombinacionEmpleadVsCentro & " or (idempleado = '" & IDEmpleado & "' and centro = '" & CombinacionesEmpleadovsCentro(bucle_sacoinstrucciones, 2) & "' and empresa = '" & CombinacionesEmpleadovsCentro(bucle_sacoinstrucciones, 1) & "')"
                End If
            End If
        Next
        MiCombinacionEmpleadVsCentro = " AND (" & MiCombinacionEmpleadVsCentro & ")"
        ' The combo box is bound to the fetched table. It shows the centre name and returns the
        ' centre id as its value.
        With ComboBox2
            .DataSource = dttablacentros
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With
        ' DropDownList restricts the choice to the loaded centres.
        ComboBox2.DropDownStyle = ComboBoxStyle.DropDownList
        primercentro = 1
        ' Clearing the client boxes means the turns button reports that no client is selected
        ' until a client is chosen again for the new company.
        TextBox8PP.Text = ""
        TextBox11PP.Text = ""
        Me.Cursor = Cursors.Default
    End Sub

End Class
