''' <summary>
''' Lists documents with a digital signature still pending. The main search unions one SELECT per
''' ticked document type. A second search lists documents from reldocfol picked in CheckedListBox1.
''' The grid can be exported to Excel.
''' </summary>
Public Class PendienteDeFIrma
    ''' <summary>
    ''' Company and branch filter fragment spliced into every branch's WHERE. It is empty when the
    ''' filter is off and reset at the start of each search.
    ''' </summary>
    Dim SiHayEmpresa = ""
    ''' <summary>
    ''' OR list of rdiddoc parameters built from the checked documents in the document search.
    ''' </summary>
    Dim CadenaLista1
    ''' <summary>
    ''' Appended to the novation parts of the document search: the same rdiddoc condition as
    ''' CadenaLista1, empty when no document is checked.
    ''' </summary>
    Dim CadenaLista1n
    Dim fechainipf
    Dim fechasalpf
    Dim SiHayEmpresado
    ''' <summary>
    ''' Main search. Order: reset filters, read the date, choose the exception clause, open the
    ''' connection, map the branch, build the union, bind the parameters, fill, then lay out the
    ''' grid.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1vp.Click
        'Botón de buscar
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Cleared so that a filter from a previous search cannot carry over.
        SiHayEmpresa = ""
        SiHayEmpresado = ""
        ' Holds either an empty string or the exemption subquery. It is concatenated at the very
        ' end of each branch's WHERE, after the signature-state test, so it narrows every document
        ' type the same way.
        Dim excep
        ' One connection serves the whole search. The query is built as text first, and the
        ' connection is closed after the grid is filled, both when rows come back and when none
        ' do.
        Dim conn As New SqlClient.SqlConnection(CadenaConexionSYDANIA)

        'Recogemos la fecha desde la que queremos buscar
        fechainipf = ""
        ' Mid on a Date converts it to text with the current culture and keeps the first 10
        ' characters, the date part in a dd/MM/yyyy layout. The text is sent as a string parameter
        ' and SQL Server converts it using the session's date settings. Client culture and server
        ' language must agree on day and month order.
        fechainipf = Mid(DateTimePicker1vp.Value, 1, 10)

        ' Checked means exempted contracts are shown, so no exclusion clause is added.
        If CheckBoxexep.Checked Then
            ' An empty clause leaves each branch's WHERE ending at its signature-state test.
            ' Contracts listed in EXCEPCIONESFIRMA then appear like any other.
            excep = ""
        Else
            ' The subquery is correlated on ctcontrato. It excludes a contract only while @ahora
            ' falls between exfechaini and exfechafin. The clause is appended at the end of every
            ' branch, so it affects all document types.
            excep = " and ctcontrato not in (select excontrato from PRIVAVIA.dbo.EXCEPCIONESFIRMA where excontrato = ctcontrato and (@ahora between exfechaini and exfechafin)) "
        End If

        ' The connection opens before the SQL is built. The State test below then chooses between
        ' running the search and showing the connection message.
        conn.Open()
        Dim uaa

        ' Branch name to centre code mapping. The same table appears in three other handlers, and
        ' all four must stay in sync. No selection falls to Case Else and "1". This includes the
        ' designer's initial Text "Madrid", which sets no SelectedItem.
        Select Case ComboBox2vp.SelectedItem
            ' The mapped code goes into valorCentro, which is later bound as @centro. For example,
            ' picking "Sevilla" gives "3", so with the company filter on only rows with ctcentro 3
            ' remain.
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
            Case Else
                valorCentro = "1"
        End Select
        SiHayEmpresa = ""


        ' Everything from the date check to the grid layout runs only when the connection reports
        ' Open.
        If conn.State = ConnectionState.Open Then

            'COMPROBAMOS QUE HAY UNA FECHA
            If fechainipf = "" Then
                MsgBox("Escribe la fecha de inicio de los contratos", MsgBoxStyle.Critical, Nothing)
                Exit Sub
            End If

            ' CheckBox1VPFEMP is hidden in the designer, so the company and branch filter normally
            ' always applies.
            If CheckBox1VPFEMP.Checked = True Then
                ' With the filter off, no company or branch condition is spliced in, so every
                ' company and branch that passes the other tests is listed. @empresa and @centro
                ' are still bound below.
                SiHayEmpresa = ""
                SiHayEmpresado = ""
            Else
                ' These placeholders must match the parameters bound after the query is built.
                ' Both values are bound as strings.
                SiHayEmpresa = " and ctempresa = @empresa and ctcentro = @centro"
                ' SiHayEmpresado reuses @empresa, so the single binding below serves both
                ' fragments. The branch condition exists only in SiHayEmpresa.
                SiHayEmpresado = " and trempresa = @empresa"
            End If

            ' An empty CONSULTA1 marks that no branch has been added yet. Each branch tests it to
            ' decide whether to start the query or to prefix " union all ".
            Dim CONSULTA1 = ""
            ' CheckBox1PFR is hidden and checked in the designer, so this block runs unless code
            ' unchecks it.
            If CheckBox1PFR.Checked = True Then
                ' Branches are added in a fixed order, whatever order the boxes were ticked in:
                ' contract, novation, extension, end-of-contract letter, settlement, training
                ' certificate. Every table name is "no3" followed by ModoSG, so all branches read
                ' the database that value selects.
                If CheckBox1VPFC.Checked = True Then
                    ' Contract branch (acftipo 0). The left join keeps only the latest accctofirma
                    ' row per contract through max(acffechaacc). The WHERE test on acfnumimagen
                    ' then drops contracts with no such row, so the join acts as an inner join.
                    ' Rows whose last action is a deleted, rejected or merely stored document are
                    ' excluded. The condition acffechaacc <> isnull(max FIEMP date, getdate())
                    ' drops a contract whose latest action is the signature by both parties. When
                    ' the contract was never signed, the comparison is against the current time
                    ' and the row stays. ctrefcontratoanterior is null limits the branch to
                    ' contracts that do not refer to an earlier one.
                    CONSULTA1 = "Select 'N' as seleccion,ctempresa,ctcentro,ctcontrato,cttrabajador,trnombrecompleto,traceptafirmadigital,
ctcausabaja,
ctfechaini,ctfechafinprev,ctfechafinreal,ctfechafinobli,ctfechaini as fecharef,

canombre,ctcliente,ctcencli,case ctcliente
when 520 then '520 ' + cclnombre
when 199 then '199 ' + cclnombre
when 268 then '268 ' + cclnombre
when 1000 then '1000 ' + cclnombre
else clnombre
end as clnombre,ctestado,datediff(d,ctfechaini,isnull(ctfechafinreal,getdate()))+ 1 as dias,
ctcpd,cttipcon,ctcatepuesto,ctsatisfechocliente,ctsatisfechotrabajador,
case when (select count(*) from no3" & ModoSG & ".dbo.contraxref where cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato) > 1 then '+' else null end as mas,
ctcodconcatenado,trtelefmovil,tremail,acfnumimagen,isnull(acftipo,0) as acftipo,acffechaacc,
case when (acfnumimagen is null or acftipacc='BPDFE') then null 
     else (select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma
           where acfempresa = ctempresa And acfcentro = ctcentro And acfcontrato = ctcontrato
             and acftipo=0 and acftipacc='EEATR') 
end as enviofd,
case when (acfnumimagen is null or acftipacc='BPDFE') then '0' else '-1' end as firmadig,
case isnull(acftipo,0) when 0 then '' when 900 then '#' when 902 then '%' when 901 then '$' when 1 then '*' else '&' end as tipo,'Contrato' as tipogrid,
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
    Else 'Pendiente' end as estadofd,acftipacc,
case when acftipacc='FIEMP' then 1 else 0 end as hayfirma,
case when acftipacc='FIEMP' then acffechaacc else null end as fechafd,
case when acftipacc='FIEMP' then case isnull(acftipofirma,'W') when 'W' then case when isnull(acfip,'') <>'' then 'WEB' else 'Manual' end when 'T' then 'C.Cliente' when 'C' then 'Oficina' else '' end else '' end as firmadoen,
(RIGHT('0000'+ LTRIM(STR(ctempresa,4,0)),4)+ RIGHT('0000'+ LTRIM(STR(ctcentro,4,0)),4) + RIGHT('00000000'+ LTRIM(STR(ctcontrato,8,0)),8)) as clave, 
 isnull(cttipofirmadigitalctolab,'W') as cttipofirmadigitalctolab, NULL as fechavencimiento

 From  no3" & ModoSG & ".dbo.contra
 inner join no3" & ModoSG & ".dbo.cencli on cclcodigo = ctcliente and ctempresa = cclempresa and ctcentro = cclcentro and cclcentrocliente = ctcencli
 Left outer join no3" & ModoSG & ".dbo.accctofirma on acfempresa=ctempresa  and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=0
               and acffechaacc=(select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=0)
 Left outer join no3" & ModoSG & ".dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente,
no3" & ModoSG & ".dbo.trabajador,no3" & ModoSG & ".dbo.catego,no3" & ModoSG & ".dbo.empres
 Where trempresa=ctempresa and trtrabajador=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
 " & SiHayEmpresa & " and ctfechaini>=@fechaini 
--and exists (SELECT cxempresa FROM no3" & ModoSG & ".dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato and 
 --(cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado = 'A' and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma 
                 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=0 and acftipacc='FIEMP'),getdate())
)
 and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='T' or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null)
 and ctrefcontratoanterior is null " & excep & " "
                End If
                ' Novation branch. There is one row per novacioncontra entry with ncnumrel from 2
                ' to 899, and the document is matched in accctofirma by acftipo = ncnumrel. The
                ' start date and the reference date are replaced by ncfechamod. DISTINCT removes
                ' duplicates inside this branch only; UNION ALL keeps duplicates across branches.
                ' Unlike the contract branch, a contraxref row of type CPD or CSE is required.
                If CheckBox2VPFC.Checked = True Then
                    ' The first ticked type starts the query. Each later type is appended with "
                    ' union all ", so every branch must return the same 43 columns in the same
                    ' order with compatible types. Column names come from whichever branch ends up
                    ' first. If novations come first, column 20 is named nctipcon instead of
                    ' cttipcon.
                    If CONSULTA1 = "" Then
                        ' clave pads company to 4 digits, centre to 4 and contract to 8, giving 16
                        ' characters. For example, company 1, centre 19 and contract 12345 give
                        ' "0001" + "0019" + "00012345" = "0001001900012345". The same expression
                        ' appears in every branch.
                        CONSULTA1 = "Select distinct 'N' as seleccion,ctempresa,ctcentro,ctcontrato,cttrabajador,trnombrecompleto,traceptafirmadigital,
