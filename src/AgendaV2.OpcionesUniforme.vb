' Event handlers that fill in a uniform request on the form: a worker is looked up by number, and
' the garment, its brand, sex, size, new or second-hand state and a course flag are recorded. The
' handlers share form-level fields: the combo boxes set primercentroAG, IDPRENDAX2, IDMarcaAG,
' IDSEXOX2 and IDTALLAX2, and the worker lookup reads primercentroAG together with varagempresau.
' The delegation name is mapped to the centre code both when the combo changes and again when
' Enter is pressed, so the lookup always uses the centre matching the displayed delegation.
Imports System.Data.SqlClient
Imports BelteLio.PDF
Imports itextsharp.text.pdf
Imports itextsharp.text
Imports System.Net.Mime.MediaTypeNames
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports Newtonsoft.Json

Partial Public Class AgendaV2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' ToString returns CampoVisible, so a list control with no display member shows that text
    ''' while CampoOculto travels with the item unseen.
    ''' </summary>
    Public Class listavvr
        Property CampoVisible As String
        Property CampoOculto As String
        Public Overrides Function ToString() As String
            Return CampoVisible
        End Function
    End Class


    Private Sub TextBoxUFTTI_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxUFTTI.KeyPress
        ' Only Enter starts the lookup; any other key is left for normal typing.
        If e.KeyChar = ChrW(Keys.Return) Then

            Dim numeroTrabajador As Long
            ' Text that does not parse, zero, negatives and 999999999 itself all fall to the "only
            ' numbers" message; for example "12a" and "0" are both rejected.
            If Long.TryParse(TextBoxUFTTI.Text, numeroTrabajador) AndAlso numeroTrabajador > 0 AndAlso numeroTrabajador < 999999999 Then

                ' This mapping repeats the delegation handler's. A name not in the list leaves the
                ' previous centre in place.
                Select Case ComboBoxdelunf.Text.Trim()
                    Case "Madrid"
                        primercentroAG = "1"
                    Case "Guadalajara"
                        primercentroAG = "19"
                    Case "Malaga"
                        primercentroAG = "2"
                    Case "Sevilla"
                        primercentroAG = "3"
                    Case "Barcelona"
                        primercentroAG = "8"
                    Case "Bilbao"
                        primercentroAG = "48"
                    Case "Valencia"
                        primercentroAG = "46"
                End Select

                TextBoxUFNOMB.Text = ""
                ListBoxIFLIST.Visible = False
                Using conexion As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
                conexion.Open()
                If conexion.State = ConnectionState.Open Then
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                End If
                ' Workers flagged as structure ('S') or blocked are excluded, and the worker must
                ' belong to the current company and centre.
                Dim consulta As New SqlCommand("SELECT TRNOMBRECOMPLETO, trtrabajador FROM TRABAJADOR WHERE  (trestructura <> 'S' or trestructura is null) AND 
                                      (trabajador.TRtrabajador = @trabajador) AND (TRBLOQUEADO IS NULL OR TRBLOQUEADO = 'N')
                                      and trempresa = @empresa and trcentro = @centro", conexion)
                ' The raw box text is sent rather than the parsed number.
                consulta.Parameters.AddWithValue("@trabajador", TextBoxUFTTI.Text)
                consulta.Parameters.AddWithValue("@empresa", Convert.ToString(varagempresau))
                ' A Nothing centre is sent as DBNull, and "trcentro = NULL" matches no row, so the
                ' not-found message appears.
                consulta.Parameters.AddWithValue("@centro", If(primercentroAG, DBNull.Value))
                Dim dt1 As New DataTable
                Dim da1 As New SqlDataAdapter(consulta)
                da1.Fill(dt1)
                Dim cuenta As Integer
                cuenta = dt1.Rows.Count
                ' On no match the name box stays empty, because it was cleared before the query.
                If cuenta = 0 Then
                    MsgBox("No hay un trabajador con ese número", MsgBoxStyle.OkOnly)
                    conexion.Close()
                    Exit Sub
                End If

                ' Only the first row is read; any further matches are ignored.
                TextBoxUFNOMB.Text = Convert.ToString(dt1.Rows(0).Item("TRNOMBRECOMPLETO"))

                conexion.Close()
                End Using
                Cursor = Cursors.Default
                ' Marking the key handled stops the Enter key's default handling, and focus moves
                ' to the garment combo for the next step.
                e.Handled = True
                ActiveControl = ComboBoxgtprenda
                ComboBoxgtprenda.Select()

            Else
                MsgBox("Solo numeros", MsgBoxStyle.Critical)
                Exit Sub
            End If

        End If
    End Sub

    Private Sub ComboBoxgtprenda_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxgtprenda.SelectedIndexChanged

        ' An empty value falls back to brand 2 without a query. IDPRENDAX2 keeps its previous
        ' garment.
        If ComboBoxgtprenda.SelectedValue Is Nothing OrElse String.IsNullOrWhiteSpace(ComboBoxgtprenda.SelectedValue.ToString()) Then
            IDMarcaAG = 2
        Else
            IDPRENDAX2 = ComboBoxgtprenda.SelectedValue

            Dim conexionx2 As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
            conexionx2.Open()
            If conexionx2.State = ConnectionState.Open Then
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' The join ties the garment to its brand. The brand is taken from the first row's
            ' maid, and IDMarcaAG keeps its old value when nothing matches.
            Dim consultax2 = "select * from TIPOMARCA inner join PRENDAS on IDPRENDA = @prenda and IDMARCA = maid"
            Dim consultasqlx2 As New SqlCommand(consultax2, conexionx2)
            consultasqlx2.Parameters.AddWithValue("@prenda", Convert.ToString(IDPRENDAX2))
            Dim dtx2 As New DataTable
            Dim dax2 As New SqlDataAdapter(consultasqlx2)
            dax2.Fill(dtx2)
            conexionx2.Close()
            If dtx2.Rows.Count > 0 Then
                IDMarcaAG = Convert.ToString(dtx2.Rows(0).Item("maid"))
            End If
        End If
    End Sub

    Private Sub ComboBoxufsexo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxufsexo.SelectedIndexChanged
        ' Any text other than FEMENINO, including an empty box, gives 1.
        If ComboBoxufsexo.Text = "FEMENINO" Then
            IDSEXOX2 = 0
        Else
            IDSEXOX2 = 1
        End If
    End Sub

    Private Sub ComboBoxuftalla_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxuftalla.SelectedIndexChanged
        IDTALLAX2 = ComboBoxuftalla.SelectedValue
    End Sub


    ''' <summary>
    ''' This handler and the next one keep the two boxes opposite. Changing one fires the other's
    ''' handler, which sets this box to the value it already holds, so the chain stops after one
    ''' round.
    ''' </summary>
    Private Sub CheckBoxnuevo_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxnuevoAG.CheckedChanged
        If CheckBoxnuevoAG.Checked Then
            CheckBoxSegManoAG.Checked = False
        Else
            CheckBoxSegManoAG.Checked = True
        End If
    End Sub

    Private Sub CheckBoxSegMano_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSegManoAG.CheckedChanged
        If CheckBoxSegManoAG.Checked Then
            CheckBoxnuevoAG.Checked = False
        Else
            CheckBoxnuevoAG.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Unchecking clears the observation and unchecks the new box, which through the paired
    ''' handlers checks second-hand. The no-cost box stays checked.
    ''' </summary>
    Private Sub CheckBoxcurso_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxcurso.CheckedChanged
        If CheckBoxcurso.Checked Then
            CheckBoxsincosteuf.Checked = True
            TextBoxufobserva.Text = "Para curso"
        Else
            CheckBoxnuevoAG.Checked = False
            TextBoxufobserva.Text = ""
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxDelSel.SelectedIndexChanged
        ' Takes the centre directly from the combo's value, bypassing the name mapping.
        primercentroAG = ComboBoxDelSel.SelectedValue
    End Sub

    Private Sub ComboBoxdelunf_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxdelunf.SelectedIndexChanged

        Select Case ComboBoxdelunf.Text.Trim()
            Case "Madrid"
                primercentroAG = "1"
            Case "Guadalajara"
                primercentroAG = "19"
            Case "Malaga"
                primercentroAG = "2"
            Case "Sevilla"
                primercentroAG = "3"
            Case "Barcelona"
                primercentroAG = "8"
            Case "Bilbao"
                primercentroAG = "48"
            Case "Valencia"
                primercentroAG = "46"
        End Select
    End Sub

    Private Sub Button2_Click_2(sender As Object, e As EventArgs) Handles ButtonNuevGes.Click

        Dim url As String =
        "http://incidencias.example:8081"
        ' With shell execute on, the operating system opens the address in the default browser.
        Process.Start(New ProcessStartInfo(url) With {
            .UseShellExecute = True
        })

    End Sub


End Class
