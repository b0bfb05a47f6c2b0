' Prepares the reconciliation form when it loads. It reads which companies the user may see, fills
' the company list and tints three panels by company, then loads the centres of one company into
' ComboBox2 and the valid reconciliation values into DataGridView2cnf. varAutorizado,
' CheckBoxguardia, VarIDDPTOUsuario and IDEmpleado decide whether the queries are limited to the
' employee, to the department or not at all. The chosen company and centre are kept in the shared
' fields valorEmpresaVCOn and valorcentrovcon, and the ComboBox2 handler keeps the centre up to
' date afterwards.
Imports System.Data.SqlClient
Partial Public Class Conciliacion
    Inherits System.Windows.Forms.Form


    Private Sub Conciliacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' When VarAcceso is "7" the guard checkbox is disabled, so the user cannot switch between
        ' the department query and the personal one below.
        If VarAcceso = "7" Then CheckBoxguardia.Enabled = False

        Dim ConexionLocal As New SqlConnection(CadenaConexionPrivavia)
        ConexionLocal.Open()
        ' Only an open connection lets loading go on; otherwise the user is told and the rest of
        ' the load is skipped.
        If ConexionLocal.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim Sqlempresas As String = ""
        Dim empresas As String = ""
        ' There are three access levels. An unauthorised user with the guard box checked sees
        ' every company of their department, leaving out NivelAcceso 700 and 7. An unauthorised
        ' user without it sees only their own companies. An authorised user sees every company in
        ' empres. Companies 2, 7, 8 and 0 are always excluded.
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked Then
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
        Dim cmdempresas As SqlCommand = New SqlCommand(Sqlempresas, ConexionLocal)
        ' Both parameters are added whichever query was chosen. A query that does not name one of
        ' them just ignores it.
        cmdempresas.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        cmdempresas.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dtempresas As New DataTable
        Dim da As New SqlDataAdapter(cmdempresas)
        Try
            da.Fill(dtempresas)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, MsgBoxStyle.Critical)
            ConexionLocal.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' The comma-joined list is built only for unauthorised users with more than one company.
        ' For example, rows 6, 5 and 3 give "6,5,3".
        If varAutorizado = "N" Then
            If dtempresas.Rows.Count > 1 Then
                For lin = 0 To dtempresas.Rows.Count - 1
                    If empresas = "" Then
                        empresas = Convert.ToString(dtempresas.Rows(lin)("EMPRESA"))
                    Else
                        empresas = empresas & "," & Convert.ToString(dtempresas.Rows(lin)("EMPRESA"))
                    End If
                Next
            End If
        End If
        ListBoxempVCON.Items.Clear()
        ListBoxempVCON.ForeColor = Color.White

        ' Each item shows the company name and keeps its number hidden in CampoOculto.
        For i = 0 To dtempresas.Rows.Count - 1
            Dim item0 As New listavvr
            item0.CampoVisible = Convert.ToString(dtempresas.Rows(i)("epnombre"))

            item0.CampoOculto = Convert.ToString(dtempresas.Rows(i)("EMPRESA"))
            ListBoxempVCON.Items.Add(item0)
            ' valorEmpresaVCOn always takes row 0, which is the highest company number because the
            ' query sorts descending. The panel colour therefore follows that company on every
            ' pass. With no rows, neither the field nor the colours change.
            valorEmpresaVCOn = Convert.ToString(dtempresas.Rows(0)("EMPRESA"))
            Select Case valorEmpresaVCOn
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
        ListBoxempVCON.Select()
        ' Switching to owner draw means ListBoxempVCO_DrawItem paints the items.
        ListBoxempVCON.DrawMode = DrawMode.OwnerDrawFixed
        AddHandler ListBoxempVCON.DrawItem, AddressOf ListBoxempVCO_DrawItem


        Dim valenviocali = valorEmpresaVCOn
        Dim SqlCentrosI As String = ""
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked Then
                SqlCentrosI = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (" & valorEmpresaVCOn & ") and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"
            Else
                SqlCentrosI = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & valorEmpresaVCOn & ") and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"

            End If
        Else
            ' For authorised users the centres come from DETALLECENTROS. This query returns no
            ' EMPRESA column, which is why the company-centre pairs below are gathered only when
            ' varAutorizado is "N".
            SqlCentrosI = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & valenviocali & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If


        Dim cmdCentros As SqlCommand = New SqlCommand(SqlCentrosI, ConexionLocal)
        cmdCentros.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        cmdCentros.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dt As New DataTable
        Dim da2 As New SqlDataAdapter(cmdCentros)
        Try
            da2.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        Finally
            ' The connection is closed in Finally, so it is released whether or not the centres
            ' query succeeds.
            ConexionLocal.Close()
        End Try

        ' The first index runs from 0 to the number of centre rows, the second from 0 to 10. Rows
        ' are stored from index 1, with column 1 holding the company and column 2 the centre.
        Dim empresascentros(dt.Rows.Count, 10)
        Dim UbicacionCampoEmpresas As String = ""
        Dim A As Integer = 0
        Dim B As Integer = 0
        ' Pairs are stored only when there is more than one centre row. A counts the rows stored,
        ' and the loop below walks indexes 1 to A.
        If varAutorizado = "N" Then
            If dt.Rows.Count > 1 Then
                For j = 0 To dt.Rows.Count - 1
                    A = A + 1
                    B = 1
                    empresascentros(A, B) = Convert.ToString(dt.Rows(j)("EMPRESA"))
                    empresascentros(A, B + 1) = Convert.ToString(dt.Rows(j)("CENTRO"))

                Next
            End If
        End If
        ' Each stored pair becomes an OR clause. For example, with IDEmpleado 40 and pairs (6,12)
        ' and (6,15) the result is " AND ( (idempleado = '40' and centro = '12' and empresa = '6')
        ' or (idempleado = '40' and centro = '15' and empresa = '6'))". When A is 0 the result is
        ' " AND ()".
        For y = 1 To A
            If empresascentros(y, 1) <> "" Then

                If UbicacionCampoEmpresas = "" Then
                    UbicacionCampoEmpresas = " (idempleado = '" & IDEmpleado & "' and centro = '" & empresascentros(y, 2) & "' and empresa = '" & empresascentros(y, 1) & "')"
                Else

                    UbicacionCampoEmpresas = UbicacionCampoEmpresas & " or (idempleado = '" & IDEmpleado & "' and centro = '" & empresascentros(y, 2) & "' and empresa = '" & empresascentros(y, 1) & "')"
                End If
            End If
        Next
        UbicacionCampoEmpresas = " AND (" & UbicacionCampoEmpresas & ")"

        With ComboBox2
            ' ComboBox2 shows the centre name and returns the centre id as SelectedValue. Binding
            ' selects the first row, which is the last centre name alphabetically.
            .DataSource = dt
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With
        ComboBox2.DropDownStyle = ComboBoxStyle.DropDownList
        primercentro = 1
        ' The first centre's id is stored right after binding, so valorcentrovcon is set even
        ' before the user picks anything.
        valorcentrovcon = ComboBox2.SelectedValue


        ComboBox1.SelectedText = ""
        ComboBox1.SelectedValue = 0
        PDFPorra = ""


        ' This query runs on ConexionPrivavia, not on ConexionLocal. Fill opens a closed
        ' connection and closes it again afterwards.
        Dim queryincidencia As New SqlCommand("SELECT [VALORCONCILIACION],[IDVALORCONCILIACION]
        FROM [PRIVAVIA].[dbo].[VALORCONCILIACION] WHERE VALORVALIDO = 'S'
         ORDER BY VALORCONCILIACION", ConexionPrivavia)
        Dim dataincidencia = New SqlDataAdapter(queryincidencia)
        Dim dtincidencia = New DataTable()
        dataincidencia.Fill(dtincidencia)

        colob2.Name = "Observacion"
        colob2.HeaderText = "Observacion"
        colob2.Width = 400
        DataGridView2cnf.DataSource = dtincidencia
        ' The grid shows only the value text under "Trabajo" and hides the id column.
        DataGridView2cnf.Columns(0).HeaderText = "Trabajo"
        DataGridView2cnf.Columns(0).Width = 200
        DataGridView2cnf.Columns(1).Visible = False
        ' The Observacion column is added after binding, so it becomes column 2. The header
        ' colouring below relies on this order, because Columns(2) exists only after the Add.
        DataGridView2cnf.Columns.Add(colob2)


        DataGridView2cnf.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2cnf.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2cnf.Columns(2).HeaderCell.Style.BackColor = Color.Orange
    End Sub

    Private Sub DataGridView2_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Every time the centre changes, including when it is first bound, the selected centre id
        ' is copied into the shared field.
        valorcentrovcon = ComboBox2.SelectedValue
    End Sub


    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged

        ' Only the four listed items set Dpto, each to its own text. Any other selection leaves
        ' Dpto as it was.
        Select Case ComboBox6.SelectedItem
            Case "PisosAD"
                Dpto = "PisosAD"
            Case "PisosPP"
                Dpto = "PisosPP"
            Case "PisosNH"
                Dpto = "PisosNH"
            Case "PisosETT"
                Dpto = "PisosETT"
        End Select

    End Sub


End Class
