' Saves the rows of this form's grid as work records and then refreshes the PresenciasPisos form.
' When the picture is clicked, the code first checks that every grid row with a room value has a
' compensation text. It then inserts one PISOS row per grid row with labor code 702, deriving the
' numbers from the shared ratios VarRatioCartel and VarRatioCartel2. Next it rebinds
' PresenciasPisos' work grid for the current request (ResID) and writes that request's totals into
' its labels. The globals CadenaConexionPrivavia, NOMBREACCESO, ResID, VarLinea, ModoSG and
' ModoSG2 must be set before the click.
Imports System.Data.SqlClient

Public Class Carteles
    ''' <summary>
    ''' Holds the trimmed compensation text of the row being processed. It is declared without a
    ''' type, so it is Object, and both loops of the click handler reuse it.
    ''' </summary>
    Private Varobserva
    ''' <summary>
    ''' One checkbox column per form instance, named "Des" with header "Eliminar". It is configured
    ''' on load and inserted at position 0 of DataGridView2PREP after that grid is rebound.
    ''' </summary>
    Dim celda2 As New System.Windows.Forms.DataGridViewCheckBoxColumn()

    Private Sub Carteles_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Label1.Text = PresenciasPisos.Label14PREP.Text
        Me.Label2.Text = PresenciasPisos.Label10PREP.Text
        Me.Label3.Text = PresenciasPisos.Label18.Text
        celda2.Name = "Des"
        celda2.HeaderText = "Eliminar"
        celda2.Width = 50
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Dim gridInsertados As Integer = 0

        ' AQUI COMPRUEBO QUE NO QUEDEN COMPENSACIONES POR POR
        For ha = 0 To DataGridView1.Rows.Count - 1
            ' Trim turns an empty cell into "", so a missing compensation and a blank one are
            ' treated the same.
            Varobserva = Trim(DataGridView1.Rows(ha).Cells("Compensación").Value)
            Dim aux As Object = DataGridView1.Rows(ha).Cells("habit").Value

            ' Only rows that have a room value need a compensation, so a row without a room does
            ' not block the save. The check returns before any database work.
            If Varobserva = "" And aux IsNot Nothing Then
                MsgBox("Faltan por poner compensaciones")
                Return
            End If
        Next
        Me.Cursor = Cursors.WaitCursor
        Dim Fechaactualiza As Date
        Fechaactualiza = DateTime.Now
        Dim contador As Integer
        contador = 1
        Dim cn As SqlConnection
        cn = New SqlConnection(CadenaConexionPrivavia)
        ' One connection serves every command below. The Finally block closes it on exit.
        cn.Open()
        Try
        For i = 0 To DataGridView1.Rows.Count - 1
            Varobserva = Trim(DataGridView1.Rows(i).Cells("Compensación").Value)
            Dim tbtrabajocod As String = "xCARTEL"
            Dim idlabor As String = "702"
            Dim calcular As Object
            calcular = DataGridView1.Rows(i).Cells("habit").Value

            ' The first row without a room value ends the insert loop, and later rows are not
            ' saved. The queries below still run, because SqlDataAdapter.Fill opens a closed
            ' connection itself.
            If calcular = "" Or calcular Is Nothing Then
                cn.Close()
                Me.Cursor = Cursors.Default
                Exit For
            End If
            'INCLUSION EN TABLA PISOS
            PresenciasPisos.DataGridView2PREP.Columns.Clear()
            PresenciasPisos.DataGridView1PREP.Columns.Clear()
            Dim Vunimin As Decimal
            Dim varhuecos1 As Decimal
            Dim varhuecos As Decimal
            ' varhuecos = 8 * VarRatioCartel / VarRatioCartel2. For example, ratios of 2 and 4
            ' give Vunimin 2, varhuecos1 16 and varhuecos 4.
            Vunimin = Convert.ToDecimal(VarRatioCartel)
            varhuecos1 = 8 * Vunimin
            varhuecos = varhuecos1 / VarRatioCartel2
            Dim VAR As String
            VAR = Convert.ToString(varhuecos)
            Dim cm As SqlCommand
            ' ISNULL makes an empty table yield 0, so the first ID is 1. The query runs again for
            ' each row, so every insert sees the row inserted before it and takes the next number.
            cm = New SqlCommand(" SELECT ISNULL(MAX(IDpisos), 0) IDpisos FROM PISOS", cn)
            Dim da As SqlDataAdapter
            da = New SqlDataAdapter(cm)
            Dim dt As DataTable
            dt = New DataTable
            da.Fill(dt)
            Dim UltimoID As Integer
            UltimoID = Convert.ToString(dt.Rows(0)("IDpisos"))
            UltimoID = UltimoID + 1

            Dim varhuecosconpuntos As String
            Dim varraticonpuntos As String
            ' Decimals are turned into text using the current culture, and a decimal comma is
            ' swapped for a point. For example, 2,5 becomes "2.5" before it is sent as a string
            ' parameter.
            varhuecosconpuntos = Replace(varhuecos, ",", ".")
            varraticonpuntos = Replace(VarRatioCartel2, ",", ".")

            Try
                ' HABITACIONES and HORASPISOS are fixed at '1' and '0'. PESOTOTAL and HORASTOTAL
                ' both receive @param3.
                Dim comand997 As New SqlCommand("INSERT INTO PISOS (IDPISOS, FECHA,  USUARIO, IDLABOR,HABITACIONES, HORASPISOS,IDPETICION,
                                                    RATIO,PESO, PESOTOTAL,HORASTOTAL,observaciones,habitacion,PLINEA) 
                                                    VALUES(@idpisos,@fecha,@usuario,
                                                    @idlabor,'1','0',@idpeticion,
                                                   @param1 ,@param2,@param3,@param3,@observaciones, @habitacion, @plinea)", cn)

                Dim da2 As New SqlDataAdapter(comand997)
                Dim dt2 As New DataTable
                comand997.Parameters.AddWithValue("@idpisos", UltimoID)
                comand997.Parameters.AddWithValue("@fecha", Fechaactualiza)
                comand997.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                comand997.Parameters.AddWithValue("@idlabor", idlabor)
                comand997.Parameters.AddWithValue("@idpeticion", If(ResID, ""))
                comand997.Parameters.AddWithValue("@observaciones", Convert.ToString(Varobserva))
                comand997.Parameters.AddWithValue("@habitacion", Convert.ToString(calcular))
                comand997.Parameters.AddWithValue("@plinea", VarLinea)
                comand997.Parameters.AddWithValue("@param1", varraticonpuntos)
                comand997.Parameters.AddWithValue("@param2", Vunimin)
                comand997.Parameters.AddWithValue("@param3", varhuecosconpuntos)
                ' Fill executes the INSERT. The statement returns no rows, so dt2 stays empty.
                da2.Fill(dt2)
            Catch ex As Exception
                ' Any insert error is shown as a duplicate-work message and the handler exits.
                ' Rows inserted earlier in the loop stay in the table, and the refresh and close
                ' below are skipped.
                MsgBox("Ya has metido este tipo de trabajo, elimina el que esta si quieres meter alguna modificacion" & vbNewLine & ex.Message)
                cn.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
        Next

        PresenciasPisos.DataGridView2PREP.Columns.Clear()

        ' The database names are built by joining the PRIVAVIA and no3 prefixes with ModoSG2 and
        ' ModoSG. The job name (vunombre) comes from valuni, matching IDLABOR to vucodigo.
        Dim comand = New SqlCommand("Select vunombre, HABITACIONES, horaspisos, habitacion,observaciones, idpeticion, idpisos,ratio
        From PRIVAVIA" & ModoSG2 & ".DBO.PISOS INNER Join no3" & ModoSG & ".dbo.valuni ON pisos.IDLABOR = valuni.vucodigo  Where idpeticion = @idpeticion  
        order by vunombre", cn)
        comand.Parameters.AddWithValue("@idpeticion", Trim(ResID))
        Dim daTrabajos = New SqlDataAdapter(comand)
        Dim dtTrabajos = New DataTable
        daTrabajos.Fill(dtTrabajos)
        PresenciasPisos.DataGridView2PREP.DataSource = (dtTrabajos)
        ' Inserting the checkbox at index 0 shifts the data columns by one. Index 1 is vunombre, 5
        ' is observaciones, and 6 to 8 are idpeticion, idpisos and ratio, which are hidden.
        PresenciasPisos.DataGridView2PREP.Columns.Insert(0, celda2)
        PresenciasPisos.DataGridView2PREP.Columns(1).HeaderText = "Trabajo"
        PresenciasPisos.DataGridView2PREP.Columns(1).Width = 150
        PresenciasPisos.DataGridView2PREP.Columns(2).HeaderText = "Hbta"
        PresenciasPisos.DataGridView2PREP.Columns(2).Width = 40
        PresenciasPisos.DataGridView2PREP.Columns(3).HeaderText = "Horas"
        PresenciasPisos.DataGridView2PREP.Columns(3).Width = 50
        PresenciasPisos.DataGridView2PREP.Columns(4).HeaderText = "Habit"
        PresenciasPisos.DataGridView2PREP.Columns(4).Width = 50
        PresenciasPisos.DataGridView2PREP.Columns(5).HeaderText = "Observaciones"
        PresenciasPisos.DataGridView2PREP.Columns(5).Width = 190
        PresenciasPisos.DataGridView2PREP.Columns(6).Visible = False
        PresenciasPisos.DataGridView2PREP.Columns(7).Visible = False
        PresenciasPisos.DataGridView2PREP.Columns(8).Visible = False
        PresenciasPisos.DataGridView2PREP.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        PresenciasPisos.DataGridView2PREP.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        PresenciasPisos.DataGridView2PREP.Columns(2).HeaderCell.Style.BackColor = Color.Orange
        PresenciasPisos.DataGridView2PREP.Columns(3).HeaderCell.Style.BackColor = Color.Orange
        PresenciasPisos.DataGridView2PREP.Columns(4).HeaderCell.Style.BackColor = Color.Orange
        PresenciasPisos.DataGridView2PREP.Columns(5).HeaderCell.Style.BackColor = Color.Orange

        ' Aqui escondo aquellos que tengan una habit a 0 ya que seran los que tienen el precio bloqueado y no se tiene que poder tocar
        For Each row As DataGridViewRow In PresenciasPisos.DataGridView2PREP.Rows()
            ' A zero value is painted white so it cannot be seen. The horaspisos check sits inside
            ' the HABITACIONES non-null check, so it is skipped when HABITACIONES is null.
            If Not row.Cells("HABITACIONES").Value Is DBNull.Value Then
                If row.Cells("HABITACIONES").Value = "0" Then
                    row.Cells("HABITACIONES").Style.ForeColor = Color.White
                End If
                If Not row.Cells("horaspisos").Value Is DBNull.Value Then
                    If row.Cells("horaspisos").Value = "0" Then
                        row.Cells("horaspisos").Style.ForeColor = Color.White
                    End If
                End If
            End If
        Next
        ' These are the totals over every PISOS row of the request, not only the rows inserted by
        ' this click.
        Dim comand9 = New SqlCommand("Select sum(HABITACIONES) as totalHABITACIONES, sum(horaspisos) as totalhoraspisos
                                    , sum(PESOTOTAL) as PESOTOTAL, sum(HORASTOTAL) as HORASTOTAL
                                    From pisos  Where idpeticion = @idpeticion", cn)
        comand9.Parameters.AddWithValue("@idpeticion", Trim(ResID))
        Dim DA9 = New SqlDataAdapter(comand9)
        Dim DT9 = New DataTable
        DA9.Fill(DT9)
        ' Convert.ToString turns a DBNull sum into "", so the labels go blank when the request has
        ' no rows.
        PresenciasPisos.Label8PREP.Text = Convert.ToString(DT9.Rows(0)("totalHABITACIONES"))
        PresenciasPisos.Label6PREP.Text = Convert.ToString(DT9.Rows(0)("totalhoraspisos"))
        PresenciasPisos.Label24PREP.Text = Convert.ToString(DT9.Rows(0)("PESOTOTAL"))
        PresenciasPisos.Label12PREP.Text = Convert.ToString(DT9.Rows(0)("HORASTOTAL"))

        cn.Close()
        Me.Cursor = Cursors.Default
        ' Re-enables PictureBox3PREP on the calling form before this form closes.
        PresenciasPisos.PictureBox3PREP.Enabled = True
        Me.Close()
        Finally
            ' Runs after the explicit Close calls above as well. SqlConnection.Close does not
            ' throw on a connection that is already closed.
            cn.Close()
        End Try
    End Sub
End Class
