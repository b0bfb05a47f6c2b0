' Lists documents and contracts whose digital signature is not yet complete and shows them in
' DataGridVerfir. The company and centre combos turn the user's choice into valorEmpresa and
' valorCentro. Both search handlers read these values as query parameters, so the selection has to
' be made before a search for the filter to match it. PictureBox1_Click runs a document-level
' query chosen by CheckBox2PFR or CheckBox3PFR. PictureBox2_Click runs a contract-level query that
' joins base contracts with their novations and also fills a worker total. Grid columns are
' addressed by position, so the SELECT lists, the column layouts and the phone lookup in
' DataGridVerfir_CellContentClick must change together.
Imports System.Data.SqlClient
Public Class PendienteDeFirmaOtros
    ''' <summary>
    ''' SQL filter fragment that gets appended to query text; an empty value means no company or
    ''' centre restriction. It is reset at the start of each search.
    ''' </summary>
    Dim SiHayEmpresa = ""
    Dim CadenaLista1, CadenaLista1n, fechainipf, fechasalpf, SiHayEmpresado
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1vp.Click
        Me.Cursor = Cursors.WaitCursor
        SiHayEmpresa = ""
        SiHayEmpresado = ""
        Dim cn As New SqlConnection(CadenaConexionSYDANIA)
        ' Mid on a Date first converts it to text in the current culture and then keeps the first
        ' 10 characters. Under a dd/MM/yyyy culture, 05/03/2024 10:15:00 becomes 05/03/2024, so
        ' the time is dropped. This string is later sent as @fechaini.
        fechainipf = "" : fechainipf = Mid(DateTimePicker1vp.Value, 1, 10)
        cn.Open()
        Dim uaa
        ' The centre code is derived again from the combo text on every search instead of relying
        ' on the value left by the combo handlers. Text outside the seven listed cities, including
        ' an empty box, falls back to 1.
        Select Case ComboBox2vp.Text
            Case "Madrid" : valorCentro = "1"
            Case "Guadalajara" : valorCentro = "19"
            Case "Malaga" : valorCentro = "2"
            Case "Sevilla" : valorCentro = "3"
            Case "Barcelona" : valorCentro = "8"
            Case "Bilbao" : valorCentro = "48"
            Case "Valencia" : valorCentro = "46"
            Case Else : valorCentro = "1"
        End Select

        SiHayEmpresa = ""
        If cn.State = ConnectionState.Open Then
            If fechainipf = "" Then
                MsgBox("Escribe la fecha de inicio de los contratos", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' The designer hides CheckBox1VPFEMP, so normally these fragments carry the company
            ' and centre filter. PictureBox2_Click sets its own SiHayEmpresa; the queries in this
            ' method filter through @empresa and @centro instead.
            If CheckBox1VPFEMP.Checked = True Then
                SiHayEmpresa = ""
                SiHayEmpresado = ""
            Else
                SiHayEmpresa = " and ctempresa = '" & valorEmpresa & "' and ctcentro = '" & valorCentro & "'"
                SiHayEmpresado = " and trempresa = '" & valorEmpresa & "'"
            End If
            Dim CONSULTA1 = ""
            ' The two checkboxes are tested in turn, so when both are ticked the CheckBox3PFR
            ' query replaces this one. When neither is ticked CONSULTA1 stays empty and the search
            ' stops below.
            If CheckBox2PFR.Checked = True Then
                ' Worker-level documents: dotipoentidad 1, with the entity equal to the worker
                ' code, for the chosen company and centre. Each correlated subquery reads
                ' accctofirma for the linked reldocfol row ordered by acffechaacc descending, so
                ' top(1) gives the latest action: its label, date, code, FIEMP date and where it
                ' was signed. A row is kept only if it is a PDF (last three characters of the file
                ' name), not signed manually, not one of the two excluded types, dated on or after
                ' the start date, and its latest action is not FIEMP. ModoSG is spliced into the
                ' no3 database name.
                CONSULTA1 = "SELECT 'N' as seleccion, doempresa,docentro,dotipoentidad,doentidad,trnombrecompleto as nombre,isnull(dofirmamanual,'N') as dofirmmanual ,
 dotipodoc,docontador,dofecha,donombrefichero,tddescripcion,dodescripcion,cast(DATALENGTH(doimagen )/(1024.0 * 1024.0) as decimal(10,4))  as tamMB,doubicacion,
rdempresa,rdcentro,rdestado,rdaccion,
trtrabajador as entidad,
doentidad  + '   ' +  trnombrecompleto as entidad1,
/* última acción del documento */
(SELECT top(1) 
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
   FROM no3" & ModoSG & ".dbo.accctofirma 
   where  acfempresa=rdempresa  and acfcentro=rdcentro 
     and  acftipo=rdaccion and rdcontrato =acfcontrato and rdcontador =acfnumimagen  and acfiddoc =rdiddoc 
     And cast(acftrabajador as numeric)=cast(rdentidad  as numeric)
 order by rdempresa ,rdcentro,rdcontrato ,rdaccion , acffechaacc desc 
 ) as estado, 
/* fecha última acción */
(SELECT top(1) acffechaacc
   FROM no3" & ModoSG & ".dbo.accctofirma 
   where  acfempresa=rdempresa  and acfcentro=rdcentro 
     and  acftipo=rdaccion and rdcontrato =acfcontrato and rdcontador =acfnumimagen  and acfiddoc =rdiddoc 
     And cast(acftrabajador as numeric)=cast(rdentidad  as numeric)
 order by rdempresa ,rdcentro,rdcontrato ,rdaccion , acffechaacc desc 
 ) as fechaestado,
/* fecha del envío a firma */
( SELECT top(1) case when (acfnumimagen is null or acftipacc='BPDFE') then null  
 else (select max(acffechaacc) from  no3" & ModoSG & ".dbo.accctofirma 
 where acfempresa = rdempresa And acfcentro = rdcentro And acfcontrato = 0 and cast(acftrabajador as int)=cast(rdentidad  as int)
 And acftipo = rdaccion And acftipacc ='EEATR'  and acfnumimagen =rdcontador and acfiddoc=rdiddoc  ) 
  end as enviofd 
   FROM no3" & ModoSG & ".dbo.accctofirma 
   where  acfempresa=rdempresa  and acfcentro=rdcentro 
     and  acftipo=rdaccion and rdcontrato =acfcontrato and rdcontador =acfnumimagen  and acfiddoc =rdiddoc 
     And cast(acftrabajador as numeric)=cast(rdentidad  as numeric)
 order by rdempresa ,rdcentro,rdcontrato ,rdaccion , acffechaacc desc 
) as enviofd,
/* fecha firma */
 ( SELECT top(1) case when acftipacc='FIEMP' then acffechaacc else null end as fechafd  
   FROM no3" & ModoSG & ".dbo.accctofirma 
   where  acfempresa=rdempresa  and acfcentro=rdcentro 
     and  acftipo=rdaccion and rdcontrato =acfcontrato and rdcontador =acfnumimagen  and acfiddoc =rdiddoc 
     And cast(acftrabajador as numeric)=cast(rdentidad  as numeric)
 order by rdempresa ,rdcentro,rdcontrato ,rdaccion , acffechaacc desc 
) as fechafd,
/* estado firma */
 (SELECT top(1) acftipacc as estadofirma 
   FROM no3" & ModoSG & ".dbo.accctofirma 
   where  acfempresa=rdempresa  and acfcentro=rdcentro 
     and  acftipo=rdaccion and rdcontrato =acfcontrato and rdcontador =acfnumimagen  and acfiddoc =rdiddoc 
     And cast(acftrabajador as numeric)=cast(rdentidad  as numeric)
 order by rdempresa ,rdcentro,rdcontrato ,rdaccion , acffechaacc desc 
)as estadofirma,
/* firmado en */
(SELECT top(1) 
case when acftipacc='FIEMP' then case isnull(acftipofirma,'W')
when 'W' then case when isnull(acfip,'') <>'' then 'WEB' else 'Manual' end when 'T' then 'C.Cliente' when 'C' then 'Oficina' else '' end else '' end 
   FROM no3" & ModoSG & ".dbo.accctofirma 
   where  acfempresa=rdempresa  and acfcentro=rdcentro 
     and  acftipo=rdaccion and rdcontrato =acfcontrato and rdcontador =acfnumimagen  and acfiddoc =rdiddoc 
     And cast(acftrabajador as numeric)=cast(rdentidad  as numeric)
 order by rdempresa ,rdcentro,rdcontrato ,rdaccion , acffechaacc desc 
 ) as firmadoen, 
   case traceptafirmadigital when 'S' then 'W' else 'C' end as cttipofirmadigitalctolab ,trtelefmovil
/* -------------------------------------------------------------------------------------------------------------------------- */
 FROM ttidoc001.dbo.documentos left join no3" & ModoSG & ".dbo.reldocfol on rdempanex=doempresa  and rdsucanex=docentro and rdaccion=1000 
 and rdtipodoc =dotipodoc COLLATE Modern_Spanish_CI_AS  and rdtipoentidad =dotipoentidad and rdentidad =doentidad COLLATE Modern_Spanish_CI_AS   And rdnumdoc =docontador 
 And rdcontrato =0 
,ttidoc001.dbo.tipodocumentos,no3" & ModoSG & ".dbo.trabajador
 Where trempresa=doempresa
 And tdcodigo=dotipodoc
 And  doempresa = @empresa and rdcentro  = @centro
 and dofecha>='01/01/2022' and  ((dotipoentidad=1 and  doentidad=trtrabajador)
 )
 and  traceptafirmadigital='S'
 and   SUBSTRING (donombrefichero,len(donombrefichero)-2,3) ='pdf' and  (dofirmamanual <> 'S' or dofirmamanual is null)

 and docontador in (   Select rdcontador   from  no3" & ModoSG & ".dbo.reldocfol where 
rdempanex =doempresa  and  rdsucanex=docentro  and rdentidad  =doentidad  and rdaccion =1000 ) 
 and (SELECT top(1) acftipacc as estadofirma 
   FROM no3" & ModoSG & ".dbo.accctofirma 
   where  acfempresa=rdempresa  and acfcentro=rdcentro 
     and  acftipo=rdaccion and rdcontrato =acfcontrato and rdcontador =acfnumimagen  and acfiddoc =rdiddoc 
     And cast(acftrabajador as numeric)=cast(rdentidad  as numeric)
 order by rdempresa ,rdcentro,rdcontrato ,rdaccion , acffechaacc desc 
)<> 'FIEMP' 
 And (rdestado <> 'R' or rdestado is null) and dofecha >= @fechaini 
 and dotipodoc not in ('N4MI','N4AF')
 ORDER BY doempresa,docentro,dotipoentidad,doentidad,dotipodoc

"
            End If
            ' This query does not use ModoSG. Here reldocfol, contra, clientes, trabajador and
            ' accctofirma resolve in the connection's default database, while documentos and
            ' tipodocumentos are named with their database.
            If CheckBox3PFR.Checked = True Then
                ' Contract-level documents, with dotipoentidad 2. doentidad packs the worker and
                ' the contract together: the first 8 characters join as the worker and the last 8
                ' as the contract, so 0000123400005678 splits into 00001234 and 00005678. Unlike
                ' the first query, the accctofirma subqueries do not match on the worker. The
                ' centre filter is commented out, so only @empresa restricts the result. Only
                ' contracts whose state is not E remain, and the contract signature type must be
                ' W, T, C or empty.
                CONSULTA1 = "SELECT  Case doempresa
when '1' then 'ETT'
when '3' then 'OUT'
when '5' then 'ALD'
when '6' then 'RIA'
end as Empresa, 
Case docentro
when '1' then 'Madrid'
when '2' then 'Málaga'
when '3' then 'Sevilla'
when '19' then 'Guadalajara'
when '8' then 'Barcelona'
when '48' then 'Bilbao'
when '46' then 'Valencia'
end as Centro,
ctcontrato,trtrabajador as cttrabajador,trnombrecompleto,dofecha,ctcatepuesto,clnombre, '' as cclnombre,dodescripcion,
/* última acción del documento */
(SELECT top(1) 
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
   FROM dbo.accctofirma 
   where  acfempresa=rdempresa  and acfcentro=rdcentro 
     and  acftipo=rdaccion and rdcontrato =acfcontrato and rdcontador =acfnumimagen  and acfiddoc =rdiddoc 
 order by rdempresa ,rdcentro,rdcontrato ,rdaccion , acffechaacc desc 
 ) as estado, 
isnull(dofirmamanual,'N') as dofirmmanual ,
 dotipodoc,docontador,dofecha,donombrefichero,tddescripcion,dodescripcion,cast(DATALENGTH(doimagen )/(1024.0 * 1024.0) as decimal(10,4))  as tamMB,doubicacion,
rdempresa,rdcentro,rdestado,rdaccion,
doentidad as entidad,trnombrecompleto as nombre,
left (doentidad,8)  + '   ' +  trnombrecompleto as entidad1,
RIGHT (doentidad,8) as ctcontrato,ctcliente,clnombre  ,ctcencli ,ctcatepuesto ,ctestado ,

/* fecha última acción */
(SELECT top(1) acffechaacc
   FROM dbo.accctofirma 
   where  acfempresa=rdempresa  and acfcentro=rdcentro 
     and  acftipo=rdaccion and rdcontrato =acfcontrato and rdcontador =acfnumimagen  and acfiddoc =rdiddoc 
 order by rdempresa ,rdcentro,rdcontrato ,rdaccion , acffechaacc desc 
 ) as fechaestado,
/* fecha del envío a firma */
( SELECT top(1) case when (acfnumimagen is null or acftipacc='BPDFE') then null  
 else (select max(acffechaacc) from  dbo.accctofirma 
 where acfempresa = rdempresa And acfcentro = rdcentro And acfcontrato = rdcontrato 
 And acftipo = rdaccion And acftipacc ='EEATR'  and acfnumimagen =rdcontador and acfiddoc=rdiddoc  ) 
  end as enviofd 
   FROM dbo.accctofirma 
   where  acfempresa=rdempresa  and acfcentro=rdcentro 
     and  acftipo=rdaccion and rdcontrato =acfcontrato and rdcontador =acfnumimagen  and acfiddoc =rdiddoc 
 order by rdempresa ,rdcentro,rdcontrato ,rdaccion , acffechaacc desc 
) as enviofd,
/* fecha firma */
 ( SELECT top(1) case when acftipacc='FIEMP' then acffechaacc else null end as fechafd  
   FROM dbo.accctofirma 
   where  acfempresa=rdempresa  and acfcentro=rdcentro 
     and  acftipo=rdaccion and rdcontrato =acfcontrato and rdcontador =acfnumimagen  and acfiddoc =rdiddoc 
 order by rdempresa ,rdcentro,rdcontrato ,rdaccion , acffechaacc desc 
) as fechafd,
/* estado firma */
 (SELECT top(1) acftipacc as estadofirma 
   FROM dbo.accctofirma 
   where  acfempresa=rdempresa  and acfcentro=rdcentro 
     and  acftipo=rdaccion and rdcontrato =acfcontrato and rdcontador =acfnumimagen  and acfiddoc =rdiddoc 
 order by rdempresa ,rdcentro,rdcontrato ,rdaccion , acffechaacc desc 
)as estadofirma,
/* firmado en */
(SELECT top(1) 
case when acftipacc='FIEMP' then case isnull(acftipofirma,'W')
when 'W' then case when isnull(acfip,'') <>'' then 'WEB' else 'Manual' end when 'T' then 'C.Cliente' when 'C' then 'Oficina' else '' end else '' end 
   FROM dbo.accctofirma 
   where  acfempresa=rdempresa  and acfcentro=rdcentro 
     and  acftipo=rdaccion and rdcontrato =acfcontrato and rdcontador =acfnumimagen  and acfiddoc =rdiddoc 
 order by rdempresa ,rdcentro,rdcontrato ,rdaccion , acffechaacc desc 
 ) as firmadoen, 
  isnull(cttipofirmadigitalctolab,'W') as cttipofirmadigitalctolab,trtelefmovil 
/* -------------------------------------------------------------------------------------------------------------------------- */
 FROM ttidoc001.dbo.documentos left join dbo.reldocfol on rdempanex=doempresa  and rdsucanex=docentro and rdaccion=1000 
 and rdtipodoc =dotipodoc COLLATE Modern_Spanish_CI_AS  and rdtipoentidad =dotipoentidad and rdentidad =doentidad COLLATE Modern_Spanish_CI_AS  and rdcontador =docontador 
And rdcontrato=RIGHT (doentidad,8)
left join dbo.contra on ctempresa =doempresa and ctcentro =docentro and ctcontrato =RIGHT (doentidad,8) and cttrabajador =left (doentidad,8)
Left join dbo.clientes on clempresa =doempresa and clcentro =docentro and clcodigo =ctcliente 
,ttidoc001.dbo.tipodocumentos,trabajador
 Where trempresa=doempresa And trtrabajador=substring(doentidad,1,8) And tdcodigo=dotipodoc
 And  doempresa = @empresa 
 --and docentro = @centro 
 and  ctestado <> 'E' and  dotipoentidad=2
 and doentidad like '%'
 and  traceptafirmadigital='S'
 and   SUBSTRING (donombrefichero,len(donombrefichero)-2,3) ='pdf' and  (dofirmamanual <> 'S' or dofirmamanual is null)
 and docontador in (   Select rdcontador   from  dbo.reldocfol where 
rdempanex =doempresa  and  rdsucanex=docentro  and rdentidad  =doentidad  and rdaccion =1000 ) 
 and (SELECT top(1) acftipacc as estadofirma 
   FROM dbo.accctofirma 
   where  acfempresa=rdempresa  and acfcentro=rdcentro 
     and  acftipo=rdaccion and rdcontrato =acfcontrato and rdcontador =acfnumimagen  and acfiddoc =rdiddoc 
 order by rdempresa ,rdcentro,rdcontrato ,rdaccion , acffechaacc desc 
)<> 'FIEMP' 
 And (rdestado <> 'R' or rdestado is null) and dofecha >= @fechaini 
and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='T' or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null) and dotipodoc not in ('N4MI','N4AF')
 ORDER BY doempresa,docentro,dotipoentidad,doentidad,dotipodoc"
            End If
            ' Reached when no checkbox is ticked. The cursor and the connection are restored here
            ' because the cleanup further down is skipped.
            If CONSULTA1 = "" Then
                MsgBox("Selecciona que quieres ver")
                Me.Cursor = Cursors.Default
                cn.Close()
                Exit Sub

            End If

            ' Only these three values go in as parameters; ModoSG is already part of the SQL text.
            ' CStr sends @fechaini as text in the culture format produced above, and the same
            ' parameter set is used whichever query was picked.
            Dim com As New SqlCommand(CONSULTA1, cn)
            com.Parameters.AddWithValue("@empresa", valorEmpresa)
            com.Parameters.AddWithValue("@centro", valorCentro)
            com.Parameters.AddWithValue("@fechaini", CStr(fechainipf))
            Dim ad As New SqlDataAdapter(com)
            Dim dt As New DataTable
            ' The adapter uses the connection that is already open and leaves it open. On failure
            ' the connection is closed and Throw rethrows the original exception with its stack
            ' intact.
            Try
                ad.Fill(dt)
            Catch
                cn.Close()
                Throw
            End Try
            ' The layout below uses positions from the CheckBox2PFR query: 0 seleccion, 1
            ' doempresa, 4 doentidad, 5 nombre, 7 dotipodoc, 9 dofecha, 11 tddescripcion, 12
            ' dodescripcion and 28 trtelefmovil. The same indexes are applied to the CheckBox3PFR
            ' result, whose columns come in a different order. Both queries return at least 29
            ' columns.
            DataGridVerfir.DataSource = dt
            DataGridVerfir.Columns(0).Visible = False
            DataGridVerfir.Columns(1).HeaderText = "Emp"
            DataGridVerfir.Columns(1).Width = 35
            DataGridVerfir.Columns(2).Visible = False
            DataGridVerfir.Columns(3).Visible = False
            DataGridVerfir.Columns(4).HeaderText = "SYDANIA"
            DataGridVerfir.Columns(4).Width = 80
            DataGridVerfir.Columns(5).HeaderText = "Trabajador"
            DataGridVerfir.Columns(5).Width = 220
            DataGridVerfir.Columns(6).Visible = False
            DataGridVerfir.Columns(7).HeaderText = "Documento"
            DataGridVerfir.Columns(7).Width = 80
            DataGridVerfir.Columns(8).Visible = False
            DataGridVerfir.Columns(9).HeaderText = "Fecha"
            DataGridVerfir.Columns(9).Width = 80
            DataGridVerfir.Columns(10).Visible = False
            DataGridVerfir.Columns(11).HeaderText = "Descrpción"
            DataGridVerfir.Columns(11).Width = 200
            DataGridVerfir.Columns(12).HeaderText = "Descrpción"
            DataGridVerfir.Columns(12).Width = 300
            DataGridVerfir.Columns(13).Visible = False
            DataGridVerfir.Columns(14).Visible = False
            DataGridVerfir.Columns(15).Visible = False
            DataGridVerfir.Columns(16).Visible = False
            DataGridVerfir.Columns(17).Visible = False
            DataGridVerfir.Columns(18).Visible = False
            DataGridVerfir.Columns(19).Visible = False
            DataGridVerfir.Columns(20).Visible = False
            DataGridVerfir.Columns(21).Visible = False
            DataGridVerfir.Columns(22).Visible = False
            DataGridVerfir.Columns(23).Visible = False
            DataGridVerfir.Columns(24).Visible = False
            DataGridVerfir.Columns(25).Visible = False
            DataGridVerfir.Columns(26).Visible = False
            DataGridVerfir.Columns(27).Visible = False
            DataGridVerfir.Columns(28).Visible = False
            ' Colours header cells 0 to 27; column 28 keeps its default header style.
            For i = 0 To 27
                DataGridVerfir.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next

            ' The row count is shown as text and then tested as text. A count of "0" skips reading
            ' the first row.
            Label3.Text = DataGridVerfir.Rows.Count.ToString
            If Label3.Text = "0" Then
                cn.Close()
            Else
                ' TTIETT keeps the entidad of the first row. In the CheckBox2PFR query that is the
                ' worker code; in the CheckBox3PFR query it is the full doentidad.
                TTIETT = Convert.ToString(dt.Rows(0).Item("entidad"))
                cn.Close()
            End If
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1vp.ValueChanged
        Dim a = Mid(DateTimePicker1vp.Value, 1, 2)
        Dim b = Mid(DateTimePicker1vp.Value, 4, 2)
        Dim c = Mid(DateTimePicker1vp.Value, 7, 4)
        Dim t = c & b & a
    End Sub
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs)
        Dim a = Mid(DateTimePicker1vp.Value, 1, 2)
        Dim b = Mid(DateTimePicker1vp.Value, 4, 2)
        Dim c = Mid(DateTimePicker1vp.Value, 7, 4)
        Dim t = c & b & a
    End Sub

    ''' <summary>
    ''' Maps the company choice to valorEmpresa. For companies with several centres it rebuilds the
    ''' centre list; for the others it hides the centre controls. A choice not listed here leaves
    ''' valorEmpresa unchanged.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4vp.SelectedIndexChanged
        ' This runs before the list is rebuilt, so it only takes effect when the current list
        ' already holds Madrid.
        ComboBox2vp.SelectedItem = "Madrid"
        Select Case ComboBox4vp.SelectedItem
            Case "ETT"
                valorEmpresa = "1"
                Label10.Visible = True
                ComboBox2vp.Visible = True
                ' Clearing and refilling the items changes the selection. That can raise
                ' ComboBox2_SelectedIndexChanged with no selected item and set valorCentro to 1.
                ' The Select at the end of this method recomputes the value from the text.
                ComboBox2vp.Items.Clear()
                ComboBox2vp.Items.Add("Madrid")
                ComboBox2vp.Items.Add("Malaga")
                ComboBox2vp.Items.Add("Sevilla")
                ComboBox2vp.Items.Add("Guadalajara")
                ComboBox2vp.Items.Add("Barcelona")
                ComboBox2vp.Items.Add("Bilbao")
                ComboBox2vp.Items.Add("Valencia")
            Case "OUTSOURCING"
                valorEmpresa = "3"
                Label10.Visible = False
                ComboBox2vp.Visible = False
            Case "ALDETALLE"
                valorEmpresa = "5"
                Label10.Visible = True
                ComboBox2vp.Visible = True
                ComboBox2vp.Items.Clear()
                ComboBox2vp.Items.Clear()
                ComboBox2vp.Items.Add("Madrid")
                ComboBox2vp.Items.Add("Malaga")
                ComboBox2vp.Items.Add("Sevilla")
                ComboBox2vp.Items.Add("Valencia")
            Case "RIARYS"
                valorEmpresa = "6"
                Label10.Visible = False
                ComboBox2vp.Visible = False
            ' Company 9 hides the centre box but still sets its text and adds one item. The
            ' closing Select reads whatever text the box accepted: with Barcelona it keeps 8, and
            ' anything unlisted falls back to 1.
            Case "HORECA"
                valorEmpresa = "9"
                Label10.Visible = False
                ComboBox2vp.Visible = False
                valorCentro = "8"
                ComboBox2vp.Text = "Barcelona"
                ComboBox2vp.Items.Add("Bilbao")
        End Select

        ' This is the same city-to-code table as in both search handlers and in
        ' ComboBox2_SelectedIndexChanged. A new centre has to be added in all four places.
        Select Case ComboBox2vp.Text
            Case "Madrid"
                valorCentro = "1"
            Case "Guadalajara"
                valorCentro = "19"
            Case "Malaga"
                valorCentro = "2"
            Case "Sevilla"
                valorCentro = "3"
            Case "Barcelona"
                valorCentro = "8"
            Case "Bilbao"
                valorCentro = "48"
            Case "Valencia"
                valorCentro = "46"
            Case Else
                valorCentro = "1"
        End Select


    End Sub

    ''' <summary>
    ''' Keeps valorCentro in step with the centre list. A cleared selection, where SelectedItem is
    ''' Nothing, falls to Case Else and gives 1.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2vp.SelectedIndexChanged
        Select Case ComboBox2vp.SelectedItem
            Case "Madrid"
                valorCentro = "1"
            Case "Guadalajara"
                valorCentro = "19"
            Case "Malaga"
                valorCentro = "2"
            Case "Sevilla"
                valorCentro = "3"
            Case "Barcelona"
                valorCentro = "8"
            Case "Bilbao"
                valorCentro = "48"
            Case "Valencia"
                valorCentro = "46"
            Case Else
                valorCentro = "1"
        End Select
    End Sub

    ''' <summary>
    ''' Builds one command that returns base contracts (accctofirma type 0) followed by their
    ''' novations (types 2 to 899) whose signature is not complete, and binds it to the grid. A
    ''' second command then counts workers for Label5. Both commands share SiHayEmpresa, the date
    ''' parameters and the document-id filter, so a change to one WHERE clause must be repeated in
    ''' the other three SELECT blocks.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Me.Cursor = Cursors.WaitCursor
        Dim cn As New SqlConnection(CadenaConexionSYDANIA)
        ' Uses the same culture-dependent, first-10-characters conversion as PictureBox1_Click.
        ' Here the result is not checked for being empty.
        fechainipf = "" : fechainipf = Mid(DateTimePicker1vp.Value, 1, 10)
        cn.Open()
        Dim uaa
        Select Case ComboBox2vp.Text
            Case "Madrid" : valorCentro = "1"
            Case "Guadalajara" : valorCentro = "19"
            Case "Malaga" : valorCentro = "2"
            Case "Sevilla" : valorCentro = "3"
            Case "Barcelona" : valorCentro = "8"
            Case "Bilbao" : valorCentro = "48"
            Case "Valencia" : valorCentro = "46"
            Case Else : valorCentro = "1"
        End Select
        ' In this handler the company and centre filter uses the @empresa and @centro parameters
        ' that are added to both commands, so the fragment carries no literal values.
        If CheckBox1VPFEMP.Checked = True Then
            SiHayEmpresa = ""
        Else
            SiHayEmpresa = " and ctempresa = @empresa and ctcentro = @centro"
        End If
        ' Emptied before the novation block is assembled, so the literal below ends with no
        ' document filter. The filter is appended once it has been built from the checked list.
        CadenaLista1n = ""
        ' Novation half of the UNION ALL. Its column list must keep the same count and order as
        ' the first SELECT in consulta2. str(ncnumrel,4,0) right-aligns the number in 4
        ' characters and ltrim strips the padding, so 12 becomes "12". The accctofirma join takes
        ' the latest action of each novation. Rows whose latest action date equals the latest
        ' FIEMP date are excluded, and isnull(..., getdate()) keeps rows that have no FIEMP at
        ' all.
        Dim CadenaLista1o = " union all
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
when '8' then 'Barcelona'
when '48' then 'Bilbao'
when '46' then 'Valencia'
end as Centro
,ctcontrato,cttrabajador,prnombrecompleto,ncfechamod as ctfechaini,
canombre,clnombre,prtelefmovil,case when (acfnumimagen is null or acftipacc='BPDFE') then null 
     else (select max(acffechaacc) from dbo.accctofirma
           where acfempresa = ctempresa And acfcentro = ctcentro And acfcontrato = ctcontrato
             and acftipo=ncnumrel and acftipacc='EEATR') 
end as enviofd
,rdiddoc,rddescrip,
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
    Else 'Pendiente' end as estadofd,rdestado,ltrim(str(ncnumrel,4,0)) as tipogrid

 From  dbo.contra
 Left outer join dbo.novacioncontra on ncempresa=ctempresa and nccentro=ctcentro and nccontrato=ctcontrato
 Left outer join dbo.accctofirma on acfempresa=ncempresa  and acfcentro=nccentro and acfcontrato=nccontrato and acftipo=ncnumrel
 and acffechaacc=(select max(acffechaacc) from dbo.accctofirma  where acfempresa=ncempresa and acfcentro=nccentro and acfcontrato=nccontrato and acftipo=ncnumrel )
 Left outer join dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente
 inner join  [no3" & ModoSG & "].[dbo].[reldocfol]  on ctempresa = rdempresa and [rdcontrato] = ctcontrato
 ,produc,catego,empres
 Where prempresa=ctempresa and productor=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
 and (ncnumrel>1 and ncnumrel<900) and ctcentro <> '99' and (ncfechamod >= @fechaini and ncfechamod <= @fechasal)
  " & SiHayEmpresa & " and exists (SELECT cxempresa FROM dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato and 
 (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado <> 'E' and  praceptafirmadigital='S'
 and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='T'or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null) 
 and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from dbo.accctofirma 
 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=ncnumrel and acftipacc='FIEMP'),getdate())) 
 and rdestado is null " & CadenaLista1n & ""
        ' Builds an OR chain over the ticked document ids, with one numbered parameter per id.
        ' With ids 12 and 15 ticked, CadenaLista1 becomes rdiddoc = @iddoc0 or rdiddoc = @iddoc1
        ' and ValoresIddoc holds 12 and 15. Each number is ValoresIddoc.Count read before the Add,
        ' so parameter names and values stay aligned.
        CadenaLista1 = ""
        Dim CuantosEnc = 0
        Dim TipoEncontrar = "Novación"
        Dim ValoresIddoc As New List(Of String)
        ' The checked items are cast to DataRowView, so the list must be bound to a data source.
        ' ValueMember names the id column and DisplayMember the label column.
        For Each FilaFor As DataRowView In CheckedListBox1.CheckedItems
            If CadenaLista1 = "" Then
                CadenaLista1 = CadenaLista1 & " rdiddoc = @iddoc" & ValoresIddoc.Count
                ValoresIddoc.Add(Convert.ToString(FilaFor(CheckedListBox1.ValueMember.ToString)))
                If TipoEncontrar.ToUpper.Contains(FilaFor(CheckedListBox1.DisplayMember.ToString)) Then
                    CuantosEnc = CuantosEnc + 1
                End If
            Else
                CadenaLista1 = CadenaLista1 & " or rdiddoc = @iddoc" & ValoresIddoc.Count
                ValoresIddoc.Add(Convert.ToString(FilaFor(CheckedListBox1.ValueMember.ToString)))
                If TipoEncontrar.ToUpper.Contains(FilaFor(CheckedListBox1.DisplayMember.ToString)) Then
                    CuantosEnc = CuantosEnc + 1
                End If
            End If
        Next
        ' The parentheses stop the ORs from escaping the surrounding ANDs. With nothing ticked the
        ' string stays empty and no document filter is applied.
        If CadenaLista1 <> "" Then CadenaLista1 = " and (" & CadenaLista1 & ")"
        CadenaLista1n = CadenaLista1
        ' The same fragment is appended to the novation block, so both halves of the UNION ALL
        ' filter on the same ids and parameters.
        CadenaLista1o = CadenaLista1o & CadenaLista1n
        ' First half: base contracts joined to their latest type-0 action through a
        ' max(acffechaacc) subquery. Contracts with a ctrefcontratoanterior are left out. The
        ' start date must be on or after @fechaini and the planned end on or before @fechasal.
        ' enviofd is the latest EEATR date for the contract, or null when there is no image or the
        ' latest action is BPDFE. The final ORDER BY sorts the combined UNION ALL result by worker
        ' name, then by company label.
        Dim consulta2 As New SqlCommand("Select  distinct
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
when '8' then 'Barcelona'
when '48' then 'Bilbao'
when '46' then 'Valencia'
end as Centro
,ctcontrato,cttrabajador,prnombrecompleto,ctfechaini,
canombre,clnombre,prtelefmovil,case when (acfnumimagen is null or acftipacc='BPDFE') then null 
     else (select max(acffechaacc) from dbo.accctofirma
           where acfempresa = ctempresa And acfcentro = ctcentro And acfcontrato = ctcontrato
             and acftipo=0 and acftipacc='EEATR') 
end as enviofd
,rdiddoc,rddescrip,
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
    Else 'Pendiente' end as estadofd,rdestado,'0' as tipogrid

 From  dbo.contra
 Left outer join dbo.accctofirma on acfempresa=ctempresa  and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=0
               and acffechaacc=(select max(acffechaacc) from dbo.accctofirma where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=0)
 Left outer join dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente
inner join  [no3" & ModoSG & "].[dbo].[reldocfol]  on ctempresa = rdempresa and [rdcontrato] = ctcontrato
 ,produc,catego,empres
 
 Where prempresa=ctempresa and productor=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
  and (ctfechaini >= @fechaini and ctfechafinprev <= @fechasal) and ctcentro <> '99'
 " & SiHayEmpresa & " and exists (SELECT cxempresa FROM dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and 
 cxcontrato=ctcontrato and (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado <> 'E' and  praceptafirmadigital='S'
 and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from dbo.accctofirma 
where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=0 and acftipacc='FIEMP'),getdate()))
 and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='T' or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null)
 and ctrefcontratoanterior is null 
 and rdestado is null " & CadenaLista1 & " " & CadenaLista1o & " 
ORDER BY prnombrecompleto,Empresa", cn)
        ' The parameter names must match those written in both SELECT blocks and in SiHayEmpresa,
        ' because the whole text runs as one command.
        consulta2.Parameters.AddWithValue("@fechaini", CStr(fechainipf))
        consulta2.Parameters.AddWithValue("@fechasal", CStr(fechasalpf))
        consulta2.Parameters.AddWithValue("@empresa", valorEmpresa)
        consulta2.Parameters.AddWithValue("@centro", valorCentro)
        ' Adds @iddoc0 onward in the order the placeholders were written. The counts match because
        ' both come from ValoresIddoc.
        For n = 0 To ValoresIddoc.Count - 1
            consulta2.Parameters.AddWithValue("@iddoc" & n, ValoresIddoc(n))
        Next
        Dim adapter2 As New SqlDataAdapter(consulta2)
        Dim tabla2 As New DataTable
        adapter2.Fill(tabla2)
        DataGridVerfir.DataSource = tabla2
        ' Indexes follow the SELECT in consulta2: 8 is prtelefmovil, 9 enviofd, 10 rdiddoc, 11
        ' rddescrip, 12 estadofd, 13 rdestado and 14 tipogrid.
        DataGridVerfir.Columns(0).HeaderText = "Emp"
        DataGridVerfir.Columns(0).Width = 35
        DataGridVerfir.Columns(1).HeaderText = "Centro"
        DataGridVerfir.Columns(1).Width = 65
        DataGridVerfir.Columns(2).HeaderText = "Contrato"
        DataGridVerfir.Columns(2).Width = 55
        DataGridVerfir.Columns(3).HeaderText = "SYDANIA"
        DataGridVerfir.Columns(3).Width = 45
        DataGridVerfir.Columns(4).HeaderText = "Trabajador"
        DataGridVerfir.Columns(4).Width = 220
        DataGridVerfir.Columns(5).HeaderText = "Fecha"
        DataGridVerfir.Columns(5).Width = 80
        DataGridVerfir.Columns(6).HeaderText = "Categoria"
        DataGridVerfir.Columns(6).Width = 120
        DataGridVerfir.Columns(7).HeaderText = "Cliente"
        DataGridVerfir.Columns(7).Width = 180
        DataGridVerfir.Columns(8).Visible = False
        DataGridVerfir.Columns(9).HeaderText = "Fecha"
        DataGridVerfir.Columns(9).Width = 80
        DataGridVerfir.Columns(10).Visible = False
        DataGridVerfir.Columns(11).HeaderText = "Doc"
        DataGridVerfir.Columns(11).Width = 150
        DataGridVerfir.Columns(12).HeaderText = "Ultimo"
        DataGridVerfir.Columns(12).Width = 100
        DataGridVerfir.Columns(13).Visible = False
        DataGridVerfir.Columns(14).HeaderText = "nº"
        DataGridVerfir.Columns(14).Width = 30
        ' Columns 0 to 14 are every column the query returns, so every header gets coloured.
        For i = 0 To 14
            DataGridVerfir.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' Shows the number of grid rows, which counts contract and novation rows. Label5 below
        ' shows distinct workers instead.
        Label3.Text = DataGridVerfir.Rows.Count.ToString

        ' Counting copy of the novation block. It keeps the same joins and filters but returns a
        ' single count of distinct workers, and it already carries the document filter through
        ' CadenaLista1n.
        Dim CadenaLista1o2 = " union all
Select count(distinct cttrabajador) as cuantos
 From  dbo.contra
 Left outer join dbo.novacioncontra on ncempresa=ctempresa and nccentro=ctcentro and nccontrato=ctcontrato
 Left outer join dbo.accctofirma on acfempresa=ncempresa  and acfcentro=nccentro and acfcontrato=nccontrato and acftipo=ncnumrel
 and acffechaacc=(select max(acffechaacc) from dbo.accctofirma  where acfempresa=ncempresa and acfcentro=nccentro and acfcontrato=nccontrato and acftipo=ncnumrel )
 Left outer join dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente
 inner join  [no3" & ModoSG & "].[dbo].[reldocfol]  on ctempresa = rdempresa and [rdcontrato] = ctcontrato
 ,produc,catego,empres
 Where prempresa=ctempresa and productor=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
 and (ncnumrel>1 and ncnumrel<900) and ctcentro <> '99' and (ncfechamod >= @fechaini and ncfechamod <= @fechasal)
  " & SiHayEmpresa & " and exists (SELECT cxempresa FROM dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato and 
 (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado <> 'E' and  praceptafirmadigital='S'
 and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='T'or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null) 
 and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from dbo.accctofirma 
 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=ncnumrel and acftipacc='FIEMP'),getdate())) 
 and rdestado is null " & CadenaLista1n & ""

        ' Adds the distinct-worker count of the base-contract half to that of the novation half.
        ' Workers are distinct only within each half. A worker with three pending base contracts
        ' and one pending novation therefore adds 1 + 1 = 2. Three base workers and two novation
        ' workers with one shared give 5.
        Dim consultan4 As New SqlCommand("Select  SUM(cuantos) as total from
(
Select  count(distinct cttrabajador) as cuantos

 From  dbo.contra
 Left outer join dbo.accctofirma on acfempresa=ctempresa  and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=0
               and acffechaacc=(select max(acffechaacc) from dbo.accctofirma where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=0)
 Left outer join dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente
inner join  [no3" & ModoSG & "].[dbo].[reldocfol]  on ctempresa = rdempresa and [rdcontrato] = ctcontrato
 ,produc,catego,empres
 
 Where prempresa=ctempresa and productor=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
  and (ctfechaini >= @fechaini and ctfechafinprev <= @fechasal) and ctcentro <> '99'
 " & SiHayEmpresa & " and exists (SELECT cxempresa FROM dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and 
 cxcontrato=ctcontrato and (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado <> 'E' and  praceptafirmadigital='S'
 and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from dbo.accctofirma 
where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=0 and acftipacc='FIEMP'),getdate()))
 and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='T' or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null)
 and ctrefcontratoanterior is null 
 and rdestado is null " & CadenaLista1 & "  " & CadenaLista1o2 & ") as na", cn)
        ' The parameter set mirrors consulta2 exactly, because the WHERE clauses are the same
        ' text.
        consultan4.Parameters.AddWithValue("@fechaini", CStr(fechainipf))
        consultan4.Parameters.AddWithValue("@fechasal", CStr(fechasalpf))
        consultan4.Parameters.AddWithValue("@empresa", valorEmpresa)
        consultan4.Parameters.AddWithValue("@centro", valorCentro)
        For n = 0 To ValoresIddoc.Count - 1
            consultan4.Parameters.AddWithValue("@iddoc" & n, ValoresIddoc(n))
        Next
        Dim adapter4 As New SqlDataAdapter(consultan4)
        Dim tabla4 As New DataTable
        adapter4.Fill(tabla4)
        ' The connection is closed only after both fills; the adapters leave an already open
        ' connection open.
        cn.Close()
        ' A SUM over a derived table of two COUNT rows always returns one row, so Rows(0) exists.
        ' With no matches the total is 0.
        Label5.Text = Convert.ToString(tabla4.Rows(0).Item("total"))

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Passes the clicked row's mobile phone to the Telefono form through
    ''' AsignacionVariables.TELEFONO. The cell index has to point at trtelefmovil in whichever
    ''' PictureBox1_Click query filled the grid.
    ''' </summary>
    Private Sub DataGridVerfir_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridVerfir.CellContentClick
        ' Index 28 is trtelefmovil in the CheckBox2PFR query.
        If CheckBox2PFR.Checked = True Then
            AsignacionVariables.TELEFONO = Convert.ToString(DataGridVerfir.CurrentRow.Cells(28).Value)
        End If
        ' Index 39 is trtelefmovil in the CheckBox3PFR query. This test comes after the first one,
        ' so, as in the search, the second checkbox wins when both are ticked.
        If CheckBox3PFR.Checked = True Then
            AsignacionVariables.TELEFONO = Convert.ToString(DataGridVerfir.CurrentRow.Cells(39).Value)
        End If

        ' The phone is stored before the form opens. If neither checkbox is ticked, the previously
        ' stored value stays.
        Telefono.Show()


    End Sub
End Class
