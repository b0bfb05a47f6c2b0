' Lists fixed-discontinuous workers (trfijodiscontinuo = 'S') enrolled in courses, optionally for
' one course type, leaving out anyone with a qualifying RESTAURACION record that starts inside the
' chosen date range. On load, the course-type combo is filled from TIPOCURSO. Clicking the picture
' box runs the main query with both picker dates as parameters and binds the result to the grid.
' The grid's column headers are then set by position.
Imports System.Data.Common
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data
Imports Microsoft.Reporting.WinForms
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Text.RegularExpressions
Imports System.Net.Mail

Public Class EstudiantesDisp

    Private Structure stColumna
        Public MargenDerecho As Single
        Public MargenIzquierdo As Single
    End Structure
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA) 'Conexión a La base de datos
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia) 'Conexión a La base de datos
    Dim celdadcl As New DataGridViewCheckBoxColumn ' columan EN DATAGRIDVIEW DONDE EMPIEZA EL CHECK
    Dim selpromol
    Dim seltipcurl
    Dim selprofl
    Dim valorEmpresal
    Dim primerdcl = 0
    Dim FechaSalida2l
    Dim codtra


    ''' <summary>
    ''' If the course types cannot be read, a message is shown and the handler exits, leaving the
    ''' combo unbound and its selected value unset.
    ''' </summary>
    Private Sub EstudiantesDisp_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim mycmd2 As New SqlCommand("SELECT  [TCID],[TCNOMBRE] FROM [PRIVAVIA].[dbo].[TIPOCURSO] order by TCNOMBRE", ConexionPrivavia)
        Dim da2 As New SqlDataAdapter(mycmd2)
        Dim dt2 As New DataTable()

        Try
            da2.Fill(dt2)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los tipos de curso", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        With Me.ComboBox2ncul
            .DataSource = dt2
            .DisplayMember = "TCNOMBRE"
            .ValueMember = "TCID"
            .Select()
        End With


        ' Keeps the combo's selection right after binding, which is the first TCID in TCNOMBRE
        ' order.
        seltipcurl = ComboBox2ncul.SelectedValue

    End Sub

    Private Sub PictureBox1ncul_Click(sender As Object, e As EventArgs) Handles PictureBox1ncul.Click

        Me.Cursor = Cursors.WaitCursor

        ' Mid works on the date converted to text in the current culture, so this only splits
        ' correctly when that text starts as day/month/year; for example, a leading "05/03/" gives
        ' day "05" and month "03".
        Dim DiaSalida2 As String = Mid(DateTimePicker1ncul.Value, 1, 2)
        Dim MesSalida2 As String = Mid(DateTimePicker1ncul.Value, 4, 2)
        Dim AnoSalida2 As String = Mid(DateTimePicker1ncul.Value, 7, 4)
        FechaSalida2l = DiaSalida2 & "/" & MesSalida2 & "/" & AnoSalida2

        Dim NDisp = ""
        ' With the checkbox ticked, the course-type filter is left out and every type is returned.
        If CheckBox2ncul.Checked = False Then
            NDisp = " AND CUIDTIPOCURSO = @tipocurso"
        End If


        ' The NOT IN subquery drops a worker who has a RESTAURACION row for the same company and
        ' centre that meets three conditions. Its FECHAINICIO must fall inclusively between @desde
        ' and @hasta. Its ESTADO must be null or not F, C or P. Its contract type must be one of
        ' the two listed. GROUP BY collapses duplicate rows produced by the joins.
        Dim sqlalumnos = "SELECT [CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,trcodigo,trtrabajador
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join DETALLECURSOS on DCIDCURSO = CUID
		inner join no3001.dbo.trabajador cu on trcodigo = DCCODTRA and trempresa = DCEMPRESA
		inner join no3001.dbo.contra on trtrabajador = cttrabajador and ctempresa = trempresa and trcentro = ctcentro
		where  trfijodiscontinuo = 'S' " & NDisp & "
        and trtrabajador not in (select IDTRABAJADOR from RESTAURACION where IDTRABAJADOR = trtrabajador  and EMPRESA = trempresa and CENTRO = trcentro
		and (FECHAINICIO >= @desde and FECHAINICIO < = @hasta) AND ((ESTADO <> 'F' and ESTADO <> 'C' and ESTADO <> 'P')  OR ESTADO IS NULL) 
		and (TIPOCONTRATO = 'DIARIO DE CONTRATO' OR TIPOCONTRATO = 'PRESENCIA SIN' ) )
		group by [CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,trcodigo,trtrabajador
		order by CUFECHAINICIO desc, trnombrecompleto"

        Dim mycmd As New SqlCommand(sqlalumnos, ConexionPrivavia)
        mycmd.Parameters.Add("@desde", SqlDbType.DateTime).Value = DateTimePicker1ncul.Value.Date
        ' Both dates go as typed date parameters, so SQL Server does not parse any text;
        ' .Date leaves out any time part.
        mycmd.Parameters.Add("@hasta", SqlDbType.DateTime).Value = DateTimeHastaAlumn.Value.Date
        ' This must stay in step with the condition that adds the clause; if the SQL names
        ' @tipocurso without a value, Fill fails and the catch message is shown.
        If CheckBox2ncul.Checked = False Then
            mycmd.Parameters.AddWithValue("@tipocurso", Trim(ComboBox2ncul.SelectedValue))
        End If
        Dim da As New SqlDataAdapter(mycmd)
        Dim dt As New DataTable()

        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los cursos de los alumnosr", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Shows the number of grouped result rows, one per course and worker.
        Label2.Text = dt.Rows.Count
        DataGridView2ncul.DataSource = dt

        ' Columns are addressed by index, so they rely on the SELECT list order; reordering the
        ' query would mislabel them.
        Me.DataGridView2ncul.Columns(0).HeaderText = "Curso"
        Me.DataGridView2ncul.Columns(0).Width = 150

        Me.DataGridView2ncul.Columns(1).HeaderText = "Inicio"
        Me.DataGridView2ncul.Columns(1).Width = 80

        Me.DataGridView2ncul.Columns(2).HeaderText = "Fin"
        Me.DataGridView2ncul.Columns(2).Width = 80

        Me.DataGridView2ncul.Columns(3).HeaderText = "Nombgre"
        Me.DataGridView2ncul.Columns(3).Width = 250

        Me.DataGridView2ncul.Columns(4).HeaderText = "Candidato"
        Me.DataGridView2ncul.Columns(4).Width = 80

        Me.DataGridView2ncul.Columns(5).HeaderText = "SYDANIA"
        Me.DataGridView2ncul.Columns(5).Width = 80


        'COLOREAR CABECERAS
        For i As Integer = 0 To 5

            Me.DataGridView2ncul.Columns(i).HeaderCell.Style.BackColor = Color.Orange

        Next

        Me.Cursor = Cursors.Default


    End Sub

    Private Sub DateTimePicker1ncul_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1ncul.ValueChanged
        ' Uses the same culture-dependent split as the click handler.
        Dim DiaSalida2 As String = Mid(DateTimePicker1ncul.Value, 1, 2)
        Dim MesSalida2 As String = Mid(DateTimePicker1ncul.Value, 4, 2)
        Dim AnoSalida2 As String = Mid(DateTimePicker1ncul.Value, 7, 4)
        FechaSalida2l = DiaSalida2 & "/" & MesSalida2 & "/" & AnoSalida2


    End Sub

    Private Sub ComboBox2ncul_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2ncul.SelectedIndexChanged

    End Sub
End Class
