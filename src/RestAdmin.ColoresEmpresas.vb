' Colours cells of the admin grid from each row's status codes, copies the clicked row's columns
' into variables, and keeps groups of check boxes mutually exclusive while recording a company
' code in valorEmpresa. The colouring loop runs over every row on each column-header click. The
' content-click handler reads CurrentRow and also overwrites valorEmpresa from the row's EMPRESA
' column, so whichever of the check boxes, the load handler or a row click acted last decides that
' value. The date picker handler builds a slash-separated string from fixed character positions of
' the picked value.
Imports System.Data.OleDb

Partial Public Class RestAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each column-header click and walks all rows. Rules only set colours and never clear
    ''' them, and later rules overwrite earlier ones on the same cell: IDCLIENTE can go pink
    ''' (CONFIRMADO S), then olive (CONTRATO), then hot pink (ESTADO L). SALON turns gold for ESTADO
    ''' P, but rosy brown wins when MODI is P.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1RESADM.ColumnHeaderMouseClick
        For Each row As DataGridViewRow In DataGridView1RESADM.Rows
            ' Both dates must be non-null before they are compared. The comparison uses whatever
            ' types the cells hold, and an end later than the start shades FECHAFIN.
            If row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso row.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso row.Cells("FECHAFIN").Value > row.Cells("FECHAINICIO").Value Then
                row.Cells("FECHAFIN").Style.BackColor = Color.Beige
            End If

            ' D and Z are the only DOBLA codes that get a colour; any other value leaves
            ' TRABAJADOR as it was.
            If row.Cells("DOBLA").Value IsNot DBNull.Value Then
                If row.Cells("DOBLA").Value = "D" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.Orange
                End If

                If row.Cells("DOBLA").Value = "Z" Then
                    row.Cells("TRABAJADOR").Style.BackColor = Color.LightBlue
                End If
            End If


            ' Client 200 is singled out by comparing IDCLIENTE with the text 200.
            If row.Cells("IDCLIENTE").Value = "200" Then
                row.Cells("CLIENTE").Style.BackColor = Color.BlueViolet
            End If

            If row.Cells("CONFIRMADO").Value IsNot DBNull.Value Then
                If row.Cells("CONFIRMADO").Value = "S" Then
                    row.Cells("IDCLIENTE").Style.BackColor = Color.Pink
                End If
            End If

            If row.Cells("CONTRATO").Value IsNot DBNull.Value Then
                ' For text values the comparison is by string order, so the text 15 passes, while
                ' an empty text or 0 does not, and IDCLIENTE keeps any earlier colour.
                If row.Cells("CONTRATO").Value > "0" Then
                    row.Cells("IDCLIENTE").Style.BackColor = Color.Olive
                End If
            End If

            If row.Cells("tipocontrato").Value IsNot DBNull.Value Then
                ' Values are trimmed first, so padded text from the database still matches. The
                ' two MENSUAL types share one style, and so do the two SEMANAL types, which also
                ' switch to white text so it stays readable on dark blue.
                If Trim(row.Cells("tipocontrato").Value) = "MENSUAL CLIENTE" Then
                    row.Cells("CATEGORIA").Style.BackColor = Color.LightBlue
                End If

                If Trim(row.Cells("tipocontrato").Value) = "MENSUAL INTERNO" Then
                    row.Cells("CATEGORIA").Style.BackColor = Color.LightBlue
                End If

                If Trim(row.Cells("tipocontrato").Value) = "SEMANAL CLIENTE" Then
                    row.Cells("CATEGORIA").Style.BackColor = Color.DarkBlue
                    row.Cells("CATEGORIA").Style.ForeColor = Color.White
                End If

                If Trim(row.Cells("tipocontrato").Value) = "SEMANAL INTERNO" Then
                    row.Cells("CATEGORIA").Style.BackColor = Color.DarkBlue
                    row.Cells("CATEGORIA").Style.ForeColor = Color.White
                End If


                If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" Then
                    row.Cells("CATEGORIA").Style.BackColor = Color.DarkOrange
                End If

                If Trim(row.Cells("tipocontrato").Value) = "DIARIO" Then
                    row.Cells("CATEGORIA").Style.BackColor = Color.YellowGreen
                End If
            End If

            '-------2.COLOR CELDAS CUANDO SALEN DE  CC-PENDIENTES-------'

            If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                ' ESTADO P, C and X exclude each other, so at most one of red, yellow or sandy
                ' brown lands on the four schedule cells.
                If row.Cells("ESTADO").Value = "P" Then
                    row.Cells("FECHAINICIO").Style.BackColor = Color.Red
                    row.Cells("HORAENTRADA").Style.BackColor = Color.Red
                    row.Cells("HORASALIDA").Style.BackColor = Color.Red
                    row.Cells("HORASCONTRATO").Style.BackColor = Color.Red
                End If
            End If

            '-------3.COLOR FILAS CUANDO SALEN DE  FALTAS-CONFIRMADO-------'

            If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                If row.Cells("ESTADO").Value = "C" Then
                    row.Cells("FECHAINICIO").Style.BackColor = Color.Yellow
                    row.Cells("HORAENTRADA").Style.BackColor = Color.Yellow
                    row.Cells("HORASALIDA").Style.BackColor = Color.Yellow
                    row.Cells("HORASCONTRATO").Style.BackColor = Color.Yellow
                End If
            End If
            '-------3.COLOR FILAS CUANDO SALEN DE  EXTRAS EN CONTRATO-------'

            If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                If row.Cells("ESTADO").Value = "X" Then
                    row.Cells("FECHAINICIO").Style.BackColor = Color.SandyBrown
                    row.Cells("HORAENTRADA").Style.BackColor = Color.SandyBrown
                    row.Cells("HORASALIDA").Style.BackColor = Color.SandyBrown
                    row.Cells("HORASCONTRATO").Style.BackColor = Color.SandyBrown
                End If
            End If

            '-------3.COLOR FILAS CUANDO SALEN DE  LIGAS-------'

            If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                If row.Cells("ESTADO").Value = "L" Then
                    row.Cells("IDCLIENTE").Style.BackColor = Color.HotPink
                    row.Cells("CPD").Style.BackColor = Color.HotPink
                    row.Cells("CONTRATO").Style.BackColor = Color.HotPink
                End If
            End If

            '-------3.COLOR FILAS CUANDO SALEN DE  PENDIENTES-------'

            If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                ' This is a second rule for ESTADO P, and it colours SALON rather than the
                ' schedule cells.
                If row.Cells("ESTADO").Value = "P" Then
                    row.Cells("SALON").Style.BackColor = Color.Gold
                End If
            End If

            '-------3.COLOR FILAS MODIFICADAS-------'
            If row.Cells("MODI").Value IsNot DBNull.Value Then
                If row.Cells("MODI").Value = "P" Then
                    row.Cells("SALON").Style.BackColor = Color.RosyBrown
                End If
            End If


            If row.Cells("HORAS").Value IsNot DBNull.Value Then
                ' HORAS is compared with 8,00 (comma as decimal separator); only a match gets the
                ' green highlight.
                If row.Cells("HORAS").Value = "8,00" Then
                    row.Cells("HORAS").Style.BackColor = Color.ForestGreen
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Reads from CurrentRow rather than from the event's row index and copies the row's columns,
    ''' trimmed, into variables. Convert.ToString turns DBNull into an empty string, so null columns
    ''' become empty text instead of failing.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1RESADM.CellContentClick

        ResTrabajador = ""

        ' NEXO is the one value taken without trimming.
        NEXO = Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("NEXO").Value)
        Try


            ' A null contrato is replaced in the grid cell itself with an empty string, which
            ' changes the displayed row and not only the variable. The catch does the same if
            ' reading the cell throws.
            If DataGridView1RESADM.CurrentRow.Cells("contrato").Value Is DBNull.Value Then
                DataGridView1RESADM.CurrentRow.Cells("contrato").Value = ""

            End If

        Catch ex As Exception
            DataGridView1RESADM.CurrentRow.Cells("contrato").Value = ""

        End Try
        contrato = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("contrato").Value))

        cpd = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("cpd").Value))
        ResID = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("id").Value))
        ResCONF = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("CONFIRMADO").Value))
        ResIDPadre = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("IDPADRE").Value))
        Rescliente = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("CLIENTE").Value))
        Rescategoria = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("CATEGORIA").Value))
        Resfechaini = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("FECHAINICIO").Value))
        Resfechafin = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("FECHAFIN").Value))
        Reshoraini = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("HORAENTRADA").Value))
        Reshorafin = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("HORASALIDA").Value))
        ResTrabajadorSYDANIA = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("IDTRABAJADOR").Value))
        ResTrabajador = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("TRABAJADOR").Value))
        ResSalon = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("salon").Value))
        Ressubcliente = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("SUBCLIENTE").Value))
        ResGrupo = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("grupo").Value))
        Resobservaciones = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("OBSERVACIONES").Value))

        residsubcliente = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("idsubcliente").Value))
        residcategoria = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("idcategoria").Value))
        ResTipoContrato = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("TIPOCONTRATO").Value))

        Cli = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("IDCLIENTE").Value))
        parteOK = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("parteOK").Value))

        VarProyecto = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("PROYECTO").Value))
        NOVOFACTURAR = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("NOVOFACTURAR").Value))
        NOVOFUNCIONES = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("NOVOFUNCIONES").Value))
        NOVOSERVICIO = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("NOVOSERVICIO").Value))
        NOVODIMENSION = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("NOVODIMENSION").Value))
        NOVOSALON = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("NOVOSALON").Value))
        NOVOEVENTO = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("NOVOEVENTO").Value))
        HorasDia = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("HORAS").Value))
        ' Overwrites the company code chosen through the check boxes with the row's own EMPRESA
        ' value.
        valorEmpresa = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("EMPRESA").Value))
        VarLinea = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("LINEA").Value))

        Label14.Text = Trim(ResTrabajador)


        ' Shows salon and grupo joined by one space, e.g. salon A and grupo 2 give "A 2".
        TextBox7RESADM.Text = (Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("salon").Value)) + " " + Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("grupo").Value)))
        ' If reading or assigning HorasContrato throws, 0 is stored instead.
        Try
            HorasContrato = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("HorasContrato").Value))

        Catch ex As Exception
            HorasContrato = 0
        End Try
    End Sub


    ''' <summary>
    ''' The picked value is turned into text in the current culture's format and cut at fixed
    ''' positions: characters 1–2, 4–5 and 7–10, joined by slashes into FechaSalida3. The result
    ''' therefore depends on that culture's date layout.
    ''' </summary>
    Private Sub DateTimePicker3_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker3RESADM.ValueChanged
        Dim año, mes, dia As String

        año = Mid(DateTimePicker3RESADM.Value, 1, 2)

        mes = Mid(DateTimePicker3RESADM.Value, 4, 2)
        dia = Mid(DateTimePicker3RESADM.Value, 7, 4)

        FechaSalida3 = año + "/" + mes + "/" + dia


    End Sub

    ''' <summary>
    ''' Six company check boxes (12, 15, 16, 17, 18 and emphoreca) act as one exclusive group:
    ''' checking one clears the rest and sets valorEmpresa, here to 5. Clearing the others fires
    ''' their handlers, but their If fails, so nothing loops. valorEmpresa keeps its last code when
    ''' every box is cleared.
    ''' </summary>
    Private Sub CheckBox12_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox12RESADM.CheckedChanged
        If CheckBox12RESADM.Checked = True Then
            CheckBox15RESADM.Checked = False
            CheckBox16RESADM.Checked = False
            CheckBox17RESADM.Checked = False
            CheckBox18RESADM.Checked = False
            CheckBoxemphoreca.Checked = False
            valorEmpresa = "5"
        End If
    End Sub

    Private Sub CheckBox15_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox15RESADM.CheckedChanged
        If CheckBox15RESADM.Checked = True Then
            CheckBox12RESADM.Checked = False
            CheckBox16RESADM.Checked = False
            CheckBox17RESADM.Checked = False
            CheckBox18RESADM.Checked = False
            CheckBoxemphoreca.Checked = False
            valorEmpresa = "4"
        End If
    End Sub

    ''' <summary>
    ''' Code 1 is also the default set in RestAdmin_Load.
    ''' </summary>
    Private Sub CheckBox17_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox17RESADM.CheckedChanged
        If CheckBox17RESADM.Checked = True Then
            CheckBox15RESADM.Checked = False
            CheckBox16RESADM.Checked = False
            CheckBox12RESADM.Checked = False
            CheckBox18RESADM.Checked = False
            CheckBoxemphoreca.Checked = False
            valorEmpresa = "1"
        End If
    End Sub

    Private Sub CheckBox18_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox18RESADM.CheckedChanged
        If CheckBox18RESADM.Checked = True Then
            CheckBox15RESADM.Checked = False
            CheckBox16RESADM.Checked = False
            CheckBox17RESADM.Checked = False
            CheckBox12RESADM.Checked = False
            CheckBoxemphoreca.Checked = False
            valorEmpresa = "3"
        End If
    End Sub

    Private Sub CheckBox16_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox16RESADM.CheckedChanged
        If CheckBox16RESADM.Checked = True Then
            CheckBox15RESADM.Checked = False
            CheckBox12RESADM.Checked = False
            CheckBox17RESADM.Checked = False
            CheckBox18RESADM.Checked = False
            CheckBoxemphoreca.Checked = False
            valorEmpresa = "6"
        End If
    End Sub


    ''' <summary>
    ''' Starts with code 1, the value CheckBox17 sets, though that box is not checked here.
    ''' </summary>
    Private Sub RestAdmin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        valorEmpresa = "1"
        ' Input in TextBox1 is capped at 10 characters.
        TextBox1RESADM.MaxLength = 10

    End Sub

    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5RESADM.Click

        ' Show opens LeyendaAdmin modelessly, so this form stays usable while it is open.
        LeyendaAdmin.Show()
    End Sub

    ''' <summary>
    ''' CheckBox19 and CheckBox20 exclude each other, but both may be left unchecked.
    ''' </summary>
    Private Sub CheckBox19_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox19RESADM.CheckedChanged

        If CheckBox19RESADM.Checked Then CheckBox20RESADM.Checked = False

    End Sub

    Private Sub CheckBox20_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox20RESADM.CheckedChanged
        If CheckBox20RESADM.Checked Then CheckBox19RESADM.Checked = False

    End Sub

    ''' <summary>
    ''' emphoreca completes the company group with code 9.
    ''' </summary>
    Private Sub CheckBoxemphoreca_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxemphoreca.CheckedChanged
        If CheckBoxemphoreca.Checked = True Then
            CheckBox15RESADM.Checked = False
            CheckBox12RESADM.Checked = False
            CheckBox17RESADM.Checked = False
            CheckBox18RESADM.Checked = False
            CheckBox16RESADM.Checked = False
            valorEmpresa = "9"
        End If
    End Sub
End Class
