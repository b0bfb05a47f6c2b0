' Sets up a form that picks a date range and lists records in a grid, keeping the two date pickers
' in order and setting shared values in AsignacionVariables when the form loads. The two
' ValueChanged handlers mirror each other: each moves the other picker so the start date never
' falls after the end date.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports System.Net.Http

Partial Public Class PresenciasSinCubrirPisos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the start picker changes. If it now falls after the end picker, the end picker is
    ''' moved to the same day.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1VPETTSC.ValueChanged
        Dim DiaPicker1 As String
        Dim DiaPicker2 As String
        Dim MesPicker1 As String
        Dim MesPicker2 As String
        Dim AnoPicker1 As String
        Dim AnoPicker2 As String
        Dim ValorVLP1 As String
        Dim ValorVLP2 As String
        ' Mid turns the Date into text using the current culture, so positions 1-2, 4-5 and 7-10
        ' are day, month and year only when the short date format is dd/MM/yyyy.
        DiaPicker1 = Mid(DateTimePicker1VPETTSC.Value, 1, 2)
        DiaPicker2 = Mid(DateTimePicker2VPETTSC.Value, 1, 2)
        MesPicker1 = Mid(DateTimePicker1VPETTSC.Value, 4, 2)
        MesPicker2 = Mid(DateTimePicker2VPETTSC.Value, 4, 2)
        AnoPicker1 = Mid(DateTimePicker1VPETTSC.Value, 7, 4)
        AnoPicker2 = Mid(DateTimePicker2VPETTSC.Value, 7, 4)
        ' Reassembling the parts as year, month, day gives fixed-width text, so comparing the
        ' strings gives the same order as comparing the dates.
        ValorVLP1 = AnoPicker1 & MesPicker1 & DiaPicker1
        ValorVLP2 = AnoPicker2 & MesPicker2 & DiaPicker2
        If ValorVLP1 > ValorVLP2 Then
            ValorVLP1 = DiaPicker1 & "/" & MesPicker1 & "/" & AnoPicker1
            ' Setting the end picker raises its ValueChanged handler. Both pickers then hold the
            ' same day, so that handler changes nothing and the two handlers do not call each
            ' other in a loop.
            DateTimePicker2VPETTSC.Value = CDate(ValorVLP1)
        End If
        Exit Sub
    End Sub
    Public Function VerFormAbierto(ByVal vsNombre As String) As Boolean
        ' SingleOrDefault returns Nothing when no open form has the name, and throws when more
        ' than one open form has it.
        Dim res As Form = Application.OpenForms.OfType(Of Form)().Where(Function(fo) fo.Name = vsNombre).SingleOrDefault()
        Return (res IsNot Nothing)
    End Function

    ''' <summary>
    ''' Does the reverse check: if the end picker moves before the start picker, the start picker is
    ''' moved to the same day.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2VPETTSC.ValueChanged
        Dim DiaPicker1 As String
        Dim DiaPicker2 As String
        Dim MesPicker1 As String
        Dim MesPicker2 As String
        Dim AnoPicker1 As String
        Dim AnoPicker2 As String
        Dim ValorVLP1 As String
        Dim ValorVLP2 As String
        DiaPicker1 = Mid(DateTimePicker1VPETTSC.Value, 1, 2)
        DiaPicker2 = Mid(DateTimePicker2VPETTSC.Value, 1, 2)
        MesPicker1 = Mid(DateTimePicker1VPETTSC.Value, 4, 2)
        MesPicker2 = Mid(DateTimePicker2VPETTSC.Value, 4, 2)
        AnoPicker1 = Mid(DateTimePicker1VPETTSC.Value, 7, 4)
        AnoPicker2 = Mid(DateTimePicker2VPETTSC.Value, 7, 4)
        ValorVLP1 = AnoPicker1 & MesPicker1 & DiaPicker1
        ValorVLP2 = AnoPicker2 & MesPicker2 & DiaPicker2
        If ValorVLP2 < ValorVLP1 Then
            ValorVLP2 = DiaPicker2 & "/" & MesPicker2 & "/" & AnoPicker2
            DateTimePicker1VPETTSC.Value = CDate(ValorVLP2)
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Fixes the shared company, database and service-or-ETT values before any other code reads
    ''' them, then fills the fixed choices in the combo boxes.
    ''' </summary>
    Private Sub PresenciasSinCubrirPisos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AsignacionVariables.valorEmpresa = "1"
        Me.celdapc.Name = "Selpc"
        Me.celdapc.HeaderText = "S"
        Me.celdapc.Width = 25
        ComboBox4VPETTSC.Items.Clear()
        ComboBox4VPETTSC.Items.Add("ETT")
        AsignacionVariables.valorEmpresa = "1"
        AsignacionVariables.VarBBDD = "1"
        Label4.Visible = True
        ComboBox2VPETTSC.Visible = True
        AsignacionVariables.VarServicioOEtt = "T"
        ComboBox2VPETTSC.Items.Clear()
        ComboBox2VPETTSC.Items.Add("Madrid")
        ComboBox2VPETTSC.Items.Add("Malaga")
        ComboBox2VPETTSC.Items.Add("Sevilla")
        ComboBox2VPETTSC.Items.Add("Guadalajara")
        ComboBox2VPETTSC.Items.Add("Servicios internos")
        AsignacionVariables.ResTrabajadorSYDANIA = ""

        ' Gives the grid's image columns fixed names, one-letter headers, icons and a 25-pixel
        ' width, which suits their single-letter headers.
        Me.BotConfirma.Name = "BConfirmar"
        Me.BotConfirma.HeaderText = "C"
        Me.BotConfirma.Image = My.Resources.OK2
        Me.BotMODIFICAR.Name = "BMODIFICAR"
        Me.BotMODIFICAR.HeaderText = "M"
        Me.BotMODIFICAR.Image = My.Resources.editar
        Me.BotELIMINAR.Name = "BELIMINAR"
        Me.BotELIMINAR.HeaderText = "E"
        Me.BotELIMINAR.Image = My.Resources.cancelar
        Me.BotDIARIO.Name = "BTDIARIO"
        Me.BotDIARIO.HeaderText = "D"
        Me.BotDIARIO.Image = My.Resources.mas

        Me.BotLLAMADO.Name = "BTDLLAMADO"
        Me.BotLLAMADO.HeaderText = "D"
        Me.BotLLAMADO.Image = My.Resources.llamado2
        Me.BotLLAMADO.Width = 25
        Me.BotConfirma.Width = 25
        Me.BotMODIFICAR.Width = 25
        Me.BotELIMINAR.Width = 25
        Me.BotDIARIO.Width = 25
        DateTimePicker1VPETTSC.Select()
        DataGridView1VPETTSC.ClearSelection()
        Cursor = Cursors.Default
    End Sub
End Class
