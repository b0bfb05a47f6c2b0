' When a client is picked in ListBox3con, the handler finds which of that client's sub-centres the
' user may see, turns their codes into an OR filter, and then loads the matching active
' sub-centres into ComboBox1. Users with varAutorizado = "S" get every sub-centre of the client in
' the selected company and centre. Other users get only the sub-centres assigned in
' DETALLEEMPLEADOS: their own, or anyone's when guard mode is checked. The filter builds up in the
' shared field cadenitaA and is cleared after the final query so the next click starts from an
' empty string.
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Math
Imports System.Data.OleDb
Imports System.IO.File

Imports System.Windows
Imports System.Windows.Forms.MessageBox
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class Conciliacion
    Inherits System.Windows.Forms.Form

    Dim valorcentrovcon As Object

    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3con.Click
        ' Cli is the client code bound to @cli in every query below.
        Cli = ListBox3con.SelectedValue
        Cursor = Cursors.WaitCursor


        If varAutorizado = "S" Then
            ' Joins the client master to its sub-centres on company and client code, so every
            ' sub-centre of the client comes back.
            Dim cmd1 As New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
                inner join no3001.dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cli and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            cmd1.Parameters.AddWithValue("@cli", If(Cli, ""))
            cmd1.Parameters.AddWithValue("@empresa", If(valorEmpresaVCOn, ""))
            cmd1.Parameters.AddWithValue("@centro", If(CStr(valorcentrovcon), ""))
            Dim adp1 As New SqlDataAdapter(cmd1)
            Dim Tabla4 As New DataTable

            Try
                adp1.Fill(Tabla4)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' With no rows, the handler stops before changing any control and only restores the
            ' cursor.
            If Tabla4.Rows.Count = 0 Then
                MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' Every row shares the client filtered on, so row 0 supplies the name and code.
            TextBox8con.Text = Convert.ToString(Tabla4.Rows(0)("CLNOMBRE"))
            TextBox11con.Text = Convert.ToString(Tabla4.Rows(0)("CLCODIGO"))

            ListBox3con.Visible = False

            Dim cuantas1 As Integer = Tabla4.Rows.Count - 1
            For ij = 0 To cuantas1
                ' For each row matching the shown code, company and centre, the sub-centre code is
                ' appended as a quoted literal with single quotes doubled, because it is pasted
                ' into SQL text. For example, codes 01 and 02 give " cclCENTROCLIENTE = '01'  or
                ' cclCENTROCLIENTE = '02' ".
                If TextBox11con.Text = Convert.ToString(Tabla4.Rows(ij)("clcodigo")) And valorEmpresaVCOn = Convert.ToString(Tabla4.Rows(ij)("CLEMPRESA")) And valorcentrovcon = Convert.ToString(Tabla4.Rows(ij)("CLCENTRO")) Then

                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(Tabla4.Rows(ij)("cclcentrocliente")).Replace("'", "''") & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(Tabla4.Rows(ij)("cclcentrocliente")).Replace("'", "''") & "' "
                    End If

                End If
            Next

        Else
            ' Out of guard mode only the user's own assignments count; in guard mode any employee's do.
            Dim varnadaquitar As Object = ""
            ' This text goes straight before "idcliente" in the WHERE clause. When it stays empty,
            ' rows are not limited to the current employee.
            If CheckBoxguardia.Checked = False Then varnadaquitar = "idempleado = @idempleado and"

            ' The extra join on IDSUBCLIENTE keeps only sub-centres that have an assignment row.
            Dim cmd1 As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where  " & varnadaquitar & " idcliente = @cli and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            cmd1.Parameters.AddWithValue("@idempleado", IDEmpleado)
            cmd1.Parameters.AddWithValue("@cli", If(Cli, ""))
            cmd1.Parameters.AddWithValue("@empresa", If(valorEmpresaVCOn, ""))
            cmd1.Parameters.AddWithValue("@centro", If(CStr(valorcentrovcon), ""))
            Dim adp1 As New SqlDataAdapter(cmd1)
            Dim Tabla4 As New DataTable

            Try
                adp1.Fill(Tabla4)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            If Tabla4.Rows.Count = 0 Then
                MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            TextBox8con.Text = Convert.ToString(Tabla4.Rows(0)("CLNOMBRE"))
            TextBox11con.Text = Convert.ToString(Tabla4.Rows(0)("CLCODIGO"))

            ListBox3con.Visible = False
            Dim cuantas1 As Integer = Tabla4.Rows.Count - 1
            For ij = 0 To cuantas1
                ' This query names its company and centre columns EMPRESA and centro, so the check
                ' reads those instead of CLEMPRESA and CLCENTRO.
                If TextBox11con.Text = Convert.ToString(Tabla4.Rows(ij)("clcodigo")) And valorEmpresaVCOn = Convert.ToString(Tabla4.Rows(ij)("EMPRESA")) And valorcentrovcon = Convert.ToString(Tabla4.Rows(ij)("centro")) Then

                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(Tabla4.Rows(ij)("cclcentrocliente")).Replace("'", "''") & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(Tabla4.Rows(ij)("cclcentrocliente")).Replace("'", "''") & "' "
                    End If

                End If
            Next

        End If

        ' Wraps the OR list so it can follow the fixed conditions, giving " AND ( cclCENTROCLIENTE
        ' = '01'  or ... )". When the list is empty, nothing is appended and the sub-centre code
        ' is not restricted.
        If cadenitaA <> "" Then
            cadenitaA = " AND (" & cadenitaA & ")"
        End If


        ' This runs on ConexionSYDANIA, so the unqualified table names resolve against that
        ' connection's database. Blocked sub-centres ('N' or NULL counts as active) and
        ' placeholder names are excluded.
        Dim cmd3s As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro ) " & cadenitaA & " AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        cmd3s.Parameters.AddWithValue("@cli", If(Cli, ""))
        cmd3s.Parameters.AddWithValue("@empresa", If(valorEmpresaVCOn, ""))
        cmd3s.Parameters.AddWithValue("@centro", If(CStr(valorcentrovcon), ""))
        Dim adp3s As New SqlDataAdapter(cmd3s)

        Try
            ' dt3s is cleared before filling so rows from an earlier client do not pile up in the
            ' combo's source.
            dt3s.Clear()
            adp3s.Fill(dt3s)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ' The filter is dropped here so a failed load does not leak into the next selection.
            cadenitaA = ""
            Exit Sub
        End Try

        ' The data binding is removed before Items.Clear, because the items of a bound ComboBox
        ' cannot be cleared directly.
        ComboBox1.DataSource = Nothing
        ComboBox1.SelectedValue = Nothing
        ComboBox1.Text = Nothing
        ComboBox1.Items.Clear()

        With ComboBox1
            ' The combo shows the sub-centre name, and SelectedValue returns its code.
            .DataSource = dt3s
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Text = ""
        End With

        Me.Cursor = Cursors.Default

        ' Resets the accumulated filter for the next client click.
        cadenitaA = ""

    End Sub

End Class
