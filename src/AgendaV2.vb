Imports System.Data.SqlClient
Imports System.Threading
Imports System.Data
Imports Newtonsoft.Json
Imports System.Net.Http
Imports Newtonsoft.Json.Linq
Imports iTextSharp.text
Imports System.Deployment.Application

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AgendaV2
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents Panel11 As Panel
    Friend WithEvents Panel12 As Panel
    Friend WithEvents CheckBoxSegManoAG As CheckBox
    Friend WithEvents CheckBoxnuevoAG As CheckBox
    Friend WithEvents CheckBoxcurso As CheckBox
    Friend WithEvents Label41 As Label
    Friend WithEvents ComboBoxDelSel As ComboBox
    Friend WithEvents Label42 As Label
    Friend WithEvents ComboBoxdelunf As ComboBox
    Friend WithEvents CheckBoxfp As CheckBox
    Friend WithEvents ButtonNuevGes As Button

    ''' <summary>
    ''' Fields declared without As are Object. Every use of them is late-bound, which only compiles
    ''' with Option Strict Off, so a wrong type shows up as a run-time error rather than a build
    ''' error. Dim at class level makes them Private to AgendaV2 and its partial parts.
    ''' </summary>
    Dim fechainicioag, fechafinag
    Dim vardestino
    Dim estadoag

    Dim elidAG1 As listavvr
    Dim elidAG2 As listavvr
    Dim varagempresau, varagempresa2

    ''' <summary>
    ''' Opens on the user's department: the department, action and reception lists, the companies
    ''' the user works with, the garments and sizes, then the task list of the last month.
    ''' </summary>
    Private Sub AgendaV2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        LabelAGDpto.Text = Trim(VarIDDPTOUsuario)
        DateTimePicker1AG2.Value = DateAdd(DateInterval.Month, -1, Date.Now)
        DateTimePicker2AG2.Value = Date.Now

        ' Icon columns the list handlers insert ahead of the query columns.
        Botimg.Name = "AGimg"
        Botimg.HeaderText = ""
        Botimg.Width = 30
        Bottar.Name = "AGtar"
        Bottar.HeaderText = ""
        Bottar.Width = 30
        Botimg2.Name = "DAGimg"
        Botimg2.HeaderText = ""
        Botimg2.Width = 30

        ' Fills both department lists, ComboBoxDEP and ComboBoxagdptnt.
        CheckBoxhoteles_CheckedChanged(CheckBoxhoteles, e)

        Dim cn As New SqlConnection(CadenaConexionPrivavia)
        cn.Open()
        If cn.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' DataSource goes before DisplayMember, so the SelectedIndexChanged raised by the binding
        ' sees "System.Data.DataRowView" and skips its checks.
        Dim cmt As New SqlCommand("SELECT AG2TID,AG2TNOMBRE FROM [PRIVAVIA].[dbo].[AG2TIPOS] order by AG2TNOMBRE", cn)
        Dim dtt As New DataTable
        Dim cmr As New SqlCommand("SELECT AG2RID,AG2RNOMBRE FROM [PRIVAVIA].[dbo].[AG2TIPORECEPCION] order by AG2RNOMBRE", cn)
        Dim dtr As New DataTable
        Try
            Dim dat As New SqlDataAdapter(cmt)
            dat.Fill(dtt)
            Dim dar As New SqlDataAdapter(cmr)
            dar.Fill(dtr)
        Catch ex As Exception
            MsgBox("No se han podido cargar las acciones de la agenda" & vbLf & ex.Message, MsgBoxStyle.Critical)
            cn.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        With ComboBoxagnptp
            .DataSource = dtt
            .DisplayMember = "AG2TNOMBRE"
            .ValueMember = "AG2TID"
            .Text = "Selecciona acción"
        End With
        With ComboBoxagnpre
            .DataSource = dtr
            .DisplayMember = "AG2RNOMBRE"
            .ValueMember = "AG2RID"
            .Text = "Selecciona recibido"
        End With

        ' Users with varAutorizado "N" see only their own companies, everyone else all of them.
        Dim sentencia As String
        If varAutorizado = "N" Then
            sentencia = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @idempleado 
        group by EMPRESA,epnombre order by EMPRESA desc"
        Else
            sentencia = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If
        Dim cme As New SqlCommand(sentencia, cn)
        cme.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dte As New DataTable
        Dim cmF As New SqlCommand("SELECT [IDPRENDA],[PRENDA] FROM [PRIVAVIA].[dbo].[PRENDAS] 
            where IDPRENDA in (select skidproducto from STOCKROPA)
            order by prenda ", cn)
        Dim dtF As New DataTable
        Dim cmTalla As New SqlCommand("SELECT IDTALLA,talla FROM tallas", cn)
        Dim dtTalla As New DataTable
        Try
            Dim dae As New SqlDataAdapter(cme)
            dae.Fill(dte)
            Dim daF As New SqlDataAdapter(cmF)
            daF.Fill(dtF)
            Dim daTalla As New SqlDataAdapter(cmTalla)
            daTalla.Fill(dtTalla)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, MsgBoxStyle.Critical)
            cn.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        cn.Close()

        ' The company lists hold listavvr items; their DrawItem handlers paint each one in the
        ' company's colour.
        ListBoxempguvGCnt.Items.Clear()
        ListBox1.Items.Clear()
        ListBoxempguvGCnt.ForeColor = Color.White
        ListBox1.ForeColor = Color.White
        For x As Integer = 0 To dte.Rows.Count - 1
            Dim itemtarea As New listavvr
            itemtarea.CampoVisible = Convert.ToString(dte.Rows(x)("epnombre"))
            itemtarea.CampoOculto = Convert.ToString(dte.Rows(x)("EMPRESA"))
            ListBoxempguvGCnt.Items.Add(itemtarea)
            Dim itemuniforme As New listavvr
            itemuniforme.CampoVisible = Convert.ToString(dte.Rows(x)("epnombre"))
            itemuniforme.CampoOculto = Convert.ToString(dte.Rows(x)("EMPRESA"))
            ListBox1.Items.Add(itemuniforme)
        Next

        With ComboBoxgtprenda
            .DataSource = dtF
            .DisplayMember = "PRENDA"
            .ValueMember = "IDPRENDA"
            ' No garment (or size) chosen, so choosing a list's first item is a change that takes its id.
            .SelectedIndex = -1
        End With
        With ComboBoxuftalla
            .DataSource = dtTalla
            .DisplayMember = "talla"
            .ValueMember = "IDTALLA"
            .SelectedIndex = -1
        End With

        Button2_Click(Buttonagact, e)
        Timer1.Start()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Every ten minutes the task list is read again, unless a task is selected for an action.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If Labelagid.Text = "0" Then
            Button2_Click(Buttonagact, e)
        End If
    End Sub

    ''' <summary>
    ''' Sends again the notice of the selected task to the department it is with now, the same
    ''' notices a new task sends.
    ''' </summary>
    Private Sub Buttonreenvio_Click(sender As Object, e As EventArgs) Handles Buttonreenvio.Click
        If Labelagid.Text = "0" Then
            MsgBox("No se ha seleccionado ninguna tarea")
            Exit Sub
        End If
        Dim dptoactual As String = Trim(DataGridViewAG2.CurrentRow.Cells("AG2PNOMBRE").Value)
        If dptoactual = "Informatica" Then
            MandaMensajeInformatica(Trim(NOMBREACCESO))
        End If
        If dptoactual = "Mateo" Then
            MandaMensajeSupervisiont(Trim(NOMBREACCESO))
        End If
        If dptoactual = "PisosETT" Or dptoactual = "PisosPP" Or dptoactual = "PisosNH" Or dptoactual = "PisosBP" Then
            MandaMensajePisos(Trim(NOMBREACCESO))
        End If
    End Sub

    ''' <summary>
    ''' Column 0 holds the picture icon: a task with a stored picture opens it in VerImagenAG.
    ''' </summary>
    Private Sub DataGridViewAG2_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewAG2.CellMouseClick
        If e.RowIndex >= 0 And e.ColumnIndex = 0 Then
            If DataGridViewAG2.Rows(e.RowIndex).Cells("agimagen").Value IsNot DBNull.Value Then
                IDParaImagenAg = Trim(DataGridViewAG2.Rows(e.RowIndex).Cells("AG2ID").Value)
                VerImagenAG.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Name search of the uniform tab, as TextBoxNOMTRA_TextChanged does for a new task, in the
    ''' company and centre chosen on this tab.
    ''' </summary>
    Private Sub TextBoxUFNOMB_TextChanged(sender As Object, e As EventArgs) Handles TextBoxUFNOMB.TextChanged
        If Len(TextBoxUFNOMB.Text) <= 3 Then
            ListBoxIFLIST.Visible = False
        End If
        If Len(TextBoxUFNOMB.Text) > 3 Then
            ListBoxIFLIST.Visible = True
            Dim SqlAgendaSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
            SqlAgendaSYDANIA.Open()
            If SqlAgendaSYDANIA.State = ConnectionState.Open Then
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            Dim Cmd1 As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null)  AND
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') 
            and trempresa = @empresa and trcentro = @centro 
            ORDER BY TRNOMBRECOMPLETO", SqlAgendaSYDANIA)
            Cmd1.Parameters.AddWithValue("@nombre", TextBoxUFNOMB.Text)
            Cmd1.Parameters.AddWithValue("@empresa", Convert.ToString(varagempresau))
            Cmd1.Parameters.AddWithValue("@centro", If(primercentroAG, DBNull.Value))
            Dim dt1 As New DataTable
            Dim da1 As New SqlDataAdapter(Cmd1)
            Try
                da1.Fill(dt1)
            Catch ex As Exception
                MsgBox("No se ha podido encontrar al trabajador por nombre", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            With ListBoxIFLIST
                .DataSource = dt1
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
            End With
            SqlAgendaSYDANIA.Close()
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Picking a worker from the uniform tab's list puts the number and full name in its boxes.
    ''' </summary>
    Private Sub ListBoxIFLIST_Click(sender As Object, e As EventArgs) Handles ListBoxIFLIST.Click
        Dim SqlAgenda As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        SqlAgenda.Open()
        If SqlAgenda.State = ConnectionState.Open Then
            Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        TextBoxUFTTI.Text = ListBoxIFLIST.SelectedValue
        Dim cmd3 As New SqlCommand("SELECT TRNOMBRECOMPLETO,trtrabajador FROM NO3001.dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and 
        trempresa = @empresa and trcentro = @centro", SqlAgenda)
        cmd3.Parameters.AddWithValue("@trabajador", TextBoxUFTTI.Text)
        cmd3.Parameters.AddWithValue("@empresa", Convert.ToString(varagempresau))
        cmd3.Parameters.AddWithValue("@centro", If(primercentroAG, DBNull.Value))
        Dim da3 As New SqlDataAdapter(cmd3)
        Dim dt3 As New DataTable
        Try
            da3.Fill(dt3)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        SqlAgenda.Close()
        If dt3.Rows.Count = 0 Then
            Exit Sub
        End If
        ' Setting the name runs the name search again, so the list is hidden after it.
        TextBoxUFNOMB.Text = Convert.ToString(dt3.Rows(0)("TRNOMBRECOMPLETO"))
        ListBoxIFLIST.Visible = False
    End Sub

    ''' <summary>
    ''' Drops the picture chosen for the new task.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        PictureBoxag.BackgroundImage = Nothing
        Labelagimagen.Text = "Sin imagen"
    End Sub

    ''' <summary>
    ''' Drops the picture chosen for the action on the selected task.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        PictureBoxIMG2.BackgroundImage = Nothing
        LabelIMG2.Text = "Sin imagen"
    End Sub

    ''' <summary>
    ''' The image columns (agimagen, DAG2IMAGEN) that Mono's DataGridView leaves out, put back.
    ''' </summary>
    Private Sub DataGridViewAG2_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridViewAG2.DataBindingComplete, DataGridViewAG2D.DataBindingComplete
        PonerColumnasBinarias(sender, e)
    End Sub

End Class