ctcausabaja,
ncfechamod as ctfechaini,ctfechafinprev,ctfechafinreal,ctfechafinobli,ncfechamod as fecharef,
canombre,ctcliente,ctcencli,case ctcliente
when 520 then '520 ' + cclnombre
when 199 then '199 ' + cclnombre
when 268 then '268 ' + cclnombre
when 1000 then '1000 ' + cclnombre
else clnombre
end as clnombre,ctestado,datediff(d,ctfechaini,isnull(ctfechafinreal,getdate()))+ 1 as dias,
ctcpd,nctipcon,nccatepuesto as ctcatepuesto,ctsatisfechocliente,ctsatisfechotrabajador,
case when (select count(*) from no3" & ModoSG & ".dbo.contraxref where cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato) > 1 then '+' else null end as mas,
ctcodconcatenado,trtelefmovil,tremail,acfnumimagen,isnull(acftipo,ncnumrel) as acftipo,acffechaacc,case when (acfnumimagen is null or acftipacc='BPDFE') then null 
     else (select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma
           where acfempresa = ctempresa And acfcentro = ctcentro And acfcontrato = ctcontrato
             and acftipo=ncnumrel and acftipacc='EEATR') 
end as enviofd,
case when (acfnumimagen is null or acftipacc='BPDFE') then '0' else '-1' end as firmadig,
case isnull(acftipo,ncnumrel) when 0 then '' when 900 then '#' when 902 then '%' when 901 then '$' when 1 then '*' else '&' end as tipo,'Novación ' + ltrim(str(ncnumrel,4,0)) as tipogrid,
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
    Else 'Pendiente' end as estadofd,acftipacc,
case when acftipacc='FIEMP' then 1 else 0 end as hayfirma,
case when acftipacc='FIEMP' then acffechaacc else null end as fechafd,
case when acftipacc='FIEMP' then case isnull(acftipofirma,'W') when 'W' then case when isnull(acfip,'') <>'' then 'WEB' else 'Manual' end when 'T' then 'C.Cliente' when 'C' then 'Oficina' else '' end else '' end as firmadoen,
(RIGHT('0000'+ LTRIM(STR(ctempresa,4,0)),4)+ RIGHT('0000'+ LTRIM(STR(ctcentro,4,0)),4) + RIGHT('00000000'+ LTRIM(STR(ctcontrato,8,0)),8)) as clave, 
 isnull(cttipofirmadigitalctolab,'W') as cttipofirmadigitalctolab, NULL as fechavencimiento 

 From  no3" & ModoSG & ".dbo.contra
 inner join no3" & ModoSG & ".dbo.cencli on cclcodigo = ctcliente and ctempresa = cclempresa and ctcentro = cclcentro and cclcentrocliente = ctcencli
 Left outer join no3" & ModoSG & ".dbo.novacioncontra on ncempresa=ctempresa and nccentro=ctcentro and nccontrato=ctcontrato
 Left outer join no3" & ModoSG & ".dbo.accctofirma on acfempresa=ncempresa  and acfcentro=nccentro and acfcontrato=nccontrato and acftipo=ncnumrel
               and acffechaacc=(select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma  where acfempresa=ncempresa and acfcentro=nccentro and acfcontrato=nccontrato and acftipo=ncnumrel )
 Left outer join no3" & ModoSG & ".dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente,
no3" & ModoSG & ".dbo.trabajador,no3" & ModoSG & ".dbo.catego,no3" & ModoSG & ".dbo.empres
 Where trempresa=ctempresa and trtrabajador=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
 and (ncnumrel>1 and ncnumrel<900)
 " & SiHayEmpresa & " and ctfechaini>=@fechaini and exists (SELECT cxempresa FROM no3" & ModoSG & ".dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato and (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado = 'A' and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='T' or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null) and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma 
                 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=ncnumrel 
and acftipacc='FIEMP'),getdate()))" & excep & " "
                    Else
                        ' This text is the same as the novation SELECT above. The only difference
                        ' is the " union all " prefix, used when an earlier branch already started
                        ' the query. tipogrid comes from str(ncnumrel,4,0), which right-aligns the
                        ' number in 4 characters; ltrim strips the padding, so ncnumrel 3 gives
                        ' "Novación 3".
                        CONSULTA1 = CONSULTA1 & " union all Select distinct 'N' as seleccion,ctempresa,ctcentro,ctcontrato,cttrabajador,trnombrecompleto,traceptafirmadigital,
ctcausabaja,
ncfechamod as ctfechaini,ctfechafinprev,ctfechafinreal,ctfechafinobli,ncfechamod as fecharef,
canombre,ctcliente,ctcencli,case ctcliente
when 520 then '520 ' + cclnombre
when 199 then '199 ' + cclnombre
when 268 then '268 ' + cclnombre
when 1000 then '1000 ' + cclnombre
else clnombre
end as clnombre,ctestado,datediff(d,ctfechaini,isnull(ctfechafinreal,getdate()))+ 1 as dias,
ctcpd,nctipcon,nccatepuesto as ctcatepuesto,ctsatisfechocliente,ctsatisfechotrabajador,
case when (select count(*) from no3" & ModoSG & ".dbo.contraxref where cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato) > 1 then '+' else null end as mas,
ctcodconcatenado,trtelefmovil,tremail,acfnumimagen,isnull(acftipo,ncnumrel) as acftipo,acffechaacc,case when (acfnumimagen is null or acftipacc='BPDFE') then null 
     else (select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma
           where acfempresa = ctempresa And acfcentro = ctcentro And acfcontrato = ctcontrato
             and acftipo=ncnumrel and acftipacc='EEATR') 
end as enviofd,
case when (acfnumimagen is null or acftipacc='BPDFE') then '0' else '-1' end as firmadig,
case isnull(acftipo,ncnumrel) when 0 then '' when 900 then '#' when 902 then '%' when 901 then '$' when 1 then '*' else '&' end as tipo,'Novación ' + ltrim(str(ncnumrel,4,0)) as tipogrid,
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
    Else 'Pendiente' end as estadofd,acftipacc,
case when acftipacc='FIEMP' then 1 else 0 end as hayfirma,
case when acftipacc='FIEMP' then acffechaacc else null end as fechafd,
case when acftipacc='FIEMP' then case isnull(acftipofirma,'W') when 'W' then case when isnull(acfip,'') <>'' then 'WEB' else 'Manual' end when 'T' then 'C.Cliente' when 'C' then 'Oficina' else '' end else '' end as firmadoen,
(RIGHT('0000'+ LTRIM(STR(ctempresa,4,0)),4)+ RIGHT('0000'+ LTRIM(STR(ctcentro,4,0)),4) + RIGHT('00000000'+ LTRIM(STR(ctcontrato,8,0)),8)) as clave, 
 isnull(cttipofirmadigitalctolab,'W') as cttipofirmadigitalctolab, NULL as fechavencimiento 

 From  no3" & ModoSG & ".dbo.contra
 inner join no3" & ModoSG & ".dbo.cencli on cclcodigo = ctcliente and ctempresa = cclempresa and ctcentro = cclcentro and cclcentrocliente = ctcencli
 Left outer join no3" & ModoSG & ".dbo.novacioncontra on ncempresa=ctempresa and nccentro=ctcentro and nccontrato=ctcontrato
 Left outer join no3" & ModoSG & ".dbo.accctofirma on acfempresa=ncempresa  and acfcentro=nccentro and acfcontrato=nccontrato and acftipo=ncnumrel
               and acffechaacc=(select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma  where acfempresa=ncempresa and acfcentro=nccentro and acfcontrato=nccontrato and acftipo=ncnumrel )
 Left outer join no3" & ModoSG & ".dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente,
no3" & ModoSG & ".dbo.trabajador,no3" & ModoSG & ".dbo.catego,no3" & ModoSG & ".dbo.empres
 Where trempresa=ctempresa and trtrabajador=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
 and (ncnumrel>1 and ncnumrel<900)
 " & SiHayEmpresa & " and ctfechaini>=@fechaini and exists (SELECT cxempresa FROM no3" & ModoSG & ".dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato and (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado = 'A' and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='T' or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null) and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma 
                 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=ncnumrel 
and acftipacc='FIEMP'),getdate()))" & excep & " "
                    End If
                End If
                ' Extension branch. Only the first extension (ronumpro=1) is listed, and it is
                ' matched as acftipo 1. The start and real-end columns are replaced by rofinicio
                ' and roffinal, so Fecha shows the extension start. dias counts from the contract
                ' start to the extension end.
                If CheckBox3VPFC.Checked = True Then
                    ' The extension SELECT starts the query only when neither the contract nor the
                    ' novation box was ticked. Otherwise it is appended with " union all ".
                    If CONSULTA1 = "" Then
                        ' dias here is datediff in days from the contract start to the extension
                        ' end (roffinal), plus 1. When roffinal is null, the current time is used.
                        ' An extension ending 29 days after the contract start gives 29 + 1 = 30.
                        CONSULTA1 = "Select 'N' as seleccion,ctempresa,ctcentro,ctcontrato,cttrabajador,trnombrecompleto,traceptafirmadigital,
ctcausabaja,
rofinicio as ctfechaini,ctfechafinprev,roffinal as ctfechafinreal,ctfechafinobli,rofinicio as fecharef,
canombre,ctcliente,ctcencli,case ctcliente
when 520 then '520 ' + cclnombre
when 199 then '199 ' + cclnombre
when 268 then '268 ' + cclnombre
when 1000 then '1000 ' + cclnombre
else clnombre
end as clnombre,ctestado,datediff(d,ctfechaini,isnull(roffinal,getdate()))+ 1 as dias,
ctcpd,cttipcon,ctcatepuesto,ctsatisfechocliente,ctsatisfechotrabajador,
case when (select count(*) from no3" & ModoSG & ".dbo.contraxref where cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato) > 1 then '+' else null end as mas,
ctcodconcatenado,trtelefmovil,tremail,acfnumimagen,isnull(acftipo,1) as acftipo,acffechaacc,case when (acfnumimagen is null or acftipacc='BPDFE') then null 
     else (select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma
           where acfempresa = ctempresa And acfcentro = ctcentro And acfcontrato = ctcontrato
             and acftipo=1 and acftipacc='EEATR') 
end as enviofd,
case when (acfnumimagen is null or acftipacc='BPDFE') then '0' else '-1' end as firmadig,
case isnull(acftipo,1) when 0 then '' when 900 then '#' when 902 then '%' when 901 then '$' when 1 then '*' else '&' end as tipo,'Prorroga' as tipogrid,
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
    Else 'Pendiente' end as estadofd,acftipacc,
case when acftipacc='FIEMP' then 1 else 0 end as hayfirma,
case when acftipacc='FIEMP' then acffechaacc else null end as fechafd,
case when acftipacc='FIEMP' then case isnull(acftipofirma,'W') when 'W' then case when isnull(acfip,'') <>'' then 'WEB' else 'Manual' end when 'T' then 'C.Cliente' when 'C' then 'Oficina' else '' end else '' end as firmadoen,
(RIGHT('0000'+ LTRIM(STR(ctempresa,4,0)),4)+ RIGHT('0000'+ LTRIM(STR(ctcentro,4,0)),4) + RIGHT('00000000'+ LTRIM(STR(ctcontrato,8,0)),8)) as clave, 
 isnull(cttipofirmadigitalctolab,'W') as cttipofirmadigitalctolab, NULL as fechavencimiento 

 From  no3" & ModoSG & ".dbo.contra
 inner join no3" & ModoSG & ".dbo.cencli on cclcodigo = ctcliente and ctempresa = cclempresa and ctcentro = cclcentro and cclcentrocliente = ctcencli
 Left outer join no3" & ModoSG & ".dbo.prorro on roempresa=ctempresa and rocentro=ctcentro and rocontrato=ctcontrato
 Left outer join no3" & ModoSG & ".dbo.accctofirma on acfempresa=ctempresa  and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=1
               and acffechaacc=(select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma where acfempresa=ctempresa  and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=1)
 Left outer join no3" & ModoSG & ".dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente,
