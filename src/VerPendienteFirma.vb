' Lists contracts and contract novations with the latest action recorded for their digital
' signature, for a chosen date range, company and center, and shows them in DataGridView1. The two
' date pickers keep the start no later than the end, and the company and center combos write codes
' into shared AsignacionVariables fields that both searches pass to SQL as parameters. Button6
' runs the full status query with one grid layout, while typing four or more characters in
' TextBox1 runs a name search with a different layout. Clicking a row of the status layout copies
' its hidden mobile number to a shared field and opens the Telefono form.
Imports System.Data.Sql
Imports System.Data.SqlClient
Public Class VerPendienteFirma
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the end date from falling before the start date: when it does, the start picker is
    ''' moved back to match the end picker.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        Dim diapr As String
        Dim diain As String
        Dim mespr As String
        Dim mesin As String
        Dim anyopr As String
        Dim anyoin As String
        Dim fechapr As String
        Dim fechain As String
        ' Each Date is turned into text and cut by position, which assumes the current culture
        ' renders it as dd/MM/yyyy followed by the time.
        diapr = Mid(DateTimePicker1.Value, 1, 2)
        diain = Mid(DateTimePicker2.Value, 1, 2)
        mespr = Mid(DateTimePicker1.Value, 4, 2)
        mesin = Mid(DateTimePicker2.Value, 4, 2)
        anyopr = Mid(DateTimePicker1.Value, 7, 4)
        anyoin = Mid(DateTimePicker2.Value, 7, 4)
        ' Reordering the pieces as yyyyMMdd makes plain string comparison agree with date order,
        ' since every piece has a fixed width.
        fechapr = anyopr & mespr & diapr
        fechain = anyoin & mesin & diain
        If fechain < fechapr Then
            ' Rebuilt as yyyy/MM/dd and assigned through implicit string-to-Date conversion, so
            ' the time of day is dropped. Setting DateTimePicker1.Value raises
            ' DateTimePicker1_ValueChanged, which then finds both dates equal and changes nothing
            ' more.
            fechain = anyoin & "/" & mesin & "/" & diain
            DateTimePicker1.Value = fechain
        End If
    End Sub


    ''' <summary>
    ''' Runs the status search across contracts and novations and lays out the twelve-column grid
    ''' that DataGridView1_CellClick depends on.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Me.Cursor = Cursors.WaitCursor
        Button6.BackColor = System.Drawing.Color.LightGreen

        Dim ConSQL = New SqlConnection(CadenaConexionSYDANIA)
        AsignacionVariables.USUARIOTXT = ""
        ' Only the first ten characters, the dd/MM/yyyy part of the picker's text, are kept. They
        ' reach SQL as string parameters, so the server converts them to dates under its own date
        ' format settings.
        AsignacionVariables.USUARIOTXT = Mid(DateTimePicker1.Value, 1, 10)
        AsignacionVariables.USUARIOTXT2 = ""
        AsignacionVariables.USUARIOTXT2 = Mid(DateTimePicker2.Value, 1, 10)
        ConSQL.Open()
        Dim WHere3

        If CheckBox1.Checked = True Then
            WHere3 = ""
        Else
            WHere3 = " and cxcentro = '" & AsignacionVariables.valorCentro & "' "
        End If

        If ConSQL.State = ConnectionState.Open Then
            If AsignacionVariables.USUARIOTXT = "" Then
                MsgBox("Escribe la fecha de inicio de los contratos", MsgBoxStyle.Critical)

                Return
            End If
            ' Company and center filter, appended to both halves of the union. With CheckBox2
            ' checked nothing is added, so every company and center is listed. With only CheckBox1
            ' checked the text is " and ctempresa = @empresa". With neither checked both @empresa
            ' and @centro are required.
            Dim empresau As String = ""
            If CheckBox2.Checked = True Then
                empresau = ""
            End If
            If CheckBox1.Checked And Not (CheckBox2.Checked) Then
                empresau = " and ctempresa = @empresa"
            Else
                If Not (CheckBox2.Checked) Then empresau = " and ctempresa = @empresa and ctcentro = @centro"
            End If

            ' The first half lists contracts, with action type 0 and rows dated by ctfechaini. The
            ' second lists novations numbered 2 to 899, whose actions use the novation number as
            ' acftipo and whose rows are dated by ncfechamod. Each half joins only the newest
            ' accctofirma row for its contract and type. A row is kept when that action has an
            ' image, is not BPDFE, RETRA or ACPDF, and is not dated the same as the newest FIEMP
            ' action; when no FIEMP exists, getdate() is used instead. Table names are prefixed
            ' with no3 followed by ModoSG.
            Dim ComSQL As New SqlCommand("Select distinct 
Case ctempresa
when '1' then 'ETT'
when '3' then 'OUT'
when '5' then 'ALD'
when '6' then 'RIA'
end as Empresa,
Case ctcentro
when '1' then 'Madrid'
when '2' then 'Málaga'
when '3' then 'Sevilla'
when '19' then 'Guadalajara'
end as Centro
,ctcontrato,cttrabajador,prnombrecompleto,ctfechaini,
canombre,clnombre,prtelefmovil,case when (acfnumimagen is null or acftipacc='BPDFE') then null 
     else (select max(acffechaacc) from no3" & AsignacionVariables.ModoSG & ".dbo.accctofirma
           where acfempresa = ctempresa And acfcentro = ctcentro And acfcontrato = ctcontrato
             and acftipo=0 and acftipacc='EEATR') 
end as enviofd
,'Contrato' as tipogrid,
Case acftipacc
    when 'ACPDF' then 'Almacenado para firmar'
    when 'EEATR' then 'Avisado para firmar'
    when 'ATPDF' then 'Visto por el trabajador'
    when 'ESPIN' then 'Enviado Código de Firma'
    when 'FITRA' then 'Falta Firma Empresa'
    when 'FIEMP' then 'Firmado Trab. y Emp.'
    when 'RFPFE' then 'Enviado Recordatorio'
    when 'BPDFE' then 'Documento Borrado'
    when 'RETRA' then 'Rechazado por el Trabajador'
    Else 'Pendiente' end as estadofd

 From  no3" & AsignacionVariables.ModoSG & ".dbo.contra
 Left outer join no3" & AsignacionVariables.ModoSG & ".dbo.accctofirma on acfempresa=ctempresa  and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=0
               and acffechaacc=(select max(acffechaacc) from no3" & AsignacionVariables.ModoSG & ".dbo.accctofirma where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=0)
 Left outer join no3" & AsignacionVariables.ModoSG & ".dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente,
no3" & AsignacionVariables.ModoSG & ".dbo.produc,no3" & AsignacionVariables.ModoSG & ".dbo.catego,no3" & AsignacionVariables.ModoSG & ".dbo.empres
 Where prempresa=ctempresa and productor=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
  and (ctfechaini >= @fechaini and ctfechaini <= @fechafin) and ctcentro <> '99'
 " & empresau & " and exists (SELECT cxempresa FROM no3" & AsignacionVariables.ModoSG & ".dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and 
 cxcontrato=ctcontrato and (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado <> 'E' and  praceptafirmadigital='S'
 and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from no3" & AsignacionVariables.ModoSG & ".dbo.accctofirma 
                 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=0 and acftipacc='FIEMP'),getdate())
)
 and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='T' or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null)
 and ctrefcontratoanterior is null
 union all
