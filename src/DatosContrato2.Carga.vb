' Prepares the contract-detail form when it loads. It tidies and back-fills rows of the
' Restauracion table, works out an hours ratio, and then fills the grid, text boxes and labels
' from the rows that share the current NEXO. The UPDATE statements run on a connection opened only
' for them and closed in the Finally block. Many results go into shared variables rather than
' locals, among them DiasSemanal, Canthoras, Varinicial, porcentaje1, fechi2, fechs2, the NOVO*
' values and VarZona, so code that reads them relies on this handler having run. When a later read
' fails, the handler shows the same connection message, restores the default cursor and returns,
' which leaves the form only partly filled.
Imports System.Math
Imports System.Data.SqlClient
Imports System.IO.StringReader

Partial Public Class DatosContrato2
    Inherits System.Windows.Forms.Form


    Private Sub DatosContrato2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The picture box is hidden only when valorEmpresa is "1" and Cli matches none of the
        ' seven listed values. Any other company, or any of those Cli values, shows it.
        If AsignacionVariables.valorEmpresa = "1" And AsignacionVariables.Cli <> "520" And AsignacionVariables.Cli <> "199" And AsignacionVariables.Cli <> "402" And AsignacionVariables.Cli <> "268" And AsignacionVariables.Cli <> "269" And AsignacionVariables.Cli <> "1000" And AsignacionVariables.Cli <> "1001" Then
            PictureBox7DC.Visible = False
        Else
            PictureBox7DC.Visible = True
        End If
        Dim resfechaT As String
        Dim resfechaT1, resfechaT2 As String

        ' Mid turns the picker's Date into text using the current culture, so the positions 1-2,
        ' 4-5 and 7-10 only pick out day, month and year when that text follows a dd/MM/yyyy
        ' layout.
        resfechaT = Mid(Me.DateTimePicker1DC.Value, 1, 2)
        resfechaT1 = Mid(Me.DateTimePicker1DC.Value, 4, 2)
        resfechaT2 = Mid(Me.DateTimePicker1DC.Value, 7, 4)
        USUARIOTXT = ""
        Dim resfecha As Integer
        ' Joining the day, month and year strings and assigning the result to an Integer gives a
        ' ddMMyyyy number, and a leading zero in the day is lost. For example, "05", "03" and a
        ' four-digit year become a seven-digit number.
        resfecha = resfechaT & resfechaT1 & resfechaT2
        USUARIOTXT = resfechaT & "/" & resfechaT1 & "/" & resfechaT2


        'SOLO SI HA SUSPENSION POR VACACIONES
        DiasSemanal = 0
        ' The +1 counts both ends, so equal start and end dates give 1. fechi2 and fechs2 are only
        ' assigned further down in this handler, so here they hold whatever was set before the
        ' form loaded. DiasSemanal is computed again after the UPDATEs from Resfechaini and
        ' Resfechafin, and that replaces this value.
        DiasSemanal = DateDiff("d", fechi2, fechs2, , FirstWeekOfYear.Jan1) + 1
        '--------CONEXION---------#
        Dim conex As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
        conex.Open()
        If conex.State = ConnectionState.Open Then
            ' From here on, each early return resets the cursor to the default.
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Return
        End If

        Dim cpd As String = valorEmpresa

        ' Only company "3" replaces ComboBox2DC's items with two fixed entries. Company "1" and
        ' any other value leave the combo as it is.
        Select Case cpd
            Case "1"

            Case "3"
                ComboBox2DC.Items.Clear()
                ComboBox2DC.Items.Add("Madrid")
                ComboBox2DC.Items.Add("Servicios internos")
                ComboBox2DC.Select()
        End Select

        'actualiza las horas y los contratos en la restauracion para que actualice 
        '----------------------------------------
        '--------------- LOCAL ADENDA ---------------#
        '----------------------------------------
        Try

        ' A blank estado, either empty or a single space, becomes NULL. Later filters that accept
        ' "estado is null" therefore also pick up these rows.
        Dim BusResDiarioAd As New SqlCommand("UPDATE Restauracion
        SET estado = null 
        FROM Restauracion 
        WHERE estado = '' or estado = ' '", conex)
        ' Running the UPDATE through Fill executes the statement. The DataTable stays empty
        ' because an UPDATE returns no rows.
        Dim FacResDiarioAd As New SqlDataAdapter(BusResDiarioAd)
        Dim RegResDiarioAd As New DataTable
        FacResDiarioAd.Fill(RegResDiarioAd)

        ' This self-join on NEXO copies CONTRATO and CPD onto every row of a NEXO that has a
        ' non-daily row with a contract. It also copies that row's start and end into
        ' FECHAINICIOPUNTEO and FECHAFINPUNTEO. When a NEXO has several such rows, SQL Server's
        ' UPDATE ... FROM does not fix which one supplies the values.
        Dim BusResDiarioAd1 As New SqlCommand("UPDATE Restauracion
        SET Restauracion.CONTRATO = RES1.CONTRATO,Restauracion.CPD = RES1.CPD,
        Restauracion.FECHAINICIOPUNTEO = RES1.FECHAINICIO, Restauracion.FECHAFINPUNTEO = RES1.FECHAFIN
        FROM Restauracion INNER JOIN Restauracion AS RES1 ON Restauracion.NEXO = RES1.NEXO
        WHERE RES1.CONTRATO IS NOT NULL and (RES1.TIPOCONTRATO <> 'DIARIO DE CONTRATO' ) ", conex)
        Dim FacResDiarioAd1 As New SqlDataAdapter(BusResDiarioAd1)
        Dim RegResDiarioAd1 As New DataTable
        FacResDiarioAd1.Fill(RegResDiarioAd1)

        ' Sets CONTRASERV on daily rows that still lack one, using the contraxref code of type
        ' 'cse' matched on company, centre, client and subclient, for rows starting on or after a
        ' fixed cutoff. The database names are built from ModoSG2 and ModoSG.
        Dim BusResDiarioAd2Y = New SqlCommand("UPDATE PRIVAVIA" & ModoSG2 & ".[dbo].[RESTAURACION]
	    SET CONTRASERV = [cxcodigoxcontra]
	    FROM [no3" & ModoSG & "].[dbo].[contraxref] INNER JOIN PRIVAVIA" & ModoSG2 & ".[dbo].[RESTAURACION] on cxempresa = EMPRESA AND 
        cxcentrocontrato = Restauracion.CENTRO AND
        cxcliente = IDCLIENTE AND IDSUBCLIENTE = [cxcencli]
        where Restauracion.FECHAINICIO >= '1/6/2020' and cxtipoxcontra = 'cse' AND  Restauracion.TIPOCONTRATO = 'DIARIO DE CONTRATO'
        AND CONTRASERV IS NULL ", conex)
        Dim FacResDiarioAd2Y As New SqlDataAdapter(BusResDiarioAd2Y)
        Dim RegResDiarioAd2Y As New DataTable
        FacResDiarioAd2Y.Fill(RegResDiarioAd2Y)

        Finally
            ' Every query from here on uses ConexionPrivavia rather than this connection.
            conex.Close()
        End Try

        'SOLO SI HA SUSPENSION POR VACACIONES
        DiasSemanal = DateDiff("d", AsignacionVariables.Resfechaini, AsignacionVariables.Resfechafin, , FirstWeekOfYear.Jan1) + 1

        ' Only these two contract types change the picture boxes, showing 4 and hiding 5. Other
        ' types keep their current visibility.
        If ResTipoContrato = "INDEFINIDO" Or ResTipoContrato = "FIN DE OBRA" Then
            Me.PictureBox4DC.Visible = True
            Me.PictureBox5DC.Visible = False
        End If
        ResID = ""

        ' Returns the cxhorasdia values for this worker and company. Rows qualify only when the
        ' worker has a vacation suspension (type 'V') outside centre '99' on an indefinido or fin
        ' de obra row. Only the first row is used below, and there is no ORDER BY, so when several
        ' values exist, which one is used is not fixed.
        Dim BusResSusp = New SqlCommand("SELECT distinct contraxref.cxhorasdia
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION INNER JOIN no3" & ModoSG & ".dbo.suspension ON PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION.IDTRABAJADOR = suspension.susptrabajador 
        AND suspension.suspempresa = PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION.EMPRESA 
        INNER JOIN no3" & ModoSG & ".dbo.contraxref ON PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION.EMPRESA = contraxref.cxempresa AND PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION.IDCLIENTE = contraxref.cxcliente 
        AND PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION.IDSUBCLIENTE = contraxref.cxcencli AND PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION.CONTRATO = contraxref.cxcontrato
        WHERE (suspension.suspcentro <> '99') AND (PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION.TIPOCONTRATO = 'fin de obra' or 
        PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION.TIPOCONTRATO = 'indefinido') AND (suspension.sustipoinactividad = 'V') and 
        PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION.IDTRABAJADOR = @trabajador and cxempresa = @empresa
        GROUP BY  contraxref.cxhorasdia", ConexionPrivavia)
        ' Appending "" turns Nothing into an empty string, so AddWithValue always receives a
        ' value.
        BusResSusp.Parameters.AddWithValue("@trabajador", ResTrabajadorSYDANIA & "")
        BusResSusp.Parameters.AddWithValue("@empresa", valorEmpresa & "")

        Dim AdapResSusp As New SqlDataAdapter(BusResSusp)
        Dim RegResSusp As New DataTable
        Try
            AdapResSusp.Fill(RegResSusp)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Return
        End Try

        If RegResSusp.Rows.Count > 0 Then
            ' Varinicial is Canthoras scaled by 1000/8, and porcentaje1 reduces to HorasDia*1000/8
            ' whenever Canthoras is not zero. With Canthoras 6 and HorasDia 4, Varinicial is 750
            ' and porcentaje1 is 4*750/6 = 500.
            Canthoras = Trim(Convert.ToString(RegResSusp.Rows(0)("cxhorasdia")))
            Varinicial = (Canthoras * 1000) / 8
            porcentaje1 = (HorasDia * (Varinicial)) / (Canthoras)

        Else
            ' Without a suspension match, Canthoras equals HorasDia, so porcentaje1 comes out
            ' equal to Varinicial.
            Canthoras = HorasDia
            Varinicial = (Canthoras * 1000) / 8
            porcentaje1 = (HorasDia * (Varinicial)) / (Canthoras)
        End If

        Cadena1 = ""
        ANNO = ComboBox5DC.SelectedItem
        ' Cadena1 adds only parameter placeholders to the SQL, and the year and month values are
        ' bound below. The month comes from today's date, not from ComboBox7DC, so loading always
        ' shows the current month.
        Cadena1 = " AND YEAR(fechainicio)=@anno "
        MES = Month(System.DateTime.Now)
        Cadena1 = Cadena1 & " AND MONTH(fechainicio)=@mes"


        ' MES is compared with string case labels through implicit conversion, and the combo only
        ' displays the matching Spanish month name.
        Select Case MES
            Case "1" : ComboBox7DC.Text = "ENERO"
            Case "2" : ComboBox7DC.Text = "FEBRERO"
            Case "3" : ComboBox7DC.Text = "MARZO"
            Case "4" : ComboBox7DC.Text = "ABRIL"
            Case "5" : ComboBox7DC.Text = "MAYO"
            Case "6" : ComboBox7DC.Text = "JUNIO"
            Case "7" : ComboBox7DC.Text = "JULIO"
            Case "8" : ComboBox7DC.Text = "AGOSTO"
            Case "9" : ComboBox7DC.Text = "SEPTIEMBRE"
            Case "10" : ComboBox7DC.Text = "OCTUBRE"
            Case "11" : ComboBox7DC.Text = "NOVIEMBRE"
            Case "12" : ComboBox7DC.Text = "DICIEMBRE"
        End Select

        Dim ResDiario = New SqlCommand("Select cliente, subcliente,FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,proyecto,id, nexo,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, idpadre,contrato,observaciones
                                    FROM RESTAURACION WHERE  NEXO = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO') " & Cadena1 & " 
                                    order by FECHAINICIO", ConexionPrivavia)
        ' The grid setup below addresses columns by position 0 to 19, so this select list's order
        ' must stay as it is. The rows come back ordered by date.
        ResDiario.Parameters.AddWithValue("@nexo", Trim(NEXO))
        ResDiario.Parameters.AddWithValue("@anno", Convert.ToString(ComboBox5DC.SelectedItem) & "")
        ResDiario.Parameters.AddWithValue("@mes", MES)
        Dim FacResDiario = New SqlDataAdapter(ResDiario)
        Dim RegResDiario = New DataTable
        Try
            FacResDiario.Fill(RegResDiario)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ' Cadena1 is cleared on both the failure path and the success path, so the filter text
            ' does not carry over into other uses of the shared variable.
            Cadena1 = ""
            Return
        End Try
        Cadena1 = ""

        ' Columns 0-8 are shown. Columns 9-18 (id, nexo, the NOVO fields, idpadre and contrato)
        ' stay in the table but are hidden, and column 19 shows observaciones as the internal
        ' note.
        DataGridView1DC.DataSource = RegResDiario
        DataGridView1DC.Columns(0).HeaderText = "Cliente"
        DataGridView1DC.Columns(0).Width = 260
        DataGridView1DC.Columns(1).HeaderText = "Subcliente"
        DataGridView1DC.Columns(1).Width = 210
        DataGridView1DC.Columns(2).HeaderText = "Fecha"
        DataGridView1DC.Columns(2).Width = 75
        DataGridView1DC.Columns(3).HeaderText = "Entrada"
        DataGridView1DC.Columns(3).Width = 55
        DataGridView1DC.Columns(4).HeaderText = "Salida"
        DataGridView1DC.Columns(4).Width = 55
        DataGridView1DC.Columns(5).HeaderText = "Horas"
        DataGridView1DC.Columns(5).Width = 50
        DataGridView1DC.Columns(6).HeaderText = "Ubicación"
        DataGridView1DC.Columns(6).Width = 150
        DataGridView1DC.Columns(7).HeaderText = "Grupo"
        DataGridView1DC.Columns(7).Width = 150
        DataGridView1DC.Columns(8).HeaderText = "Proyecto"
        DataGridView1DC.Columns(8).Width = 100
        DataGridView1DC.Columns(9).Visible = False
        DataGridView1DC.Columns(10).Visible = False
        DataGridView1DC.Columns(11).Visible = False
        DataGridView1DC.Columns(12).Visible = False
        DataGridView1DC.Columns(13).Visible = False
        DataGridView1DC.Columns(14).Visible = False
        DataGridView1DC.Columns(15).Visible = False
        DataGridView1DC.Columns(16).Visible = False
        DataGridView1DC.Columns(17).Visible = False
        DataGridView1DC.Columns(18).Visible = False

        DataGridView1DC.Columns(19).HeaderText = "Observación interna"
        DataGridView1DC.Columns(19).Width = 150

        ' Only the visible columns get the orange header.
        DataGridView1DC.Columns(19).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(2).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(3).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(4).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(5).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(6).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(7).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(8).HeaderCell.Style.BackColor = Color.Orange

        'CAPTURA LAS FECHAS DE LA NOVACIOON
        Dim ResDiarioFecha = New SqlCommand("Select FECHAINICIO, fechafin
                                    FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN') and ( ESTADO <> 'C' and ESTADO <> 'F' or estado is null)
                                    order by FECHAINICIO ", ConexionPrivavia)
        ' Selects the rows of this NEXO that are neither daily nor 'PRESENCIA SIN' and whose
        ' ESTADO is not C or F, or is NULL, earliest start first.
        ResDiarioFecha.Parameters.AddWithValue("@nexo", Trim(NEXO))
        Dim FacResDiarioFecha = New SqlDataAdapter(ResDiarioFecha)
        Dim RegResDiarioFecha = New DataTable
        Try
            FacResDiarioFecha.Fill(RegResDiarioFecha)
        Catch ex1 As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Return
        End Try

        ' Only the earliest row sets fechi2 and fechs2. With no rows, both keep their earlier
        ' values.
        If RegResDiarioFecha.Rows.Count > 0 Then
            fechi2 = Convert.ToString(RegResDiarioFecha.Rows(0)("fechainicio"))
            fechs2 = Convert.ToString(RegResDiarioFecha.Rows(0)("fechafin"))
        End If

        ' The TotalHoras subquery sums the hours of every daily row of the NEXO and repeats that
        ' total on each returned row. The same NEXO is bound twice, trimmed as @nexo and untrimmed
        ' as @nexo2.
        Dim BusResSG = New SqlCommand("Select (SELECT sum(horas) FROM Restauracion WHERE NEXO = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO')) as TotalHoras,
                                    TRABAJADOR, cliente, HorasContrato, contrato,HORAENTRADA, HORASALIDA, fechafin, HORASALIDA2, salon, grupo, horas, fechainicio, NEXO,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO,DNI,idpadre,SERVICIOOETT,HABITAOHORAS, linea,contraserv,zona,zona2
                                    FROM RESTAURACION WHERE NEXO = @nexo2 ", ConexionPrivavia)
        BusResSG.Parameters.AddWithValue("@nexo", Trim(NEXO))
        BusResSG.Parameters.AddWithValue("@nexo2", NEXO & "")
        Dim RegResSG = New DataTable
        Dim AdapResSG = New SqlDataAdapter(BusResSG)

        Try
            AdapResSG.Fill(RegResSG)
        Catch ex1 As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Return
        End Try

        ' All the values below come from the first returned row. Trim is applied to most text
        ' fields but not to DNI, the times, horas or the labels.
        NOVOFACTURAR = Trim(Convert.ToString(RegResSG.Rows(0)("NOVOFACTURAR")))
        NOVOFUNCIONES = Trim(Convert.ToString(RegResSG.Rows(0)("NOVOFUNCIONES")))
        NOVOSERVICIO = Trim(Convert.ToString(RegResSG.Rows(0)("NOVOSERVICIO")))
        DNI = Convert.ToString(RegResSG.Rows(0)("DNI"))
        NOVODIMENSION = Trim(Convert.ToString(RegResSG.Rows(0)("NOVODIMENSION")))
        NOVOSALON = Trim(Convert.ToString(RegResSG.Rows(0)("NOVOSALON")))
        NOVOEVENTO = Trim(Convert.ToString(RegResSG.Rows(0)("NOVOEVENTO")))
        MaskedTextBox1DC.Text = Convert.ToString(RegResSG.Rows(0)("HORAENTRADA"))
        MaskedTextBox2DC.Text = Convert.ToString(RegResSG.Rows(0)("HORASALIDA"))
        TextBox2DC.Text = Convert.ToString(RegResSG.Rows(0)("horas"))
        TextBox3DC.Text = Trim(Convert.ToString(RegResSG.Rows(0)("salon")))
        TextBox1DC.Text = Trim(Convert.ToString(RegResSG.Rows(0)("grupo")))
        ResIDPadre = Trim(Convert.ToString(RegResSG.Rows(0)("idpadre")))

        Label10DC.Text = Convert.ToString(RegResSG.Rows(0)("TRABAJADOR"))
        Label9DC.Text = Convert.ToString(RegResSG.Rows(0)("NEXO"))

        fechi = Convert.ToString(RegResSG.Rows(0)("fechainicio"))
        fechs = Convert.ToString(RegResSG.Rows(0)("fechafin"))
        VarServicioOEtt = Convert.ToString(RegResSG.Rows(0)("SERVICIOOETT"))
        VarHabitaoHoras = Convert.ToString(RegResSG.Rows(0)("HABITAOHORAS"))
        VarLinea = Convert.ToString(RegResSG.Rows(0)("linea"))
        VarContraServ = Convert.ToString(RegResSG.Rows(0)("contraserv"))


        ' Zone values are kept only for company "1" and are cleared for every other company.
        If valorEmpresa = "1" Then
            VarZona = Convert.ToString(RegResSG.Rows(0)("zona"))
            Varzonafax = Convert.ToString(RegResSG.Rows(0)("zona2"))
        Else
            VarZona = ""
            Varzonafax = ""
        End If

        ' Convert.ToString turns a NULL sum into an empty string, which the inner check then
        ' replaces with "0".
        If Convert.ToString(RegResSG.Rows(0)("TotalHoras")) Is System.DBNull.Value Then
            Label6.Text = "0"
        Else
            Label6.Text = Convert.ToString(RegResSG.Rows(0)("TotalHoras"))
            If Label6.Text = "" Then
                Label6.Text = "0"
            End If
        End If
        ' Puts the input focus on the date picker.
        DateTimePicker1DC.Select()

        'Esto es para cuando cancela
        Dim Cancel = New SqlCommand("Select cliente FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')  ", ConexionPrivavia)
        ' Reads cliente from the non-daily, non-'PRESENCIA SIN' rows of this NEXO, and the first
        ' row's value fills both labels.
        Cancel.Parameters.AddWithValue("@nexo", NEXO & "")
        Dim Cancel1 = New SqlDataAdapter(Cancel)
        Dim Cancel2 = New DataTable
        Try
            Cancel1.Fill(Cancel2)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Return
        End Try
        Label11.Text = Convert.ToString(Cancel2.Rows(0)("cliente"))
        Label7DC.Text = Convert.ToString(Cancel2.Rows(0)("cliente"))
        ' Leaves no grid row selected once loading has finished.
        DataGridView1DC.ClearSelection()
        Me.Cursor = Cursors.Default

    End Sub


End Class
