' When a sub-client centre is picked, the form reads that centre's zone and fax from the
' ConexionSYDANIA database. It turns the zone into a company and client pair and loads the
' contract lines in force on FechainicioDC from ConexionPrivavia into ComboBox1DC. It then keeps
' the chosen line and service contract in VarLineaDC and VarContraServDC. Each step runs only if
' the one before found data; otherwise it warns, resets the cursor and leaves, so values from an
' earlier pick stay as they were. A row-header click on DataGridView1DC copies that row's fields
' back into the edit controls.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class DatosContrato
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox3DC_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3DC.SelectedIndexChanged
        Try
            ' Negative values stop here, and so does a selected value that can't be compared as a
            ' number, since the throw goes to the Catch.
            If ComboBox3DC.SelectedValue < 0 Then Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try


        Dim DaContratos As SqlCommand
        '-----------------------------------
        'leo para saber si es cliente activo
        '-----------------------------------
        DaContratos = New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE,cclzona,cclfax FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @clcodigo) AND ( CLEMPRESA = @clempresa AND CLCENTRO = @clcentro ) 
                        and cclCENTROCLIENTE = @cclcentrocliente AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        ' The query keeps only centres that are not blocked (cclbloqueado is 'N' or null) and
        ' skips placeholder names, so a centre excluded that way gets the same missing-zone
        ' message as one with no zone.
        DaContratos.Parameters.AddWithValue("@clcodigo", TextBox11DC.Text)
        DaContratos.Parameters.AddWithValue("@clempresa", valorEmpresaDC)
        DaContratos.Parameters.AddWithValue("@clcentro", valorCentroDC)
        DaContratos.Parameters.AddWithValue("@cclcentrocliente", Convert.ToString(ComboBox3DC.SelectedValue))
        Dim adapter As New SqlDataAdapter(DaContratos)
        Dim DTContratos As New DataTable()
        Try
            adapter.Fill(DTContratos)
        Catch ex As Exception
            MsgBox("No tiene la zona metida, habla con informática o Marcos para que la añada", vbCritical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Only the first matching row supplies VarZona and Varzonafax.
        If DTContratos.Rows.Count > 0 Then
            VarZona = Convert.ToString(DTContratos.Rows(0).Item("cclzona"))
            Varzonafax = Convert.ToString(DTContratos.Rows(0).Item("cclfax"))
        Else
            MsgBox("No tiene la zona metida, habla con informática o Marcos para que la añada", vbCritical)
            Cursor = Cursors.Default
            Exit Sub
        End If
        'miro si tiene una linea de contratacion del cliente que tenga una revisiones en el año

        Dim sentencia As String = ""
        Dim empresaLinea As String = ""
        Dim clienteLinea As String = ""


        ' Both branches build the same filter and only the values differ. For VarZona "1234",
        ' empresaLinea is "1" and clienteLinea is "234", since Mid takes one character and then
        ' characters two to four. With no zone, the form's company and the typed client code are
        ' used instead.
        If VarZona <> "" Then
            sentencia = "sliempresa = @sliempresa AND slicliente = @slicliente"
            empresaLinea = Mid(VarZona, 1, 1)
            clienteLinea = Mid(VarZona, 2, 3)
        Else
            sentencia = "sliempresa = @sliempresa AND slicliente = @slicliente"
            empresaLinea = valorEmpresaDC
            clienteLinea = TextBox11DC.Text
        End If
        Dim clienteAux As Object
        clienteAux = VarZona
        ' A selected value of exactly zero still reads the zone but skips the contract line
        ' search.
        If ComboBox3DC.SelectedValue > 0 Then
            Try
                ' A line counts when it started on or before FechainicioDC and either has no
                ' planned end or ends on or after that date. The concatenated filter holds only
                ' fixed text with parameters.
                Dim Comando As New SqlCommand("SELECT [sliempresa]
      ,[slicentro]
      ,[sliservcontra]
      ,[slilinea]
      ,[slicliente]
      ,[slicencli]
      ,[sliobservaciones]
        FROM [no3001].[dbo].[servlineas]
        where " & sentencia & " AND slicentro = @slicentro and
         ((slifechaini <= @fechainicio and slifechafinprev is null) or 
        (slifechaini <= @fechainicio and [slifechafinprev] >= @fechainicio))

        order by sliempresa, slicliente", ConexionPrivavia)
                Comando.Parameters.AddWithValue("@sliempresa", empresaLinea)
                Comando.Parameters.AddWithValue("@slicliente", clienteLinea)
                Comando.Parameters.AddWithValue("@slicentro", valorCentroDC)
                Comando.Parameters.AddWithValue("@fechainicio", FechainicioDC)
                Dim tablalineascontratos As New DataTable
                Dim adap As New SqlDataAdapter(Comando)
                adap.Fill(tablalineascontratos)
                ' Binding selects the first item, so VarLineaDC and VarContraServDC both come from
                ' the first row in empresa and client order.
                If tablalineascontratos.Rows.Count > 0 Then
                    ComboBox1DC.Visible = True
                    With ComboBox1DC
                        .DataSource = tablalineascontratos
                        .DisplayMember = "sliobservaciones"
                        .ValueMember = "slilinea"
                        .Select()
                    End With

                    VarLineaDC = ComboBox1DC.SelectedValue
                    VarContraServDC = Convert.ToString(tablalineascontratos.Rows(0).Item("sliservcontra"))

                Else
                    ' No line in force on that date blocks creating the presence, while any query
                    ' error goes to the Catch with a shorter message.
                    MsgBox("No tiene linea de contratación, no se puede crear esta presencia", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("No tiene linea de contratación", vbCritical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
        End If

    End Sub
    ''' <summary>
    ''' If several rows are selected, each one overwrites the controls, so the last row in the loop
    ''' wins. The trimmed FECHAINICIO text is converted to a date on assignment and throws if it
    ''' can't be parsed.
    ''' </summary>
    Private Sub DataGridView1DC_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1DC.RowHeaderMouseClick
        For Each selectedRow As DataGridViewRow In DataGridView1DC.SelectedRows
            DateTimePicker1DC.Value = Trim(selectedRow.Cells("FECHAINICIO").Value)
            MaskedTextBox1DC.Text = Trim(selectedRow.Cells("HORAENTRADA").Value)
            MaskedTextBox2DC.Text = Trim(selectedRow.Cells("HORASALIDA").Value)
            TextBox2DC.Text = Trim(selectedRow.Cells("horas").Value)
            TextBox3DC.Text = Trim(selectedRow.Cells("salon").Value)
            TextBox1DC.Text = Trim(selectedRow.Cells("grupo").Value)
            TextBoxpDC.Text = Trim(selectedRow.Cells("proyecto").Value)
            TextBoxOBINTDC.Text = Trim(selectedRow.Cells("observaciones").Value)
        Next
    End Sub


End Class