Select distinct 
Case ctempresa
when '1' then 'ETT'
when '3' then 'OUT'
when '5' then 'ALD'
when '6' then 'RIA'
end as Empresa,
Case ctcentro
when '1' then 'Madrid'
when '2' then 'Málaga'
when '3' then 'Sevilla'
when '19' then 'Guadalajara'
end as Centro
,ctcontrato,cttrabajador,prnombrecompleto,ncfechamod as ctfechaini,
canombre,clnombre,prtelefmovil,case when (acfnumimagen is null or acftipacc='BPDFE') then null 
     else (select max(acffechaacc) from no3" & AsignacionVariables.ModoSG & ".dbo.accctofirma
           where acfempresa = ctempresa And acfcentro = ctcentro And acfcontrato = ctcontrato
             and acftipo=ncnumrel and acftipacc='EEATR') 
end as enviofd
,'Novación ' + ltrim(str(ncnumrel,4,0)) as tipogrid,
Case acftipacc
    when 'ACPDF' then 'Almacenado para firmar'
    when 'EEATR' then 'Avisado para firmar'
    when 'ATPDF' then 'Visto por el trabajador'
    when 'ESPIN' then 'Enviado Código de Firma'
    when 'FITRA' then 'Falta Firma Empresa'
    when 'FIEMP' then 'Firmado Trab. y Emp.'
    when 'RFPFE' then 'Enviado Recordatorio'
    when 'BPDFE' then 'Documento Borrado'
    when 'RETRA' then 'Rechazado por el Trabajador'
    Else 'Pendiente' end as estadofd

 From  no3" & AsignacionVariables.ModoSG & ".dbo.contra
 Left outer join no3" & AsignacionVariables.ModoSG & ".dbo.novacioncontra on ncempresa=ctempresa and nccentro=ctcentro and nccontrato=ctcontrato
 Left outer join no3" & AsignacionVariables.ModoSG & ".dbo.accctofirma on acfempresa=ncempresa  and acfcentro=nccentro and acfcontrato=nccontrato and acftipo=ncnumrel
 and acffechaacc=(select max(acffechaacc) from no3" & AsignacionVariables.ModoSG & ".dbo.accctofirma  where acfempresa=ncempresa and acfcentro=nccentro and acfcontrato=nccontrato and acftipo=ncnumrel )
 Left outer join no3" & AsignacionVariables.ModoSG & ".dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente,
