' Draws and handles two owner-drawn company lists on the agenda form. Each list item is a listavvr
' whose CampoOculto picks a colour, which is used to paint the row and, on click, to tint the
' panel beside that list (Panel11 or Panel10). A click stores the chosen company in a form field,
' queries the centres that company may show, binds the result to the centre combo boxes and clears
' two text boxes. ListaParametrosEmpresa builds the SQL text and AgregarParametrosEmpresa supplies
' its values; both must receive the same string so the @empresaN names line up.
Imports System.Data.SqlClient

Partial Public Class AgendaV2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Paints one row of ListBoxempguvGCnt. DrawItem is raised only when the list's DrawMode is
    ''' owner-drawn.
    ''' </summary>
    Private Sub ListBoxempguvGC_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ListBoxempguvGCnt.DrawItem
        ' DrawItem can arrive with Index -1, for example on an empty list, so nothing is painted
        ' then.
        If e.Index >= 0 AndAlso e.Index < ListBoxempguvGCnt.Items.Count Then
            ' The item keeps its company name; only the colours below depend on the company.
            Dim textoListaguv As String = ListBoxempguvGCnt.Items(e.Index).ToString()
            ' This local hides the field, and the Click handler reads the selected item. Items must be listavvr,
            ' otherwise TryCast gives Nothing and the Select Case below throws.
            Dim elidAG1 As listavvr = TryCast(ListBoxempguvGCnt.Items(e.Index), listavvr)

            Dim backColor As Color = Color.White

            ' Codes map to colours the same way as the panel tint in the Click handlers. For
            ' example, CampoOculto 5 gives a DarkBlue fill with white text, while 2 falls to Case
            ' Else and gives white with black text. A change here needs the same change in the
            ' other three Select Case blocks.
            Select Case elidAG1.CampoOculto
                Case 1
                    backColor = Color.DarkGreen
                Case 3
                    backColor = Color.DimGray
                Case 4
                    backColor = Color.SaddleBrown
                Case 5
                    backColor = Color.DarkBlue
                Case 6
                    backColor = Color.Crimson
                Case 9
                    backColor = Color.DarkViolet
                Case Else
                    backColor = Color.White
            End Select

            ' The fill that follows covers the whole bounds, so it paints over the system
            ' selection highlight drawn here. A selected row is marked only by the focus
            ' rectangle.
            e.DrawBackground()
            Using pincelFondo As New SolidBrush(backColor)
                e.Graphics.FillRectangle(pincelFondo, e.Bounds)
            End Using
            ' Text colour is chosen for contrast: black only on the white default, and white on
            ' every coloured fill.
            e.Graphics.DrawString(textoListaguv, ListBoxempguvGCnt.Font, If(backColor = Color.White, Brushes.Black, Brushes.White), e.Bounds)

            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                e.DrawFocusRectangle()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Paints ListBox1 the same way as ListBoxempguvGCnt. Its local elidAG2 likewise hides the
    ''' field, and each item must be a listavvr.
    ''' </summary>
    Private Sub ListBox1_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ListBox1.DrawItem
        If e.Index >= 0 AndAlso e.Index < ListBox1.Items.Count Then
            Dim textoListaguv As String = ListBox1.Items(e.Index).ToString()
            Dim elidAG2 As listavvr = TryCast(ListBox1.Items(e.Index), listavvr)

            Dim backColor As Color = Color.White

            Select Case elidAG2.CampoOculto
                Case 1
                    backColor = Color.DarkGreen
                Case 3
                    backColor = Color.DimGray
                Case 4
                    backColor = Color.SaddleBrown
                Case 5
                    backColor = Color.DarkBlue
                Case 6
                    backColor = Color.Crimson
                Case 9
                    backColor = Color.DarkViolet
                Case Else
                    backColor = Color.White
            End Select

            e.DrawBackground()
            Using pincelFondo As New SolidBrush(backColor)
                e.Graphics.FillRectangle(pincelFondo, e.Bounds)
            End Using
            e.Graphics.DrawString(textoListaguv, ListBox1.Font, If(backColor = Color.White, Brushes.Black, Brushes.White), e.Bounds)

            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                e.DrawFocusRectangle()
            End If
        End If
    End Sub
    Private Sub ListBoxempguvGC_Click(sender As Object, e As EventArgs) Handles ListBoxempguvGCnt.Click
        ' Keeps the selection in the field elidAG1 for use outside this handler. A click on empty
        ' space leaves SelectedItem Nothing, so the handler stops before it changes the cursor.
        elidAG1 = TryCast(ListBoxempguvGCnt.SelectedItem, listavvr)
        If elidAG1 Is Nothing Then Return
        Me.Cursor = Cursors.WaitCursor
        ' For company code 1, a modal dialog opens first. The query waits until that dialog
        ' closes, with the wait cursor already showing.
        If elidAG1.CampoOculto = "1" Then
            PasandoTrabajadores.ShowDialog()
        End If
        varagempresa2 = (elidAG1.CampoOculto)
        ' The code is handled as a comma-separated list of companies for the SQL IN clause; a
        ' single code such as "4" gives one parameter.
        Dim empresasText As String = elidAG1.CampoOculto
        Dim empresas As String = elidAG1.CampoOculto
        Select Case elidAG1.CampoOculto
            Case 1
                Panel11.BackColor = Color.DarkGreen
            Case 3
                Panel11.BackColor = Color.DimGray
            Case 4
                Panel11.BackColor = Color.SaddleBrown
            Case 5
                Panel11.BackColor = Color.DarkBlue
            Case 6
                Panel11.BackColor = Color.Crimson
            Case 9
                Panel11.BackColor = Color.DarkViolet
            Case Else
                Panel11.BackColor = Color.White
        End Select

        Dim consulta As String = ""

        ' When varAutorizado is "N", the query returns only centres tied to this employee's id in
        ' DETALLEEMPLEADOS. Otherwise it returns every centre linked to the company through
        ' DETALLECENTROS. Both queries return CENTRO and ctrcentro, the columns the combo boxes
        ' bind to.
        If varAutorizado = "N" Then
            consulta = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & ListaParametrosEmpresa(empresasText) & ") and IDEMPLEADO = @idEmpleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
        Else
            consulta = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & ListaParametrosEmpresa(empresas) & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If

        Dim sqlConnection As New SqlConnection(CadenaConexionPrivavia)
        ' A failed Open is swallowed here, and the State check below decides what happens next, so
        ' the user sees one message and the cursor is reset.
        Try
            sqlConnection.Open()
        Catch ex As SqlException
        End Try
        If sqlConnection.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Return
        End If
        Dim sqlCommand As New SqlCommand(consulta, sqlConnection)
        ' This must use the same string as ListaParametrosEmpresa so that every @empresaN in the
        ' query text gets a value. @idEmpleado is added for both queries, although only the "N"
        ' query refers to it.
        AgregarParametrosEmpresa(sqlCommand, empresasText)
        sqlCommand.Parameters.AddWithValue("@idEmpleado", IDEmpleado)
        Dim centros As New DataTable
        Dim sqlDataAdapter As New SqlDataAdapter(sqlCommand)
        Try
            sqlDataAdapter.Fill(centros)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", vbCritical)
            sqlConnection.Close()
            Me.Cursor = Cursors.Default
            Return
        End Try
        ' Both combos get the same DataTable. Through the form's shared BindingContext they then
        ' follow one current position, so picking a centre in one moves the other.
        With ComboBoxDelSel
            .DataSource = centros
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With
        With ComboBoxdelunf
            .DataSource = centros
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With

        ComboBoxDelSel.DropDownStyle = ComboBoxStyle.DropDownList

        ' After binding, the first row is selected, which is the highest centre name because of
        ' "order by ctrcentro desc". If the query returns no rows, SelectedValue is Nothing.
        primercentroAG = ComboBoxDelSel.SelectedValue

        TextBoxUFNOMB.Text = ""
        TextBoxUFTTI.Text = ""

        sqlConnection.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Mirrors the ListBoxempguvGCnt click for ListBox1: it stores elidAG2 and varagempresau and
    ''' tints Panel10. It rebinds only ComboBoxdelunf, so ComboBoxDelSel keeps its list.
    ''' </summary>
    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1.Click
        elidAG2 = TryCast(ListBox1.SelectedItem, listavvr)
        If elidAG2 Is Nothing Then Return
        Me.Cursor = Cursors.WaitCursor
        If elidAG2.CampoOculto = "1" Then
            PasandoTrabajadores.ShowDialog()
        End If
        varagempresau = (elidAG2.CampoOculto)
        Dim empresasText As String = elidAG2.CampoOculto
        Dim empresas As String = elidAG2.CampoOculto
        Select Case elidAG2.CampoOculto
            Case 1
                Panel10.BackColor = Color.DarkGreen
            Case 3
                Panel10.BackColor = Color.DimGray
            Case 4
                Panel10.BackColor = Color.SaddleBrown
            Case 5
                Panel10.BackColor = Color.DarkBlue
            Case 6
                Panel10.BackColor = Color.Crimson
            Case 9
                Panel10.BackColor = Color.DarkViolet
            Case Else
                Panel10.BackColor = Color.White
        End Select

        Dim consulta As String = ""

        If varAutorizado = "N" Then
            consulta = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & ListaParametrosEmpresa(empresasText) & ") and IDEMPLEADO = @idEmpleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
        Else
            consulta = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & ListaParametrosEmpresa(empresas) & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If

        Dim sqlConnection As New SqlConnection(CadenaConexionPrivavia)
        Try
            sqlConnection.Open()
        Catch ex As SqlException
        End Try
        If sqlConnection.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Return
        End If
        Dim sqlCommand As New SqlCommand(consulta, sqlConnection)
        AgregarParametrosEmpresa(sqlCommand, empresasText)
        sqlCommand.Parameters.AddWithValue("@idEmpleado", IDEmpleado)
        Dim centros As New DataTable
        Dim sqlDataAdapter As New SqlDataAdapter(sqlCommand)
        Try
            sqlDataAdapter.Fill(centros)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", vbCritical)
            sqlConnection.Close()
            Me.Cursor = Cursors.Default
            Return
        End Try
        With ComboBoxdelunf
            .DataSource = centros
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With
        ComboBoxdelunf.DropDownStyle = ComboBoxStyle.DropDownList
        ' primercentroAG is shared with the other click handler, so it holds the first centre of
        ' whichever list was clicked last.
        primercentroAG = ComboBoxdelunf.SelectedValue
        TextBoxUFNOMB.Text = ""
        TextBoxUFTTI.Text = ""
        sqlConnection.Close()
        Me.Cursor = Cursors.Default
    End Sub

    Private Function ListaParametrosEmpresa(empresas As String) As String
        Dim valores As String() = If(empresas, "").Split(","c)
        Dim nombres(valores.Length - 1) As String
        For n As Integer = 0 To valores.Length - 1
            nombres(n) = "@empresa" & n
        Next
        Return String.Join(",", nombres)
    End Function

    Private Sub AgregarParametrosEmpresa(comando As SqlCommand, empresas As String)
        Dim valores As String() = If(empresas, "").Split(","c)
        For n As Integer = 0 To valores.Length - 1
            comando.Parameters.AddWithValue("@empresa" & n, valores(n).Trim())
        Next
    End Sub

End Class
