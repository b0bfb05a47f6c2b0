' Lets the user pick a client of the current company and centre, then one of that client's
' sub-centres. The chosen codes and names go into Cli, CliE, CLI2 and CLIE2, and the caption built
' in Label1 is copied to DatosContrato.Label11 when the form closes. Typing in TextBox8, or
' pressing Enter on a code in TextBox11, finds the client. ListBox3_Click confirms it and lists
' its sub-centres in ListBox4, which TextBox9 narrows by name. One connection is opened on Load
' and shared by every handler. Cli must be set before any sub-centre query, because each of those
' queries filters on it.
Imports System.Data.SqlClient
Public Class clienteDatosContrato
    ''' <summary>
    ''' Single connection used by every query in the form; it is opened in Load and closed by both
    ''' the Closed handler and PictureBox6. The handlers only check its State and never reopen it.
    ''' </summary>
    Dim Conexion3 As New SqlConnection(CadenaConexionSYDANIA)
    Private Sub clienteDatosContrato_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Conexion3.Open()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Search-as-you-type: every keystroke that leaves at least three characters re-queries. For
    ''' example, "AC" does nothing, while "ACM" lists unblocked clients whose names contain "ACM".
    ''' Shorter text leaves ListBox3 as it was.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged
        If Len(TextBox8.Text) > 2 Then
            ListBox3.Visible = True
            Me.TopMost = True
            If Conexion3.State = Data.ConnectionState.Open Then
                Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            ' The surrounding '%' characters make this a substring match. The typed text is passed
            ' as a parameter, but any % or _ the user types still acts as a LIKE wildcard.
            Dim SqlDR = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", Conexion3)
            SqlDR.Parameters.AddWithValue("@empresa", valorEmpresa)
            SqlDR.Parameters.AddWithValue("@centro", valorCentro)
            SqlDR.Parameters.AddWithValue("@nombre", TextBox8.Text)
            Dim tablaDR As DataTable = New DataTable()
            Dim adapterDR = New SqlDataAdapter(SqlDR)
            adapterDR.Fill(tablaDR)

            ' Binding CLCODIGO as ValueMember is what lets ListBox3_Click read the client code
            ' from SelectedValue.
            With ListBox3
                .DataSource = tablaDR
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
            End With
            Cursor = Cursors.Default

        End If
    End Sub

    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3.Click
        ' SelectedValue is CLCODIGO because of the ValueMember set in TextBox8_TextChanged.
        Cli = ListBox3.SelectedValue
        If Conexion3.State = Data.ConnectionState.Open Then
            Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' The clicked code must still exist unblocked in the same company and centre; otherwise
        ' the click ends after the lookup and the boxes keep their text.
        Dim SqlDR = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @codigo", Conexion3)
        SqlDR.Parameters.AddWithValue("@empresa", valorEmpresa)
        SqlDR.Parameters.AddWithValue("@centro", valorCentro)
        SqlDR.Parameters.AddWithValue("@codigo", Cli)
        Dim adapterDR = New SqlDataAdapter(SqlDR)
        Dim tablaDR As DataTable = New DataTable()
        adapterDR.Fill(tablaDR)
        If tablaDR.Rows.Count = 0 Then
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' CliE keeps the bare client name, so ListBox4_Click can append " - subcentre" to it
        ' without repeating earlier choices.
        Cli = Convert.ToString(tablaDR.Rows(0).Item("CLCODIGO"))
        CliE = Convert.ToString(tablaDR.Rows(0).Item("CLNOMBRE"))
        Label1.Text = CliE
        ' Setting TextBox8.Text raises TextBox8_TextChanged synchronously, which can re-run the
        ' search and show ListBox3. Hiding ListBox3 on the following lines must therefore come
        ' after this assignment.
        TextBox8.Text = Convert.ToString(tablaDR.Rows(0).Item("CLNOMBRE"))
        TextBox11.Text = Convert.ToString(tablaDR.Rows(0).Item("CLCODIGO"))
        ListBox3.Visible = False
        ListBox4.Visible = True
        ' The join matches client to sub-centre on company, centre and code. Sub-centres are kept
        ' if they are unblocked ('N' or NULL), and a fixed set of placeholder names is dropped.
        ' The same filter appears in TextBox9_TextChanged and ListBox4_Click, so all three must be
        ' changed together.
        Dim SqlDR1 = New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @codigo) AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", Conexion3)
        SqlDR1.Parameters.AddWithValue("@codigo", Cli)
        SqlDR1.Parameters.AddWithValue("@empresa", valorEmpresa)
        SqlDR1.Parameters.AddWithValue("@centro", valorCentro)
        Dim adapterDR1 = New SqlDataAdapter(SqlDR1)
        Dim tablaDR1 As DataTable = New DataTable()
        adapterDR1.Fill(tablaDR1)

        With ListBox4
            .DataSource = tablaDR1
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Text = "Selecciona Subcliente"
        End With
        Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Narrows the sub-centres of the client currently in Cli by name, using the same
    ''' three-character threshold as the client search.
    ''' </summary>
    Private Sub TextBox9_TextChanged(sender As Object, e As EventArgs) Handles TextBox9.TextChanged
        If Len(TextBox9.Text) > 2 Then
            ListBox4.Visible = True
            Me.TopMost = True
            If Conexion3.State = Data.ConnectionState.Open Then
                Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            ' Unlike the unfiltered list in ListBox3_Click, this query adds the name substring
            ' match and sorts by name.
            Dim SqlDR1 = New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @codigo) AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' and CCLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CCLNOMBRE", Conexion3)
            SqlDR1.Parameters.AddWithValue("@codigo", Cli)
            SqlDR1.Parameters.AddWithValue("@empresa", valorEmpresa)
            SqlDR1.Parameters.AddWithValue("@centro", valorCentro)
            SqlDR1.Parameters.AddWithValue("@nombre", TextBox9.Text)

            Dim tablaDR1 As DataTable = New DataTable()
            Dim adapterDR1 = New SqlDataAdapter(SqlDR1)
            adapterDR1.Fill(tablaDR1)

            With ListBox4
                .DataSource = tablaDR1
                .DisplayMember = "CCLNOMBRE"
                .ValueMember = "cclCENTROCLIENTE"
            End With
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Enter in the code box looks up an exact client code. An empty box instead sends focus to
    ''' TextBox8 for a name search.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            If TextBox11.Text = "" Then
                ' Marking the key as handled stops the TextBox from processing the Enter character
                ' itself.
                e.Handled = True
                Me.ActiveControl = TextBox8
            Else
                If Conexion3.State = Data.ConnectionState.Open Then
                    Cursor = Cursors.WaitCursor
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                End If
                Try
                    ' An exact match on CLCODIGO with the same unblocked, company and centre
                    ' filters as the name search.
                    Dim SqlDR = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo", Conexion3)
                    SqlDR.Parameters.AddWithValue("@empresa", valorEmpresa)
                    SqlDR.Parameters.AddWithValue("@centro", valorCentro)
                    SqlDR.Parameters.AddWithValue("@codigo", TextBox11.Text)
                    Dim tablaDR As DataTable = New DataTable()
                    Dim adapterDR = New SqlDataAdapter(SqlDR)
                    adapterDR.Fill(tablaDR)

                    ' If no row matches, Rows(0) throws and the catch reports the client as
                    ' blocked or missing. Any database error lands in the same message. Setting
                    ' TextBox8.Text also fires the name search, which fills ListBox3.
                    TextBox8.Text = Convert.ToString(tablaDR.Rows(0).Item("CLNOMBRE"))
                    Label1.Text = Convert.ToString(tablaDR.Rows(0).Item("CLNOMBRE"))
                    CliE = Label1.Text
                    ' This path sets the client but does not fill ListBox4; that happens only in
                    ' ListBox3_Click.
                    Cli = Convert.ToString(tablaDR.Rows(0).Item("CLCODIGO"))
                Catch ex As Exception
                    MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                Cursor = Cursors.Default
                e.Handled = True
                ' Focus moves to ListBox3, which was just refilled by the TextBox8 change, so the
                ' user confirms the client there.
                Me.ActiveControl = ListBox3
            End If
        End If
    End Sub

    ''' <summary>
    ''' Confirms a sub-centre pick by re-querying it under the current client, company and centre.
    ''' </summary>
    Private Sub ListBox4_Click(sender As Object, e As EventArgs) Handles ListBox4.Click
        If Conexion3.State = Data.ConnectionState.Open Then
            Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' SelectedValue is cclCENTROCLIENTE, the ValueMember bound in both sub-centre lists.
        CLI2 = ListBox4.SelectedValue
        Dim SqlDR = New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @codigo) AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' AND  cencli.cclCENTROCLIENTE  = @subcliente", Conexion3)
        SqlDR.Parameters.AddWithValue("@codigo", Cli)
        SqlDR.Parameters.AddWithValue("@empresa", valorEmpresa)
        SqlDR.Parameters.AddWithValue("@centro", valorCentro)
        SqlDR.Parameters.AddWithValue("@subcliente", CLI2)

        Dim adapterDR = New SqlDataAdapter(SqlDR)
        Dim tablaDR = New DataTable()
        adapterDR.Fill(tablaDR)
        ' An empty result makes Rows(0) throw. The catch then leaves ListBox4 visible and the
        ' labels unchanged.
        Try
            ' Setting TextBox9.Text fires TextBox9_TextChanged, which can show ListBox4 again.
            ' Hiding it at the end of this handler relies on coming afterwards.
            TextBox9.Text = Convert.ToString(tablaDR.Rows(0).Item("cCLNOMBRE"))
            ' Each click replaces the " - subcentre" segment after the client name. For
            ' example, "ACME" becomes "ACME - Norte", then "ACME - Sur".
            Label1.Text = CliE & " - " & Convert.ToString(tablaDR.Rows(0).Item("cCLNOMBRE"))
            ' CLIE2 holds the sub-centre name alone, while Label1 carries the combined caption.
            CLIE2 = Convert.ToString(tablaDR.Rows(0).Item("cCLNOMBRE"))
        Catch ex As Exception
            Cursor = Cursors.Default
            MsgBox("Error al asigan el el cliente")
            Exit Sub
        End Try

        ListBox4.Visible = False
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Label1 holds either the client name or "client - subcentre", depending on how far the user
    ''' got, and that text becomes DatosContrato.Label11.
    ''' </summary>
    Private Sub clienteDatosContrato_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        Conexion3.Close()
        DatosContrato.Label11.Text = Label1.Text
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Does the same handoff, then calls Me.Close, which raises Closed. The connection close and
    ''' label copy therefore run a second time; closing an already closed SqlConnection raises no
    ''' error.
    ''' </summary>
    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6.Click
        Cursor = Cursors.Default
        Conexion3.Close()
        DatosContrato.Label11.Text = Label1.Text
        Me.Close()

    End Sub

End Class