no3" & AsignacionVariables.ModoSG & ".dbo.produc,no3" & AsignacionVariables.ModoSG & ".dbo.catego,no3" & AsignacionVariables.ModoSG & ".dbo.empres
 Where prempresa=ctempresa and productor=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
 and (ncnumrel>1 and ncnumrel<900) and ctcentro <> '99' and (ncfechamod >= @fechaini and ncfechamod <= @fechafin)
  " & empresau & " and exists (SELECT cxempresa FROM no3" & AsignacionVariables.ModoSG & ".dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato and 
 (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado <> 'E' and  praceptafirmadigital='S'
 and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='T'or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null) 
 and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from no3" & AsignacionVariables.ModoSG & ".dbo.accctofirma 
 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=ncnumrel and acftipacc='FIEMP'),getdate())
)

 ORDER BY Empresa,prnombrecompleto", ConSQL)
            ' All four parameters are added every time, though the text only refers to @empresa
            ' and @centro when the filter above put them there; extra parameters do not cause an
            ' error.
            ComSQL.Parameters.AddWithValue("@fechaini", AsignacionVariables.USUARIOTXT & "")
            ComSQL.Parameters.AddWithValue("@fechafin", AsignacionVariables.USUARIOTXT2 & "")
            ComSQL.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresa & "")
            ComSQL.Parameters.AddWithValue("@centro", AsignacionVariables.valorCentro & "")


            Dim ComAdap As New SqlDataAdapter(ComSQL)

            Dim ComTabla As New DataTable
            ' ConSQL is already open, so Fill uses it as it is and leaves it open for the Close
            ' further down.
            ComAdap.Fill(ComTabla)
            DataGridView1.DataSource = ComTabla
            ' Column indexes follow the SELECT list. 0 and 1 are the decoded company and center, 2
            ' the contract, 3 the worker code, 4 the name and 5 the date. 6 is the category and 7
            ' the client. 8 is the mobile number, hidden but read on cell click. 9 is enviofd, the
            ' newest EEATR date, 10 is Contrato or Novación n, and 11 is the status label.
            ' Reordering the SELECT shifts all of these.
            DataGridView1.Columns(0).HeaderText = "Empresa"
            DataGridView1.Columns(0).Width = 50

            DataGridView1.Columns(1).HeaderText = "Centro"
            DataGridView1.Columns(1).Width = 65
            DataGridView1.Columns(2).HeaderText = "Contrato"
            DataGridView1.Columns(2).Width = 60
            DataGridView1.Columns(3).HeaderText = "SYDANIA"
            DataGridView1.Columns(3).Width = 50
            DataGridView1.Columns(4).HeaderText = "Trabajador"
            DataGridView1.Columns(4).Width = 230
            DataGridView1.Columns(5).HeaderText = "Fecha"
            DataGridView1.Columns(5).Width = 80
            DataGridView1.Columns(6).HeaderText = "Categoria"
            DataGridView1.Columns(6).Width = 130

            DataGridView1.Columns(7).HeaderText = "Cliente"
            DataGridView1.Columns(7).Width = 180
            DataGridView1.Columns(8).Visible = False
            DataGridView1.Columns(9).HeaderText = "Fecha"
            DataGridView1.Columns(9).Width = 80
            DataGridView1.Columns(10).HeaderText = "Doc"
            DataGridView1.Columns(10).Width = 80
            DataGridView1.Columns(11).HeaderText = "Ultimo"
            DataGridView1.Columns(11).Width = 100

            ' The row count is shown as text and tested against "0". With results, the first row's
            ' worker code is kept in the shared TTIETT field.
            Label3.Text = DataGridView1.Rows.Count.ToString
            If Label3.Text = "0" Then

            Else
                AsignacionVariables.TTIETT = Convert.ToString(ComTabla.Rows(0).Item("cttrabajador"))
            End If

            ConSQL.Close()
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Return
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Mirror of DateTimePicker2_ValueChanged. A start date later than the end date pushes the end
    ''' picker forward to the start date, using the same position-based parsing.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Dim diapr As String
        Dim diain As String
        Dim mespr As String
        Dim mesin As String
        Dim anyopr As String
        Dim anyoin As String
        Dim fechapr As String
        Dim fechain As String
        diapr = Mid(DateTimePicker1.Value, 1, 2)
        diain = Mid(DateTimePicker2.Value, 1, 2)
        mespr = Mid(DateTimePicker1.Value, 4, 2)
        mesin = Mid(DateTimePicker2.Value, 4, 2)
        anyopr = Mid(DateTimePicker1.Value, 7, 4)
        anyoin = Mid(DateTimePicker2.Value, 7, 4)
        fechapr = anyopr & mespr & diapr
        fechain = anyoin & mesin & diain
        If fechapr > fechain Then
            fechapr = anyopr & "/" & mespr & "/" & diapr
            ' Raises DateTimePicker2_ValueChanged, which now sees equal dates and does nothing.
            DateTimePicker2.Value = fechapr
        End If
    End Sub

    ''' <summary>
    ''' Reruns on every text change once the box holds four or more characters; shorter text leaves
    ''' the grid as it is. It uses its own query and a seven-column layout with no phone column.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        If TextBox1.TextLength > 3 Then
            Me.Cursor = Cursors.WaitCursor
            Button6.BackColor = System.Drawing.Color.LightGreen
            Dim ConSQL = New SqlConnection(CadenaConexionSYDANIA)
            AsignacionVariables.USUARIOTXT = ""
            AsignacionVariables.USUARIOTXT = Mid(DateTimePicker1.Value, 1, 10)
            AsignacionVariables.USUARIOTXT2 = ""
            AsignacionVariables.USUARIOTXT2 = Mid(DateTimePicker2.Value, 1, 10)
            Dim Where3
            If CheckBox1.Checked = True Then
                Where3 = ""
            Else
                ' Here CheckBox1 checked drops only the center filter, the company filter always
                ' applies, and CheckBox2 has no effect.
                Where3 = " and ctcentro = @centro "
            End If
            ConSQL.Open()
            If ConSQL.State = ConnectionState.Open Then

                If AsignacionVariables.USUARIOTXT = "" Then
                    MsgBox("Escribe la fecha de inicio de los contratos", MsgBoxStyle.Critical)

                    Return
                End If

                ' Tables are unqualified, so they resolve in the connection's default database. A
                ' contract qualifies when its number appears in accctofirma joined to contracts
                ' starting inside the date range for the chosen company and optional center. It
                ' must also have no accctofirma row with code FITRA. The name has to contain the
                ' typed text, and any LIKE wildcards the user types still act as wildcards.
                Dim ComSQL As New SqlCommand("SELECT     contra.ctcontrato, trabajador.trnombrecompleto, catego.canombre, clientes.clnombre, cencli.cclnombre, contra.cttrabajador, contra.ctfechaini
                                                FROM            cencli INNER JOIN
                         clientes ON cencli.cclempresa = clientes.clempresa AND cencli.cclcentro = clientes.clcentro AND cencli.cclcodigo = clientes.clcodigo INNER JOIN
                         contra ON clientes.clempresa = contra.ctempresa AND clientes.clcentro = contra.ctcentro AND clientes.clcodigo = contra.ctcliente AND cencli.cclcentrocliente = contra.ctcencli INNER JOIN
                         trabajador ON contra.cttrabajador = trabajador.trtrabajador INNER JOIN
                         catego ON contra.ctcatesalario = catego.cacodigo
                        WHERE     (contra.ctcontrato IN
                          (SELECT     contra_1.ctcontrato
                            FROM          accctofirma INNER JOIN
                                                   contra AS contra_1 ON accctofirma.acfcontrato = contra_1.ctcontrato
                            WHERE      (contra_1.ctfechaini >= @fechaini) AND (contra_1.ctfechaini <= @fechafin)  AND contra.ctempresa = @empresa " & Where3 & " AND (accctofirma.acfcontrato NOT IN
                                                       (SELECT     acfcontrato
                                                         FROM          accctofirma AS accctofirma_1
                                                         WHERE      (acftipacc = 'FITRA')))
                            GROUP BY contra_1.ctcontrato)) AND (trabajador.trnombrecompleto LIKE N'%' + @apellidos + N'%')", ConSQL)
                ComSQL.Parameters.AddWithValue("@fechaini", AsignacionVariables.USUARIOTXT & "")
                ComSQL.Parameters.AddWithValue("@fechafin", AsignacionVariables.USUARIOTXT2 & "")
                ComSQL.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresa & "")
                ComSQL.Parameters.AddWithValue("@centro", AsignacionVariables.valorCentro & "")
                ComSQL.Parameters.AddWithValue("@apellidos", TextBox1.Text)

                Dim ComAdap As New SqlDataAdapter(ComSQL)

                Dim ComTabla As New DataTable
                ComAdap.Fill(ComTabla)
                DataGridView1.DataSource = ComTabla
                ' Columns follow this SELECT: contract, name, category, client, sub-client from
                ' cencli, worker code and start date.
                DataGridView1.Columns(0).HeaderText = "Contrato"
                DataGridView1.Columns(0).Width = 60
                DataGridView1.Columns(1).HeaderText = "Trabajador"
                DataGridView1.Columns(1).Width = 250
                DataGridView1.Columns(2).HeaderText = "Categoria"
                DataGridView1.Columns(2).Width = 160
                DataGridView1.Columns(3).HeaderText = "Cliente"
                DataGridView1.Columns(3).Width = 230
                DataGridView1.Columns(4).HeaderText = "SubCliente"
                DataGridView1.Columns(4).Width = 230
                DataGridView1.Columns(5).HeaderText = "Nº SYDANIA"
                DataGridView1.Columns(5).Width = 50
                DataGridView1.Columns(6).HeaderText = "Fecha Inicio"
                DataGridView1.Columns(6).Width = 80

                Label3.Text = DataGridView1.Rows.Count.ToString
                If Label3.Text = "0" Then

                Else
                    ' As in the status search, the first row's worker code goes to the shared
                    ' TTIETT field.
                    AsignacionVariables.TTIETT = Convert.ToString(ComTabla.Rows(0).Item("cttrabajador"))

                End If

                ConSQL.Close()
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Return
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Maps the company text to valorEmpresa and VarServicioOEtt, and shows the center combo only
    ''' for ETT and ALDETALLE, refilling its list each time; Guadalajara is listed only for ETT.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        ComboBox5.SelectedItem = "Madrid"

        Select Case ComboBox6.SelectedItem

            Case "ETT"
                AsignacionVariables.valorEmpresa = "1" 'ETT
                Label9.Visible = True
                ComboBox5.Visible = True
                AsignacionVariables.VarServicioOEtt = "T"
                ComboBox5.Items.Clear()
                ComboBox5.Items.Add("Madrid")
                ComboBox5.Items.Add("Malaga")
                ComboBox5.Items.Add("Sevilla")
                ComboBox5.Items.Add("Guadalajara")
            Case "OUTSOURCING"
                AsignacionVariables.valorEmpresa = "3" 'OUTSOURCING
                Label9.Visible = False
                ComboBox5.Visible = False
                AsignacionVariables.VarServicioOEtt = "S"
            Case "ALDETALLE"
                AsignacionVariables.valorEmpresa = "5" 'ALDETALLE
                Label9.Visible = True
                ComboBox5.Visible = True
                AsignacionVariables.VarServicioOEtt = "S"
                ComboBox5.Items.Clear()
                ComboBox5.Items.Clear()
                ComboBox5.Items.Add("Madrid")
                ComboBox5.Items.Add("Malaga")
                ComboBox5.Items.Add("Sevilla")
            Case "RIARYS"
                AsignacionVariables.valorEmpresa = "6" 'RIA RYS
                Label9.Visible = False
                ComboBox5.Visible = False
                AsignacionVariables.VarServicioOEtt = "S"
        End Select

        ' In the ETT and ALDETALLE branches Items.Clear leaves no selection, so this falls to Case
        ' Else and valorCentro becomes 1 until the user picks a center.
        Select Case ComboBox5.SelectedItem
            Case "Madrid"
                AsignacionVariables.valorCentro = "1"
            Case "Guadalajara"
                AsignacionVariables.valorCentro = "19"
            Case "Malaga"
                AsignacionVariables.valorCentro = "2"
            Case "Sevilla"
                AsignacionVariables.valorCentro = "3"
            Case Else
                AsignacionVariables.valorCentro = "1"
        End Select
    End Sub

    ''' <summary>
    ''' Names are matched exactly as the lists hold them, so Malaga is written without an accent. No
    ''' selection or any other text gives center 1.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        Select Case ComboBox5.SelectedItem
            Case "Madrid"
                AsignacionVariables.valorCentro = "1"
            Case "Guadalajara"
                AsignacionVariables.valorCentro = "19"
            Case "Malaga"
                AsignacionVariables.valorCentro = "2"
            Case "Sevilla"
                AsignacionVariables.valorCentro = "3"
            Case Else
                AsignacionVariables.valorCentro = "1"
        End Select
    End Sub

    Private Sub VerPendienteFirma_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Access level "10" reveals CheckBox2, which in the status search removes the company and
        ' center filter.
        If AsignacionVariables.VarAcceso = "10" Then
            CheckBox2.Visible = True
        End If
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Reads the hidden mobile column at index 8 of the Button6_Click layout. It is stored in
        ' the shared TELEFONO before Telefono opens. The name search's layout has no phone column.
        If Not DataGridView1.Columns.Contains("prtelefmovil") Then Exit Sub
        AsignacionVariables.TELEFONO = Convert.ToString(DataGridView1.CurrentRow.Cells(8).Value)

        ' Show works on the default form instance, so clicking again while it is open reuses the
        ' same window.
        Telefono.Show()
    End Sub
End Class