no3" & ModoSG & ".dbo.trabajador,no3" & ModoSG & ".dbo.catego,no3" & ModoSG & ".dbo.empres
 Where trempresa=ctempresa and trtrabajador=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
 and ronumpro=1 
 " & SiHayEmpresa & " and ctfechaini>=@fechaini and exists (SELECT cxempresa FROM no3" & ModoSG & ".dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato and (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado = 'A' and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='T' or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null) and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma 
                 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=1 
and acftipacc='FIEMP'),getdate()))" & excep & " "
                    Else
                        ' prorro is left-joined, but the WHERE test ronumpro=1 needs a matching
                        ' extension row. Contracts without a first extension therefore drop out,
                        ' so the join behaves as an inner join.
                        CONSULTA1 = CONSULTA1 & " union all Select 'N' as seleccion,ctempresa,ctcentro,ctcontrato,cttrabajador,trnombrecompleto,traceptafirmadigital,
ctcausabaja,
rofinicio as ctfechaini,ctfechafinprev,roffinal as ctfechafinreal,ctfechafinobli,rofinicio as fecharef,
canombre,ctcliente,ctcencli,case ctcliente
when 520 then '520 ' + cclnombre
when 199 then '199 ' + cclnombre
when 268 then '268 ' + cclnombre
when 1000 then '1000 ' + cclnombre
else clnombre
end as clnombre,ctestado,datediff(d,ctfechaini,isnull(roffinal,getdate()))+ 1 as dias,
ctcpd,cttipcon,ctcatepuesto,ctsatisfechocliente,ctsatisfechotrabajador,
case when (select count(*) from no3" & ModoSG & ".dbo.contraxref where cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato) > 1 then '+' else null end as mas,
ctcodconcatenado,trtelefmovil,tremail,acfnumimagen,isnull(acftipo,1) as acftipo,acffechaacc,case when (acfnumimagen is null or acftipacc='BPDFE') then null 
     else (select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma
           where acfempresa = ctempresa And acfcentro = ctcentro And acfcontrato = ctcontrato
             and acftipo=1 and acftipacc='EEATR') 
end as enviofd,
case when (acfnumimagen is null or acftipacc='BPDFE') then '0' else '-1' end as firmadig,
case isnull(acftipo,1) when 0 then '' when 900 then '#' when 902 then '%' when 901 then '$' when 1 then '*' else '&' end as tipo,'Prorroga' as tipogrid,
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
    Else 'Pendiente' end as estadofd,acftipacc,
case when acftipacc='FIEMP' then 1 else 0 end as hayfirma,
case when acftipacc='FIEMP' then acffechaacc else null end as fechafd,
case when acftipacc='FIEMP' then case isnull(acftipofirma,'W') when 'W' then case when isnull(acfip,'') <>'' then 'WEB' else 'Manual' end when 'T' then 'C.Cliente' when 'C' then 'Oficina' else '' end else '' end as firmadoen,
(RIGHT('0000'+ LTRIM(STR(ctempresa,4,0)),4)+ RIGHT('0000'+ LTRIM(STR(ctcentro,4,0)),4) + RIGHT('00000000'+ LTRIM(STR(ctcontrato,8,0)),8)) as clave, 
 isnull(cttipofirmadigitalctolab,'W') as cttipofirmadigitalctolab, NULL as fechavencimiento 

 From  no3" & ModoSG & ".dbo.contra
 inner join no3" & ModoSG & ".dbo.cencli on cclcodigo = ctcliente and ctempresa = cclempresa and ctcentro = cclcentro and cclcentrocliente = ctcencli
 Left outer join no3" & ModoSG & ".dbo.prorro on roempresa=ctempresa and rocentro=ctcentro and rocontrato=ctcontrato
 Left outer join no3" & ModoSG & ".dbo.accctofirma on acfempresa=ctempresa  and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=1
               and acffechaacc=(select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma where acfempresa=ctempresa  and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=1)
 Left outer join no3" & ModoSG & ".dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente,
no3" & ModoSG & ".dbo.trabajador,no3" & ModoSG & ".dbo.catego,no3" & ModoSG & ".dbo.empres
 Where trempresa=ctempresa and trtrabajador=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
 and ronumpro=1 
 " & SiHayEmpresa & " and ctfechaini>=@fechaini and exists (SELECT cxempresa FROM no3" & ModoSG & ".dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato and (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado = 'A' and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='T' or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null) and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma 
                 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=1 
and acftipacc='FIEMP'),getdate()))" & excep & " "
                    End If
                End If
                ' End-of-contract letter branch (acftipo 900). The reference date is the real end,
                ' or the planned end when the real end is null.
                If CheckBox4VPFC.Checked = True Then
                    ' The letter branch follows the same start-or-append rule. No extra table
                    ' decides which contracts qualify, so any active contract with a latest type
                    ' 900 action passes the signature-state test.
                    If CONSULTA1 = "" Then
                        ' contra is aliased c1 here, but every column stays unqualified and
                        ' resolves the same way. The start date is the contract's own ctfechaini,
                        ' unlike the novation and extension branches.
                        CONSULTA1 = "Select 'N' as seleccion,ctempresa,ctcentro,ctcontrato,cttrabajador,trnombrecompleto,traceptafirmadigital,
ctcausabaja,
ctfechaini,ctfechafinprev,ctfechafinreal,ctfechafinobli,isnull(ctfechafinreal,ctfechafinprev) as fecharef,
canombre,ctcliente,ctcencli,case ctcliente
when 520 then '520 ' + cclnombre
when 199 then '199 ' + cclnombre
when 268 then '268 ' + cclnombre
when 1000 then '1000 ' + cclnombre
else clnombre
end as clnombre,ctestado,datediff(d,ctfechaini,isnull(ctfechafinreal,getdate()))+ 1 as dias,
ctcpd,cttipcon,ctcatepuesto,ctsatisfechocliente,ctsatisfechotrabajador,
case when (select count(*) from no3" & ModoSG & ".dbo.contraxref where cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato) > 1 then '+' else null end as mas,
ctcodconcatenado,trtelefmovil,tremail,acfnumimagen,isnull(acftipo,900) as acftipo,acffechaacc,
case when (acfnumimagen is null or acftipacc='BPDFE') then null 
     else (select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma
           where acfempresa = ctempresa And acfcentro = ctcentro And acfcontrato = ctcontrato
             and acftipo=900 and acftipacc='EEATR') 
end as enviofd,
case when (acfnumimagen is null or acftipacc='BPDFE') then '0' else '-1' end as firmadig,
case isnull(acftipo,900) when 0 then '' when 900 then '#' when 902 then '%' when 901 then '$' when 1 then '*' else '&' end as tipo,'Carta fin Cto' as tipogrid,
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
    Else 'Pendiente' end as estadofd,acftipacc,
case when acftipacc='FIEMP' then 1 else 0 end as hayfirma,
case when acftipacc='FIEMP' then acffechaacc else null end as fechafd,
case when acftipacc='FIEMP' then case isnull(acftipofirma,'W') when 'W' then case when isnull(acfip,'') <>'' then 'WEB' else 'Manual' end when 'T' then 'C.Cliente' when 'C' then 'Oficina' else '' end else '' end as firmadoen,
(RIGHT('0000'+ LTRIM(STR(ctempresa,4,0)),4)+ RIGHT('0000'+ LTRIM(STR(ctcentro,4,0)),4) + RIGHT('00000000'+ LTRIM(STR(ctcontrato,8,0)),8)) as clave, 
 isnull(cttipofirmadigitalctolab,'W') as cttipofirmadigitalctolab , NULL as fechavencimiento 

 From  no3" & ModoSG & ".dbo.contra as c1
 inner join no3" & ModoSG & ".dbo.cencli on cclcodigo = ctcliente and ctempresa = cclempresa and ctcentro = cclcentro and cclcentrocliente = ctcencli
 Left outer join no3" & ModoSG & ".dbo.accctofirma on acfempresa=ctempresa  and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=900
               and acffechaacc=(select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=900)
 Left outer join no3" & ModoSG & ".dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente,
no3" & ModoSG & ".dbo.trabajador,no3" & ModoSG & ".dbo.catego,no3" & ModoSG & ".dbo.empres
 Where trempresa=ctempresa and trtrabajador=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
 " & SiHayEmpresa & " and ctfechaini>=@fechaini and exists (SELECT cxempresa FROM no3" & ModoSG & ".dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato and (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado = 'A' and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null) and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma 
                 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=900 
and acftipacc='FIEMP'),getdate()))" & excep & " "
                    Else
                        ' The WHERE requires accctofirma's acfnumimagen to be non-null, so the
                        ' joined acftipo is never null. The tipo symbol is therefore fixed per
                        ' branch: contract '', extension '*', letter '#', settlement '$'.
                        ' Novations get '&', because ncnumrel 2 to 899 never equals 0, 1, 900, 901
                        ' or 902.
                        CONSULTA1 = CONSULTA1 & " union all Select 'N' as seleccion,ctempresa,ctcentro,ctcontrato,cttrabajador,trnombrecompleto,traceptafirmadigital,
ctcausabaja,
ctfechaini,ctfechafinprev,ctfechafinreal,ctfechafinobli,isnull(ctfechafinreal,ctfechafinprev) as fecharef,
canombre,ctcliente,ctcencli,case ctcliente
when 520 then '520 ' + cclnombre
when 199 then '199 ' + cclnombre
when 268 then '268 ' + cclnombre
when 1000 then '1000 ' + cclnombre
else clnombre
end as clnombre,ctestado,datediff(d,ctfechaini,isnull(ctfechafinreal,getdate()))+ 1 as dias,
ctcpd,cttipcon,ctcatepuesto,ctsatisfechocliente,ctsatisfechotrabajador,
case when (select count(*) from no3" & ModoSG & ".dbo.contraxref where cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato) > 1 then '+' else null end as mas,
ctcodconcatenado,trtelefmovil,tremail,acfnumimagen,isnull(acftipo,900) as acftipo,acffechaacc,
case when (acfnumimagen is null or acftipacc='BPDFE') then null 
     else (select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma
           where acfempresa = ctempresa And acfcentro = ctcentro And acfcontrato = ctcontrato
             and acftipo=900 and acftipacc='EEATR') 
end as enviofd,
case when (acfnumimagen is null or acftipacc='BPDFE') then '0' else '-1' end as firmadig,
case isnull(acftipo,900) when 0 then '' when 900 then '#' when 902 then '%' when 901 then '$' when 1 then '*' else '&' end as tipo,'Carta fin Cto' as tipogrid,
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
    Else 'Pendiente' end as estadofd,acftipacc,
