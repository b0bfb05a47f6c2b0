' Compares, for one company, branch, year and month, the summed payroll values per worker,
' contract and concept against the invoiced units for the same client, sub-client, worker and CPD.
' It lists in DataGridPETT1 the concepts whose difference is non-zero or that have no invoiced
' units. The user types a client code and presses Enter, which checks the employee's assignments
' and looks up the client name; clicking ListBox3VPETT then fills the sub-client combo, and
' clicking PictureBox2 runs the comparison. Company and branch codes flow through valorEmpresa and
' valorCentro, the client through TextBox11VPETT and Cli, and the allowed sub-clients through the
' cadenitaA field. Payroll, client and invoice data are read through ConexionSYDANIA, employee
' assignments through ConexionPrivavia, and varAutorizado = "S" lifts every assignment check.
Imports System.Data.SqlClient

Public Class controlComparacion

    ''' <summary>
    ''' Both connections are built once per form from the connection strings in AsignacionVariables;
    ''' each SqlDataAdapter.Fill below opens a closed connection and closes it again, so no handler
    ''' has to open them first.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    ''' <summary>
    ''' Holds whatever table is currently bound to DataGridPETT1 so its rows can be emptied before a
    ''' new comparison runs.
    ''' </summary>
    Dim dtLimpia As New DataTable
    Dim cadenita = ""
    Dim cadenita3 = ""
    Dim cadenita4 = ""
    Dim cadenita2 = ""
    ''' <summary>
    ''' cadenitaA holds sub-client filter text of the form " AND ( cclCENTROCLIENTE = 'x'  or ...
    ''' )", built from the allowed sub-clients in the Enter handler and in ListBox3_Click;
    ''' ListBox3_Click clears it at its start and again at its end.
    ''' </summary>
    Dim cadenitaA = ""


    ''' <summary>
    ''' Runs the comparison: resolves the branch and company codes, checks the client assignment,
    ''' builds the period and client filters, runs the UNION ALL query on ConexionSYDANIA, binds and
    ''' labels the grid and colours the difference column. Every exit path puts the default cursor
    ''' back.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Me.Cursor = Cursors.WaitCursor
        ' An unlisted branch, including no selection, falls back to "1", so a comparison always
        ' has a branch code; the Enter handler has no such default and keeps the previous
        ' valorCentro.
        Select Case ComboBox2VPETT.SelectedItem
            Case "Madrid"
                valorCentro = "1"
            Case "Guadalajara"
                valorCentro = "19"
            Case "Malaga"
                valorCentro = "2"
            Case "Sevilla"
                valorCentro = "3"
            Case "Servicios internos"
                valorCentro = "99"
            Case "Barcelona"
                valorCentro = "8"
            Case "Bilbao"
                valorCentro = "48"
            Case "Valencia"
                valorCentro = "46"
            Case Else
                valorCentro = "1"
        End Select

        ' Emptying the previous result first means the grid shows nothing stale if the
        ' authorization check or the query below stops early; an unbound grid gives Nothing and
        ' the clear is skipped.
        dtLimpia = DataGridPETT1.DataSource()
        If Not dtLimpia Is Nothing Then dtLimpia.Rows.Clear()

        ' There is no Case Else, so an unlisted or empty selection leaves valorEmpresa at its
        ' earlier value; the If(valorEmpresa, "") used for every parameter turns a never-set value
        ' into an empty string so the parameter is still supplied.
        Select Case ComboBox4VPETT.SelectedItem
            Case "ETT"
                valorEmpresa = "1"
            Case "OUTSOURCING"
                valorEmpresa = "3"
            Case "ALDETALLE"
                valorEmpresa = "5"
            Case "GALVONOR"
                valorEmpresa = "6"
            Case "HORECA"
                valorEmpresa = "9"
        End Select
        ' Without varAutorizado only a client assigned to the employee in this company and
        ' branch may be compared, as the Enter on the client code checks; an empty code is refused.
        If varAutorizado <> "S" Then
            ' Runs on ConexionPrivavia and matches employee, client, company and branch together,
            ' so a single assignment row is enough to pass.
            Dim SqlComandoAsig As New SqlCommand("select IDCLIENTE from DETALLEEMPLEADOS where IDEMPLEADO = @idempleado and IDCLIENTE = @cli and EMPRESA = @empresa and centro = @centro", ConexionPrivavia)
            SqlComandoAsig.Parameters.AddWithValue("@idempleado", IDEmpleado)
            SqlComandoAsig.Parameters.AddWithValue("@cli", TextBox11VPETT.Text)
            SqlComandoAsig.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            SqlComandoAsig.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            Dim dtAsig As New DataTable
            ' A connection failure shows its message and ends the handler before any comparison
            ' query runs.
            Try
                Dim resultadoAsig As New SqlDataAdapter(SqlComandoAsig)
                resultadoAsig.Fill(dtAsig)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            If TextBox11VPETT.Text = "" OrElse dtAsig.Rows.Count = 0 Then
                MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' sqlMes filters the invoiced movements on movtos.mvfecha and also pins mvempresa and
        ' mvcentro to the chosen company and branch; the year is the selected text of
        ' ComboBox5PETT. Example: year Y with MARZO gives " AND YEAR(mvfecha) = 'Y' AND mvempresa
        ' = @empresa AND mvcentro = @centro  AND MONTH(mvfecha) = '3'".
        Dim sqlMes = ""
        If sqlMes = "" Then
            sqlMes = " AND YEAR(mvfecha) = '" & ComboBox5PETT.SelectedItem & "' AND mvempresa = @empresa AND mvcentro = @centro "
        Else
            sqlMes = sqlMes & " AND YEAR(mvfecha) = '" & ComboBox5PETT.SelectedItem & "'"
        End If
        ' A month text matching none of the twelve names adds no month clause, so the whole
        ' selected year is compared.
        Select Case ComboBox7PETT.SelectedItem
            Case "ENERO"
                If sqlMes = "" Then
                    sqlMes = " AND MONTH(mvfecha) = '1'"
                Else
                    sqlMes = sqlMes & " AND MONTH(mvfecha) = '1'"
                End If
            Case "FEBRERO"
                If sqlMes = "" Then
                    sqlMes = " AND MONTH(mvfecha) = '2'"
                Else
                    sqlMes = sqlMes & " AND MONTH(mvfecha) = '2'"
                End If
            Case "MARZO"
                If sqlMes = "" Then
                    sqlMes = " AND MONTH(mvfecha) = '3'"
                Else
                    sqlMes = sqlMes & " AND MONTH(mvfecha) = '3'"
                End If
            Case "ABRIL"
                If sqlMes = "" Then
                    sqlMes = " AND MONTH(mvfecha) = '4'"
                Else
                    sqlMes = sqlMes & " AND MONTH(mvfecha) = '4'"
                End If
            Case "MAYO"
                If sqlMes = "" Then
                    sqlMes = " AND MONTH(mvfecha) = '5'"
                Else
                    sqlMes = sqlMes & " AND MONTH(mvfecha) = '5'"
                End If
            Case "JUNIO"
                If sqlMes = "" Then
                    sqlMes = " AND MONTH(mvfecha) = '6'"
                Else
                    sqlMes = sqlMes & " AND MONTH(mvfecha) = '6'"
                End If
            Case "JULIO"
                If sqlMes = "" Then
                    sqlMes = " AND MONTH(mvfecha) = '7'"
                Else
                    sqlMes = sqlMes & " AND MONTH(mvfecha) = '7'"
                End If
            Case "AGOSTO"
                If sqlMes = "" Then
                    sqlMes = " AND MONTH(mvfecha) = '8'"
                Else
                    sqlMes = sqlMes & " AND MONTH(mvfecha) = '8'"
                End If
            Case "SEPTIEMBRE"
                If sqlMes = "" Then
                    sqlMes = " AND MONTH(mvfecha) = '9'"
                Else
                    sqlMes = sqlMes & " AND MONTH(mvfecha) = '9'"
                End If
            Case "OCTUBRE"
                If sqlMes = "" Then
                    sqlMes = " AND MONTH(mvfecha) = '10'"
                Else
                    sqlMes = sqlMes & " AND MONTH(mvfecha) = '10'"
                End If
            Case "NOVIEMBRE"
                If sqlMes = "" Then
                    sqlMes = " AND MONTH(mvfecha) = '11'"
                Else
                    sqlMes = sqlMes & " AND MONTH(mvfecha) = '11'"
                End If
            Case "DICIEMBRE"
                If sqlMes = "" Then
                    sqlMes = " AND MONTH(mvfecha) = '12'"
                Else
                    sqlMes = sqlMes & " AND MONTH(mvfecha) = '12'"
                End If
        End Select

        ' sqlMes2 applies the same year and month to the payroll values (varvar.vvfecha, alias xx)
        ' so both sides of the comparison cover one period; company and branch for this side come
        ' from the main query's own WHERE.
        Dim sqlMes2 = ""
        If sqlMes2 = "" Then
            sqlMes2 = " AND YEAR(xx.vvfecha) = '" & ComboBox5PETT.SelectedItem & "' "
        Else
            sqlMes2 = sqlMes2 & " AND YEAR(xx.vvfecha) = '" & ComboBox5PETT.SelectedItem & "'"
        End If
        Select Case ComboBox7PETT.SelectedItem
            Case "ENERO"
                If sqlMes2 = "" Then
                    sqlMes2 = " AND MONTH(xx.vvfecha) = '1'"
                Else
                    sqlMes2 = sqlMes2 & " AND MONTH(xx.vvfecha) = '1'"
                End If
            Case "FEBRERO"
                If sqlMes2 = "" Then
                    sqlMes2 = " AND MONTH(xx.vvfecha) = '2'"
                Else
                    sqlMes2 = sqlMes2 & " AND MONTH(xx.vvfecha) = '2'"
                End If
            Case "MARZO"
                If sqlMes2 = "" Then
                    sqlMes2 = " AND MONTH(xx.vvfecha) = '3'"
                Else
                    sqlMes2 = sqlMes2 & " AND MONTH(xx.vvfecha) = '3'"
                End If
            Case "ABRIL"
                If sqlMes2 = "" Then
                    sqlMes2 = " AND MONTH(xx.vvfecha) = '4'"
                Else
                    sqlMes2 = sqlMes2 & " AND MONTH(xx.vvfecha) = '4'"
                End If
            Case "MAYO"
                If sqlMes2 = "" Then
                    sqlMes2 = " AND MONTH(xx.vvfecha) = '5'"
                Else
                    sqlMes2 = sqlMes2 & " AND MONTH(xx.vvfecha) = '5'"
                End If
            Case "JUNIO"
                If sqlMes2 = "" Then
                    sqlMes2 = " AND MONTH(xx.vvfecha) = '6'"
                Else
                    sqlMes2 = sqlMes2 & " AND MONTH(xx.vvfecha) = '6'"
                End If
            Case "JULIO"
                If sqlMes2 = "" Then
                    sqlMes2 = " AND MONTH(xx.vvfecha) = '7'"
                Else
                    sqlMes2 = sqlMes2 & " AND MONTH(xx.vvfecha) = '7'"
                End If
            Case "AGOSTO"
                If sqlMes2 = "" Then
                    sqlMes2 = " AND MONTH(xx.vvfecha) = '8'"
                Else
                    sqlMes2 = sqlMes2 & " AND MONTH(xx.vvfecha) = '8'"
                End If
            Case "SEPTIEMBRE"
                If sqlMes2 = "" Then
                    sqlMes2 = " AND MONTH(xx.vvfecha) = '9'"
                Else
                    sqlMes2 = sqlMes2 & " AND MONTH(xx.vvfecha) = '9'"
                End If
            Case "OCTUBRE"
                If sqlMes2 = "" Then
                    sqlMes2 = " AND MONTH(xx.vvfecha) = '10'"
                Else
                    sqlMes2 = sqlMes2 & " AND MONTH(xx.vvfecha) = '10'"
                End If
            Case "NOVIEMBRE"
                If sqlMes2 = "" Then
                    sqlMes2 = " AND MONTH(xx.vvfecha) = '11'"
                Else
                    sqlMes2 = sqlMes2 & " AND MONTH(xx.vvfecha) = '11'"
                End If
            Case "DICIEMBRE"
                If sqlMes2 = "" Then
                    sqlMes2 = " AND MONTH(xx.vvfecha) = '12'"
                Else
                    sqlMes2 = sqlMes2 & " AND MONTH(xx.vvfecha) = '12'"
                End If
        End Select
        ' The client filter is added whenever TextBox11VPETT has text; the sub-client filter only
        ' when ComboBox3VPETT shows text, which ListBox3_Click leaves blank after loading it, so
        ' by default every sub-client of the client is compared.
        Dim sqlclientes = ""
        If TextBox11VPETT.Text <> "" Then
            If sqlclientes = "" Then
                sqlclientes = " and ctcliente = @ctcliente"
            Else
                sqlclientes = sqlclientes & " and ctcliente = @ctcliente"
            End If
        End If
        If ComboBox3VPETT.Text <> "" Then
            ' CLI2 takes the sub-client code; the query reads the same SelectedValue through
            ' @ctcencli below.
            CLI2 = ComboBox3VPETT.SelectedValue
            If sqlclientes = "" Then
                sqlclientes = " and ctcencli = @ctcencli "
            Else
                sqlclientes = sqlclientes & " and ctcencli = @ctcencli "
            End If
        End If

        ' Each UNION half groups payroll rows by worker, contract, CPD, client, sub-client and
        ' payroll concept, summing vvvalor as Nomina. conceptofac maps the payroll concept to the
        ' invoicing concept through the CASE (e.g. '4' becomes '3'; unlisted codes pass through
        ' unchanged). The correlated subquery sums invoiced (mvfacturada = 'S') mvunidad from
        ' movtos in the no3 database chosen by ModoSG for that concept, client, sub-client, worker
        ' and CPD; sqlMes fixes every column it groups by, so it yields one row or none.
        ' diferencia = Nomina - facturadas.
        Dim SqlComandoLINEAS As New SqlCommand("SELECT contra.ctcliente,clnombre, contra.ctcencli,cclnombre,contra.cttrabajador, trnombrecompleto,contra.ctcpd,contra.ctcontrato,
case xx.vvcodigo
 when '90103' then '1'
 when '90112' then '25'
 when '4' then '3'
 when '7' then '4'
 when '40' then '26'
 when '33333' then '3333'
 when '90003' then '11'
 when '34' then '14'
 else xx.vvcodigo
 end as conceptofac
 ,(SELECT  sum(mvunidad) as cantidad
  FROM [no3" & ModoSG & "].[dbo].[movtos]
  where  mvfacturada = 'S' and [mvconcepto] =
   case xx.vvcodigo
 when '90103' then '1'
 when '90112' then '25'
 when '4' then '3'
 when '7' then '4'
 when '40' then '26'
 when '33333' then '3333'
 when '90003' then '11'
 when '34' then '14'
 else xx.vvcodigo
 end
  and ((mvcliente = ctcliente and mvcencli = ctcencli and mvtrabajador = cttrabajador and mvcpd = ctcpd )  )   " & sqlMes & "
  group by [mvempresa],[mvcentro],[mvconcepto]
      ,[mvcliente],[mvcencli]) as facturadas,xx.vvcodigo as conceptonom, CAST(SUM(xx.vvvalor) AS numeric(10, 4)) AS Nomina, 
	  CAST(SUM(xx.vvvalor) AS numeric(10, 4)) -
(SELECT  sum(mvunidad) as cantidad
  FROM [no3" & ModoSG & "].[dbo].[movtos]
  where  mvfacturada = 'S' and [mvconcepto] =
   case xx.vvcodigo
 when '90103' then '1'
 when '90112' then '25'
 when '4' then '3'
 when '7' then '4'
 when '40' then '26'
 when '33333' then '3333'
 when '90003' then '11'
 when '34' then '14'
 else xx.vvcodigo
 end
  and ((mvcliente = ctcliente and mvcencli = ctcencli  and mvtrabajador = cttrabajador and mvcpd = ctcpd)  ) " & sqlMes & "
  group by [mvempresa],[mvcentro],[mvconcepto]
      ,[mvcliente],[mvcencli]) as diferencia
FROM            varvar as xx INNER JOIN
                         contra ON xx.vvempresa = contra.ctempresa AND xx.vvcentro = contra.ctcentro AND xx.vvcontrato = contra.ctcontrato
						 AND xx.vvtrabajador = contra.cttrabajador
  inner join clientes on ctcliente = clcodigo and
  clempresa = ctempresa and ctcentro = clcentro inner join cencli on cclempresa = ctempresa and cclcentro = ctcentro and cclcodigo = ctcliente and 
  ctcencli = cclcentrocliente inner join trabajador on trempresa = ctempresa and cttrabajador = trtrabajador
WHERE        (xx.vvempresa = @empresa) AND (xx.vvcentro = @centro) " & sqlMes2 & "
" & sqlclientes & "
GROUP BY xx.vvcodigo, contra.ctcliente,clnombre, contra.ctcencli,cclnombre,contra.cttrabajador,contra.ctcontrato,contra.ctcpd,trnombrecompleto
 having CAST(SUM(xx.vvvalor) AS numeric(10, 4)) -
(SELECT  sum(mvunidad) as cantidad
  FROM [no3" & ModoSG & "].[dbo].[movtos]
  where  mvfacturada = 'S' and [mvconcepto] =
   case xx.vvcodigo
 when '90103' then '1'
 when '90112' then '25'
 when '4' then '3'
 when '7' then '4'
 when '40' then '26'
 when '33333' then '3333'
 when '90003' then '11'
 when '34' then '14'
 else xx.vvcodigo
 end
  and ((mvcliente = ctcliente and mvcencli = ctcencli  and mvtrabajador = cttrabajador and mvcpd = ctcpd)  ) " & sqlMes & "
  group by [mvempresa],[mvcentro],[mvconcepto]
      ,[mvcliente],[mvcencli]) <> 0
  union all
  SELECT contra.ctcliente,clnombre, contra.ctcencli,cclnombre,contra.cttrabajador, trnombrecompleto,contra.ctcpd,contra.ctcontrato,
case xx.vvcodigo
 when '90103' then '1'
 when '90112' then '25'
 when '4' then '3'
 when '7' then '4'
 when '40' then '26'
 when '33333' then '3333'
 when '90003' then '11'
 when '34' then '14'
 else xx.vvcodigo
 end as conceptofac
 ,(SELECT  sum(mvunidad) as cantidad
  FROM [no3" & ModoSG & "].[dbo].[movtos]
  where  mvfacturada = 'S' and [mvconcepto] =
   case xx.vvcodigo
 when '90103' then '1'
 when '90112' then '25'
 when '4' then '3'
 when '7' then '4'
 when '40' then '26'
 when '33333' then '3333'
 when '90003' then '11'
 when '34' then '14'
 else xx.vvcodigo
 end
  and ((mvcliente = ctcliente and mvcencli = ctcencli and mvtrabajador = cttrabajador and mvcpd = ctcpd )  )   " & sqlMes & "
  group by [mvempresa],[mvcentro],[mvconcepto]
      ,[mvcliente],[mvcencli]) as facturadas,xx.vvcodigo as conceptonom, CAST(SUM(xx.vvvalor) AS numeric(10, 4)) AS Nomina, 
	  CAST(SUM(xx.vvvalor) AS numeric(10, 4)) -
(SELECT  sum(mvunidad) as cantidad
  FROM [no3" & ModoSG & "].[dbo].[movtos]
  where  mvfacturada = 'S' and [mvconcepto] =
   case xx.vvcodigo
 when '90103' then '1'
 when '90112' then '25'
 when '4' then '3'
 when '7' then '4'
 when '40' then '26'
 when '33333' then '3333'
 when '90003' then '11'
 when '34' then '14'
 else xx.vvcodigo
 end
  and ((mvcliente = ctcliente and mvcencli = ctcencli  and mvtrabajador = cttrabajador and mvcpd = ctcpd)  ) " & sqlMes & "
  group by [mvempresa],[mvcentro],[mvconcepto]
      ,[mvcliente],[mvcencli]) as diferencia
FROM            varvar as xx INNER JOIN
                         contra ON xx.vvempresa = contra.ctempresa AND xx.vvcentro = contra.ctcentro AND xx.vvcontrato = contra.ctcontrato
						 AND xx.vvtrabajador = contra.cttrabajador
  inner join clientes on ctcliente = clcodigo and
  clempresa = ctempresa and ctcentro = clcentro inner join cencli on cclempresa = ctempresa and cclcentro = ctcentro and cclcodigo = ctcliente and 
  ctcencli = cclcentrocliente inner join trabajador on trempresa = ctempresa and cttrabajador = trtrabajador
WHERE        (xx.vvempresa = @empresa) AND (xx.vvcentro = @centro) " & sqlMes2 & "
" & sqlclientes & "
GROUP BY xx.vvcodigo, contra.ctcliente,clnombre, contra.ctcencli,cclnombre,contra.cttrabajador,contra.ctcontrato,contra.ctcpd,trnombrecompleto
 having CAST(SUM(xx.vvvalor) AS numeric(10, 4)) -
(SELECT  sum(mvunidad) as cantidad
  FROM [no3" & ModoSG & "].[dbo].[movtos]
  where  mvfacturada = 'S' and [mvconcepto] =
   case xx.vvcodigo
 when '90103' then '1'
 when '90112' then '25'
 when '4' then '3'
 when '7' then '4'
 when '40' then '26'
 when '33333' then '3333'
 when '90003' then '11'
 when '34' then '14'
 else xx.vvcodigo
 end
  and ((mvcliente = ctcliente and mvcencli = ctcencli  and mvtrabajador = cttrabajador and mvcpd = ctcpd)  ) " & sqlMes & "
  group by [mvempresa],[mvcentro],[mvconcepto]
      ,[mvcliente],[mvcencli]) is null ORDER BY clnombre, cclnombre", ConexionSYDANIA)
        ' The first half of the UNION ALL keeps groups with a non-zero difference; the second
        ' keeps groups with no invoiced units, where the subquery is NULL and so are facturadas
        ' and diferencia. Groups whose units match exactly appear in neither half. Example: Nomina
        ' 8.0000 with 6 invoiced units gives diferencia 2 from the first half; a concept with no
        ' invoiced movement comes from the second half with diferencia NULL.
        SqlComandoLINEAS.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        SqlComandoLINEAS.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        ' @ctcliente and @ctcencli are always supplied even when sqlclientes does not reference
        ' them, which SQL Server accepts; Convert.ToString turns a Nothing SelectedValue into an
        ' empty string.
        SqlComandoLINEAS.Parameters.AddWithValue("@ctcliente", TextBox11VPETT.Text)
        SqlComandoLINEAS.Parameters.AddWithValue("@ctcencli", Convert.ToString(ComboBox3VPETT.SelectedValue))
        Dim resultadoLINEAS As New SqlDataAdapter(SqlComandoLINEAS)
        Dim dtLINEAS As New DataTable
        Try
            resultadoLINEAS.Fill(dtLINEAS)
            DataGridPETT1.Columns.Clear()
            DataGridPETT1.DataSource = dtLINEAS
            DataGridPETT1.Columns(0).HeaderText = "IDCli"
            DataGridPETT1.Columns(0).Width = 40
            DataGridPETT1.Columns(1).HeaderText = "Cliente"
            DataGridPETT1.Columns(1).Width = 150
            DataGridPETT1.Columns(2).HeaderText = "IDSC"
            DataGridPETT1.Columns(2).Width = 40
            DataGridPETT1.Columns(3).HeaderText = "SubCliente"
            DataGridPETT1.Columns(3).Width = 150
            DataGridPETT1.Columns(4).HeaderText = "IDTra"
            DataGridPETT1.Columns(4).Width = 40
            DataGridPETT1.Columns(5).HeaderText = "Trabajador"
            DataGridPETT1.Columns(5).Width = 180
            DataGridPETT1.Columns(6).HeaderText = "CPD"
            DataGridPETT1.Columns(6).Width = 80
            DataGridPETT1.Columns(7).HeaderText = "Contrato"
            DataGridPETT1.Columns(7).Width = 80
            DataGridPETT1.Columns(8).HeaderText = "C.Factu"
            DataGridPETT1.Columns(8).Width = 50
            DataGridPETT1.Columns(9).HeaderText = "H.Factu"
            DataGridPETT1.Columns(9).Width = 50
            DataGridPETT1.Columns(10).HeaderText = "C.Nomina"
            DataGridPETT1.Columns(10).Width = 50
            DataGridPETT1.Columns(11).HeaderText = "H.Nomina"
            DataGridPETT1.Columns(11).Width = 50
            DataGridPETT1.Columns(12).HeaderText = "Diferencia"
            DataGridPETT1.Columns(12).Width = 80
            For i = 0 To 12
                DataGridPETT1.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            ' A query error shows the server message and ends the handler; the grid keeps its
            ' previous table, already emptied above.
            MsgBox("No se ha podido obtener los clientes disponibles" & vbNewLine & ex.Message)
            Me.Cursor = Cursors.Default
            sqlMes2 = ""
            sqlMes = ""
            Exit Sub
        End Try
        ' Each cell is found by the column name "diferencia", which auto-generation takes from the
        ' query alias and which the header text change does not touch. The trimmed text is
        ' converted back to a number for each comparison: 2 gives purple with white text, -2 green
        ' with white text, 0 light sky blue; a NULL from the second UNION half stays unstyled.
        For Each row As DataGridViewRow In DataGridPETT1.Rows
            If row.Cells("diferencia").Value Is DBNull.Value Then
            Else
                If Trim(CStr(row.Cells("diferencia").Value)) > 0 Then
                    row.Cells("diferencia").Style.BackColor = Color.Purple
                    row.Cells("diferencia").Style.ForeColor = Color.White
                End If
                If Trim(CStr(row.Cells("diferencia").Value)) < 0 Then
                    row.Cells("diferencia").Style.BackColor = Color.Green
                    row.Cells("diferencia").Style.ForeColor = Color.White
                End If
                If Trim(CStr(row.Cells("diferencia").Value)) = 0 Then
                    row.Cells("diferencia").Style.BackColor = Color.LightSkyBlue
                End If
            End If
        Next
        sqlMes2 = ""
        sqlMes = ""
        ConexionPrivavia.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' On Enter, validates the typed client code: unless varAutorizado is "S" it checks the
    ''' employee's assignments and collects the assigned sub-clients into cadenitaA, then looks up
    ''' the unblocked client on ConexionSYDANIA, shows its name in TextBox8VPETT, stores the code in
    ''' Cli and moves focus to ListBox3VPETT. Other keys pass through untouched.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11VPETT.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            Me.Cursor = Cursors.WaitCursor

            ' An empty code swallows the Enter and only moves focus to the name box.
            If TextBox11VPETT.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8VPETT
            Else


                ' With no Case Else, an unlisted branch keeps the previous valorCentro;
                ' valorEmpresa is used as last set by ComboBox4VPETT_SelectedIndexChanged or by
                ' the comparison.
                Select Case ComboBox2VPETT.SelectedItem
                    Case "Madrid"
                        valorCentro = "1"
                    Case "Guadalajara"
                        valorCentro = "19"
                    Case "Malaga"
                        valorCentro = "2"
                    Case "Sevilla"
                        valorCentro = "3"
                    Case "Servicios internos"
                        valorCentro = "99"
                    Case "Barcelona"
                        valorCentro = "8"
                    Case "Bilbao"
                        valorCentro = "48"
                    Case "Valencia"
                        valorCentro = "46"
                End Select

                ' miscli counts assignment rows matching the code, company and branch and gates
                ' the client lookup below; authorized users get 1 without any check.
                Dim miscli As Integer = 0
                cadenitaA = ""

                If varAutorizado = "S" Then
                    miscli = 1
                Else

                    ' This lists the client and sub-client pairs assigned to the current employee.
                    ' It runs on the Privavia connection and joins tables in the no3 database
                    ' chosen by ModoSG.
                    Dim SqlComandoTodos As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                    SqlComandoTodos.Parameters.AddWithValue("@idempleado", IDEmpleado)

                    Dim resultadoTodos As New SqlDataAdapter(SqlComandoTodos)
                    Dim dtTodos As New DataTable
                    Try
                        resultadoTodos.Fill(dtTodos)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    ' Having no assignment at all gets its own message, distinct from having
                    ' assignments that do not include this client.
                    If dtTodos.Rows.Count = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

                    ' Matching is an exact text comparison on code, company and branch, so the
                    ' typed code must equal the stored value's text (e.g. "07" does not match
                    ' "7"). Each match adds its sub-client: sub-clients 2 and 5 give "
                    ' cclCENTROCLIENTE = '2'  or cclCENTROCLIENTE = '5' ", wrapped as " AND (...)"
                    ' below.
                    For i = 0 To dtTodos.Rows.Count - 1
                        If TextBox11VPETT.Text = Convert.ToString(dtTodos.Rows(i)("clcodigo")) And valorEmpresa = Convert.ToString(dtTodos.Rows(i)("EMPRESA")) And valorCentro = Convert.ToString(dtTodos.Rows(i)("centro")) Then
                            miscli = miscli + 1
                            If cadenitaA = "" Then
                                cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(dtTodos.Rows(i)("cclcentrocliente")) & "' "
                            Else
                                cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(dtTodos.Rows(i)("cclcentrocliente")) & "' "
                            End If

                        End If
                    Next
                    If miscli = 0 Then
                        MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If

                End If

                If miscli > 0 Then
                    Try
                        ' Only a client with CLBLOQUEADO = 'N' in the chosen company and branch is
                        ' returned.
                        Dim SqlComando As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @clcodigo ", ConexionSYDANIA)
                        SqlComando.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
                        SqlComando.Parameters.AddWithValue("@centro", If(valorCentro, ""))
                        SqlComando.Parameters.AddWithValue("@clcodigo", TextBox11VPETT.Text)


                        Dim dt As New DataTable
                        Dim da As New SqlDataAdapter(SqlComando)
                        Try
                            da.Fill(dt)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try


                        ' With no matching row, Rows(0) throws and the outer Catch reports the
                        ' client as blocked or missing; the inner Catch reports connection
                        ' failures separately.
                        TextBox8VPETT.Text = Convert.ToString(dt.Rows(0)("CLNOMBRE"))
                        Cli = Convert.ToString(dt.Rows(0)("CLCODIGO"))
                    Catch ex As Exception
                        MsgBox("Cliente bloqueado o no existe", vbInformation)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    Me.Cursor = Cursors.Default
                    e.Handled = True
                    ' Focus moves to ListBox3VPETT, whose click loads the sub-clients.
                    Me.ActiveControl = ListBox3VPETT

                End If
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Takes the client from ListBox3VPETT, finds the sub-clients the user may see, fills
    ''' TextBox8VPETT and TextBox11VPETT from the first row, hides the list and loads the allowed,
    ''' unblocked sub-clients into ComboBox3VPETT for the comparison.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3VPETT.Click
        Cli = ListBox3VPETT.SelectedValue
        cadenitaA = ""
        Me.Cursor = Cursors.WaitCursor
        Dim SqlComandoCli As SqlCommand
        Dim resultadoCli As SqlDataAdapter
        Dim dtCli As DataTable

        ' Authorized users see every sub-client of the client in this company and branch; others
        ' see only those paired with them in DETALLEEMPLEADOS. Both queries run on
        ' ConexionPrivavia and read clientes and cencli from the no3 database chosen by ModoSG.
        If varAutorizado = "S" Then

            SqlComandoCli = New SqlClient.SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3" & ModoSG & ".dbo.clientes
                inner join no3" & ModoSG & ".dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cli and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            ' If(Cli, "") turns a Nothing client into an empty string so the parameter is still
            ' supplied.
            SqlComandoCli.Parameters.AddWithValue("@cli", If(Cli, ""))
            SqlComandoCli.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            SqlComandoCli.Parameters.AddWithValue("@centro", If(valorCentro, ""))

            resultadoCli = New SqlDataAdapter(SqlComandoCli)
            dtCli = New DataTable
            Try
                resultadoCli.Fill(dtCli)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' No row means no visible sub-client: the handler stops quietly, leaving the text
            ' boxes, the list and ComboBox3VPETT as they were.
            If dtCli.Rows.Count = 0 Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' The first row supplies name and code; every row shares the client code, since both
            ' queries filter on it.
            TextBox8VPETT.Text = Convert.ToString(dtCli.Rows(0)("CLNOMBRE"))
            TextBox11VPETT.Text = Convert.ToString(dtCli.Rows(0)("CLCODIGO"))
            ListBox3VPETT.Visible = False
            ' Builds the same OR list of sub-client codes as the Enter handler, from rows whose
            ' code, company and branch text equal the current values.
            For i = 0 To dtCli.Rows.Count - 1
                If TextBox11VPETT.Text = Convert.ToString(dtCli.Rows(i)("clcodigo")) And valorEmpresa = Convert.ToString(dtCli.Rows(i)("CLEMPRESA")) And valorCentro = Convert.ToString(dtCli.Rows(i)("CLCENTRO")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(dtCli.Rows(i)("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(dtCli.Rows(i)("cclcentrocliente")) & "' "
                    End If

                End If
            Next
        Else

            ' The employee condition is kept as a fragment and concatenated into the WHERE; its
            ' value still travels as @idempleado.
            Dim sqlEmpleaado = "idempleado = @idempleado and"

            SqlComandoCli = New SqlClient.SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where " & sqlEmpleaado & " idcliente = @cli and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            SqlComandoCli.Parameters.AddWithValue("@idempleado", IDEmpleado)
            SqlComandoCli.Parameters.AddWithValue("@cli", If(Cli, ""))
            SqlComandoCli.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            SqlComandoCli.Parameters.AddWithValue("@centro", If(valorCentro, ""))

            resultadoCli = New SqlDataAdapter(SqlComandoCli)
            dtCli = New DataTable
            Try
                resultadoCli.Fill(dtCli)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            If dtCli.Rows.Count = 0 Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            TextBox8VPETT.Text = Convert.ToString(dtCli.Rows(0)("CLNOMBRE"))
            TextBox11VPETT.Text = Convert.ToString(dtCli.Rows(0)("CLCODIGO"))
            ListBox3VPETT.Visible = False
            For i = 0 To dtCli.Rows.Count - 1
                If TextBox11VPETT.Text = Convert.ToString(dtCli.Rows(i)("clcodigo")) And valorEmpresa = Convert.ToString(dtCli.Rows(i)("EMPRESA")) And valorCentro = Convert.ToString(dtCli.Rows(i)("centro")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(dtCli.Rows(i)("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(dtCli.Rows(i)("cclcentrocliente")) & "' "
                    End If

                End If
            Next
        End If

        ' Wrapping lets the list follow the other conditions; an empty list adds nothing, which
        ' lets every sub-client of the client through.
        If cadenitaA <> "" Then
            cadenitaA = " AND (" & cadenitaA & ")"
        End If

        ' Reads sub-clients from ConexionSYDANIA limited by cadenitaA, skipping blocked ones ('N'
        ' or NULL in cclbloqueado counts as open) and a fixed list of names and name patterns.
        Dim SqlComandoCENTROS As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro ) " & cadenitaA & " AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        SqlComandoCENTROS.Parameters.AddWithValue("@cli", If(Cli, ""))
        SqlComandoCENTROS.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        SqlComandoCENTROS.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        Dim resultadoCENTROS As New SqlDataAdapter(SqlComandoCENTROS)
        Dim dtCENTROS As New DataTable
        Try
            resultadoCENTROS.Fill(dtCENTROS)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' DataSource is cleared before Items.Clear, since a bound ComboBox refuses changes to
        ' Items. Text is blanked after binding so no sub-client shows as chosen; the comparison
        ' tests Text, so it covers all sub-clients until the user picks one.
        ComboBox3VPETT.DataSource = Nothing
        ComboBox3VPETT.Items.Clear()
        With ComboBox3VPETT
            .DataSource = dtCENTROS
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Text = ""
        End With
        Me.Cursor = Cursors.Default
        ' Cleared so the next build in this handler or the Enter handler starts from empty.
        cadenitaA = ""
    End Sub

    ''' <summary>
    ''' Preselects the current month name and year for the period filters and fills the branch list;
    ''' the item texts must match the Case labels in PictureBox2_Click and TextBox11_KeyPress for
    ''' the codes to resolve.
    ''' </summary>
    Private Sub controlComparacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        Dim miNummesPET = Month(Date.Now)
        ' Month returns an Integer; comparing it with the string literals converts the text to a
        ' number, so "1" matches month 1.
        If miNummesPET = "1" Then
            Me.ComboBox7PETT.Text = "ENERO"
        ElseIf miNummesPET = "2" Then
            Me.ComboBox7PETT.Text = "FEBRERO"
        ElseIf miNummesPET = "3" Then
            Me.ComboBox7PETT.Text = "MARZO"
        ElseIf miNummesPET = "4" Then
            Me.ComboBox7PETT.Text = "ABRIL"
        ElseIf miNummesPET = "5" Then
            Me.ComboBox7PETT.Text = "MAYO"
        ElseIf miNummesPET = "6" Then
            Me.ComboBox7PETT.Text = "JUNIO"
        ElseIf miNummesPET = "7" Then
            Me.ComboBox7PETT.Text = "JULIO"
        ElseIf miNummesPET = "8" Then
            Me.ComboBox7PETT.Text = "AGOSTO"
        ElseIf miNummesPET = "9" Then
            Me.ComboBox7PETT.Text = "SEPTIEMBRE"
        ElseIf miNummesPET = "10" Then
            Me.ComboBox7PETT.Text = "OCTUBRE"
        ElseIf miNummesPET = "11" Then
            Me.ComboBox7PETT.Text = "NOVIEMBRE"
        ElseIf miNummesPET = "12" Then
            Me.ComboBox7PETT.Text = "DICIEMBRE"
        End If
        Me.ComboBox5PETT.Text = Year(Date.Now)
        ComboBox2VPETT.Items.Clear()
        ComboBox2VPETT.Items.Add("Madrid")
        ComboBox2VPETT.Items.Add("Malaga")
        ComboBox2VPETT.Items.Add("Sevilla")
        ComboBox2VPETT.Items.Add("Guadalajara")
        ComboBox2VPETT.Items.Add("Barcelona")
        ComboBox2VPETT.Items.Add("Bilbao")
        ComboBox2VPETT.Items.Add("Valencia")
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Repeats the sign colouring from PictureBox2_Click after a header click, so the colours
    ''' follow the values once the grid re-sorts; the same rules hold (positive purple, negative
    ''' green, zero light sky blue, NULL left plain).
    ''' </summary>
    Private Sub DataGridPETT1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridPETT1.ColumnHeaderMouseClick

        For Each row As DataGridViewRow In DataGridPETT1.Rows
            If row.Cells("diferencia").Value Is DBNull.Value Then
            Else
                If Trim(CStr(row.Cells("diferencia").Value)) > 0 Then
                    row.Cells("diferencia").Style.BackColor = Color.Purple
                    row.Cells("diferencia").Style.ForeColor = Color.White
                End If
                If Trim(CStr(row.Cells("diferencia").Value)) < 0 Then
                    row.Cells("diferencia").Style.BackColor = Color.Green
                    row.Cells("diferencia").Style.ForeColor = Color.White
                End If
                If Trim(CStr(row.Cells("diferencia").Value)) = 0 Then
                    row.Cells("diferencia").Style.BackColor = Color.LightSkyBlue
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Only ETT is accepted here: picking one of the three other listed companies shows a
    ''' not-operational message and resets both valorEmpresa and the combo text to ETT, which may
    ''' raise this handler again and take the ETT case. Any unlisted item leaves valorEmpresa
    ''' unchanged; PictureBox2_Click maps the selection again when the comparison runs.
    ''' </summary>
    Private Sub ComboBox4VPETT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4VPETT.SelectedIndexChanged
        Select Case ComboBox4VPETT.SelectedItem
            Case "ETT"
                valorEmpresa = "1"
            Case "OUTSOURCING"
                MsgBox("Todavia no operativo", MsgBoxStyle.Critical)
                valorEmpresa = "1"
                ComboBox4VPETT.Text = "ETT"
            Case "ALDETALLE"
                MsgBox("Todavia no operativo", MsgBoxStyle.Critical)
                valorEmpresa = "1"
                ComboBox4VPETT.Text = "ETT"
            Case "GALVONOR"
                MsgBox("Todavia no operativo", MsgBoxStyle.Critical)
                valorEmpresa = "1"
                ComboBox4VPETT.Text = "ETT"
        End Select
    End Sub
End Class
