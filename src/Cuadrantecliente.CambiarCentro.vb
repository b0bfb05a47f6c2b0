' Reacts to a change of location by refilling three chained drop-downs in order: clients, then
' departments of the selected client, then categories of the selected department. Client rows come
' from the PRIVAVIA connection, while departments and categories are read through ConexionSYDANIA.
' Along the way it sets form fields that other code of the form reads: Cli, CliE, CLI2, CLIE2,
' valorEmpresa, valorCentro, cadenacliysub and cadenacliysub2. Each query that fails shows a
' message, restores the cursor and stops, so the later drop-downs keep their previous lists.
Imports System.Data.SqlClient

Partial Public Class Cuadrantecliente
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Location names not listed fall back to code "1".
    ''' </summary>
    Private Sub ComboBoxCuCentro_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxCuCentro.SelectedIndexChanged
        Select Case ComboBoxCuCentro.Text
            Case "Madrid"
                CuadCentro = "1"
            Case "Malaga"
                CuadCentro = "2"
            Case "Sevilla"
                CuadCentro = "3"
            Case "Barcelona"
                CuadCentro = "8"
            Case Else
                CuadCentro = "1"
        End Select

        ' Resets to "0", and Label12 is cleared, each time the location changes.
        cuantoslineasexecl2 = "0"
        Label12.Text = ""

        Me.Cursor = Cursors.WaitCursor
        ' ModoSG is concatenated into the database name no3 plus ModoSG. Only company 1 and
        ' clients with clbloqueado = 'N' are listed.
        Dim cmd As New SqlCommand("select distinct clcodigo,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo and centro = clcentro
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = centro
                where idempleado = @idempleado and centro = @centro and empresa = 1  and clbloqueado = 'N'  order by clnombre", ConexionPrivavia)
        ' Appending "" turns a Nothing IDEmpleado into an empty string.
        cmd.Parameters.AddWithValue("@idempleado", IDEmpleado & "")
        cmd.Parameters.AddWithValue("@centro", CuadCentro)

        Dim dta As New SqlDataAdapter(cmd)
        Dim dt As New DataTable()
        Try
            dta.Fill(dt)
        Catch ex As Exception
            ' An empty result does not throw, so this message appears only when the query itself
            ' fails.
            MsgBox("No se ha podido obtener la lista de clientes: " & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' This uses the same filter as the client list but keeps one row per department with its
        ' company and centre, while dt stays one row per client for the drop-down.
        Dim cmdcli As New SqlCommand("select distinct clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                and centro = clcentro inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = centro
                where idempleado = @idempleado and centro = @centro and empresa = 1 and clbloqueado = 'N' order by clnombre", ConexionPrivavia)
        cmdcli.Parameters.AddWithValue("@idempleado", IDEmpleado & "")
        cmdcli.Parameters.AddWithValue("@centro", CuadCentro)
        Dim dtacli As New SqlDataAdapter(cmdcli)
        Dim dtcli As New DataTable()
        Try
            dtacli.Fill(dtcli)
        Catch ex As Exception
            MsgBox("No se ha podido obtener la lista de clientes: " & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Binding a non-empty table selects its first row, so SelectedValue is then the first
        ' client's code.
        With ComboBox1CCLI
            .DataSource = dt
            .DisplayMember = "CLNOMBRE"
            .ValueMember = "clcodigo"
            .Select()
        End With

        ' Read straight after binding, so Cli and CliE describe the first client in the list.
        Cli = ComboBox1CCLI.SelectedValue
        CliE = ComboBox1CCLI.Text

        Label14.Text = ComboBox1CCLI.Text

        Dim valoresAVP As New System.Collections.Generic.List(Of String)
        ' Only rows of the selected client add a condition. valorEmpresa and valorCentro end up
        ' holding the last matching row's values.
        For k = 0 To dtcli.Rows.Count - 1
            If Cli = Convert.ToString(dtcli.Rows(k).Item("clcodigo")) Then
                Dim n As Integer = valoresAVP.Count
                ' Placeholders are numbered from the current list size, so the first matching row
                ' uses @avp0 to @avp3 and the second uses @avp4 to @avp7. The four values are
                ' added in the same order, so list index i always matches parameter @avp i.
                Dim condicionAVP As String = " (cclCENTROCLIENTE = @avp" & n & " and clientes.clcodigo = @avp" & (n + 1) & "
                            and clempresa = @avp" & (n + 2) & " and cclcentro = @avp" & (n + 3) & ")"
                valoresAVP.Add(Convert.ToString(dtcli.Rows(k).Item("cclcentrocliente")))
                valoresAVP.Add(Convert.ToString(dtcli.Rows(k).Item("clcodigo")))
                valoresAVP.Add(Convert.ToString(dtcli.Rows(k).Item("empresa")))
                valoresAVP.Add(Convert.ToString(dtcli.Rows(k).Item("centro")))
                ' cadenitaAVP is a form field. It is cleared further down, after cmd2 has used it.
                If cadenitaAVP = "" Then
                    cadenitaAVP = condicionAVP
                Else
                    cadenitaAVP = cadenitaAVP & " or" & condicionAVP
                End If
                valorEmpresa = Convert.ToString(dtcli.Rows(k).Item("empresa"))
                valorCentro = Convert.ToString(dtcli.Rows(k).Item("centro"))
            End If

        Next

        ' Table names are unqualified, so this runs against the default database of ConexionSYDANIA.
        ' The name filters drop placeholder departments.
        Dim cmd2 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (" & cadenitaAVP & ")  AND clcentro = @centro and
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'
                        order by cclnombre", ConexionSYDANIA)
        cmd2.Parameters.AddWithValue("@centro", CuadCentro)
        ' Added in list order, so @avp0 to @avp3 take the first matching row's subclient, client,
        ' company and centre.
        For i As Integer = 0 To valoresAVP.Count - 1
            cmd2.Parameters.AddWithValue("@avp" & i, valoresAVP(i))
        Next
        Dim dta2 As New SqlDataAdapter(cmd2)
        Dim dt2 As New DataTable()
        Try
            dta2.Fill(dt2)
        Catch ex As Exception
            MsgBox("No tiene Departamentos asociados, solicítelo a quien creó su usuario2" & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try


        cadenitaAVP = ""
        cadenacliysub = ""
        cadenacliysub2 = ""
        ' Subclient codes are ORed across every row of every client. Client, company and centre
        ' come from the first row only. For example, subclients 5 and 7 give " AND (
        ' PCIDSUBCLIENTE = '5' OR PCIDSUBCLIENTE = '7')".
        For k = 0 To dtcli.Rows.Count - 1
            ' These valorEmpresa and valorCentro are locals that hide the form fields, so the
            ' fields keep the values set in the earlier loop.
            Dim cclcentrocliente1 = Convert.ToString(dtcli.Rows(k).Item("cclcentrocliente"))
            Dim clcodigo1 = Convert.ToString(dtcli.Rows(k).Item("clcodigo"))
            Dim valorEmpresa = Convert.ToString(dtcli.Rows(k).Item("empresa"))
            Dim valorCentro = Convert.ToString(dtcli.Rows(k).Item("centro"))
            If cadenacliysub = "" Then
                ' cadenacliysub2 is written only on the first row, so later clients in dtcli never
                ' change it.
                cadenacliysub = " PCIDSUBCLIENTE = '" & cclcentrocliente1 & "'"
                cadenacliysub2 = " and PCIDCLIENTE = '" & clcodigo1 & "' and PCEMPRESA = '" & valorEmpresa & "' and PCCENTRO = '" & valorCentro & "'"
            Else
                cadenacliysub = cadenacliysub & " OR PCIDSUBCLIENTE = '" & cclcentrocliente1 & "'"
            End If
        Next

        ' The parentheses keep the ORs together when the string is appended after other AND
        ' conditions. With no rows, cadenacliysub stays "".
        If cadenacliysub <> "" Then
            cadenacliysub = " AND (" & cadenacliysub & ")"
        End If

        ' Binding selects the first department, and CLI2 and CLIE2 are read from that selection.
        With ComboBox2CCLI
            .DataSource = dt2
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Select()
        End With

        CLI2 = ComboBox2CCLI.SelectedValue
        CLIE2 = ComboBox2CCLI.Text

        Dim cmd3 As New SqlCommand("SELECT   distinct  catego.cacodigo, catego.canombre, fcentr.ftcencli, fcentr.ftcliente
                                    From catego INNER Join fcentr On catego.cacodigo = fcentr.ftcategoria
                                    Where (fcentr.ftcencli = @cencli) AND (fcentr.ftcliente = @cliente) AND 
                                    (fcentr.ftempresa = @empresa) AND  catego.cacodigo <> '0' and
                                    (fcentr.ftcentro = @centro)", ConexionSYDANIA)
        ' Convert.ToString turns a missing selection into "", so an empty department list yields
        ' an empty category list rather than an error.
        cmd3.Parameters.AddWithValue("@cencli", Convert.ToString(ComboBox2CCLI.SelectedValue))
        cmd3.Parameters.AddWithValue("@cliente", Convert.ToString(ComboBox1CCLI.SelectedValue))
        ' Uses the form field set in the first loop, that is, the last matching row's company.
        ' Appending "" turns Nothing into "".
        cmd3.Parameters.AddWithValue("@empresa", valorEmpresa & "")
        cmd3.Parameters.AddWithValue("@centro", CuadCentro)
        Dim dta3 As New SqlDataAdapter(cmd3)
        Dim dt3 As New DataTable()
        Try
            dta3.Fill(dt3)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar categorias asociadas", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try


        With ComboBox3CCLI
            .DataSource = dt3
            .DisplayMember = "canombre"
            .ValueMember = "cacodigo"
            .Select()
        End With
        ' The cursor is restored only on this path and in each failure branch.
        Me.Cursor = Cursors.Default
    End Sub
End Class