case when acftipacc='FIEMP' then 1 else 0 end as hayfirma,
case when acftipacc='FIEMP' then acffechaacc else null end as fechafd,
case when acftipacc='FIEMP' then case isnull(acftipofirma,'W') when 'W' then case when isnull(acfip,'') <>'' then 'WEB' else 'Manual' end when 'T' then 'C.Cliente' when 'C' then 'Oficina' else '' end else '' end as firmadoen,
(RIGHT('0000'+ LTRIM(STR(ctempresa,4,0)),4)+ RIGHT('0000'+ LTRIM(STR(ctcentro,4,0)),4) + RIGHT('00000000'+ LTRIM(STR(ctcontrato,8,0)),8)) as clave, 
 isnull(cttipofirmadigitalctolab,'W') as cttipofirmadigitalctolab , NULL as fechavencimiento 

 From  no3" & ModoSG & ".dbo.contra as c1
 inner join no3" & ModoSG & ".dbo.cencli on cclcodigo = ctcliente and ctempresa = cclempresa and ctcentro = cclcentro and cclcentrocliente = ctcencli
 Left outer join no3" & ModoSG & ".dbo.accctofirma on acfempresa=ctempresa  and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=900
               and acffechaacc=(select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=900)
 Left outer join no3" & ModoSG & ".dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente,
no3" & ModoSG & ".dbo.trabajador,no3" & ModoSG & ".dbo.catego,no3" & ModoSG & ".dbo.empres
 Where trempresa=ctempresa and trtrabajador=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
 " & SiHayEmpresa & " and ctfechaini>=@fechaini and exists (SELECT cxempresa FROM no3" & ModoSG & ".dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato and (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado = 'A' and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null) and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma 
                 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=900 
and acftipacc='FIEMP'),getdate()))" & excep & " "
                    End If
                End If
                ' Settlement branch (acftipo 901). hiscab is comma-joined on hctiponom='L' without
                ' DISTINCT, so each matching hiscab row yields its own output row for the same
                ' contract. Letters and settlements accept signature types W, C and null, but not
                ' T.
                If CheckBox5VPFC.Checked = True Then
                    ' The settlement branch follows the same start-or-append rule and reads
                    ' hiscab, which no other branch in this handler reads.
                    If CONSULTA1 = "" Then
                        ' firmadoen is filled only when the latest action is FIEMP. A null
                        ' acftipofirma counts as 'W', which shows 'WEB' when acfip is non-empty
                        ' and 'Manual' otherwise. 'T' shows 'C.Cliente', 'C' shows 'Oficina', and
                        ' any other code gives ''.
                        CONSULTA1 = "Select 'N' as seleccion,ctempresa,ctcentro,ctcontrato,cttrabajador,trnombrecompleto,traceptafirmadigital,
ctcausabaja,
ctfechaini,ctfechafinprev,ctfechafinreal,ctfechafinobli,isnull(ctfechafinreal,ctfechafinprev) as fecharef,
canombre,ctcliente,ctcencli,case ctcliente
when 520 then '520 ' + cclnombre
when 199 then '199 ' + cclnombre
when 268 then '268 ' + cclnombre
when 1000 then '1000 ' + cclnombre
else clnombre
end as clnombre,ctestado,datediff(d,ctfechaini,isnull(ctfechafinreal,getdate()))+ 1 as dias,
ctcpd,cttipcon,ctcatepuesto,ctsatisfechocliente,ctsatisfechotrabajador,
case when (select count(*) from no3" & ModoSG & ".dbo.contraxref where cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato) > 1 then '+' else null end as mas,
ctcodconcatenado,trtelefmovil,tremail,acfnumimagen,isnull(acftipo,901) as acftipo,acffechaacc,
case when (acfnumimagen is null or acftipacc='BPDFE') then null 
     else (select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma
           where acfempresa = ctempresa And acfcentro = ctcentro And acfcontrato = ctcontrato
             and acftipo=901 and acftipacc='EEATR') 
end as enviofd,
case when (acfnumimagen is null or acftipacc='BPDFE') then '0' else '-1' end as firmadig,
case isnull(acftipo,901) when 0 then '' when 900 then '#' when 902 then '%' when 901 then '$' when 1 then '*' else '&' end as tipo,'Finiquito' as tipogrid,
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
    Else 'Pendiente' end as estadofd,acftipacc,
case when acftipacc='FIEMP' then 1 else 0 end as hayfirma,
case when acftipacc='FIEMP' then acffechaacc else null end as fechafd,
case when acftipacc='FIEMP' then case isnull(acftipofirma,'W') when 'W' then case when isnull(acfip,'') <>'' then 'WEB' else 'Manual' end when 'T' then 'C.Cliente' when 'C' then 'Oficina' else '' end else '' end as firmadoen,
(RIGHT('0000'+ LTRIM(STR(ctempresa,4,0)),4)+ RIGHT('0000'+ LTRIM(STR(ctcentro,4,0)),4) + RIGHT('00000000'+ LTRIM(STR(ctcontrato,8,0)),8)) as clave, 
 isnull(cttipofirmadigitalctolab,'W') as cttipofirmadigitalctolab , NULL as fechavencimiento 

 From  no3" & ModoSG & ".dbo.contra
 inner join no3" & ModoSG & ".dbo.cencli on cclcodigo = ctcliente and ctempresa = cclempresa and ctcentro = cclcentro and cclcentrocliente = ctcencli
 Left outer join no3" & ModoSG & ".dbo.accctofirma on acfempresa=ctempresa  and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=901
               and acffechaacc=(select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=901)
 Left outer join no3" & ModoSG & ".dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente,
no3" & ModoSG & ".dbo.trabajador,no3" & ModoSG & ".dbo.catego,no3" & ModoSG & ".dbo.empres,no3" & ModoSG & ".dbo.hiscab
 Where trempresa=ctempresa and trtrabajador=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
 and hcempresa=ctempresa and hccentro=ctcentro and hccontrato=ctcontrato and hctiponom='L' 
 " & SiHayEmpresa & " and ctfechaini>=@fechaini and exists (SELECT cxempresa FROM no3" & ModoSG & ".dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato and (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado = 'A' and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null) and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma 
                 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=901 
and acftipacc='FIEMP'),getdate()))" & excep & " "
                    Else
                        ' enviofd is the latest EEATR action date for the same contract and
                        ' acftipo (901 here). It is null only when the CASE sees no image or a
                        ' BPDFE action, which the WHERE already removes.
                        CONSULTA1 = CONSULTA1 & " union all Select 'N' as seleccion,ctempresa,ctcentro,ctcontrato,cttrabajador,trnombrecompleto,traceptafirmadigital,
ctcausabaja,
ctfechaini,ctfechafinprev,ctfechafinreal,ctfechafinobli,isnull(ctfechafinreal,ctfechafinprev) as fecharef,
canombre,ctcliente,ctcencli,case ctcliente
when 520 then '520 ' + cclnombre
when 199 then '199 ' + cclnombre
when 268 then '268 ' + cclnombre
when 1000 then '1000 ' + cclnombre
else clnombre
end as clnombre,ctestado,datediff(d,ctfechaini,isnull(ctfechafinreal,getdate()))+ 1 as dias,
ctcpd,cttipcon,ctcatepuesto,ctsatisfechocliente,ctsatisfechotrabajador,
case when (select count(*) from no3" & ModoSG & ".dbo.contraxref where cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato) > 1 then '+' else null end as mas,
ctcodconcatenado,trtelefmovil,tremail,acfnumimagen,isnull(acftipo,901) as acftipo,acffechaacc,
case when (acfnumimagen is null or acftipacc='BPDFE') then null 
     else (select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma
           where acfempresa = ctempresa And acfcentro = ctcentro And acfcontrato = ctcontrato
             and acftipo=901 and acftipacc='EEATR') 
end as enviofd,
case when (acfnumimagen is null or acftipacc='BPDFE') then '0' else '-1' end as firmadig,
case isnull(acftipo,901) when 0 then '' when 900 then '#' when 902 then '%' when 901 then '$' when 1 then '*' else '&' end as tipo,'Finiquito' as tipogrid,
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
    Else 'Pendiente' end as estadofd,acftipacc,
case when acftipacc='FIEMP' then 1 else 0 end as hayfirma,
case when acftipacc='FIEMP' then acffechaacc else null end as fechafd,
case when acftipacc='FIEMP' then case isnull(acftipofirma,'W') when 'W' then case when isnull(acfip,'') <>'' then 'WEB' else 'Manual' end when 'T' then 'C.Cliente' when 'C' then 'Oficina' else '' end else '' end as firmadoen,
(RIGHT('0000'+ LTRIM(STR(ctempresa,4,0)),4)+ RIGHT('0000'+ LTRIM(STR(ctcentro,4,0)),4) + RIGHT('00000000'+ LTRIM(STR(ctcontrato,8,0)),8)) as clave, 
 isnull(cttipofirmadigitalctolab,'W') as cttipofirmadigitalctolab , NULL as fechavencimiento 

 From  no3" & ModoSG & ".dbo.contra
 inner join no3" & ModoSG & ".dbo.cencli on cclcodigo = ctcliente and ctempresa = cclempresa and ctcentro = cclcentro and cclcentrocliente = ctcencli
 Left outer join no3" & ModoSG & ".dbo.accctofirma on acfempresa=ctempresa  and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=901
               and acffechaacc=(select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=901)
 Left outer join no3" & ModoSG & ".dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente,
no3" & ModoSG & ".dbo.trabajador,no3" & ModoSG & ".dbo.catego,no3" & ModoSG & ".dbo.empres,no3" & ModoSG & ".dbo.hiscab
 Where trempresa=ctempresa and trtrabajador=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
 and hcempresa=ctempresa and hccentro=ctcentro and hccontrato=ctcontrato and hctiponom='L' 
 " & SiHayEmpresa & " and ctfechaini>=@fechaini and exists (SELECT cxempresa FROM no3" & ModoSG & ".dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato and (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado = 'A' and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null) and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma 
                 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=901 
and acftipacc='FIEMP'),getdate()))" & excep & " "
                    End If
                End If
                ' Training certificate branch. Each contract row joins every prvcursosxtra course
                ' that has a certificate, an action number and no signature yet. acftipo is that
                ' action number. The output column acfnumimagen comes from pctnumimagen. The WHERE
                ' filter and the CASE expressions still read accctofirma's own acfnumimagen,
                ' because an alias cannot be used there. The tipo symbol is fixed to '%'
                ' regardless of acftipo.
                If CheckBox6VPFC.Checked = True Then
                    ' The training certificate SELECT starts the query only when none of the five
                    ' earlier boxes was ticked.
                    If CONSULTA1 = "" Then
                        ' mas is '+' when the contract has more than one contraxref row and null
                        ' otherwise. With exactly one row, or none, the column stays empty.
                        CONSULTA1 = "Select 'N' as seleccion,ctempresa,ctcentro,ctcontrato,cttrabajador,trnombrecompleto,traceptafirmadigital,
