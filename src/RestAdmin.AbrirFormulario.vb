' Copies the reservation row the user double-clicks into shared variables, then opens the
' DatosResAdmin form, which uses them to add a contract or service. VerFormAbierto keeps a second
' copy of that form from being opened. The two date picker handlers keep the from and to dates in
' order by comparing year-month-day strings. When one picker moves past the other, the other
' picker is set to match.
Imports System.Data.SqlClient
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports Newtonsoft.Json
Partial Public Class RestAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes only this form; it has no Handles clause, so it runs only if it is attached to an
    ''' event somewhere.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub
    'COLOCA LOS DATOS DE LA RESERVA QUE HAYAS PINCHADO PARA LUEGO UTILIZARLOS EN AGREGAR CONTRATO O SERVICIO.
    Private Sub DataGridView1_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1RESADM.CellContentDoubleClick
        ' Every value is read from CurrentRow, the row that holds the cell that was
        ' double-clicked. Convert.ToString turns DBNull into an empty string, so Trim gets text
        ' even when a cell is empty.
        ResTrabajador = ""
        NEXO = Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("NEXO").Value)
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
        valorEmpresa = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("EMPRESA").Value))
        VarLinea = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("LINEA").Value))
        Label14.Text = Trim(ResTrabajador)
        ' For client id 267 the text box joins the three NOVO columns with spaces. For every other
        ' client it shows only the salon column.
        If Cli = "267" Then
            TextBox7RESADM.Text = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("NOVODIMENSION").Value)) & " " & Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("NOVOSALON").Value)) & " " & Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("NOVOEVENTO").Value))
        Else
            TextBox7RESADM.Text = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("salon").Value))
        End If
        ' The cell indexer throws ArgumentException if the grid has no HorasContrato column, so
        ' that case falls back to 0.
        Try
            HorasContrato = Trim(Convert.ToString(DataGridView1RESADM.CurrentRow.Cells("HorasContrato").Value))
        Catch ex As Exception
            HorasContrato = 0
        End Try
        ' All the shared values above are already replaced when this check runs, even if the form
        ' is already open and is not shown again.
        If VerFormAbierto("DatosResAdmin") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
            Exit Sub
        End If
        DatosResAdmin.Show()
    End Sub
    'COMPRUEBA SI EL FORMULARIO ESTA ABIERTO
    Function VerFormAbierto(vsNombre As String) As Boolean
        Dim oForm As Form
        ' Matches on the form's Name property, not its type. SingleOrDefault returns Nothing when
        ' no match is found and throws InvalidOperationException if more than one open form has
        ' that name.
        oForm = (From f As Form In Application.OpenForms.OfType(Of Form)()
                 Where f.Name = vsNombre).SingleOrDefault()
        If oForm Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function
    'EN EL FILTRAR CLIENTE
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerra1.ValueChanged
        Dim diadesde As String
        Dim diahasta As String
        Dim mesdesde As String
        ' Mid reads the Date as it is converted to a string in the current culture. The positions
        ' 1, 4 and 7 assume two-digit day and month followed by a four-digit year.
        diadesde = Mid(DateTimePickerra1.Value, 1, 2)
        diahasta = Mid(DateTimePickerra2.Value, 1, 2)
        mesdesde = Mid(DateTimePickerra1.Value, 4, 2)
        Dim meshasta As String
        Dim anyohasta As String
        Dim anyodesde As String
        meshasta = Mid(DateTimePickerra2.Value, 4, 2)
        anyodesde = Mid(DateTimePickerra1.Value, 7, 4)
        anyohasta = Mid(DateTimePickerra2.Value, 7, 4)
        ' Building the key as year, month, day gives equal-length digit strings, so a string
        ' comparison orders them the same way as dates. For example, with the same year and month,
        ' day 15 gives a key ending in 15, which is greater than a key ending in 10.
        FechaSalida2 = anyodesde & mesdesde & diadesde
        FechaSalida3 = anyohasta & meshasta & diahasta
        ' If the from date is later than the to date, the to picker is set to the from date. The
        ' string is converted back to a Date in the current culture. Setting it raises the to
        ' picker's ValueChanged handler, which now finds the two dates equal and changes nothing.
        If FechaSalida2 > FechaSalida3 Then
            FechaSalida2 = diadesde & "/" & mesdesde & "/" & anyodesde
            DateTimePickerra2.Value = FechaSalida2
        End If
    End Sub
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerra2.ValueChanged
        Dim diadesde As String
        Dim diahasta As String
        Dim mesdesde As String
        diadesde = Mid(DateTimePickerra1.Value, 1, 2)
        diahasta = Mid(DateTimePickerra2.Value, 1, 2)
        mesdesde = Mid(DateTimePickerra1.Value, 4, 2)
        Dim meshasta As String
        Dim anyohasta As String
        Dim anyodesde As String
        meshasta = Mid(DateTimePickerra2.Value, 4, 2)
        anyodesde = Mid(DateTimePickerra1.Value, 7, 4)
        anyohasta = Mid(DateTimePickerra2.Value, 7, 4)
        FechaSalida2B = anyodesde & mesdesde & diadesde
        FechaSalida3B = anyohasta & meshasta & diahasta
        ' This mirrors the handler above. Moving the to date before the from date pulls the from
        ' picker back to the same day, so the range stays ordered whichever picker the user
        ' changes.
        If FechaSalida3B < FechaSalida2B Then
            FechaSalida3B = diahasta & "/" & meshasta & "/" & anyohasta
            DateTimePickerra1.Value = FechaSalida3B
        End If
    End Sub
End Class
