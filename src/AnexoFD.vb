' Manages, for one worker, the list of client and subclient workplaces the worker is linked to,
' and turns that list into a numbered annex PDF that is stored in the database. The user maps the
' city in ComboBox2del to the center code Centroafd, loads that center's clients into
' DataGridView199FD, finds a worker by code or by name, and loads the worker's links into
' DataGridView1facd. Selected clients can be added as links and unaccepted links removed, and both
' actions reload the links grid afterwards. Annex generation reads DataGridView1facd and DNINIE
' directly, so a worker lookup and a links load must come before it.
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Data.Sql
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Deployment.Application
Imports Microsoft.Reporting.WinForms

Public Class AnexoFD
  Private Centroafd
  Private EMpresaafd
  ''' <summary>
  ''' Both connections are shared by all handlers and stay closed between calls; SqlDataAdapter.Fill
  ''' opens a closed connection for the command and closes it again, which is why no handler here
  ''' opens these two.
  ''' </summary>
  Private ConexionSYDANIA As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
  Private ConexionPrivavia As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
  Dim celdafdi As New DataGridViewCheckBoxColumn
  Dim celdaffdi As New DataGridViewCheckBoxColumn

  ''' <summary>
  ''' Backing table of DataGridView199FD. It lives for the life of the form, so the two filter text
  ''' boxes can set its DefaultView.RowFilter after any search.
  ''' </summary>
  Dim dt6fdi As New DataTable
  ''' <summary>
  ''' Holds whichever table a grid is bound to, only so that table can be emptied before the grid is
  ''' rebound.
  ''' </summary>
  Private dtLimpia As New DataTable
  ''' <summary>
  ''' TextBox16NPIfd_KeyPress and ListBox1NPIfd_Click assign this value. It is printed in the annex header.
  ''' </summary>
  Private DNINIE

  ''' <summary>
  ''' Loads the unblocked clients of company 1 in the chosen center into DataGridView199FD, one row
  ''' per subclient, sorted by client name and then subclient name.
  ''' </summary>
  Private Sub PictureBox1bus_Click(sender As Object, e As EventArgs) Handles PictureBox1bus.Click
    Cursor = Cursors.WaitCursor
    ' City-to-code table, repeated in each handler that queries by center: for example "Bilbao"
    ' gives "48" and "Sevilla" gives "3".
    Select Case ComboBox2del.Text
      Case "Madrid"
        Centroafd = "1"
      Case "Guadalajara"
        Centroafd = "19"
      Case "Malaga"
        Centroafd = "2"
      Case "Sevilla"
        Centroafd = "3"
      Case "Barcelona"
        Centroafd = "8"
      Case "Bilbao"
        Centroafd = "48"
      Case "Valencia"
        Centroafd = "46"
    End Select
    ' After the first search the grid's source is dt6fdi itself, so clearing it here makes the
    ' Fill below start from no rows instead of appending the new result to the old one.
    dtLimpia = DataGridView199FD.DataSource
    If Not dtLimpia Is Nothing Then
      dtLimpia.Rows.Clear()
    End If

    ' The SELECT order fixes the grid's column indices: 0 clcodigo, 1 clnombre, 2
    ' cclcentrocliente, 3 cclnombre, then six address columns. The address columns are hidden but
    ' kept, and clcodigo and cclcentrocliente are read by name when links are added.
    Dim strSQL1 As New SqlClient.SqlCommand("SELECT clientes.clcodigo, clientes.clnombre, cencli.cclcentrocliente, cencli.cclnombre,ccldirec,cldirec, clpoblac,cclpoblac,clcodpostal,cclcodpostal
                         FROM cencli INNER JOIN
                         clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo
						 AND clbloqueado = 'N' AND CLEMPRESA = 1 and clcentro = @centro
						 ORDER BY clnombre,cclnombre", ConexionSYDANIA)
    strSQL1.Parameters.AddWithValue("@centro", Convert.ToString(Centroafd))

    Dim dataAdapter2 As New SqlClient.SqlDataAdapter(strSQL1)
    Try
      dataAdapter2.Fill(dt6fdi)
      ' Columns are cleared before rebinding so the grid regenerates them from the table; the
      ' indexed header, width and visibility settings below rely on the SELECT order.
      DataGridView199FD.Columns.Clear()
      DataGridView199FD.DataSource = dt6fdi
      DataGridView199FD.Columns(0).HeaderText = "IDC" : DataGridView199FD.Columns(0).Width = 30
      DataGridView199FD.Columns(1).HeaderText = "Cliente" : DataGridView199FD.Columns(1).Width = 230
      DataGridView199FD.Columns(2).HeaderText = "ISDC" : DataGridView199FD.Columns(2).Width = 30
      DataGridView199FD.Columns(3).HeaderText = "Subliente" : DataGridView199FD.Columns(3).Width = 230
      DataGridView199FD.Columns(4).Visible = False
      DataGridView199FD.Columns(5).Visible = False
      DataGridView199FD.Columns(6).Visible = False
      DataGridView199FD.Columns(7).Visible = False
      DataGridView199FD.Columns(8).Visible = False
      DataGridView199FD.Columns(9).Visible = False

      For i As Integer = 0 To 9
        DataGridView199FD.Columns(i).HeaderCell.Style.BackColor = Color.Orange
      Next
    Catch ex As Exception
      ' On failure the grid keeps its emptied table and the cursor is restored before leaving.
      MsgBox("No se ha podido obtener los clientes disponibles" & vbLf & ex.Message, vbCritical)
      Cursor = Cursors.Default
      Cadena1 = ""
      Exit Sub
    End Try
    Cursor = Cursors.Default
  End Sub

  Private Sub AnexoFD_Load(sender As Object, e As EventArgs) Handles MyBase.Load

  End Sub
  ''' <summary>
  ''' Filters the client grid by client name, keeping any subclient text from TextBox3 as a second
  ''' condition joined with AND.
  ''' </summary>
  Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged
    Dim MySql As String = ""
    If TextBox3.Text <> "" Then
      MySql = MySql & " and cclnombre LIKE '%" & TextBox3.Text & "%'"
    End If
    Try
      ' The whole filter is rebuilt from both boxes each time, so typing in either box gives the
      ' same combined filter. Any exception, such as one from a quote typed in a box or from a
      ' table with no columns before the first search, is swallowed and the previous filter stays.
      dt6fdi.DefaultView.RowFilter = "clnombre LIKE '%" & TextBox4.Text & "%'" & MySql
    Catch ex As Exception
    End Try
  End Sub
  ''' <summary>
  ''' Mirror of TextBox4_TextChanged: filters by subclient name and adds the client name from
  ''' TextBox4 when it is not empty.
  ''' </summary>
  Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
    Dim MySql As String = ""
    If TextBox4.Text <> "" Then
      MySql = MySql & " and clnombre LIKE '%" & TextBox4.Text & "%'"
    End If
    Try
      dt6fdi.DefaultView.RowFilter = "cclnombre LIKE '%" & TextBox3.Text & "%'" & MySql
    Catch ex As Exception
    End Try
  End Sub
  ''' <summary>
  ''' Clearing both boxes fires both TextChanged handlers; the last one leaves LIKE '%%' patterns,
  ''' which let through every row with a name.
  ''' </summary>
  Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
    TextBox4.Text = ""
    TextBox3.Text = ""
  End Sub
  ''' <summary>
  ''' Loads the links stored for the worker in TextBox16NPIfd into DataGridView1facd, colors the Est
  ''' column and shows the row count in Label3axcant.
  ''' </summary>
  Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1fd1.Click
    Cursor = Cursors.WaitCursor
    Select Case ComboBox2del.Text
      Case "Madrid"
        Centroafd = "1"
      Case "Guadalajara"
        Centroafd = "19"
      Case "Malaga"
        Centroafd = "2"
      Case "Sevilla"
        Centroafd = "3"
      Case "Barcelona"
        Centroafd = "8"
      Case "Bilbao"
        Centroafd = "48"
      Case "Valencia"
        Centroafd = "46"
    End Select

    ' The worker check comes after the center mapping, so Centroafd is updated even when the
    ' handler stops here.
    If TextBox16NPIfd.Text = "" Then
      MsgBox("Falta poner el trabajador", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End If
    ' Empties the table currently bound to the links grid; a new table dt62 is then filled and
    ' bound in its place.
    dtLimpia = DataGridView1facd.DataSource
    If Not dtLimpia Is Nothing Then
      dtLimpia.Rows.Clear()
    End If
    ' Links are joined to the clients of the chosen center, so a link whose client belongs to
    ' another center is not listed. The link table carries its database prefix, so this command
    ' reads it through ConexionSYDANIA. Column 0 CDID is hidden but later read by name to delete
    ' rows, and column 16 cdaceptado is shown as Est.
    Dim strSQL1 As New SqlClient.SqlCommand("SELECT [CDID] ,[CDIDCLIENTE] , clnombre,[CDIDSUBCLIENTE] ,cclnombre
      ,[CDFIRMADO],[CDCENTRO], [CDIDTRABAJADOR],clientes.clcodigo, cencli.cclcentrocliente, ccldirec,cldirec, clpoblac,cclpoblac,clcodpostal,cclcodpostal,cdaceptado
  FROM [PRIVAVIA].[dbo].[CLIENTESASOCIADOSTRA]
  inner join clientes on clcodigo = CDIDCLIENTE and clcentro = @centro and clempresa = 1
  inner join cencli on cclcodigo = CDIDCLIENTE and cclcentrocliente = cdidsubcliente and cclempresa = 1
  where CDIDTRABAJADOR = @trabajador
						 ORDER BY clnombre,cclnombre", ConexionSYDANIA)
    strSQL1.Parameters.AddWithValue("@centro", Convert.ToString(Centroafd))
    strSQL1.Parameters.AddWithValue("@trabajador", TextBox16NPIfd.Text)
    Dim dataAdapter2 As New SqlClient.SqlDataAdapter(strSQL1)
    Dim dt62 As New DataTable
    Try
      dataAdapter2.Fill(dt62)

      DataGridView1facd.Columns.Clear()
      DataGridView1facd.DataSource = dt62
      DataGridView1facd.Columns(0).Visible = False
      DataGridView1facd.Columns(1).HeaderText = "IDC" : DataGridView1facd.Columns(1).Width = 30
      DataGridView1facd.Columns(2).HeaderText = "Cliente" : DataGridView1facd.Columns(2).Width = 230
      DataGridView1facd.Columns(3).HeaderText = "ISDC" : DataGridView1facd.Columns(3).Width = 30
      DataGridView1facd.Columns(4).HeaderText = "Subliente" : DataGridView1facd.Columns(4).Width = 230
      DataGridView1facd.Columns(5).Visible = False
      DataGridView1facd.Columns(6).Visible = False
      DataGridView1facd.Columns(7).Visible = False
      DataGridView1facd.Columns(8).Visible = False
      DataGridView1facd.Columns(9).Visible = False
      DataGridView1facd.Columns(10).Visible = False
      DataGridView1facd.Columns(11).Visible = False
      DataGridView1facd.Columns(12).Visible = False
      DataGridView1facd.Columns(13).Visible = False
      DataGridView1facd.Columns(14).Visible = False
      DataGridView1facd.Columns(15).Visible = False
      DataGridView1facd.Columns(16).HeaderText = "Est" : DataGridView1facd.Columns(16).Width = 30
      For i As Integer = 0 To 16
        DataGridView1facd.Columns(i).HeaderCell.Style.BackColor = Color.Orange
      Next
      ' cdaceptado is trimmed and compared as text: "0" paints the cell IndianRed, "1" LightGreen,
      ' and NULL or any other value leaves it uncolored.
      For Each row As DataGridViewRow In DataGridView1facd.Rows
        If row.Cells("cdaceptado").Value Is System.DBNull.Value Then
        Else
          If Trim(row.Cells("cdaceptado").Value) = "0" Then
            row.Cells("cdaceptado").Style.BackColor = Color.IndianRed
          End If
          If Trim(row.Cells("cdaceptado").Value) = "1" Then
            row.Cells("cdaceptado").Style.BackColor = Color.LightGreen
          End If
        End If
      Next
      ' Counts every loaded link, accepted or not.
      Label3axcant.Text = dt62.Rows.Count
    Catch ex As Exception
      MsgBox("No se ha podido obtener los clientes disponibles", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End Try
    Cursor = Cursors.Default
  End Sub

  ''' <summary>
  ''' Adds each selected row of DataGridView199FD as a link for the worker, tied to the worker's
  ''' latest contract, then reloads DataGridView1facd.
  ''' </summary>
  Private Sub PictureBox3PREP_Click(sender As Object, e As EventArgs) Handles PictureBox3PREP.Click
    Cursor = Cursors.WaitCursor
    If TextBox16NPIfd.Text = "" Then
      MsgBox("Falta poner el trabajador", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End If
    ' Counts all rows of the client grid, selected or not; zero means no search has filled it, and
    ' the selection itself is only checked row by row below.
    Dim cuentaRowcli9 As Integer = 0
    For Each row As DataGridViewRow In DataGridView199FD.Rows
      cuentaRowcli9 = cuentaRowcli9 + 1
    Next
    If cuentaRowcli9 = 0 Then
      MsgBox("No se ha añadido ningun cliente", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End If
    Me.TopMost = True
    Dim contadorCLI As Integer = 0
    Dim numActividad As Integer = 0
    Dim FechaBajaContrato As Date = CDate("1/1/2921")
    Dim FechaBajaContrato2 As Date = CDate("1/1/2000")
    Dim EMpresaContrato = ""
    Dim RamoEmpresaxcont = ""
    Dim ContratoTrabajador = ""
    Dim CentroEMpresaContrato = ""
    Dim CentroSubCliente = ""
    Dim Centroget = ""
    Dim fechainigettransf = ""
    Dim porraxx = 0
    Dim codigoTrabajador As String = Trim(TextBox16NPIfd.Text)
    Dim nombre As String = Trim(TextBox7NPIfd.Text)

    ' Takes the most recent contract (TOP 1 by ctfechaini, descending) of the worker in company 1
    ' and Centroafd, with ctcpd NULL, an unblocked worker and a start date not before a fixed
    ' cutoff. Centroafd here is the value left by the last search, because this handler maps the
    ' combo only after the inserts.
    Dim StrSQLx1 As New SqlClient.SqlCommand("SELECT top 1 ctcontrato,ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND CT.CTEMPRESA = '1'  
        and ct.ctcentro = @centro AND
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and CT.ctfechaini >= '31/3/2022' and CT.ctcpd is null  
		and cttrabajador = @trabajador order by ctfechaini desc", ConexionSYDANIA)
    StrSQLx1.Parameters.AddWithValue("@centro", Convert.ToString(Centroafd))
    StrSQLx1.Parameters.AddWithValue("@trabajador", codigoTrabajador)
    Dim DTCONTRATO As New DataTable
    Dim dataAdapterx1 As New SqlClient.SqlDataAdapter(StrSQLx1)
    ' CommandTimeout is in seconds.
    StrSQLx1.CommandTimeout = 10000
    ' This Fill has no Try, so a database error here propagates out of the handler.
    dataAdapterx1.Fill(DTCONTRATO)

    ' With TOP 1 the result has either one row or none; none stops the handler before anything is
    ' inserted.
    If DTCONTRATO.Rows.Count = 1 Then
      ContratoTrabajador = Convert.ToString(DTCONTRATO.Rows(0)("ctcontrato"))
      fechainigettransf = Convert.ToString(DTCONTRATO.Rows(0)("ctfechaini"))
    Else
      MsgBox("No se ha encontrado el contrato origen", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End If

    If Trim(TextBox7NPIfd.Text) = "" Then
      MsgBox("No sale el nombre del trabajador", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End If

    ' Each selected row produces one INSERT carrying the client code, subclient code, worker,
    ' center and the contract found above.
    For cif As Integer = 0 To DataGridView199FD.Rows.Count - 1
      If DataGridView199FD.Rows(cif).Selected = True Then
        Dim dni As String = Trim(Convert.ToString(DataGridView199FD.Rows(cif).Cells("clcodigo").Value))
        Dim doc As String = Trim(Convert.ToString(DataGridView199FD.Rows(cif).Cells("cclcentrocliente").Value))

        Dim strSQLemp As New SqlClient.SqlCommand("insert into [PRIVAVIA].[dbo].[CLIENTESASOCIADOSTRA] ([CDIDCLIENTE] ,[CDIDSUBCLIENTE],[CDIDTRABAJADOR],[CDCENTRO]  ,[CDCONTRATO])
                values (@cliente,@subcliente,@trabajador,@centro,@contrato)", ConexionPrivavia)
        strSQLemp.Parameters.AddWithValue("@cliente", dni)
        strSQLemp.Parameters.AddWithValue("@subcliente", doc)
        strSQLemp.Parameters.AddWithValue("@trabajador", codigoTrabajador)
        strSQLemp.Parameters.AddWithValue("@centro", Convert.ToString(Centroafd))
        strSQLemp.Parameters.AddWithValue("@contrato", Convert.ToString(ContratoTrabajador))
        Dim dataAdapteremp As New SqlClient.SqlDataAdapter(strSQLemp)

        Dim dtemp As New DataTable
        Try
          ' Fill runs the INSERT and returns no rows. On the first failure the handler stops: rows
          ' inserted earlier stay in the table and the links grid is not reloaded.
          dataAdapteremp.Fill(dtemp)
        Catch exx As Exception
          MsgBox("No se ha podido añadir el cliente de actividad o esta ya metido", vbCritical)
          Cursor = Cursors.Default
          Exit Sub
        End Try
      End If
    Next
    Cursor = Cursors.WaitCursor

    ' From here the code repeats the PictureBox1_Click load so the new links appear at once;
    ' unlike that handler, Label3axcant is not updated.
    Select Case ComboBox2del.Text
      Case "Madrid"
        Centroafd = "1"
      Case "Guadalajara"
        Centroafd = "19"
      Case "Malaga"
        Centroafd = "2"
      Case "Sevilla"
        Centroafd = "3"
      Case "Barcelona"
        Centroafd = "8"
      Case "Bilbao"
        Centroafd = "48"
      Case "Valencia"
        Centroafd = "46"
    End Select

    If TextBox16NPIfd.Text = "" Then
      MsgBox("Falta poner el trabajador", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End If
    dtLimpia = DataGridView1facd.DataSource
    If Not dtLimpia Is Nothing Then
      dtLimpia.Rows.Clear()
    End If
    Dim strSQL1 As New SqlClient.SqlCommand("SELECT [CDID] ,[CDIDCLIENTE], clnombre,[CDIDSUBCLIENTE],cclnombre
      ,[CDFIRMADO],[CDCENTRO], [CDIDTRABAJADOR],clientes.clcodigo, cencli.cclcentrocliente, ccldirec,cldirec, clpoblac,cclpoblac,clcodpostal,cclcodpostal,cdaceptado
  FROM [PRIVAVIA].[dbo].[CLIENTESASOCIADOSTRA]
  inner join clientes on clcodigo = CDIDCLIENTE and clcentro = @centro and clempresa = 1
  inner join cencli on cclcodigo = CDIDCLIENTE and cclcentrocliente = cdidsubcliente and cclempresa = 1
  where CDIDTRABAJADOR = @trabajador
						 ORDER BY clnombre,cclnombre", ConexionSYDANIA)
    strSQL1.Parameters.AddWithValue("@centro", Convert.ToString(Centroafd))
    strSQL1.Parameters.AddWithValue("@trabajador", TextBox16NPIfd.Text)
    Dim dataAdapter2 As New SqlClient.SqlDataAdapter(strSQL1)
    Dim dt62 As New DataTable
    Try
      dataAdapter2.Fill(dt62)

      DataGridView1facd.Columns.Clear()
      DataGridView1facd.DataSource = dt62
      DataGridView1facd.Columns(0).Visible = False
      DataGridView1facd.Columns(1).HeaderText = "IDC" : DataGridView1facd.Columns(1).Width = 30
      DataGridView1facd.Columns(2).HeaderText = "Cliente" : DataGridView1facd.Columns(2).Width = 230
      DataGridView1facd.Columns(3).HeaderText = "ISDC" : DataGridView1facd.Columns(3).Width = 30
      DataGridView1facd.Columns(4).HeaderText = "Subliente" : DataGridView1facd.Columns(4).Width = 230
      DataGridView1facd.Columns(5).Visible = False
      DataGridView1facd.Columns(6).Visible = False
      DataGridView1facd.Columns(7).Visible = False
      DataGridView1facd.Columns(8).Visible = False
      DataGridView1facd.Columns(9).Visible = False
      DataGridView1facd.Columns(10).Visible = False
      DataGridView1facd.Columns(11).Visible = False
      DataGridView1facd.Columns(12).Visible = False
      DataGridView1facd.Columns(13).Visible = False
      DataGridView1facd.Columns(14).Visible = False
      DataGridView1facd.Columns(15).Visible = False
      DataGridView1facd.Columns(16).HeaderText = "Est" : DataGridView1facd.Columns(16).Width = 30
      For i As Integer = 0 To 16
        DataGridView1facd.Columns(i).HeaderCell.Style.BackColor = Color.Orange
      Next
      For Each row As DataGridViewRow In DataGridView1facd.Rows
        If row.Cells("cdaceptado").Value Is System.DBNull.Value Then
        Else
          If Trim(row.Cells("cdaceptado").Value) = "0" Then
            row.Cells("cdaceptado").Style.BackColor = Color.IndianRed
          End If
          If Trim(row.Cells("cdaceptado").Value) = "1" Then
            row.Cells("cdaceptado").Style.BackColor = Color.LightGreen
          End If
        End If
      Next
    Catch ex As Exception
      MsgBox("No se ha podido obtener los clientes disponibles", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End Try
    Cursor = Cursors.Default
  End Sub

  ''' <summary>
  ''' On Enter, looks up the code only among workers with trfijodiscontinuo = 'S' in company 1.
  ''' Writing the name at TextBox7NPIfd raises its TextChanged handler, which can show the name list
  ''' again.
  ''' </summary>
  Private Sub TextBox16NPIfd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox16NPIfd.KeyPress
    ' Chr(13) is the Enter key; any other key passes through to the text box unchanged.
    If e.KeyChar = Chr(13) Then
      ListBox1NPIfd.Visible = False
      ' A dedicated connection is opened explicitly here, so its state can be checked and it is
      ' closed on each exit path below.
      Dim ConexionSYDANIA2 As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
      ConexionSYDANIA2.Open()
      If ConexionSYDANIA2.State = ConnectionState.Open Then
        Cursor = Cursors.WaitCursor
      Else
        MsgBox("No se ha podido conectar al servidor", vbCritical)
      End If
      Dim encontrartbycod As String = ""
      ' encontrartbycod is empty, so nothing is appended to the WHERE clause.
      Dim StrSQL As New SqlClient.SqlCommand("SELECT TRNOMBRECOMPLETO, TRcodigo,trtrabajador,trnif FROM TRABAJADOR WHERE  (trestructura <> 'S' or trestructura is null) AND 
                                      (trabajador.TRtrabajador = @trabajador) AND (trfijodiscontinuo = 'S')
                                      and trempresa = @empresa " & encontrartbycod & "", ConexionSYDANIA2)
      StrSQL.Parameters.AddWithValue("@trabajador", TextBox16NPIfd.Text)
      StrSQL.Parameters.AddWithValue("@empresa", "1")
      Dim dtTRA As New DataTable
      Dim data As New SqlClient.SqlDataAdapter(StrSQL)
      Try
        data.Fill(dtTRA)
      Catch ex As Exception
        ConexionSYDANIA2.Close()
        Cursor = Cursors.Default
        ' The connection is closed and the cursor restored before the exception is rethrown to the
        ' caller.
        Throw
      End Try
      ' No match stops here and leaves the name box, DNINIE and the other values as they were.
      Dim cantidadtrabas = dtTRA.Rows.Count
      If cantidadtrabas = 0 Then
        MsgBox("No hay un trabajador con ese número")
        ConexionSYDANIA2.Close()
        Cursor = Cursors.Default
        Exit Sub
      End If
      ' Only the first row is used if the code matches more than one worker.
      TextBox7NPIfd.Text = Convert.ToString(dtTRA.Rows(0)("TRNOMBRECOMPLETO"))
      ResTrabajadorSYDANIA = Convert.ToString(dtTRA.Rows(0)("trtrabajador"))
      ResTrabajador = Convert.ToString(dtTRA.Rows(0)("TRNOMBRECOMPLETO"))
      DNINIE = Convert.ToString(dtTRA.Rows(0)("trnif"))
      ConexionSYDANIA2.Close()
      Cursor = Cursors.Default
      ' Handled keeps the Enter character out of the text box; focus then moves to PictureBox1fd1,
      ' the control that loads the worker's links.
      e.Handled = True
      ActiveControl = PictureBox1fd1
      PictureBox1fd1.Select()
    End If
  End Sub
  ''' <summary>
  ''' Fills ListBox1NPIfd with company 1 workers whose full name contains the typed text, limited to
  ''' unblocked workers with trfijodiscontinuo 'S'.
  ''' </summary>
  Private Sub TextBox7NPIfd_TextChanged(sender As Object, e As EventArgs) Handles TextBox7NPIfd.TextChanged
    Me.TopMost = True
    ' Runs only for more than 3 characters, so 4 or more; shorter text leaves the list as it was.
    If Len(TextBox7NPIfd.Text) > 3 Then
      ListBox1NPIfd.Visible = True
      ' The typed text is a parameter wrapped in % on the server, so a % or _ typed by the user
      ' still acts as a LIKE wildcard.
      Dim strSQL As New SqlClient.SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null)  AND
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + '%') AND (trfijodiscontinuo = 'S')
            and trempresa = @empresa 
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
      strSQL.Parameters.AddWithValue("@nombre", TextBox7NPIfd.Text)
      strSQL.Parameters.AddWithValue("@empresa", "1")
      Dim dt As New DataTable
      Dim data As New SqlClient.SqlDataAdapter(strSQL)
      Try
        data.Fill(dt)
      Catch ex As Exception
        MsgBox("No se ha podido conectar al servidor", vbCritical)
        Cursor = Cursors.Default
        Exit Sub
      End Try
      ' The list shows TRNOMBRECOMPLETO and carries TRTRABAJADOR as its value, which
      ' ListBox1NPIfd_Click reads through SelectedValue.
      With ListBox1NPIfd
        .DataSource = dt
        .DisplayMember = "TRNOMBRECOMPLETO"
        .ValueMember = "TRTRABAJADOR"
        .Text = "Selecciona Trabajador"
      End With
      Cursor = Cursors.Default
    End If
  End Sub
  ''' <summary>
  ''' Copies the picked worker into the code box, reloads the worker's name and NIF, and warns when
  ''' no open contract exists.
  ''' </summary>
  Private Sub ListBox1NPIfd_Click(sender As Object, e As EventArgs) Handles ListBox1NPIfd.Click
    Dim myValue As Object = ListBox1NPIfd.SelectedValue
    ' With no item selected SelectedValue is Nothing, which becomes an empty code, and the queries
    ' below then find nothing.
    TextBox16NPIfd.Text = myValue
    Dim StrSQL As New SqlClient.SqlCommand("SELECT TRNUMSS,TRNOMBRECOMPLETO,TRNIF,trtrabajador FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and 
        trempresa = @empresa", ConexionSYDANIA)
    StrSQL.Parameters.AddWithValue("@trabajador", TextBox16NPIfd.Text)
    StrSQL.Parameters.AddWithValue("@empresa", "1")

    Dim dataAdapter As New SqlClient.SqlDataAdapter(StrSQL)
    Dim dt As New DataTable
    Try
      dataAdapter.Fill(dt)
    Catch ex As Exception
      MsgBox("No se ha podido encontrar al trabajador", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End Try
    ' Looks for any open contract of the worker (ctfechafinreal NULL, ctcpd NULL). Finding none
    ' only shows a warning; unlike a missing worker, it does not stop the handler.
    Dim strSQLcontrato As New SqlClient.SqlCommand("SELECT distinct ctcontrato
                    FROM  contra 
                    WHERE ctempresa = '1' and cttrabajador = @trabajador 
            		and ctfechafinreal is null and ctcpd is null", ConexionSYDANIA)
    strSQLcontrato.Parameters.AddWithValue("@trabajador", TextBox16NPIfd.Text)
    Dim dtcontrato As New DataTable
    Dim acontra6 As New SqlClient.SqlDataAdapter(strSQLcontrato)
    acontra6.Fill(dtcontrato)
    If dtcontrato.Rows.Count = 0 Then
      MsgBox("No se ha podido encontrar el contrato origen", vbCritical)
      Cursor = Cursors.Default
    End If
    If dt.Rows.Count = 0 Then
      MsgBox("No se ha podido encontrar el trabajador", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End If
    ' Writing the name box fires TextBox7NPIfd_TextChanged, which runs the name search again and
    ' makes the list visible.
    TextBox7NPIfd.Text = Convert.ToString(dt.Rows(0)("TRNOMBRECOMPLETO"))
    TextBox16NPIfd.Text = Convert.ToString(dt.Rows(0)("trtrabajador"))
    DNINIE = Convert.ToString(dt.Rows(0)("TRNIF"))
    Cursor = Cursors.Default

    ' The list is hidden only after the name box is written, so it ends up closed even though that
    ' write showed it again.
    ListBox1NPIfd.Visible = False
  End Sub

  ''' <summary>
  ''' Deletes the selected, not yet accepted links after a confirmation, reloads the links grid and
  ''' reports how many were removed.
  ''' </summary>
  Private Sub PictureBox4PREP_Click(sender As Object, e As EventArgs) Handles PictureBox4PREP.Click
    Cursor = Cursors.WaitCursor
    Dim cuentaRows77 As Integer = 0
    ' The prompt counts every selected row, accepted ones included; accepted rows are skipped
    ' below, so 3 selected with one accepted reports 2 removed out of 3.
    For fil1 As Integer = 0 To DataGridView1facd.Rows.Count - 1
      If DataGridView1facd.Rows(fil1).Selected = True Then
        cuentaRows77 = cuentaRows77 + 1
      End If
    Next
    Dim respuesta As MsgBoxResult
    respuesta = MsgBox("Se van a eliminar " & cuentaRows77 & " clientes. ¿ES correcto?", vbYesNo, "¿Es correcto?")
    Dim contador12 As Integer = 0
    ' Answering No deletes nothing, but the grid is still reloaded and the final message reports
    ' 0.
    If respuesta = vbYes Then
      For posi As Integer = 0 To DataGridView1facd.Rows.Count - 1
        If DataGridView1facd.Rows(posi).Selected = True Then
          ' The trimmed text is compared with "1" as text. Rows marked 1 are skipped and not
          ' counted in contador12.
          If Trim(Convert.ToString(DataGridView1facd.Rows(posi).Cells("cdaceptado").Value)) = "1" Then
            Continue For
          End If
          Dim solocli As String = Trim(Convert.ToString(DataGridView1facd.Rows(posi).Cells("cdid").Value))
          contador12 += 1
          ' The SQL deletes only rows whose cdaceptado is 0; a NULL value matches no row, although
          ' such a row was counted in contador12.
          Dim StrSQL8 As New SqlClient.SqlCommand("delete from [CLIENTESASOCIADOSTRA] where [CDID] = @cdid and cdaceptado = 0", ConexionPrivavia)
          StrSQL8.Parameters.AddWithValue("@cdid", solocli)
          Dim dataAdapter8 As New SqlClient.SqlDataAdapter(StrSQL8)
          Dim dt8 As New DataTable
          Try
            dataAdapter8.Fill(dt8)
          Catch ex As Exception
            ' A failed delete is reported and the loop goes on with the next selected row.
            MsgBox("No se ha podido eliminar el cliente: " & solocli & "", vbCritical)
            Cursor = Cursors.Default
          End Try
        End If
      Next
    End If

    Select Case ComboBox2del.Text
      Case "Madrid"
        Centroafd = "1"
      Case "Guadalajara"
        Centroafd = "19"
      Case "Malaga"
        Centroafd = "2"
      Case "Sevilla"
        Centroafd = "3"
      Case "Barcelona"
        Centroafd = "8"
      Case "Bilbao"
        Centroafd = "48"
      Case "Valencia"
        Centroafd = "46"
    End Select

    If TextBox16NPIfd.Text = "" Then
      MsgBox("Falta poner el trabajador", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End If
    dtLimpia = DataGridView1facd.DataSource
    If Not dtLimpia Is Nothing Then
      dtLimpia.Rows.Clear()
    End If
    Dim strSQL1 As New SqlClient.SqlCommand("SELECT [CDID] ,[CDIDCLIENTE] , clnombre,[CDIDSUBCLIENTE] ,cclnombre
      ,[CDFIRMADO],[CDCENTRO], [CDIDTRABAJADOR],clientes.clcodigo, cencli.cclcentrocliente, ccldirec,cldirec, clpoblac,cclpoblac,clcodpostal,cclcodpostal,cdaceptado
  FROM [PRIVAVIA].[dbo].[CLIENTESASOCIADOSTRA]
  inner join clientes on clcodigo = CDIDCLIENTE and clcentro = @centro and clempresa = 1
  inner join cencli on cclcodigo = CDIDCLIENTE and cclcentrocliente = cdidsubcliente and cclempresa = 1
  where CDIDTRABAJADOR = @trabajador
						 ORDER BY clnombre,cclnombre", ConexionSYDANIA)
    strSQL1.Parameters.AddWithValue("@centro", Convert.ToString(Centroafd))
    strSQL1.Parameters.AddWithValue("@trabajador", TextBox16NPIfd.Text)
    Dim dataAdapter2 As New SqlClient.SqlDataAdapter(strSQL1)
    Dim dt62 As New DataTable
    Try
      dataAdapter2.Fill(dt62)

      DataGridView1facd.Columns.Clear()
      DataGridView1facd.DataSource = dt62
      DataGridView1facd.Columns(0).Visible = False
      DataGridView1facd.Columns(1).HeaderText = "IDC" : DataGridView1facd.Columns(1).Width = 30
      DataGridView1facd.Columns(2).HeaderText = "Cliente" : DataGridView1facd.Columns(2).Width = 230
      DataGridView1facd.Columns(3).HeaderText = "ISDC" : DataGridView1facd.Columns(3).Width = 30
      DataGridView1facd.Columns(4).HeaderText = "Subliente" : DataGridView1facd.Columns(4).Width = 230
      DataGridView1facd.Columns(5).Visible = False
      DataGridView1facd.Columns(6).Visible = False
      DataGridView1facd.Columns(7).Visible = False
      DataGridView1facd.Columns(8).Visible = False
      DataGridView1facd.Columns(9).Visible = False
      DataGridView1facd.Columns(10).Visible = False
      DataGridView1facd.Columns(11).Visible = False
      DataGridView1facd.Columns(12).Visible = False
      DataGridView1facd.Columns(13).Visible = False
      DataGridView1facd.Columns(14).Visible = False
      DataGridView1facd.Columns(15).Visible = False
      DataGridView1facd.Columns(16).HeaderText = "Est" : DataGridView1facd.Columns(16).Width = 30
      For i As Integer = 0 To 16
        DataGridView1facd.Columns(i).HeaderCell.Style.BackColor = Color.Orange
      Next
      For Each row As DataGridViewRow In DataGridView1facd.Rows
        If row.Cells("cdaceptado").Value Is System.DBNull.Value Then
        Else
          If Trim(row.Cells("cdaceptado").Value) = "0" Then
            row.Cells("cdaceptado").Style.BackColor = Color.IndianRed
          End If
          If Trim(row.Cells("cdaceptado").Value) = "1" Then
            row.Cells("cdaceptado").Style.BackColor = Color.LightGreen
          End If
        End If
      Next
      Label3axcant.Text = dt62.Rows.Count
    Catch ex As Exception
      MsgBox("No se ha podido obtener los clientes seleccionados", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End Try
    ' Shown only after a successful reload; if the reload fails the handler leaves before this
    ' message.
    MsgBox("eliminados con exito " & contador12 & " clientes de " & cuentaRows77 & " seleciconados")
    Cursor = Cursors.Default
  End Sub

  ''' <summary>
  ''' Builds the next annex PDF for the worker from the unaccepted rows of DataGridView1facd, stores
  ''' it and its records in the database, re-creates those links pointing at the new document,
  ''' records the annex number and opens a WhatsApp message for the worker.
  ''' </summary>
  Private Sub PictureBox1_Click_1(sender As Object, e As EventArgs) Handles PictureBox1ax1.Click
    Cursor = Cursors.WaitCursor
    If TextBox16NPIfd.Text = "" Then
      MsgBox("Falta poner el trabajador", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End If
    ' Counts every row of the links grid, so a grid whose rows are all accepted passes this check
    ' and yields an annex with no workplaces listed.
    Dim cuentaRowcli9 As Integer = 0
    For Each row As DataGridViewRow In DataGridView1facd.Rows
      cuentaRowcli9 = cuentaRowcli9 + 1
    Next
    If cuentaRowcli9 = 0 Then
      MsgBox("No se ha seleccionado ningun cliente", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End If
    Me.TopMost = True
    Dim contadorCLI As Integer = 0
    Dim numActividad As Integer = 0
    Dim FechaBajaContrato As Date = CDate("1/1/2921")
    Dim FechaBajaContrato2 As Date = CDate("1/1/2000")
    Dim EMpresaContrato = ""
    Dim RamoEmpresaxcont = ""
    Dim ContratoTrabajador = ""
    Dim CentroEMpresaContrato = ""
    Dim CentroSubCliente = ""
    Dim Centroget = ""
    Dim fechainigettransf = ""
    Dim porraxx = 0
    Dim codigoTrabajador As String = Trim(TextBox16NPIfd.Text)
    Dim nombre As String = Trim(TextBox7NPIfd.Text)

    ' Same contract query as the add handler, plus the worker's mobile phone and first name for
    ' the message sent at the end; Centroafd is again the value left by the last mapping.
    Dim StrSQLx1 As New SqlClient.SqlCommand("SELECT top 1 ctcontrato,ctfechaini, trtelefmovil, trnombre
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND CT.CTEMPRESA = '1'  
        and ct.ctcentro = @centro AND
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and CT.ctfechaini >= '31/3/2022' and CT.ctcpd is null  
		and cttrabajador = @trabajador  order by ctfechaini desc", ConexionSYDANIA)
    StrSQLx1.Parameters.AddWithValue("@centro", Convert.ToString(Centroafd))
    StrSQLx1.Parameters.AddWithValue("@trabajador", codigoTrabajador)
    Dim DTCONTRATO As New DataTable
    Dim dataAdapterx1 As New SqlClient.SqlDataAdapter(StrSQLx1)
    StrSQLx1.CommandTimeout = 10000
    dataAdapterx1.Fill(DTCONTRATO)
    ' documento holds the contract number: it is printed under the title, appended to the file
    ' name and stored on each re-created link.
    Dim documento
    Dim fechainigettransf222
    Dim contratotelefono
    Dim contratonombre
    If DTCONTRATO.Rows.Count = 1 Then
      documento = Convert.ToString(DTCONTRATO.Rows(0)("ctcontrato"))
      fechainigettransf222 = Convert.ToString(DTCONTRATO.Rows(0)("ctfechaini"))
      contratotelefono = Convert.ToString(DTCONTRATO.Rows(0)("trtelefmovil"))
      contratonombre = Convert.ToString(DTCONTRATO.Rows(0)("trnombre"))
    Else
      MsgBox("No se ha encontrado el contrato origen", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End If

    If Trim(TextBox7NPIfd.Text) = "" Then
      MsgBox("No sale el nombre del trabajador", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End If

    'RECUPERAR ANEXOS PARA SABER EN QUE NÚMERO DE ANEXO VAS
    Dim strSQLAnx1 As New SqlClient.SqlCommand("SELECT  axnumero  FROM anexos 
        WHERE  axidtrabajador = @trabajador and axempresa = 1", ConexionPrivavia)
    strSQLAnx1.Parameters.AddWithValue("@trabajador", codigoTrabajador)
    Dim dt9 As New DataTable
    Dim dataAdapter9 As New SqlClient.SqlDataAdapter(strSQLAnx1)
    strSQLAnx1.CommandTimeout = 10000
    dataAdapter9.Fill(dt9)

    Dim anexos
    ' When the worker has anexos rows, the highest number is increased, for example highest
    ' 3 gives 4 and "IV". No rows gives 2.
    If dt9.Rows.Count >= 1 Then
      anexos = 0
      For Each filaAnexo As DataRow In dt9.Rows
        If Convert.ToInt32(filaAnexo("axnumero")) > anexos Then
          anexos = Convert.ToInt32(filaAnexo("axnumero"))
        End If
      Next
      anexos = anexos + 1
    Else
      anexos = 2
    End If
    Dim fechadia As Date = DateTime.Now
    Dim fecha22 As Date = Convert.ToDateTime(FechaBajaContrato)

    ' Mid converts the picker's Date to text with the current culture and cuts it at fixed
    ' positions, which assumes the dd/mm/yyyy layout: 1–2 day, 4–5 month, 7–10 year, and the first
    ' 10 characters as the whole date.
    Dim Diafirma As String = Mid(DateTimePicker2NPIfd.Value, 1, 2)
    Dim mesfirma As String = Mid(DateTimePicker2NPIfd.Value, 4, 2)
    Dim anyofirma As String = Mid(DateTimePicker2NPIfd.Value, 7, 4)
    Dim diahoyfirma As String = Mid(DateTimePicker2NPIfd.Value, 1, 10)
    ' The text parts convert to numbers: Int((year - month + 1) * Rnd()) gives 0 up to year -
    ' month, and adding the month gives a whole number from the month up to the year.
    Dim Randomfirma = CInt(Int((anyofirma - mesfirma + 1) * Rnd())) + mesfirma
    ' File and document name made of worker code, "3", IDEmpleado, "ANX", day, month, year, the
    ' random number and the contract. Two annexes for the same worker, day and contract differ
    ' only by the random part, and the name must stay unique because DSID is later looked up by
    ' it.
    PorraDoc = Trim(codigoTrabajador) & "3" & Trim(IDEmpleado) & "ANX" & Trim(Diafirma) & Trim(mesfirma) & Trim(anyofirma) & Trim(Randomfirma) & Trim(documento)

    Dim valor1 As Integer = 1
    Dim valor2 As Integer = Convert.ToInt32(Centroafd)

    Dim Programa = My.Application.Info.DirectoryPath
    ' The PDF is written straight to a network share on rutacapIP; SQL Server later reads the same
    ' path, so it must be reachable from both this PC and the database server.
    Dim rutaLocal As String = "\\" + rutacapIP + "\datos\fotos\" & PorraDoc & ".pdf"
    Dim colorFondoCabecera As iTextSharp.text.BaseColor = New iTextSharp.text.BaseColor(218, 141, 27) ' color naranja
    Dim colorTextoCabecera As iTextSharp.text.BaseColor = New iTextSharp.text.BaseColor(0, 74, 75) ' color verde
    Dim colorTextoCabecera2 As iTextSharp.text.BaseColor = New iTextSharp.text.BaseColor(139, 18, 2)

    Dim documento1 As New iTextSharp.text.Document(PageSize.A4)
    PDFEmpresa = "PRIVAVIA® STAFF HOTEL (TRABAJO TEMPORAL)"
    PDFCIF = "B12345678"
    Dim writer As PdfWriter
    Try
      ' FileMode.Create replaces a file of the same name, and FileShare.None keeps the file locked
      ' until the document is closed.
      writer = PdfWriter.GetInstance(documento1, New FileStream(rutaLocal, FileMode.Create, FileAccess.Write, FileShare.None))
    Catch createEx As Exception
      MsgBox("No se ha podido crear el documento" & vbLf & createEx.Message, vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End Try

    documento1.AddTitle("Anexo")
    documento1.AddAuthor("GrupoPrivavia")
    documento1.AddCreationDate()
    documento1.AddSubject("Anexo")
    ' Margins in points, in the order left, right, top, bottom.
    documento1.SetMargins(28.5, 28.5, 90, 110)

    Dim headerFont As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLACK)
    Dim headerFont2 As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, colorTextoCabecera2)
    Dim headerFont3 As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, colorTextoCabecera)
    Dim headerFont4 As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.BLACK)

    Dim table = New iTextSharp.text.pdf.PdfPTable(10)
    Dim infoCell(10)
    Dim pageEvent As CClassPDFPagefda = New CClassPDFPagefda()

    ' The page event is attached before Open so its handler also runs for the first page.
    writer.PageEvent = pageEvent

    documento1.Open()

    Dim colorFondoPeq As BaseColor = New BaseColor(218, 141, 27)
    table.WidthPercentage = 100

    Dim contadorlola As Integer = 0
    Dim info As New iTextSharp.text.Chunk("Android")
    info.SetAnchor("https://play.example/store/apps/details?id=com.example.trabajador")
    Dim info2 As New iTextSharp.text.Chunk("Iphone")
    info2.SetAnchor("https://apps.example/app/id0000000000")
    info.Font.IsItalic()
    info2.Font.IsItalic()
    info.Font.Size = 8
    info2.Font.Size = 8
    info2.Font.Color = BaseColor.BLUE
    info.Font.Color = BaseColor.BLUE

    Dim ax1 As Integer = 1
    Dim texto As String = ""
    Dim ax2 As Integer = 0
    Dim Dianew, Mesnew, Anonew, Dianew2, fecha22n22, txtfechanew
    ' fecha22no keeps the short date text before diahoyfirma is reformatted for the clauses; this
    ' short text is stored as DSFECHAINI.
    Dim fecha22no As String = diahoyfirma
    diahoyfirma = Format(diahoyfirma, "Long Date")
    Dim directContent As PdfContentByte
    directContent = writer.DirectContent

    Dim columnaabcd As ColumnText = New ColumnText(directContent)
    Dim columnaabcd1 As ColumnText = New ColumnText(directContent)

    Dim numanexo As Object

    ' Turns the annex number into a Roman numeral for the title; for a number above 10 numanexo
    ' stays Nothing and the title reads "ANEXO " with no numeral.
    Select Case anexos
      Case 1
        numanexo = "I"
      Case 2
        numanexo = "II"
      Case 3
        numanexo = "III"
      Case 4
        numanexo = "IV"
      Case 5
        numanexo = "V"
      Case 6
        numanexo = "VI"
      Case 7
        numanexo = "VII"
      Case 8
        numanexo = "VIII"
      Case 9
        numanexo = "IX"
      Case 10
        numanexo = "X"
    End Select

    ' The leading spaces position the title lines and push the contract number toward the right
    ' edge.
    documento1.Add(New Paragraph("                                                     ANEXO " & numanexo & "", FontFactory.GetFont("Helvetica", 15)))
    documento1.Add(New Paragraph("                   AL CONTRATO DE TRABAJO FIJO DISCONTINUO", FontFactory.GetFont("Helvetica", 15)))
    documento1.Add(New Paragraph("                                                                                                                                                                                   " & documento, FontFactory.GetFont("Helvetica", 10)))
    ' DNINIE is set by the Enter lookup on the worker code and by picking from the name list.
    documento1.Add(New Paragraph("Entre el trabajador " & Trim(TextBox7NPIfd.Text) & " con DNI/NIE " & DNINIE & " y la empresa PRIVAVIA ETT con el CIF B12345678." & vbLf & vbLf, FontFactory.GetFont("Helvetica", 13)))
    documento1.Add(New Paragraph("1.- Que mediante el presente documento ambas partes acuerdan que, a partir del día " & diahoyfirma & ", los llamamientos se realizaran de cualquier manera telemática o manuscrita, según necesidad de la empresa, para prestar servicios en los centros de trabajo de las empresas usuarias que se relacionan a continuación:" & vbLf & vbLf, FontFactory.GetFont("Helvetica", 10)))
    Dim ax3 = 1

    Dim clicod
    ' First list: one line per client with its own address, leaving out codes 520, 199, 402, 1000
    ' and 268, which get sections of their own below. Accepted rows are skipped in every list.
    For act21 As Integer = 0 To DataGridView1facd.Rows.Count - 1
      If Trim(Convert.ToString(DataGridView1facd.Rows(act21).Cells("cdaceptado").Value)) = "1" Then
        Continue For
      End If
      Dim cliente1 As String = Trim(Convert.ToString(DataGridView1facd.Rows(act21).Cells("clcodigo").Value))
      Dim Subcliente1 As String = Trim(Convert.ToString(DataGridView1facd.Rows(act21).Cells("cclcentrocliente").Value))
      If cliente1 <> "520" And cliente1 <> "199" And cliente1 <> "402" And cliente1 <> "1000" And cliente1 <> "268" Then
        ' Rows of one client are adjacent because the grid is sorted by client name, and clicod
        ' holds the last client printed; codes 10, 10, 12 print 10 and 12 once each.
        If cliente1 <> clicod Then
          Dim ubicaecli = Trim(Convert.ToString(DataGridView1facd.Rows(act21).Cells("clnombre").Value)) & " - " & Trim(Convert.ToString(DataGridView1facd.Rows(act21).Cells("cldirec").Value)) & " - " & Trim(Convert.ToString(DataGridView1facd.Rows(act21).Cells("clcodpostal").Value)) & " - " & Trim(Convert.ToString(DataGridView1facd.Rows(act21).Cells("clpoblac").Value))
          documento1.Add(New Paragraph(ubicaecli, FontFactory.GetFont("Helvetica", 9)))
          clicod = cliente1
        End If
        clicod = cliente1
      End If
    Next
    documento1.Add(New Paragraph(vbLf, FontFactory.GetFont("Helvetica", 9)))
    ' Section for client 520: one heading with the client name, then each of its subclients with
    ' the subclient's own address.
    For act71 As Integer = 0 To DataGridView1facd.Rows.Count - 1
      If Trim(Convert.ToString(DataGridView1facd.Rows(act71).Cells("cdaceptado").Value)) = "1" Then
        Continue For
      End If
      Dim cliente1 As String = Trim(Convert.ToString(DataGridView1facd.Rows(act71).Cells("clcodigo").Value))
      If cliente1 = "520" Then
        Dim ubicaecli As String = Trim(Convert.ToString(DataGridView1facd.Rows(act71).Cells("clnombre").Value))
        documento1.Add(New Paragraph("Prestará servicios en el cliente " & ubicaecli & " en las ubicaciones: ", FontFactory.GetFont("Helvetica", 10)))
        ' The inner loop starts at the first 520 row and scans to the end, so every 520 subclient
        ' is listed; Exit For then stops the outer loop from printing the heading again.
        For act72 As Integer = act71 To DataGridView1facd.Rows.Count - 1
          If Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("cdaceptado").Value)) = "1" Then
            Continue For
          End If
          Dim cliente2 As String = Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("clcodigo").Value))
          If cliente2 = "520" Then
            Dim ubicaecli2 As String = Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("cclnombre").Value)) & " - " & Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("ccldirec").Value)) & " - " & Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("cclcodpostal").Value)) & " - " & Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("cclpoblac").Value))
            documento1.Add(New Paragraph(ubicaecli2, FontFactory.GetFont("Helvetica", 9)))
          End If
        Next
        Exit For
      End If
    Next

    documento1.Add(New Paragraph(vbLf, FontFactory.GetFont("Helvetica", 9)))
    ' Same pattern for client 199.
    For act7 As Integer = 0 To DataGridView1facd.Rows.Count - 1
      If Trim(Convert.ToString(DataGridView1facd.Rows(act7).Cells("cdaceptado").Value)) = "1" Then
        Continue For
      End If
      Dim cliente1 As String = Trim(Convert.ToString(DataGridView1facd.Rows(act7).Cells("clcodigo").Value))
      If cliente1 = "199" Then
        Dim ubicaecli As String = Trim(Convert.ToString(DataGridView1facd.Rows(act7).Cells("clnombre").Value))
        documento1.Add(New Paragraph("Prestará servicios en el cliente " & ubicaecli & " en las ubicaciones: ", FontFactory.GetFont("Helvetica", 10)))
        For act72 As Integer = act7 To DataGridView1facd.Rows.Count - 1
          If Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("cdaceptado").Value)) = "1" Then
            Continue For
          End If
          Dim cliente2 As String = Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("clcodigo").Value))
          If cliente2 = "199" Then
            Dim ubicaecli2 As String = Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("cclnombre").Value)) & " - " & Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("ccldirec").Value)) & " - " & Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("cclcodpostal").Value)) & " - " & Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("cclpoblac").Value))
            documento1.Add(New Paragraph(ubicaecli2, FontFactory.GetFont("Helvetica", 9)))
          End If
        Next
        Exit For
      End If
    Next
    documento1.Add(New Paragraph(vbLf, FontFactory.GetFont("Helvetica", 9)))
    ' Clients 402, 1000 and 268 share one section: the heading uses the name of the first of them
    ' found, and the subclients of all three are listed under it.
    For act7r As Integer = 0 To DataGridView1facd.Rows.Count - 1
      If Trim(Convert.ToString(DataGridView1facd.Rows(act7r).Cells("cdaceptado").Value)) = "1" Then
        Continue For
      End If
      Dim cliente1 As String = Trim(Convert.ToString(DataGridView1facd.Rows(act7r).Cells("clcodigo").Value))
      If cliente1 = "402" Or cliente1 = "1000" Or cliente1 = "268" Then
        Dim ubicaecli As String = Trim(Convert.ToString(DataGridView1facd.Rows(act7r).Cells("clnombre").Value))
        documento1.Add(New Paragraph("Prestará servicios en el cliente " & ubicaecli & " en las ubicaciones: ", FontFactory.GetFont("Helvetica", 10)))
        For act72 As Integer = act7r To DataGridView1facd.Rows.Count - 1
          If Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("cdaceptado").Value)) = "1" Then
            Continue For
          End If
          Dim cliente2 As String = Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("clcodigo").Value))
          If cliente2 = "402" Or cliente2 = "1000" Or cliente2 = "268" Then
            Dim ubicaecli2 As String = Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("cclnombre").Value)) & " - " & Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("ccldirec").Value)) & " - " & Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("cclcodpostal").Value)) & " - " & Trim(Convert.ToString(DataGridView1facd.Rows(act72).Cells("cclpoblac").Value))
            documento1.Add(New Paragraph(ubicaecli2, FontFactory.GetFont("Helvetica", 9)))
          End If
        Next
        Exit For
      End If
    Next

    ' Closing clauses and the signing line reuse the formatted date from clause 1.
    documento1.Add(New Paragraph(vbLf & "2.- Dicho acuerdo es como consecuencia de las necesidades tanto de las empresas usuarias como del mismo trabajador para llevar a cabo la prestación del servicio.", FontFactory.GetFont("Helvetica", 10)))
    documento1.Add(New Paragraph("Sin perjuicio que, por necesidades de la empresa se tenga que ampliar la relación de usuarias establecida en el presente documento.", FontFactory.GetFont("Helvetica", 10)))
    documento1.Add(New Paragraph("En este supuesto, la empresa realizará el primer llamamiento correspondiente al trabajador con una antelación de 10 días a la fecha de su reincorporación al puesto de trabajo, donde se le indicará la fecha de inicio de la prestación, horario y centro de la empresa usuaria.", FontFactory.GetFont("Helvetica", 10)))
    documento1.Add(New Paragraph(vbLf & "En prueba de conformidad, ambas partes firman el presente documento en Madrid, a " & diahoyfirma & ".", FontFactory.GetFont("Helvetica", 10)))
    ' White text is not visible on the page but is still part of the PDF's text content.
    documento1.Add(New Paragraph(vbLf & "       ##sello", FontFactory.GetFont("Helvetica", 10, iTextSharp.text.BaseColor.WHITE)))
    ' Close writes out the PDF and releases the file, which must happen before SQL Server reads it
    ' below.
    documento1.Close()

    ' Takes the time from the database server rather than this PC; the query yields a row only
    ' when RESTAURACION has at least one row.
    Dim strSQLfecha As New SqlClient.SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION ", ConexionPrivavia)
    Dim dt21 As New DataTable
    Dim dataAdapter2 As New SqlClient.SqlDataAdapter(strSQLfecha)
    Try
      dataAdapter2.Fill(dt21)
    Catch ex As Exception
      MsgBox("No se ha podido obtener la fecha del servidor", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End Try
    Dim fechaMov As String = Convert.ToString(dt21.Rows(0)("FECHASERVER"))
    ' One documentos row per annex, with the file name as DSNOMBREDOC, the short picker date as
    ' DSFECHAINI and the server time as DSFECHAACC.
    Dim strSQLdocs As New SqlClient.SqlCommand("insert into documentos ([DSFECHAINI],[DSTIPODOC],[DSIDTRABAJADOR],[DSIDEMPLEADO],
            [DSNOMBREDOC],[DSEMPRESA],[DSFECHAACC])
            values(@fechaini,'3',@trabajador,@empleado,@nombredoc,@empresa,
            @fechaacc)", ConexionPrivavia)
    strSQLdocs.Parameters.AddWithValue("@fechaini", fecha22no)
    strSQLdocs.Parameters.AddWithValue("@trabajador", codigoTrabajador)
    strSQLdocs.Parameters.AddWithValue("@empleado", IDEmpleado)
    strSQLdocs.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
    strSQLdocs.Parameters.AddWithValue("@empresa", "1")
    strSQLdocs.Parameters.AddWithValue("@fechaacc", fechaMov)

    Dim dataAdapterdocs As New SqlClient.SqlDataAdapter(strSQLdocs)
    Dim dtdocs As New DataTable
    Try
      dataAdapterdocs.Fill(dtdocs)
    Catch ex As Exception
      Cursor = Cursors.Default
      MsgBox("Error al añadir los datos del documento" & vbLf & ex.Message)
      Exit Sub
    End Try

    'IDDOC
    Dim strSQLIDDOC As New SqlClient.SqlCommand("SELECT DSID FROM DOCUMENTOS
        WHERE DSNOMBREDOC = @nombredoc ", ConexionPrivavia)
    ' The new row is found again by its file name, and the first matching DSID is used for every
    ' record below.
    strSQLIDDOC.Parameters.AddWithValue("@nombredoc", PorraDoc & ".pdf")
    Dim dtIDDOC As New DataTable
    Dim dataAdapterIDDOC As New SqlClient.SqlDataAdapter(strSQLIDDOC)
    Try
      dataAdapterIDDOC.Fill(dtIDDOC)
    Catch ex As Exception
      MsgBox("No se ha podido obtener el ID DE DOCUMENTO", vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End Try
    Dim IDDOC As String = Convert.ToString(dtIDDOC.Rows(0)("DSID"))
    Dim probandofecha As Object = lasfechaspc(cuentalasfechas)

    ' OPENROWSET BULK takes the file path only as a literal, so the path is written into the SQL
    ' with its single quotes doubled; the file is read by the SQL Server process, not by this PC.
    Dim strSQLCARGA As New SqlClient.SqlCommand("UPDATE DOCUMENTOS SET DSDOCUMENTO = (SELECT * FROM OPENROWSET(BULK '" & rutaLocal.Replace("'", "''") & "', SINGLE_BLOB) AS DSDOCUMENTO)
            WHERE DSID = @iddoc", ConexionPrivavia)
    strSQLCARGA.Parameters.AddWithValue("@iddoc", IDDOC)
    Dim dataAdapterCARGA As New SqlClient.SqlDataAdapter(strSQLCARGA)
    Dim dtCARGA As New DataTable
    Try
      dataAdapterCARGA.Fill(dtCARGA)
    Catch ex As Exception
      MsgBox("No se ha podido añadir el DOCUMENTO" & vbLf & ex.Message)
      Cursor = Cursors.Default
      Exit Sub
    End Try
    ' Adds a detail row for the new document with state '1', the same server time and the current
    ' employee.
    Dim strSQLaddDocDetalle As New SqlClient.SqlCommand("insert into DETALLEDOCUMENTOS ([DDPIDDOCUMENTO] ,[DDPIDTRABAJADOR],[DDPTIPOESTADO] 
            ,[DDPFECHAMOV],[DDPIDEMPLEADO])
            values (@iddoc,@trabajador,'1',@fechamov,@empleado)", ConexionPrivavia)
    strSQLaddDocDetalle.Parameters.AddWithValue("@iddoc", IDDOC)
    strSQLaddDocDetalle.Parameters.AddWithValue("@trabajador", codigoTrabajador)
    strSQLaddDocDetalle.Parameters.AddWithValue("@fechamov", fechaMov)
    strSQLaddDocDetalle.Parameters.AddWithValue("@empleado", IDEmpleado)
    Dim dataAdapteraddDocDetalle As New SqlClient.SqlDataAdapter(strSQLaddDocDetalle)
    Dim dtaddDocDetalle As New DataTable
    Try
      dataAdapteraddDocDetalle.Fill(dtaddDocDetalle)
    Catch exdoc As Exception
      Cursor = Cursors.Default
      MsgBox("Error al insertr detalle del documento")
      Exit Sub
    End Try

    ' The next modification ID is MAX + 1, for example 41 gives 42; an empty table counts as 0.
    ' This block has no Try.
    Dim strSQLconta As New SqlClient.SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES",
    ConexionPrivavia)
    Dim dataAdapterconta As New SqlClient.SqlDataAdapter(strSQLconta)
    Dim dtconta As New DataTable
    dataAdapterconta.Fill(dtconta)
    Dim valor2Plus As Integer = Convert.ToString(dtconta.Rows(0)("IDMODIFICACION"))
    valor2Plus = valor2Plus + 1

    Dim strSQLMODIFICAR111 As New SqlClient.SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, USUARIO, FECHAMOD,MODIFICACION) 
                    VALUES(@id,@usuario,@fecha,@modificacion)",
    ConexionPrivavia)
    ' The computed MAX + 1 is passed as text; this log row uses the PC's clock for FECHAMOD,
    ' unlike the server time used above.
    strSQLMODIFICAR111.Parameters.AddWithValue("@id", CStr(valor2Plus))
    strSQLMODIFICAR111.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
    strSQLMODIFICAR111.Parameters.AddWithValue("@fecha", CStr(System.DateTime.Now))
    strSQLMODIFICAR111.Parameters.AddWithValue("@modificacion", "Añadida actividad de clientes de " & codigoTrabajador)

    Dim dataAdapterMODIFICAR111 As New SqlClient.SqlDataAdapter(strSQLMODIFICAR111)
    Dim dtMODIFICAR111 As New DataTable
    dataAdapterMODIFICAR111.Fill(dtMODIFICAR111)

    ' The worker's unsigned links shown in the grid are deleted and then recreated from the grid
    ' rows with CDIDDOC set to the new document. The grid must therefore still hold this worker's
    ' links when this runs.
    For filaBorrar As Integer = 0 To DataGridView1facd.Rows.Count - 1
      If Trim(Convert.ToString(DataGridView1facd.Rows(filaBorrar).Cells("cdaceptado").Value)) = "1" Then
        Continue For
      End If
      ' Each delete is limited to this worker and to rows whose cdaceptado is 0.
      Dim strSQL8 As New SqlClient.SqlCommand("delete from [PRIVAVIA].[dbo].[CLIENTESASOCIADOSTRA] where CDIDTRABAJADOR = @trabajador and CDID = @cdid and cdaceptado = 0", ConexionPrivavia)
      strSQL8.Parameters.AddWithValue("@trabajador", codigoTrabajador)
      strSQL8.Parameters.AddWithValue("@cdid", Trim(Convert.ToString(DataGridView1facd.Rows(filaBorrar).Cells("cdid").Value)))
      Dim dataAdapter8 As New SqlClient.SqlDataAdapter(strSQL8)
      Dim dt8 As New DataTable
      Try
        dataAdapter8.Fill(dt8)
      Catch ex As Exception
        MsgBox("No se ha eliminar los clis", vbCritical)
        Cursor = Cursors.Default
        Exit Sub
      End Try
    Next

    ' The grid is not reloaded after the deletes, so it still holds the removed rows and their
    ' client and subclient codes are reused for the inserts.
    For cif As Integer = 0 To DataGridView1facd.Rows.Count - 1
      If Trim(Convert.ToString(DataGridView1facd.Rows(cif).Cells("cdaceptado").Value)) = "1" Then
        Continue For
      End If
      Dim dni As String = Trim(Convert.ToString(DataGridView1facd.Rows(cif).Cells("clcodigo").Value))
      Dim doc As String = Trim(Convert.ToString(DataGridView1facd.Rows(cif).Cells("cclcentrocliente").Value))

      Dim strSQLemp As New SqlClient.SqlCommand("insert into [PRIVAVIA].[dbo].[CLIENTESASOCIADOSTRA] ([CDIDCLIENTE] ,[CDIDSUBCLIENTE],[CDIDTRABAJADOR],[CDCENTRO]  ,[CDCONTRATO],CDIDDOC)
                values (@cliente,@subcliente,@trabajador,@centro,@contrato,@iddoc)", ConexionPrivavia)
      strSQLemp.Parameters.AddWithValue("@cliente", dni)
      strSQLemp.Parameters.AddWithValue("@subcliente", doc)
      strSQLemp.Parameters.AddWithValue("@trabajador", codigoTrabajador)
      strSQLemp.Parameters.AddWithValue("@centro", Convert.ToString(Centroafd))
      ' The contract comes from this handler's own contract query, and CDIDDOC ties each
      ' re-created link to the new document.
      strSQLemp.Parameters.AddWithValue("@contrato", Convert.ToString(documento))
      strSQLemp.Parameters.AddWithValue("@iddoc", IDDOC)
      Dim dataAdapteremp As New SqlClient.SqlDataAdapter(strSQLemp)

      Dim dtemp As New DataTable
      Try
        dataAdapteremp.Fill(dtemp)
      Catch exx As Exception
        MsgBox("No se ha podido añadir el cliente de actividad o esta ya metido", vbCritical)
        Cursor = Cursors.Default
        ' Stopping here leaves the links deleted above but not yet reinserted missing from the
        ' table.
        Exit Sub
      End Try
    Next
    ' This row is what the next run reads as the highest axnumero, so the next annex of the worker
    ' gets this number plus one.
    Dim strSQLanexo As New SqlClient.SqlCommand("insert into [PRIVAVIA].[dbo].[anexos] ([AXIDDOC] ,[AXEMPRESA] ,[AXIDTRABAJADOR] ,[AXNUMERO])
                values (@iddoc,'1',@trabajador,@numero)", ConexionPrivavia)
    strSQLanexo.Parameters.AddWithValue("@iddoc", IDDOC)
    strSQLanexo.Parameters.AddWithValue("@trabajador", codigoTrabajador)
    strSQLanexo.Parameters.AddWithValue("@numero", Convert.ToString(anexos))
    Dim dataAdapteranexo As New SqlClient.SqlDataAdapter(strSQLanexo)
    Dim dtanexo As New DataTable
    Try
      dataAdapteranexo.Fill(dtanexo)
    Catch ex As Exception
      MsgBox("No se ha podido añadir el numero de anexo" & vbLf & ex.Message, vbCritical)
      Cursor = Cursors.Default
      Exit Sub
    End Try

    ' The message greets the worker by trnombre from the contract query.
    Dim textowhats As String = "Buenas " & Trim(contratonombre) & ":                  " & vbCrLf &
              "En este mensaje en la parte inferior tienes el enlace de la APP de Privavia para poder descargarte la aplicación y así poder ver, leer y firmar todos tus documentos.                                       " & vbCrLf &
              "IOS: https://apps.example/app/id0000000000                                                      " & vbCrLf &
              "Android: https://play.example/store/apps/details?id=com.example.trabajador                                               " & vbCrLf &
              "Como bien sabes, es obligatorio tener la documentación firmada antes de ponerte a trabajar, el no tenerlo todo firmado es tu responsabilidad. " & vbCrLf &
              "Si necesitas algo, contacta con nosotros."

    ' Process.Start hands the URL to the default handler; the phone gets 34 in front and both the
    ' phone and the message are escaped for the query string.
    Process.Start("https://api.whatsapp.com/send?phone=34" & Uri.EscapeDataString(Trim(contratotelefono)) & "&text=" & Uri.EscapeDataString(textowhats) & "")

    MsgBox("Anexo enviado con exito")
    Cursor = Cursors.Default
  End Sub

  ''' <summary>
  ''' Pair of right and left margin values.
  ''' </summary>
  Private Structure stColumnafda
    Public MargenDerecho As Single
    Public MargenIzquierdo As Single
  End Structure
End Class