ctcausabaja,
ctfechaini,ctfechafinprev,ctfechafinreal,ctfechafinobli,ctfechaini as fecharef,
canombre,ctcliente,ctcencli,case ctcliente
when 520 then '520 ' + cclnombre
when 199 then '199 ' + cclnombre
when 268 then '268 ' + cclnombre
when 1000 then '1000 ' + cclnombre
else clnombre
end as clnombre,ctestado,datediff(d,ctfechaini,isnull(ctfechafinreal,getdate()))+ 1 as dias,
ctcpd,cttipcon,ctcatepuesto,ctsatisfechocliente,ctsatisfechotrabajador,
case when (select count(*) from no3" & ModoSG & ".dbo.contraxref where cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato) > 1 then '+' else null end as mas,
ctcodconcatenado,trtelefmovil,tremail,pctnumimagen as acfnumimagen,isnull(acftipo,pctaccion) as acftipo,acffechaacc,
case when (acfnumimagen is null or acftipacc='BPDFE') then null 
     else (select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma
           where acfempresa = ctempresa And acfcentro = ctcentro And acfcontrato = ctcontrato
             and acftipo=pctaccion and acftipacc='EEATR') 
end as enviofd,
case when (acfnumimagen is null or acftipacc='BPDFE') then '0' else '-1' end as firmadig,
'%' as tipo,'Cert. Forma.' as tipogrid,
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
    Else 'Pendiente' end as estadofd,acftipacc,
case when acftipacc='FIEMP' then 1 else 0 end as hayfirma,
case when acftipacc='FIEMP' then acffechaacc else null end as fechafd,
case when acftipacc='FIEMP' then case isnull(acftipofirma,'W') when 'W' then case when isnull(acfip,'') <>'' then 'WEB' else 'Manual' end when 'T' then 'C.Cliente' when 'C' then 'Oficina' else '' end else '' end as firmadoen,
(RIGHT('0000'+ LTRIM(STR(ctempresa,4,0)),4)+ RIGHT('0000'+ LTRIM(STR(ctcentro,4,0)),4) + RIGHT('00000000'+ LTRIM(STR(ctcontrato,8,0)),8)) as clave, 
 isnull(cttipofirmadigitalctolab,'W') as cttipofirmadigitalctolab, NULL as fechavencimiento 

 From  no3" & ModoSG & ".dbo.contra
 inner join no3" & ModoSG & ".dbo.cencli on cclcodigo = ctcliente and ctempresa = cclempresa and ctcentro = cclcentro and cclcentrocliente = ctcencli
 inner join no3" & ModoSG & ".dbo.prvcursosxtra on pctempresa=ctempresa  and pctcentro=ctcentro and pctcontralab=ctcontrato and pcttienecertificado='S' and pctaccion is not null and (pctcertificadofirmado='N' or pctcertificadofirmado is null)
 Left outer join no3" & ModoSG & ".dbo.accctofirma on acfempresa=ctempresa  and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=pctaccion
               and acffechaacc=(select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=pctaccion)
 Left outer join no3" & ModoSG & ".dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente,
no3" & ModoSG & ".dbo.trabajador,no3" & ModoSG & ".dbo.catego,no3" & ModoSG & ".dbo.empres
 Where trempresa=ctempresa and trtrabajador=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
 " & SiHayEmpresa & " and ctfechaini>=@fechaini and exists (SELECT cxempresa FROM no3" & ModoSG & ".dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato and (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado = 'A' and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null) and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma 
                 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=pctaccion 
and acftipacc='FIEMP'),getdate()))" & excep & " "
                    Else
                        ' cttipofirmadigitalctolab is returned through isnull(...,'W'), so a
                        ' contract with no signature type shows as 'W', matching the null case the
                        ' WHERE lets through.
                        CONSULTA1 = CONSULTA1 & " union all Select 'N' as seleccion,ctempresa,ctcentro,ctcontrato,cttrabajador,trnombrecompleto,traceptafirmadigital,
ctcausabaja,
ctfechaini,ctfechafinprev,ctfechafinreal,ctfechafinobli,ctfechaini as fecharef,
canombre,ctcliente,ctcencli,case ctcliente
when 520 then '520 ' + cclnombre
when 199 then '199 ' + cclnombre
when 268 then '268 ' + cclnombre
when 1000 then '1000 ' + cclnombre
else clnombre
end as clnombre,ctestado,datediff(d,ctfechaini,isnull(ctfechafinreal,getdate()))+ 1 as dias,
ctcpd,cttipcon,ctcatepuesto,ctsatisfechocliente,ctsatisfechotrabajador,
case when (select count(*) from no3" & ModoSG & ".dbo.contraxref where cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato) > 1 then '+' else null end as mas,
ctcodconcatenado,trtelefmovil,tremail,pctnumimagen as acfnumimagen,isnull(acftipo,pctaccion) as acftipo,acffechaacc,
case when (acfnumimagen is null or acftipacc='BPDFE') then null 
     else (select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma
           where acfempresa = ctempresa And acfcentro = ctcentro And acfcontrato = ctcontrato
             and acftipo=pctaccion and acftipacc='EEATR') 
end as enviofd,
case when (acfnumimagen is null or acftipacc='BPDFE') then '0' else '-1' end as firmadig,
'%' as tipo,'Cert. Forma.' as tipogrid,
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
    Else 'Pendiente' end as estadofd,acftipacc,
case when acftipacc='FIEMP' then 1 else 0 end as hayfirma,
case when acftipacc='FIEMP' then acffechaacc else null end as fechafd,
case when acftipacc='FIEMP' then case isnull(acftipofirma,'W') when 'W' then case when isnull(acfip,'') <>'' then 'WEB' else 'Manual' end when 'T' then 'C.Cliente' when 'C' then 'Oficina' else '' end else '' end as firmadoen,
(RIGHT('0000'+ LTRIM(STR(ctempresa,4,0)),4)+ RIGHT('0000'+ LTRIM(STR(ctcentro,4,0)),4) + RIGHT('00000000'+ LTRIM(STR(ctcontrato,8,0)),8)) as clave, 
 isnull(cttipofirmadigitalctolab,'W') as cttipofirmadigitalctolab, NULL as fechavencimiento 

 From  no3" & ModoSG & ".dbo.contra
 inner join no3" & ModoSG & ".dbo.cencli on cclcodigo = ctcliente and ctempresa = cclempresa and ctcentro = cclcentro and cclcentrocliente = ctcencli
 inner join no3" & ModoSG & ".dbo.prvcursosxtra on pctempresa=ctempresa  and pctcentro=ctcentro and pctcontralab=ctcontrato and pcttienecertificado='S' and pctaccion is not null and (pctcertificadofirmado='N' or pctcertificadofirmado is null)
 Left outer join no3" & ModoSG & ".dbo.accctofirma on acfempresa=ctempresa  and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=pctaccion
               and acffechaacc=(select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=pctaccion)
 Left outer join no3" & ModoSG & ".dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente,
no3" & ModoSG & ".dbo.trabajador,no3" & ModoSG & ".dbo.catego,no3" & ModoSG & ".dbo.empres
 Where trempresa=ctempresa and trtrabajador=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
 " & SiHayEmpresa & " and ctfechaini>=@fechaini and exists (SELECT cxempresa FROM no3" & ModoSG & ".dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato and (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado = 'A' and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null) and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from no3" & ModoSG & ".dbo.accctofirma 
                 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=pctaccion 
and acftipacc='FIEMP'),getdate()))" & excep & " "
                    End If
                End If

                ' A single ORDER BY sorts the whole union, so it must be appended after the last
                ' branch.
                If CONSULTA1 <> "" Then
                    ' The union is sorted only by company, centre and contract. When several
                    ' branches return rows for the same contract, the order among those rows is
                    ' left to SQL Server.
                    CONSULTA1 = CONSULTA1 & " ORDER BY ctempresa,ctcentro,ctcontrato"
                End If
            End If

            ' Reached when no document type is ticked, or when CheckBox1PFR is unchecked.
            If CONSULTA1 = "" Then
                ' This message asks the user to pick what to see. The handler then restores the
                ' cursor and closes the connection before leaving, since nothing was queried.
                MsgBox("Selecciona que quieres ver")
                Me.Cursor = System.Windows.Forms.Cursors.Default
                conn.Close()
                Exit Sub
            End If
            ' @fechaini, @ahora, @empresa and @centro are always bound even when the text omits
            ' them. SQL Server accepts declared parameters that the statement does not use.
            Dim consulta2 As New SqlClient.SqlCommand(CONSULTA1, conn)
            ' Every branch tests the table column ctfechaini >= @fechaini. For novations and
            ' extensions the limit applies to the contract's start date, even though the displayed
            ' Fecha is ncfechamod or rofinicio.
            consulta2.Parameters.AddWithValue("@fechaini", fechainipf)
            ' @ahora is passed as a culture-formatted string, with the same day and month ordering
            ' dependency as @fechaini. It is referenced only when exempted contracts are left out.
            consulta2.Parameters.AddWithValue("@ahora", CStr(Date.Now))
            ' "" & turns an unset valorEmpresa into an empty string instead of Nothing, which
            ' AddWithValue would not send as a value.
            consulta2.Parameters.AddWithValue("@empresa", "" & valorEmpresa)
            ' valorCentro was just remapped from the branch combo at the top of this handler. The
            ' branch currently shown is what gets bound, not a value left by an earlier handler.
            consulta2.Parameters.AddWithValue("@centro", "" & valorCentro)
            ' Fill runs the command on the connection that is already open and leaves it open. The
            ' connection is closed explicitly after the grid is set up.
            Dim adapter As New SqlClient.SqlDataAdapter(consulta2)
            Dim tabla As New DataTable()
            ' Rows from all branches land in one DataTable. Its column names are the ones of the
            ' first branch in the union.
            adapter.Fill(tabla)

            ' Binding generates the grid columns from the table in SELECT order. The index-based
            ' layout below relies on that order.
            DataGridVerfir.DataSource = tabla

            ' These indexes follow the column order of the SELECT branches: 43 columns, 0 to 42.
            ' Adding, removing or reordering a column in any branch shifts every index here, the
            ' header tint loop and cell 26 in the cell click handler.
            DataGridVerfir.Columns(0).Visible = False    'Seleccion
            ' Columns 1 to 3 are ctempresa, ctcentro and ctcontrato, the three parts that clave
            ' also encodes.
            DataGridVerfir.Columns(1).HeaderText = "Emp"   'Empresa
            DataGridVerfir.Columns(1).Width = 35
            DataGridVerfir.Columns(2).HeaderText = "Centro"    'Centro
            DataGridVerfir.Columns(2).Width = 35
            DataGridVerfir.Columns(3).HeaderText = "Contrato"  'Contrato
            DataGridVerfir.Columns(3).Width = 55
            ' Column 4 is cttrabajador, the worker code that TTIETT is later read from for row 0.
            DataGridVerfir.Columns(4).HeaderText = "SYDANIA"   'Trabajador
            DataGridVerfir.Columns(4).Width = 45
            DataGridVerfir.Columns(5).HeaderText = "Trabajador"  'Nombre del trabajador
            DataGridVerfir.Columns(5).Width = 220
            ' Column 6 is traceptafirmadigital from the trabajador table. It is kept in the table
            ' but not shown.
            DataGridVerfir.Columns(6).Visible = False  'Acepta firma digital
            DataGridVerfir.Columns(7).Visible = False    'Causa de baja
            ' Column 8 is named ctfechaini, but it holds ncfechamod for novations and rofinicio
            ' for extensions. Fecha therefore shows each document type's own date.
            DataGridVerfir.Columns(8).HeaderText = "Fecha"  'Fecha
            DataGridVerfir.Columns(8).Width = 80
            DataGridVerfir.Columns(9).Visible = False  'Fecha fin previsto
            DataGridVerfir.Columns(10).Visible = False  'Fecha fin real
            DataGridVerfir.Columns(11).Visible = False  'Fecha fin obligado
            ' Column 12 is fecharef. It holds the start date for contracts and training
            ' certificates, ncfechamod for novations, rofinicio for extensions, and the real or
            ' planned end for letters and settlements.
            DataGridVerfir.Columns(12).Visible = False  'Fecha referencia
            ' Column 13 is canombre, from catego joined on ctcatepuesto = cacodigo.
            DataGridVerfir.Columns(13).HeaderText = "Categoría"   'Categoria
            DataGridVerfir.Columns(13).Width = 120
            DataGridVerfir.Columns(14).Visible = False    'Código del cliente
            DataGridVerfir.Columns(15).Visible = False    'Código del centro del cliente
            ' Column 16 is clnombre. For clients 520, 199, 268 and 1000 it is the code plus the
            ' cencli name. For any other client it is the clientes name, which is null when the
            ' left join finds no client.
            DataGridVerfir.Columns(16).HeaderText = "Cliente"  'Nombre del cliente
            DataGridVerfir.Columns(16).Width = 180
            ' Column 17 is ctestado. Every branch requires ctestado = 'A', so it would show the
            ' same value on every row.
            DataGridVerfir.Columns(17).Visible = False  'Estado
            ' Column 18 is dias, the inclusive day count from the contract start to the real end,
            ' the extension end, or the current time.
            DataGridVerfir.Columns(18).Visible = False  'Días
            DataGridVerfir.Columns(19).Visible = False
            ' Column 20 is cttipcon. Its header name becomes nctipcon when novations are the first
            ' branch, but the index stays the same.
            DataGridVerfir.Columns(20).Visible = False
            DataGridVerfir.Columns(21).Visible = False
            DataGridVerfir.Columns(22).Visible = False
            DataGridVerfir.Columns(23).Visible = False
            ' Column 24 is mas, '+' when the contract has more than one contraxref row.
            DataGridVerfir.Columns(24).Visible = False
            DataGridVerfir.Columns(25).Visible = False
            ' Column 26 is trtelefmovil. It stays hidden here but is the cell the click handler
            ' reads in this 43-column layout.
            DataGridVerfir.Columns(26).Visible = False
            DataGridVerfir.Columns(27).Visible = False
            ' Column 28 is acfnumimagen, taken from pctnumimagen in the training certificate
            ' branch.
            DataGridVerfir.Columns(28).Visible = False
            ' Column 29 is acftipo, the action type that each branch joined accctofirma on.
            DataGridVerfir.Columns(29).Visible = False
            DataGridVerfir.Columns(30).Visible = False
            ' Column 31 is enviofd, the latest EEATR date for the row's contract and action type.
            DataGridVerfir.Columns(31).Visible = False
            ' Column 32 is firmadig. Every row that passes the WHERE has an image and a non-BPDFE
            ' action, so this column is '-1' throughout.
            DataGridVerfir.Columns(32).Visible = False
            ' Column 33 is the one-character tipo symbol. The visible "Tipo" header belongs to
            ' column 34.
            DataGridVerfir.Columns(33).Visible = False
            ' Column 34 is tipogrid: 'Contrato', 'Novación n', 'Prorroga', 'Carta fin Cto',
            ' 'Finiquito' or 'Cert. Forma.', depending on the branch.
            DataGridVerfir.Columns(34).HeaderText = "Tipo"  'tipo
            DataGridVerfir.Columns(34).Width = 80
            ' Column 35 is estadofd, the text for the latest action code. Codes outside the CASE
            ' list read 'Pendiente'. The WHERE removes deleted, rejected and merely stored
            ' documents, so those three texts never appear.
            DataGridVerfir.Columns(35).HeaderText = "ultima accion"  'Estado de la firma digital
            DataGridVerfir.Columns(35).Width = 150
            ' Column 36 is the raw acftipacc code that estadofd was translated from.
            DataGridVerfir.Columns(36).Visible = False  'Última acción
            DataGridVerfir.Columns(37).Visible = False  'Hay firma
            ' Column 38 is fechafd, filled only when the latest action is FIEMP.
            DataGridVerfir.Columns(38).Visible = False  'Fecha de firma
            DataGridVerfir.Columns(39).Visible = False  'Firmado en
            DataGridVerfir.Columns(39).Visible = False  'Firmado en
            ' Column 40 is clave, the 16-character company, centre and contract key.
            DataGridVerfir.Columns(40).Visible = False  'Clave
            DataGridVerfir.Columns(41).Visible = False  'Tipo de firma digital
            ' Column 42 is a literal NULL in every branch, so it carries no data.
            DataGridVerfir.Columns(42).Visible = False  'Fecha de vencimiento


            ' Only headers 0 to 38 are tinted; columns 39 to 42 are hidden.
            For j = 0 To 38
                ' The header colour is set per column, so columns added to the union beyond index
                ' 38 would keep the default header style.
                DataGridVerfir.Columns(j).HeaderCell.Style.BackColor = Color.Orange
            Next

            ' AllowUserToAddRows is False in the designer, so Rows.Count equals the number of data
            ' rows.
            Label3.Text = DataGridVerfir.Rows.Count.ToString   'Los contratos

            ' The count is compared as text, so this test matches only when the label holds
            ' exactly "0".
            If Label3.Text = "0" Then
                ' With no rows, the connection is closed without touching TTIETT, which keeps
                ' whatever value an earlier search gave it.
                conn.Close()
            Else
                ' TTIETT takes the worker of the first row in empresa, centro, contrato order. It
                ' is read only when there is at least one row, because Rows(0) would not exist
                ' otherwise.
                TTIETT = Convert.ToString(tabla.Rows(0).Item("cttrabajador"))
                ' The connection is closed only after TTIETT has been read from the filled table.
                ' The table itself no longer needs the connection.
                conn.Close()
            End If

        Else
            'Si no se ha conseguido conectar
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical, Nothing)
            ' The wait cursor is not reset on this path, because the handler leaves before the
            ' last line.
            Exit Sub
        End If
        ' The cursor is restored at the end of the successful search path, with or without rows.
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' This handler reads the picker's text form. It assumes day, month and year sit at fixed
    ''' positions, as in the dd/MM/yyyy layout used for fechainipf.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1vp.ValueChanged
        Dim dia As String
        Dim mes As String
        Dim anyo As String
        Dim datex As String

        ' Positions 1, 4 and 7 assume the dd/MM/yyyy layout of the date's text form.
        dia = Mid(DateTimePicker1vp.Value, 1, 2)
        mes = Mid(DateTimePicker1vp.Value, 4, 2)
        anyo = Mid(DateTimePicker1vp.Value, 7, 4)
        ' datex puts year, month and day in that order, giving an eight-character text in yyyyMMdd
        ' form. Such texts sort in the same order as the dates they come from.
        datex = anyo & mes & dia
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if attached elsewhere. It reads
    ''' DateTimePicker1vp, the same picker as the handler above.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs)
        Dim dia As String
        Dim mes As String
        Dim anyo As String
        Dim datex As String

        dia = Mid(DateTimePicker1vp.Value, 1, 2)
        mes = Mid(DateTimePicker1vp.Value, 4, 2)
        anyo = Mid(DateTimePicker1vp.Value, 7, 4)
        datex = anyo & mes & dia
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4vp.SelectedIndexChanged
        ' This selects "Madrid" in the list as it was before the rebuild below. For OUTSOURCING
        ' and RIARYS the list is not rebuilt, so that selection remains.
        ComboBox2vp.SelectedItem = "Madrid"
        ' A text that matches no Case leaves valorEmpresa and the branch list as they were.
        Select Case ComboBox4vp.Text
            Case "ETT"
                ' "1" is compared with ctempresa by the company filter. The document search shows
                ' this code as 'ETT'.
                valorEmpresa = "1"
                Label10.Visible = True
                ComboBox2vp.Visible = True
                ComboBox2vp.Items.Clear()
                ' ETT offers five branches, which the mapping turns into centre codes 1, 2, 3, 19
                ' and 8.
                ComboBox2vp.Items.Add("Madrid")
                ComboBox2vp.Items.Add("Malaga")
                ComboBox2vp.Items.Add("Sevilla")
                ComboBox2vp.Items.Add("Guadalajara")
                ComboBox2vp.Items.Add("Barcelona")

            Case "OUTSOURCING"
                ' For OUTSOURCING the branch combo is hidden, but SiHayEmpresa still contains
                ' ctcentro = @centro. The centre bound is whatever the hidden combo maps to, "1"
                ' when it maps to Madrid.
                valorEmpresa = "3"
                Label10.Visible = False
                ComboBox2vp.Visible = False

            Case "ALDETALLE"
                valorEmpresa = "5"
                Label10.Visible = True
                ComboBox2vp.Visible = True
                ' ALDETALLE offers three branches, so only centre codes 1, 2 and 3 can be chosen
                ' for company 5.
                ComboBox2vp.Items.Clear()
                ComboBox2vp.Items.Clear()
                ComboBox2vp.Items.Add("Madrid")
                ComboBox2vp.Items.Add("Malaga")
                ComboBox2vp.Items.Add("Sevilla")

            Case "RIARYS"
                ' RIARYS uses code 6. The document search shows both 6 and 9 as 'RIA'.
                valorEmpresa = "6"
                Label10.Visible = False
                ComboBox2vp.Visible = False

            Case "HORECA"
                ' HORECA's list holds only Barcelona, so once it is picked, the only centre code
                ' is 8.
                valorEmpresa = "9"
                Label10.Visible = True
                ComboBox2vp.Visible = True
                ComboBox2vp.Items.Clear()
                ComboBox2vp.Items.Add("Barcelona")

        End Select


        ' Items.Clear leaves no item selected, so after switching to ETT, ALDETALLE or HORECA this
        ' reaches Case Else and valorCentro is "1" until the user picks a branch.
        Select Case ComboBox2vp.SelectedItem
            ' This mapping must match the one in both search handlers and in ComboBox2's handler.
            ' A branch added to one list and not to the mappings falls to Case Else and searches
            ' centre 1.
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
            Case Else
                valorCentro = "1"
        End Select


    End Sub

    ''' <summary>
    ''' Keeps valorCentro in step with the branch picked. The search handlers map the branch again
    ''' before querying.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2vp.SelectedIndexChanged

        ' Barcelona gives "8" and Guadalajara "19". Codes are strings because they are bound as
        ' string parameters.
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
            Case Else
                valorCentro = "1"
        End Select
    End Sub

    ''' <summary>
    ''' The document search lists reldocfol documents with a null rdestado whose contract or
    ''' novation signature is still pending. It then counts distinct workers into Label5 with a
    ''' second query built from the same fragments.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim conn As New SqlClient.SqlConnection(CadenaConexionSYDANIA)

        'Recogemos la fecha desde la que queremos buscar
        fechainipf = ""
        ' The same text cut as in the main search is used, so the date format rule there applies
        ' here too.
        fechainipf = Mid(DateTimePicker1vp.Value, 1, 10)



        ' The connection opens here without a state check. Both the list command and the count
        ' command run on it before it is closed at the end.
        conn.Open()


        Dim uaa
        ' The branch is mapped again so that @centro matches the branch currently selected, as in
        ' the main search.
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
            Case Else
                valorCentro = "1"
        End Select
        ' The same hidden check box as in the main search switches the company and branch filter.
        ' This search builds no trabajador company fragment.
        If CheckBox1VPFEMP.Checked = True Then
            SiHayEmpresa = ""
        Else
            ' These are the same parameter names as in the main search. Both commands below bind
            ' @empresa and @centro, so the fragment can appear in every part.
            SiHayEmpresa = " and ctempresa = @empresa and ctcentro = @centro"
        End If
        ' CadenaLista1n is cleared before the novation part is built, so that part's text ends
        ' with no document condition. The condition is appended to it once the loop below has
        ' built it.
        CadenaLista1n = ""

        ' The novation part of the document search starts with " union all " because it is
        ' appended after the contract SELECT. It must return the same 15 columns in the same
        ' order. Company codes 6 and 9 both map to 'RIA', and unmapped codes or centres give NULL.
        ' Unqualified dbo tables resolve in the connection's default database, while cencli and
        ' reldocfol are qualified with no3 plus ModoSG.
        Dim CONSULTA1 = " union all
Select distinct 
Case ctempresa
when '1' then 'ETT'
when '3' then 'OUT'
when '5' then 'ALD'
when '6' then 'RIA'
when '9' then 'RIA'
end as Empresa,
Case ctcentro
when '1' then 'Madrid'
when '2' then 'Málaga'
when '3' then 'Sevilla'
when '19' then 'Guadalajara'
when '8' then 'Barcelona'
end as Centro
,ctcontrato,cttrabajador,prnombrecompleto,ncfechamod as ctfechaini,
canombre,case ctcliente
when 520 then '520 ' + cclnombre
when 199 then '199 ' + cclnombre
when 268 then '268 ' + cclnombre
when 1000 then '1000 ' + cclnombre
else clnombre
end as clnombre,prtelefmovil,case when (acfnumimagen is null or acftipacc='BPDFE') then null 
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
inner join no3" & ModoSG & ".dbo.cencli on cclcodigo = ctcliente and ctempresa = cclempresa and ctcentro = cclcentro and cclcentrocliente = ctcencli
 Left outer join dbo.novacioncontra on ncempresa=ctempresa and nccentro=ctcentro and nccontrato=ctcontrato
 Left outer join dbo.accctofirma on acfempresa=ncempresa  and acfcentro=nccentro and acfcontrato=nccontrato and acftipo=ncnumrel
 and acffechaacc=(select max(acffechaacc) from dbo.accctofirma  where acfempresa=ncempresa and acfcentro=nccentro and acfcontrato=nccontrato and acftipo=ncnumrel )
 Left outer join dbo.clientes on clempresa=ctempresa and clcentro=ctcentro and clcodigo=ctcliente
 inner join  [no3" & ModoSG & "].[dbo].[reldocfol]  on ctempresa = rdempresa and [rdcontrato] = ctcontrato
 ,produc,catego,empres
 Where prempresa=ctempresa and productor=cttrabajador and ctcatepuesto=cacodigo and epempresa=ctempresa
 and (ncnumrel>1 and ncnumrel<900) and ctcentro <> '99' and (ncfechamod >= @fechaini )
  " & SiHayEmpresa & " and exists (SELECT cxempresa FROM dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato and 
 (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado <> 'E' and  praceptafirmadigital='S'
 and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='T'or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null) 
 and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from dbo.accctofirma 
 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=ncnumrel and acftipacc='FIEMP'),getdate())) 
 and rdestado is null " & CadenaLista1n & ""

        ' CadenaLista1 collects the rdiddoc OR list afresh on every click, so documents ticked for
        ' an earlier search do not carry over.
        CadenaLista1 = ""
        ' CuantosEnc counts how many checked items have a display text found in "NOVACIÓN".
        Dim CuantosEnc = 0
        Dim TipoEncontrar = "Novación"
        ' valoresDoc keeps the checked values in the same order as the generated @docN names.
        ' Position n holds the value for @doc n.
        Dim valoresDoc As New List(Of Object)

        ' Checked items are cast to DataRowView, so CheckedListBox1 must be data-bound to a
        ' DataTable or DataView with ValueMember and DisplayMember set.
        For Each enc As DataRowView In CheckedListBox1.CheckedItems
            ' The first checked item opens the list without " or ". Each later item is joined with
            ' " or ".
            If CadenaLista1 = "" Then
                ' Count is read before Add, so the suffix equals the index the value is about to
                ' get. The first item becomes @doc0, the second @doc1.
                CadenaLista1 = CadenaLista1 & " rdiddoc = @doc" & valoresDoc.Count
                ' "" & turns the ValueMember value into text, so each document id is bound as a
                ' string parameter.
                valoresDoc.Add("" & enc(CheckedListBox1.ValueMember.ToString()))
                ' ToUpper gives "NOVACIÓN", and Contains is case-sensitive. Only display texts
                ' written in upper case can match.
                If TipoEncontrar.ToUpper().Contains(enc(CheckedListBox1.DisplayMember.ToString())) Then
                    CuantosEnc = CuantosEnc + 1
                End If
            Else
                ' With two items checked, valued 7 and 12, the list becomes " rdiddoc = @doc0 or
                ' rdiddoc = @doc1" and valoresDoc holds "7" and "12".
                CadenaLista1 = CadenaLista1 & " or rdiddoc = @doc" & valoresDoc.Count
                valoresDoc.Add("" & enc(CheckedListBox1.ValueMember.ToString()))
                If TipoEncontrar.ToUpper().Contains(enc(CheckedListBox1.DisplayMember.ToString())) Then
                    CuantosEnc = CuantosEnc + 1
                End If
            End If
        Next
        ' With nothing checked, no rdiddoc condition is added, and every reldocfol document with a
        ' null rdestado that passes the other tests is listed.
        If CadenaLista1 <> "" Then
            ' The parentheses keep the OR list from binding looser than the ANDs around it. The
            ' example above becomes " and ( rdiddoc = @doc0 or rdiddoc = @doc1)".
            CadenaLista1 = " and (" & CadenaLista1 & ")"
        End If
        ' CadenaLista1n now holds the same condition, so the novation count part built later gets
        ' the document filter as well.
        CadenaLista1n = CadenaLista1
        ' The document condition is appended at the very end of the novation part. It therefore
        ' restricts that part in the same way as the contract part.
        CONSULTA1 = CONSULTA1 & CadenaLista1n

        ' Contract part of the document search, with the start date window from @fechaini to
        ' @fechasal. Its ORDER BY comes after the appended novation part, so it sorts both parts
        ' together.
        Dim consulta2 As New SqlClient.SqlCommand("Select  distinct
Case ctempresa
when '1' then 'ETT'
when '3' then 'OUT'
when '5' then 'ALD'
when '6' then 'RIA'
when '9' then 'RIA'
end as Empresa,
Case ctcentro
when '1' then 'Madrid'
when '2' then 'Málaga'
when '3' then 'Sevilla'
when '19' then 'Guadalajara'
when '8' then 'Barcelona'
end as Centro
,ctcontrato,cttrabajador,prnombrecompleto,ctfechaini,
canombre,case ctcliente
when 520 then '520 ' + cclnombre
when 199 then '199 ' + cclnombre
when 268 then '268 ' + cclnombre
when 1000 then '1000 ' + cclnombre
else clnombre
end as clnombre,prtelefmovil,case when (acfnumimagen is null or acftipacc='BPDFE') then null 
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
inner join no3" & ModoSG & ".dbo.cencli on cclcodigo = ctcliente and ctempresa = cclempresa and ctcentro = cclcentro and cclcentrocliente = ctcencli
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
 and rdestado is null " & CadenaLista1 & " " & CONSULTA1 & " 
ORDER BY prnombrecompleto,Empresa", conn)
        ' Each part compares its own date with @fechaini: ctfechaini in the contract part and
        ' ncfechamod in the novation part.
        consulta2.Parameters.AddWithValue("@fechaini", fechainipf)
        consulta2.Parameters.AddWithValue("@fechasal", "" & fechasalpf)
        ' @empresa and @centro are bound even when the filter is off and the text does not
        ' reference them.
        consulta2.Parameters.AddWithValue("@empresa", "" & valorEmpresa)
        consulta2.Parameters.AddWithValue("@centro", "" & valorCentro)
        ' The names @doc0..@docN must match the ones generated in the loop above. The index of
        ' each entry in valoresDoc is its suffix.
        For n = 0 To valoresDoc.Count - 1
            ' The novation part uses the same @doc names as the contract part. One binding per
            ' value serves both.
            consulta2.Parameters.AddWithValue("@doc" & n, valoresDoc(n))
        Next


        ' Fill runs on the connection that is already open, and the connection stays open for the
        ' count query below.
        Dim adapter2 As New SqlClient.SqlDataAdapter(consulta2)
        Dim tabla2 As New DataTable()
        adapter2.Fill(tabla2)

        ' Binding replaces the 43-column table of the main search, so the grid now has 15 columns
        ' and the layout below addresses those indexes.
        DataGridVerfir.DataSource = tabla2

        ' Layout for the 15 columns of the document search, whose indexes differ from the main
        ' search.
        DataGridVerfir.Columns(0).HeaderText = "Emp"   'Empresa
        DataGridVerfir.Columns(0).Width = 35
        ' Column 1 holds the branch name from the CASE on ctcentro. Centres outside the five
        ' listed show empty.
        DataGridVerfir.Columns(1).HeaderText = "Centro"   'Centro
        DataGridVerfir.Columns(1).Width = 65
        DataGridVerfir.Columns(2).HeaderText = "Contrato"   'Contrato
        DataGridVerfir.Columns(2).Width = 55
        ' Column 3 is cttrabajador, the worker code matched against productor in produc.
        DataGridVerfir.Columns(3).HeaderText = "SYDANIA"   'Trabajador
        DataGridVerfir.Columns(3).Width = 45
        DataGridVerfir.Columns(4).HeaderText = "Trabajador"   'Nombre del trabajador
        DataGridVerfir.Columns(4).Width = 220
        ' Column 5 is ctfechaini for contract rows and ncfechamod for novation rows.
        DataGridVerfir.Columns(5).HeaderText = "Fecha"   'Fecha
        DataGridVerfir.Columns(5).Width = 80
        DataGridVerfir.Columns(6).HeaderText = "Categoria"   'Categoria
        DataGridVerfir.Columns(6).Width = 120
        DataGridVerfir.Columns(7).HeaderText = "Cliente"   'Nombre del cliente
        DataGridVerfir.Columns(7).Width = 180
        DataGridVerfir.Columns(8).Visible = False  'Telefono movil
        ' Column 9 is enviofd, the latest EEATR date, shown under a second "Fecha" header.
        DataGridVerfir.Columns(9).HeaderText = "Fecha"  'fecha envio Doc
        DataGridVerfir.Columns(9).Width = 80
        ' Column 10 is rdiddoc, the id that the checked list filters on.
        DataGridVerfir.Columns(10).Visible = False  'Id del documento
        ' Column 11 is rddescrip, the reldocfol description of the document.
        DataGridVerfir.Columns(11).HeaderText = "Doc"   'Descripción del documento
        DataGridVerfir.Columns(11).Width = 150
        ' Column 12 is estadofd, translated from the latest action code with the same CASE as the
        ' main search.
        DataGridVerfir.Columns(12).HeaderText = "Ultimo"   'Ultimo estado Doc
        DataGridVerfir.Columns(12).Width = 100
        ' Column 13 is rdestado. Both parts require it to be null, so it carries no data.
        DataGridVerfir.Columns(13).Visible = False   'Estado del documento
        ' Column 14 is tipogrid: '0' for the contract part and the ncnumrel number as text for
        ' novations.
        DataGridVerfir.Columns(14).HeaderText = "nº"   'Número de documento
        DataGridVerfir.Columns(14).Width = 30

        ' Tints all 15 headers of this layout.
        For j = 0 To 14
            DataGridVerfir.Columns(j).HeaderCell.Style.BackColor = Color.Orange
        Next
        ' This counts document rows, not workers. A contract with several pending reldocfol
        ' documents adds one row per document.
        Label3.Text = DataGridVerfir.Rows.Count.ToString   'Los documentos


        ' Counting part for novation documents, added to the contract count by the SUM below.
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
 and (ncnumrel>1 and ncnumrel<900) and ctcentro <> '99' and (ncfechamod >= @fechaini )
  " & SiHayEmpresa & " and exists (SELECT cxempresa FROM dbo.contraxref WHERE cxempresa=ctempresa and cxcentrocontrato=ctcentro and cxcontrato=ctcontrato and 
 (cxtipoxcontra='CPD' or cxtipoxcontra='CSE'))
 and ctestado <> 'E' and  praceptafirmadigital='S'
 and (cttipofirmadigitalctolab ='W' or cttipofirmadigitalctolab ='T'or cttipofirmadigitalctolab ='C' or cttipofirmadigitalctolab is null) 
 and ( acfnumimagen is not null and acftipacc<>'BPDFE' and acftipacc<>'RETRA' and acftipacc<>'ACPDF'
 and acffechaacc <> isnull((select max(acffechaacc) from dbo.accctofirma 
 where acfempresa=ctempresa and acfcentro=ctcentro and acfcontrato=ctcontrato and acftipo=ncnumrel and acftipacc='FIEMP'),getdate())) 
 and rdestado is null " & CadenaLista1n & ""


        ' The total adds the distinct worker counts of the contract part and the novation part
        ' separately. A worker with one pending contract document and one pending novation
        ' document therefore contributes 2, not 1.
        Dim consultan4 As New SqlClient.SqlCommand("Select  SUM(cuantos) as total from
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
 and rdestado is null " & CadenaLista1 & "  " & CadenaLista1o2 & ") as na", conn)
        ' The count query binds the same parameters as the list query. The fragments it reuses
        ' reference all of them.
        consultan4.Parameters.AddWithValue("@fechaini", fechainipf)
        consultan4.Parameters.AddWithValue("@fechasal", "" & fechasalpf)
        consultan4.Parameters.AddWithValue("@empresa", "" & valorEmpresa)
        consultan4.Parameters.AddWithValue("@centro", "" & valorCentro)
        ' The same @docN names are rebound here, because the count parts reuse both CadenaLista1
        ' and CadenaLista1n.
        For n = 0 To valoresDoc.Count - 1
            consultan4.Parameters.AddWithValue("@doc" & n, valoresDoc(n))
        Next
        ' This query also runs on the open connection, which is closed after Label5 is set.
        Dim adapter4 As New SqlClient.SqlDataAdapter(consultan4)
        Dim tabla4 As New DataTable()
        adapter4.Fill(tabla4)
        ' Each COUNT without GROUP BY returns one row even when nothing matches. The SUM therefore
        ' sees at least one value and Rows(0) always exists.
        Label5.Text = Convert.ToString(tabla4.Rows(0).Item("total"))
        ' The connection is closed after both commands have run. Both tables stay filled without
        ' it.
        conn.Close()

        Me.Cursor = System.Windows.Forms.Cursors.Default


    End Sub

    ''' <summary>
    ''' Column 26 is trtelefmovil only in the 43-column layout from the main search. The document
    ''' search binds 15 columns, where the mobile phone is column 8.
    ''' </summary>
    Private Sub DataGridVerfir_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridVerfir.CellContentClick
        ' More than 26 columns means the 43-column layout of the main search is bound. Otherwise
        ' the 15-column document layout is assumed.
        If DataGridVerfir.ColumnCount > 26 Then
            ' The phone is read from the row holding the current cell and stored in a shared
            ' variable before the Telefono form is shown.
            AsignacionVariables.TELEFONO = Convert.ToString(DataGridVerfir.CurrentRow.Cells(26).Value)
        Else
            AsignacionVariables.TELEFONO = Convert.ToString(DataGridVerfir.CurrentRow.Cells(8).Value)
        End If
        ' Show is called on every click of a cell's content, including cells in rows with no
        ' phone, which store an empty string.
        Telefono.Show()
    End Sub

    ''' <summary>
    ''' This handler only shows the panel, labels and branch combo when the box is checked.
    ''' Unchecking it leaves them visible.
    ''' </summary>
    Private Sub CheckBox1PFR_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1PFR.CheckedChanged
        If Me.CheckBox1PFR.Checked = True Then
            Me.Panel4VPFC.Visible = True
            Me.Label8VPFC.Visible = True
            Me.Label10.Visible = True
            Me.ComboBox2vp.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Export to a new Excel workbook. Only visible grid columns are copied, in grid order. Headers
    ''' go in row 7 and data starts at row 8, below the title and logo.
    ''' </summary>
    Private Sub PictureBox1_Click_1(sender As Object, e As EventArgs) Handles PictureBox1vfc.Click
        ' A new Excel instance is started for each export, so every click opens a separate Excel
        ' process.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim exapp As New Microsoft.Office.Interop.Excel.Application
        Dim exlib As Microsoft.Office.Interop.Excel.Workbook
        Dim exhoja As Microsoft.Office.Interop.Excel.Worksheet
        exlib = exapp.Workbooks.Add

        ' Worksheets.Add with no arguments inserts a new sheet before the active one. The new
        ' sheet becomes the one written to.
        exhoja = exlib.Worksheets.Add()

        ' The column and row counts come from the grid, so the export follows whichever layout,
        ' main search or document search, is bound at the moment.
        Dim columnas As Integer = DataGridVerfir.ColumnCount
        Dim filas As Integer = DataGridVerfir.RowCount
        Dim columnadestino As Integer = 1
        Dim filadestino As Integer

        ' columnadestino advances only for visible columns, so hidden columns leave no gaps in the
        ' sheet.
        For i As Integer = 1 To columnas
            ' Grid columns are indexed from 0 while Excel cells are indexed from 1, hence i - 1.
            If DataGridVerfir.Columns(i - 1).Visible Then
                exhoja.Cells.Item(7, columnadestino) = DataGridVerfir.Columns(i - 1).HeaderText.ToString
                exhoja.Cells(7, columnadestino).Interior.Color() = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightSeaGreen)
                exhoja.Cells(7, columnadestino).Font.Bold() = True
                columnadestino = columnadestino + 1
            End If
        Next

        ' filadestino starts at sheet column 1 for the first grid row.
        filadestino = 1

        ' filadestino is used here as the destination column counter and is reset to 1 for each
        ' grid row.
        For j As Integer = 0 To filas - 1
            For a As Integer = 0 To columnas - 1
                ' Visibility is tested for every cell, so the data columns line up with the
                ' headers written above.
                If DataGridVerfir.Columns(a).Visible Then
                    ' Grid row 0 goes to sheet row 8, directly under the headers in row 7.
                    exhoja.Cells.Item(j + 8, filadestino) = DataGridVerfir.Rows(j).Cells(a).Value
                    filadestino = filadestino + 1
                End If
            Next
            ' Resetting to column 1 starts the next grid row at the left edge of the sheet.
            filadestino = 1

        Next

        ' Row 7 is bold as a whole, which repeats the per-cell bold set in the header loop.
        exhoja.Rows(7).Font.Bold = 1
        exhoja.Rows(7).HorizontalAlignment = 3
        ' AutoFit runs after all values are written, so column widths follow the longest header or
        ' value.
        exhoja.Columns.AutoFit()

        'Para ponerle foto entro
        Dim rango As Object
        Dim ancho As Double
        Dim posicionX As Single
        Dim alto As Double
        Dim posicionY As Single
        ' rango is the top-left cell, used to measure column A's width and row 1's height.
        rango = exhoja.Cells(1, 1)

        ' ancho is column A's width in points, taken as the left edge of B minus the left edge of
        ' A.
        ancho = rango.Offset(0, 1).Left - rango.Left
        ' If column A is 48 points wide, posicionX is 0 + 24 - 120 = -96, which the clamp below
        ' raises to 1.
        posicionX = rango.Left + (ancho / 2) - 120

        If posicionX < 1 Then
            posicionX = 1
        End If

        ' alto is row 1's height in points, taken as the top of row 2 minus the top of row 1.
        alto = rango.Offset(1, 0).Top - rango.Top
        ' If row 1 is 15 points high, posicionY is 0 + 7.5 - 77.5 = -70, which the clamp below
        ' raises to 1.
        posicionY = rango.Top + (alto / 2) - 77.5

        If posicionY < 1 Then
            posicionY = 1
        End If

        ' The title goes in D3, beside the logo placed at the top left.
        With exhoja.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With

        ' The title text is written after its font is set. Row 3 sits above the header row 7, so
        ' the title never overlaps the table.
        exhoja.Cells(3, 4).value = "Pendientes de firma"

        ' The logo resource is written in the temporary folder on every export, replacing the
        ' previous file.
        Dim imagen As String = System.IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        ' Save writes the embedded image to that path, so AddPicture can load it from a file.
        My.Resources.logopegatina2.Save(imagen)
        ' The picture is placed at 5,5 points with a size of 100 by 50 points. It covers the top
        ' rows, which is why the table starts at row 7.
        exhoja.Shapes.AddPicture(imagen, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)

        ' Excel is left open and visible with an unsaved workbook; the user decides whether to
        ' save it.
        exapp.Application.Visible = True
        exhoja = Nothing
        exlib = Nothing
        ' Clearing the references releases them on the .NET side only. Excel keeps running with
        ' the workbook open.
        exapp = Nothing
        ' The cursor is restored once Excel is visible.
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' The load handler does no work. The combos and check boxes keep their designer state until
    ''' the user changes them.
    ''' </summary>
    Private Sub PendienteDeFIrma_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
