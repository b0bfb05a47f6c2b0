' Searches assignment rows on a PictureBox3RESADM click, binds them to DataGridView1RESADM and
' colours its cells. One mode runs per click, tested in this order: a date period of
' DETECTADOERROR = 'S' rows when CheckBox3RESADM is ticked; else a DETALLECURSOS listing when
' CheckBoxpracticas and CheckBox15RESADM are both ticked; a single id from TextBox2RESADM; a CPD
' from TextBox1RESADM; or a general listing, pending-only or filtered by the other text boxes.
' Checkbox, combo and date choices are spliced into the SQL as text, and typed values go as
' parameters. Every query returns the same 54 columns in one order, so one index-based layout
' serves all modes.
Imports System.Data.SqlClient

Partial Public Class RestAdmin
    Inherits Form

    ''' <summary>
    ''' Besides locals, the handler writes names declared outside it: CADENAMODI, CADENAPEDAL,
    ''' CADENAdELEGACION, valorCentro, CADENAtipocon, FechaSalida2, FechaSalida3B, FiltroAdminData1
    ''' and 2, the FiltroAdmin text fields, dt8 and AsignacionVariables.Cadena1. Those values
    ''' outlive the click. Some paths read them without setting them first, above all the CPD
    ''' search, which uses whatever dates FechaSalida2 and FechaSalida3B held when the click began.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3RESADM.Click

        Cursor = Cursors.WaitCursor

        ' The connection string comes from AsignacionVariables. The connection is opened before
        ' any mode is chosen and is shared by whichever mode runs. The id and CPD modes close it
        ' before their own Exit Sub; the other modes close it at the end of the method. The Finally
        ' closes it and restores the cursor on every path, an error included.
        Dim conn As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ' There is no Catch. A failed Open, query or value conversion leaves the handler as an
        ' exception once the Finally has run, and the grid keeps whatever it showed at that
        ' moment.
        Try
        conn.Open()

        ' Cadena1 is a local filter that only the period query splices. The general listing builds
        ' its own IDCLIENTE test in FiltroAdminCadena1, and AsignacionVariables.Cadena1 further
        ' down is a separate shared member, not this local.
        Dim Cadena1 As String
        Cadena1 = ""
        Dim CADENAconf2 As String
        CADENAconf2 = ""

        ' A non-empty TextBox4RESADM adds only the @idcliente placeholder to the SQL. The typed
        ' text is bound as a parameter once the period command exists, so it never becomes part of
        ' the statement itself.
        If TextBox4RESADM.Text <> "" Then
            If Cadena1 = "" Then
                Cadena1 = " AND IDCLIENTE = @idcliente"
            End If
        End If


        'Filtro por si esta confirmado o no esta confirmado
        If CheckBoxscRESADM.Checked = False Then
            ' An unticked CheckBoxscRESADM keeps only confirmed rows, and a ticked one lifts that
            ' limit. CADENAconf2 is spliced into the period query and both general queries, but
            ' not into the id, CPD or DETALLECURSOS queries, so those ignore this box.
            CADENAconf2 = " AND CONFIRMADO = 'S'"
        Else
            CADENAconf2 = ""
        End If

        If CheckBox1cancel.Checked = False Then
            ' Rows with ESTADO C or F are dropped while the cancel box is unticked. In SQL, <>
            ' yields unknown on NULL, so the explicit "estado is null" branch is what keeps rows
            ' that have no ESTADO at all.
            CADENAconf2 = CADENAconf2 & " and (( ESTADO <> 'C' and ESTADO <> 'F') or estado is null)"
        End If

        'Filtro por departamento

        Dim Cadena98 As String
        ' Each ticked department box adds one equality. The first ticked box sets the text and
        ' later ones append it with OR. For example, ticking CheckBox5RESADM and CheckBox7RESADM
        ' gives "  departamento = 'PisosPP' or departamento = 'Restauracion'" before wrapping.
        ' With no box ticked the text stays empty and no department filter applies.
        Cadena98 = ""


        If CheckBox5RESADM.Checked = True Then
            Cadena98 = "  departamento = 'PisosPP'"
        End If
        If CheckBox6RESADM.Checked = True Then
            If Cadena98 = "" Then
                Cadena98 = " departamento = 'PisosNH'"
            Else
                Cadena98 += " or departamento = 'PisosNH'"
            End If
        End If
        If CheckBox7RESADM.Checked = True Then
            If Cadena98 = "" Then
                Cadena98 = " departamento = 'Restauracion'"
            Else
                Cadena98 += " or departamento = 'Restauracion'"
            End If
        End If
        If CheckBox8RESADM.Checked = True Then
            If Cadena98 = "" Then
                Cadena98 = " departamento = 'PisosETT'"
            Else
                Cadena98 += " or departamento = 'PisosETT'"
            End If
        End If
        If CheckBox9RESADM.Checked = True Then
            If Cadena98 = "" Then
                Cadena98 = " departamento = 'PisosAD'"
            Else
                Cadena98 += " or departamento = 'PisosAD'"
            End If
        End If
        If CheckBox10RESADM.Checked = True Then
            If Cadena98 = "" Then
                Cadena98 = " departamento = 'RRHH'"
            Else
                Cadena98 += " or departamento = 'RRHH'"
            End If
        End If
        If CheckBox11RESADM.Checked = True Then
            If Cadena98 = "" Then
                Cadena98 = " departamento = 'Cocina'"
            Else
                Cadena98 += " or departamento = 'Cocina'"
            End If
        End If
        If Cadena98 <> "" Then
            ' The parentheses matter because SQL binds OR looser than AND. Without them, "range
            ' and A or B" would read as "(range and A) or B", and every row of the second
            ' department would come back, whatever its date, company or confirmation.
            Cadena98 = " and (" & Cadena98 & ")"
        End If


        If CheckBox4RESADM.Checked = True Then
            ' CADENAMODI is spliced between AND terms in the two general queries, so it joins with
            ' AND: only MODI = 'P' rows are listed, and every other filter still applies to them.
            CADENAMODI = " AND (MODI = 'P')"
        Else
            CADENAMODI = ""
        End If

        If CheckBox1cancel.Checked = False Then
            CADENAPEDAL = " OR (ESTADO = 'C' or  ESTADO = 'P')"

        Else
            CADENAPEDAL = ""
        End If


        'FILTRO POR EMPRESA

        Select Case ComboBox5RESADM.SelectedItem
            ' SelectedItem is compared by value with each city name. When no case matches,
            ' including when nothing is selected, CADENAdELEGACION is not assigned and keeps the
            ' value it held when the click began. valorEmpresa is only read here; each city case
            ' also stores its own CENTRO value in valorCentro.
            Case "Madrid"
                valorCentro = "1"
                ' The company and centre go into the SQL as quoted literals. If valorEmpresa held
                ' E, choosing Sevilla would give " And (EMPRESA = 'E' AND CENTRO = '3')".
                CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
            Case "Guadalajara"
                valorCentro = "19"
                CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
            Case "Malaga"
                valorCentro = "2"
                CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
            Case "Sevilla"
                valorCentro = "3"
                CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
            Case "Barcelona"
                valorCentro = "8"
                CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
            Case "Valencia"
                valorCentro = "46"
                CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
            Case "Bilbao"
                valorCentro = "48"
                CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
            Case "TODAS"
                ' TODAS filters on the company alone and leaves valorCentro as it was.
                CADENAdELEGACION = " And EMPRESA = '" & valorEmpresa & "' "
        End Select

        'FILTRO POR PERIODO
        If CheckBox3RESADM.Checked = True Then

            ' Mid turns the picker's Date into text using the current culture. The slices at
            ' positions 1–2, 4–5 and 7–10 are day, month and year only when that text starts in
            ' dd/MM/yyyy form; another culture would put other digits into each part.
            Dim Dia1RA As String
            Dim Dia2RA As String
            Dim Mes1RA As String
            Dim Mes2RA As String
            Dim Año1RA As String
            Dim Año2RA As String
            Dia1RA = Mid(DateTimePickerra1.Value, 1, 2)
            Dia2RA = Mid(DateTimePickerra2.Value, 1, 2)
            Mes1RA = Mid(DateTimePickerra1.Value, 4, 2)
            Mes2RA = Mid(DateTimePickerra2.Value, 4, 2)
            Año1RA = Mid(DateTimePickerra1.Value, 7, 4)
            Año2RA = Mid(DateTimePickerra2.Value, 7, 4)

            'Cargar el periodo en el form de administrativ
            FiltroAdminData1 = DateTimePickerra1.Value
            FiltroAdminData2 = DateTimePickerra2.Value

            ' FechaSalida2 and FechaSalida3B are rebuilt as dd/MM/yyyy text. They are fields, and
            ' the CPD search reads them later without setting them, so its date range comes from
            ' the last period or general search that wrote them.
            FechaSalida2 = Dia1RA & "/" & Mes1RA & "/" & Año1RA
            FechaSalida3B = Dia2RA & "/" & Mes2RA & "/" & Año2RA

            Dim consulta As SqlCommand ' Permite hacer consultas a la base de datos
            ' The inner derived table a selects DETECTADOERROR = 'S' rows whose fechainicio lies
            ' between the two dates, both ends included, narrowed further by client, company,
            ' department and confirmation. The outer select adds HORASCONTRATO through a
            ' correlated subquery: it sums horas over every Restauracion row that shares a's nexo
            ' and has tipocontrato DIARIO DE CONTRATO, ignoring the date and other filters. The
            ' date literals are read by the server under its own date-format setting. CADENAMODI
            ' and CADENAPEDAL are not spliced here.
            consulta = New SqlCommand("Select IDPETICIONN4,trabajo, id, cpd, contrato, IDCLIENTE, CLIENTE, SUBCLIENTE, LINEA, IDCATEGORIA, CATEGORIA, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA,
(Select sum(horas) As horasContrato2 from restauracion where nexo = a.nexo 
 And (tipocontrato = 'DIARIO DE CONTRATO')) as HORASCONTRATO, 
HORASALIDA2, HORAS, IDTRABAJADOR, TRABAJADOR,
salon, DateDiff(Day, fechainicio, fechafin) + 1 As DIFERENCIA, resuelta, Contabilizada, CONFIRMADO, IDPADRE, grupo, OBSERVACIONES, ESTADO, tipocontrato, DOBLA, idsubcliente, idcategoria,
NEXO, tipocontrato, MODI, parteOK, RECIBIDOPOR, NOVOFACTURAR, NOVOFUNCIONES, NOVOSERVICIO, NOVODIMENSION, NOVOSALON, NOVOEVENTO, DETECTADOERROR, PROYECTO, tipocontrato, EMPRESA,LETRACONTRATO
,[SUSNOMBRE]
      ,[SUSDNI]
      ,[SUSSS]
      ,[SUSMOTIVO],MODPEND

FROM(Select LETRACONTRATO,trabajo,id, cpd, contrato, IDCLIENTE, CLIENTE, SUBCLIENTE, LINEA, IDCATEGORIA, CATEGORIA, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA, HorasContrato, HORASALIDA2, HORAS, IDTRABAJADOR, TRABAJADOR,
salon, DateDiff(Day, fechainicio, fechafin) + 1 As DIFERENCIA, resuelta, Contabilizada, CONFIRMADO, IDPADRE, grupo, OBSERVACIONES, ESTADO, tipocontrato, DOBLA, idsubcliente,
NEXO, MODI, parteOK, RECIBIDOPOR, NOVOFACTURAR, NOVOFUNCIONES, NOVOSERVICIO, NOVODIMENSION, NOVOSALON, NOVOEVENTO, DETECTADOERROR, PROYECTO, EMPRESA,IDPETICIONN4
,[SUSNOMBRE]
      ,[SUSDNI]
      ,[SUSSS]
      ,[SUSMOTIVO],MODPEND
Fro" &
                                        "m Restauracion
                                        Where (DETECTADOERROR = 'S') AND (fechainicio >= '" & FechaSalida2 & "' AND 
                                        fechainicio <= '" & FechaSalida3B & "')  
                                        " & Cadena1 & "  " & CADENAdELEGACION & " " & Cadena98 & " " & CADENAconf2 & ") a", conn) ' Consulta que se mostrará en dataGridView1
            ' The parameter is added exactly when Cadena1 holds the @idcliente placeholder. The
            ' two must stay paired, because SQL Server rejects a command that names a parameter it
            ' was not given.
            If Cadena1 <> "" Then consulta.Parameters.AddWithValue("@idcliente", TextBox4RESADM.Text)
            Dim data1 As SqlDataAdapter = New SqlDataAdapter(consulta) ' Espació de datos de la base de datos
            Dim dt1 As System.Data.DataTable = New System.Data.DataTable() ' Une el data ques es el espacio de la base de dato y el dt1 sería una tabla y lo que hace es código de Basic
            ' Fill uses the connection that is already open and leaves it open, as the adapter
            ' does whenever it finds the connection open. That is why conn is still usable
            ' afterwards and has to be closed explicitly.
            data1.Fill(dt1)
            ' After binding, the header setup below addresses the generated columns by their
            ' position in the select list. The adapter renames repeated column names by adding a
            ' numeric suffix, so Cells("tipocontrato") in the colour loop reads the first of the
            ' three tipocontrato columns, the one at index 29.
            DataGridView1RESADM.DataSource = dt1

            ' Columns are addressed by their position in the outer SELECT list: 0 IDPETICIONN4, 1
            ' trabajo, 2 id, 3 CPD, 4 CONTRATO, and so on up to 49 SUSNOMBRE. Adding, removing or
            ' moving a selected column shifts every index after it. Columns 50 to 53 (SUSDNI,
            ' SUSSS, SUSMOTIVO, MODPEND) are not touched here, so they keep their default header
            ' and stay visible. CONTRATO at 4 and HORASCONTRATO at 15 share the header Cont., and
            ' IDTRABAJADOR at 18 is shown as SYDANIA.
            DataGridView1RESADM.Columns(0).HeaderText = "Pet"
            DataGridView1RESADM.Columns(0).Width = 45
            DataGridView1RESADM.Columns(1).HeaderText = "COD"
            DataGridView1RESADM.Columns(1).Width = 45
            ' Hiding a column keeps it bound. The name lookups in the colour loop and the status
            ' writes into trabajo can still reach hidden cells such as ESTADO, DOBLA or MODI.
            DataGridView1RESADM.Columns(2).Visible = False
            DataGridView1RESADM.Columns(3).HeaderText = "CPD"
            DataGridView1RESADM.Columns(3).Width = 80
            DataGridView1RESADM.Columns(4).HeaderText = "Cont."
            DataGridView1RESADM.Columns(4).Width = 60
            DataGridView1RESADM.Columns(5).HeaderText = "CLI"
            DataGridView1RESADM.Columns(5).Width = 50
            DataGridView1RESADM.Columns(6).HeaderText = "Cliente"
            DataGridView1RESADM.Columns(6).Width = 180
            DataGridView1RESADM.Columns(7).HeaderText = "Subcliente"
            DataGridView1RESADM.Columns(7).Width = 180
            DataGridView1RESADM.Columns(8).HeaderText = "Lin"
            DataGridView1RESADM.Columns(8).Width = 35
            DataGridView1RESADM.Columns(9).HeaderText = "ID"
            DataGridView1RESADM.Columns(9).Width = 40
            DataGridView1RESADM.Columns(10).HeaderText = "Categoria"
            DataGridView1RESADM.Columns(10).Width = 150
            DataGridView1RESADM.Columns(11).HeaderText = "Inicio"
            DataGridView1RESADM.Columns(11).Width = 80
            DataGridView1RESADM.Columns(12).HeaderText = "Fin"
            DataGridView1RESADM.Columns(12).Width = 80
            DataGridView1RESADM.Columns(13).HeaderText = "Ent."
            DataGridView1RESADM.Columns(13).Width = 45
            DataGridView1RESADM.Columns(14).HeaderText = "Sal."
            DataGridView1RESADM.Columns(14).Width = 45
            DataGridView1RESADM.Columns(15).HeaderText = "Cont."
            DataGridView1RESADM.Columns(15).Width = 50
            ' Index 16 holds HORASALIDA2 in every Restauracion query and HORAS in the
            ' DETALLECURSOS query; in both cases it is hidden.
            DataGridView1RESADM.Columns(16).Visible = False
            DataGridView1RESADM.Columns(17).HeaderText = "H"
            DataGridView1RESADM.Columns(17).Width = 40
            DataGridView1RESADM.Columns(18).HeaderText = "SYDANIA"
            DataGridView1RESADM.Columns(18).Width = 50
            DataGridView1RESADM.Columns(19).HeaderText = "Trabajador"
            DataGridView1RESADM.Columns(19).Width = 180
            DataGridView1RESADM.Columns(20).HeaderText = "Salon"
            DataGridView1RESADM.Columns(20).Width = 150
            DataGridView1RESADM.Columns(21).HeaderText = "Dias"
            DataGridView1RESADM.Columns(21).Width = 25
            ' Indices 22 to 26 are resuelta, Contabilizada, CONFIRMADO, IDPADRE and grupo.
            ' CONFIRMADO stays hidden, yet the loop still reads it to paint the client id.
            DataGridView1RESADM.Columns(22).Visible = False
            DataGridView1RESADM.Columns(23).Visible = False
            DataGridView1RESADM.Columns(24).Visible = False
            DataGridView1RESADM.Columns(25).Visible = False
            DataGridView1RESADM.Columns(26).Visible = False
            DataGridView1RESADM.Columns(27).HeaderText = "Obsevaciones"
            DataGridView1RESADM.Columns(27).Width = 250
            ' Indices 28 to 36 hold ESTADO, the first tipocontrato, DOBLA, idsubcliente,
            ' idcategoria, NEXO, the second tipocontrato, MODI and parteOK. Most colour rules
            ' below are driven by these hidden values.
            DataGridView1RESADM.Columns(28).Visible = False
            DataGridView1RESADM.Columns(29).Visible = False
            DataGridView1RESADM.Columns(30).Visible = False
            DataGridView1RESADM.Columns(31).Visible = False
            DataGridView1RESADM.Columns(32).Visible = False
            DataGridView1RESADM.Columns(33).Visible = False
            DataGridView1RESADM.Columns(34).Visible = False
            DataGridView1RESADM.Columns(35).Visible = False
            DataGridView1RESADM.Columns(36).Visible = False
            ' Index 37 is RECIBIDOPOR, shown under this header.
            DataGridView1RESADM.Columns(37).HeaderText = "Perdio por"
            DataGridView1RESADM.Columns(37).Width = 120
            ' Indices 38 to 44 are the six NOVO columns followed by DETECTADOERROR.
            DataGridView1RESADM.Columns(38).Visible = False
            DataGridView1RESADM.Columns(39).Visible = False
            DataGridView1RESADM.Columns(40).Visible = False
            DataGridView1RESADM.Columns(41).Visible = False
            DataGridView1RESADM.Columns(42).Visible = False
            DataGridView1RESADM.Columns(43).Visible = False
            DataGridView1RESADM.Columns(44).Visible = False
            DataGridView1RESADM.Columns(45).HeaderText = "Proyecto"
            DataGridView1RESADM.Columns(45).Width = 80
            ' Index 46 is the third tipocontrato in the select list. It carries the same value as
            ' the hidden first one, under a suffixed name.
            DataGridView1RESADM.Columns(46).HeaderText = "Tipo contrato"
            DataGridView1RESADM.Columns(46).Width = 120
            DataGridView1RESADM.Columns(47).HeaderText = "Emp"
            DataGridView1RESADM.Columns(47).Width = 30
            ' Index 48 is LETRACONTRATO and index 49 is SUSNOMBRE, both hidden.
            DataGridView1RESADM.Columns(48).Visible = False
            DataGridView1RESADM.Columns(49).Visible = False


            Dim indiceC As Integer
            indiceC = 0
            ' Only headers 0 to 47 turn orange. LETRACONTRATO, SUSNOMBRE and the visible SUSDNI,
            ' SUSSS, SUSMOTIVO and MODPEND headers keep the grid's default header colour.
            While indiceC < 48
                DataGridView1RESADM.Columns(indiceC).HeaderCell.Style.BackColor = Color.Orange
                indiceC = indiceC + 1
            End While

            ' The rows are already in the bound table, so the connection can be closed before
            ' painting. The loop below only reads and writes the grid's in-memory rows.
            conn.Close()


            ' Each colour rule is its own If, and rules that touch the same cell overwrite each
            ' other in the order they run. For example, a confirmed row first gets a pink
            ' IDCLIENTE; a CONTRATO above "0" then turns it olive, and ESTADO L turns it hot pink
            ' after that.
            For Each row As DataGridViewRow In DataGridView1RESADM.Rows 'Recorrer el DataGrid1 registro a registro para pintar las filas
                ' The AndAlso chain stops before the comparison when either date is DBNull. Only
                ' rows that end on a later day than they start get a beige end date; rows with
                ' equal dates stay plain.
                If row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso row.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso row.Cells("FECHAFIN").Value > row.Cells("FECHAINICIO").Value Then
                    row.Cells("FECHAFIN").Style.BackColor = Color.Beige
                End If

                ' DOBLA D paints the worker name orange and Z paints it light blue. Any other
                ' value, or a DBNull, leaves the name uncoloured.
                If row.Cells("DOBLA").Value IsNot DBNull.Value Then

                    If row.Cells("DOBLA").Value = "D" Then
                        row.Cells("TRABAJADOR").Style.BackColor = System.Drawing.Color.Orange
                    End If
                    If row.Cells("DOBLA").Value = "Z" Then
                        row.Cells("TRABAJADOR").Style.BackColor = System.Drawing.Color.LightBlue
                    End If

                End If

                If row.Cells("IDCLIENTE").Value = "200" Then

                    row.Cells("CLIENTE").Style.BackColor = System.Drawing.Color.BlueViolet
                End If

                ' Pink marks a confirmed client. The CONTRATO rule just below runs later, so a
                ' confirmed row that has a contract ends up olive rather than pink.
                If row.Cells("CONFIRMADO").Value IsNot DBNull.Value Then
                    If row.Cells("CONFIRMADO").Value = "S" Then

                        row.Cells("IDCLIENTE").Style.BackColor = System.Drawing.Color.Pink
                    End If

                End If
                If row.Cells("CONTRATO").Value IsNot DBNull.Value Then
                    ' The comparison is late-bound. Against a numeric cell, "0" is read as a
                    ' number; against a text cell, the two strings are compared character by
                    ' character.
                    If row.Cells("CONTRATO").Value > "0" Then

                        row.Cells("IDCLIENTE").Style.BackColor = System.Drawing.Color.Olive
                    End If

                End If


                ' Trim removes padding before each exact comparison, so a fixed-width "MENSUAL   "
                ' still matches MENSUAL. A row holds one type, so at most one of these colours
                ' applies, and types not listed leave CATEGORIA unpainted. DIARIO DE CONTRATO and
                ' SUSTITUCION share dark orange, but only SUSTITUCION also sets white text.
                If row.Cells("tipocontrato").Value IsNot DBNull.Value Then

                    If Trim(row.Cells("tipocontrato").Value) = "MENSUAL" Then
                        row.Cells("CATEGORIA").Style.BackColor = Color.LightBlue

                    End If
                    If Trim(row.Cells("tipocontrato").Value) = "FIN DE OBRA" Then
                        row.Cells("CATEGORIA").Style.BackColor = Color.Black
                        row.Cells("CATEGORIA").Style.ForeColor = Color.White

                    End If
                    If Trim(row.Cells("tipocontrato").Value) = "SEMANAL" Then
                        row.Cells("CATEGORIA").Style.BackColor = Color.DarkBlue
                        row.Cells("CATEGORIA").Style.ForeColor = Color.White


                    End If
                    If Trim(row.Cells("tipocontrato").Value) = "INDEFINIDO" Then
                        row.Cells("CATEGORIA").Style.BackColor = Color.Brown
                        row.Cells("CATEGORIA").Style.ForeColor = Color.White

                    End If
                    If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" Then
                        row.Cells("CATEGORIA").Style.BackColor = Color.DarkOrange

                    End If
                    If Trim(row.Cells("tipocontrato").Value) = "DIARIO" Then
                        row.Cells("CATEGORIA").Style.BackColor = Color.YellowGreen

                    End If
                    If Trim(row.Cells("tipocontrato").Value) = "SUSTITUCION" Then
                        row.Cells("CATEGORIA").Style.BackColor = Color.DarkOrange
                        row.Cells("CATEGORIA").Style.ForeColor = Color.White

                    End If
                    If Trim(row.Cells("tipocontrato").Value) = "PPNS" Then
                        row.Cells("CATEGORIA").Style.BackColor = Color.Red
                        row.Cells("CATEGORIA").Style.ForeColor = Color.White

                    End If

                    If Trim(row.Cells("tipocontrato").Value) = "DASJ" Then
                        row.Cells("CATEGORIA").Style.BackColor = Color.DarkViolet
                        row.Cells("CATEGORIA").Style.ForeColor = Color.White

                    End If
                End If

                ' ESTADO P, C and X each colour the same four cells: start date, entry, exit and
                ' contract hours. A row has one ESTADO, so at most one of the three applies. While
                ' the cancel box is unticked, CADENAconf2 has already dropped C rows from this
                ' query, so yellow appears only when that box is ticked.
                If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                    If row.Cells("ESTADO").Value = "P" Then
                        row.Cells("FECHAINICIO").Style.BackColor = Color.Red
                        row.Cells("HORAENTRADA").Style.BackColor = Color.Red
                        row.Cells("HORASALIDA").Style.BackColor = Color.Red
                        row.Cells("HORASCONTRATO").Style.BackColor = Color.Red
                    End If
                End If
                If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                    If row.Cells("ESTADO").Value = "C" Then
                        row.Cells("FECHAINICIO").Style.BackColor = Color.Yellow
                        row.Cells("HORAENTRADA").Style.BackColor = Color.Yellow
                        row.Cells("HORASALIDA").Style.BackColor = Color.Yellow
                        row.Cells("HORASCONTRATO").Style.BackColor = Color.Yellow
                    End If

                End If


                If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                    ' ESTADO L marks the identifier cells (client, CPD, contract) instead of the
                    ' time cells. It runs after the confirmation and contract rules, so it
                    ' overrides their IDCLIENTE colour.
                    If row.Cells("ESTADO").Value = "L" Then
                        row.Cells("IDCLIENTE").Style.BackColor = Color.HotPink
                        row.Cells("CPD").Style.BackColor = Color.HotPink
                        row.Cells("CONTRATO").Style.BackColor = Color.HotPink
                    End If
                End If
                ' MODI P paints the salon gold in the period, id and CPD loops. The general
                ' listing's loop uses RosyBrown for the same rule.
                If row.Cells("MODI").Value IsNot DBNull.Value Then
                    If row.Cells("MODI").Value = "P" Then
                        row.Cells("SALON").Style.BackColor = Color.Gold
                    End If

                End If


                ' Late-bound test for eight hours. For a text cell it matches only the exact
                ' string "8,00". For a numeric cell the text is read as a number under the current
                ' culture, so a culture whose decimal separator is the comma reads it as eight.
                If row.Cells("HORAS").Value IsNot DBNull.Value Then
                    If row.Cells("HORAS").Value = "8,00" Then
                        row.Cells("HORAS").Style.BackColor = Color.ForestGreen
                    End If
                End If
                If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                    If row.Cells("ESTADO").Value = "X" Then
                        row.Cells("FECHAINICIO").Style.BackColor = Color.SandyBrown
                        row.Cells("HORAENTRADA").Style.BackColor = Color.SandyBrown
                        row.Cells("HORASALIDA").Style.BackColor = Color.SandyBrown
                        row.Cells("HORASCONTRATO").Style.BackColor = Color.SandyBrown
                    End If
                End If

                ' This rule runs after the ESTADO L block, so when both apply, CPD and CONTRATO
                ' end red rather than hot pink.
                If row.Cells("DETECTADOERROR").Value IsNot DBNull.Value Then
                    If Trim(row.Cells("DETECTADOERROR").Value = "S ") Then

                        row.Cells("CPD").Style.BackColor = Color.Red
                        row.Cells("CONTRATO").Style.BackColor = Color.Red
                    End If
                End If

                ' Rows with MODPEND = 1 get their trabajo status recomputed from the entry time
                ' and the current clock. All other rows show trabajo as stored. The value and
                ' colour are written only into the grid's bound table, and nothing in this handler
                ' sends them back to the database. Later Ifs overwrite earlier ones, so the checks
                ' run in this order: 0, then 1, 2, 3, 4 and 5.
                If row.Cells("MODPEND").Value IsNot DBNull.Value Then
                    If row.Cells("MODPEND").Value = 1 Then

                        Dim FechaEntrada As Date
                        Dim HoraEntrada As Object
                        Dim HoraSalida As Object
                        ' FECHAINICIO must convert to a Date. Its date part decides whether the
                        ' entry is today, earlier or later.
                        FechaEntrada = row.Cells("FECHAINICIO").Value
                        HoraEntrada = row.Cells("HORAENTRADA").Value
                        HoraSalida = row.Cells("HORASALIDA").Value


                        Dim Hora1Rs As String
                        Dim Hora2Rs As String
                        ' Hour and minute are sliced from the text of HORAENTRADA, which must
                        ' start hh:mm. For example, "21:45" gives "21" and "45". These two strings
                        ' feed HoraMaquina1, MinutoMaquina1 and the minute count faltan.
                        Hora1Rs = Mid(HoraEntrada, 1, 2)
                        Hora2Rs = Mid(HoraSalida, 1, 2)
                        Dim Minuto1Rs As String
                        Dim horas As Object
                        Minuto1Rs = Mid(HoraEntrada, 4, 2)

                        Dim HoraEntrada1 As Date
                        Dim HoraSalida1 As Date
                        HoraEntrada1 = Format(HoraEntrada, "Short Time")
                        HoraSalida1 = Format(HoraSalida, "Short Time")

                        If HoraSalida1 > HoraEntrada1 Then
                            horas = DateDiff(DateInterval.Minute, HoraEntrada1, HoraSalida1) / 60
                        Else
                            If Hora1Rs > "12" Then
                                Dim horasquelefaltan As Double
                                horasquelefaltan = 24 - Hora1Rs
                                Select Case Minuto1Rs

                                    Case "00"
                                        HoraEntrada1 = "00:00"
                                    Case "15"
                                        HoraEntrada1 = "00:15"
                                    Case "30"
                                        HoraEntrada1 = "00:30"
                                    Case "45"
                                        HoraEntrada1 = "00:45"
                                End Select

                                horas = DateDiff(DateInterval.Minute, HoraEntrada1, HoraSalida1) / 60 + horasquelefaltan
                            Else

                            End If
                        End If

                        Dim Dia1 As String
                        Dim Mes1 As String
                        Dim Año1 As String
                        Dia1 = Mid(FechaEntrada, 1, 2)
                        Mes1 = Mid(FechaEntrada, 4, 2)
                        Año1 = Mid(FechaEntrada, 7, 4)
                        Dim fechaentradasinmas As Integer
                        fechaentradasinmas = Año1 & Mes1 & Dia1
                        Dim FEINI90 As String
                        FEINI90 = Dia1 & "/" & Mes1 & "/" & Año1


                        Dim contadorHE As Integer
                        Dim contadorhe2 As Integer
                        Dim HoraMaquina1 As Integer
                        Dim MinutoMaquina1 As Integer
                        Dim Entro1 As Object


                        contadorHE = 0
                        contadorhe2 = 0
                        HoraMaquina1 = 0
                        MinutoMaquina1 = 0

                        Dia1 = Mid(Date.Now, 1, 2)
                        Mes1 = Mid(Date.Now, 4, 2)
                        Año1 = Mid(Date.Now, 7, 4)

                        ' The assignments convert the sliced text to Integer, so "08" becomes 8. A
                        ' non-numeric slice throws here and ends the whole search.
                        HoraMaquina1 = Hora1Rs
                        MinutoMaquina1 = Minuto1Rs

                        Dim HoraMaquina2 As String

                        ' The custom format gives a 24-hour clock whatever the culture, so the
                        ' hour and minute slices below always land on two digits each.
                        HoraMaquina2 = DateTime.Now.ToString("HH:mm")

                        ' contadorHE holds the current minute and contadorhe2 the current hour.
                        ' For example, at 10:40 contadorHE is 40 and contadorhe2 is 10.
                        contadorHE = Mid(HoraMaquina2, 4, 2)

                        contadorhe2 = Mid(HoraMaquina2, 1, 2)


                        ' This compensates around the top of the hour. When the clock reads minute
                        ' 0 and the entry minute is 30 or more, the current minute is treated as
                        ' 60. The quoted numbers are converted to numbers for comparison with the
                        ' Integers.
                        If contadorHE = "0" And MinutoMaquina1 > "29" Then
                            contadorHE = "60"
                        End If
                        ' The mirror case: when the entry is on the hour and the clock is past
                        ' minute 29, the entry minute counts as 60. For example, now 10:40 with an
                        ' entry at 11:00 sets MinutoMaquina1 to 60, which the next-hour test below
                        ' relies on.
                        If MinutoMaquina1 = "0" And contadorHE > "29" Then
                            MinutoMaquina1 = "60"
                        End If

                        Dim fechamaquinasinmas As Integer
                        fechamaquinasinmas = Año1 & Mes1 & Dia1

                        Dim fechahoy As String

                        ' fechahoy and FEHI99 are both the first ten characters of a date's text
                        ' in the current culture. Comparing them tests "entry is today" only while
                        ' that culture writes dates as ten characters, as dd/MM/yyyy does.
                        fechahoy = Mid(DateTime.Now, 1, 10)


                        Dim fechaMañana As String

                        fechaMañana = Mid(DateAdd("d", 1, fechahoy), 1, 10)

                        Dim FEHI99 As String
                        FEHI99 = Mid(FechaEntrada, 1, 10)


                        'PARA TODOS LOS TRABAJADORES DE TURNOS QUE YA ENTRARON

                        If contadorhe2 = HoraMaquina1 And FEHI99 = fechahoy And contadorHE >= MinutoMaquina1 Then
                            ' Reached when the entry hour is the current hour and its minute has
                            ' already passed today. For example, now 11:10 with an entry at 11:05
                            ' gives status 0.
                            row.Cells("trabajo").Value = 0
                            row.Cells("trabajo").Style.BackColor = System.Drawing.Color.BlueViolet
                            row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                        End If
                        ' A current hour past the entry hour also counts as already entered,
                        ' whatever the minutes. For example, now 12:00 with an entry at 11:30
                        ' gives 0.
                        If contadorhe2 > HoraMaquina1 And FEHI99 = fechahoy Then
                            row.Cells("trabajo").Value = 0
                            row.Cells("trabajo").Style.BackColor = System.Drawing.Color.BlueViolet
                            row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                        End If

                        'PARA TODOS LOS ANTERIORES QUE NO YA ENTRARON PERO NO HAN SALIDO
                        If FechaEntrada.Date < Date.Today Then
                            ' Any row whose entry date is before today is marked 0, whatever its
                            ' times.
                            row.Cells("trabajo").Value = 0
                            row.Cells("trabajo").Style.BackColor = System.Drawing.Color.BlueViolet
                            row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                        End If


                        ' Entro1 becomes the current minute only when the entry minute was lifted
                        ' to 60. In that case MinutoMaquina1 - Entro1 is the number of minutes
                        ' left until an on-the-hour entry in the next hour.
                        If MinutoMaquina1 = "60" Then
                            Entro1 = contadorHE
                        Else
                            Entro1 = 0
                        End If 'HAN ENTRADO HOY

                        ' Status 1 (red) means entry in under 30 minutes. In the same hour, now
                        ' 10:20 with an entry at 10:40 leaves 20 and gives 1. In the next hour,
                        ' now 10:40 with an entry at 11:00 gives 60 - 40 = 20, so also 1. Only the
                        ' next-hour branch carries the today test.
                        If (HoraMaquina1 = contadorhe2 And contadorHE <= MinutoMaquina1 And MinutoMaquina1 - contadorHE < 30) Or (HoraMaquina1 = contadorhe2 + 1 And contadorHE <= MinutoMaquina1 And (MinutoMaquina1 - Entro1) < 30 And FEHI99 = fechahoy) Then
                            row.Cells("trabajo").Value = 1
                            row.Cells("trabajo").Style.BackColor = System.Drawing.Color.Red
                            row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                        End If
                        ' Status 2 (sandy brown) means a gap strictly between 30 and 60 minutes,
                        ' today only. For example, now 10:05 with an entry at 10:45 leaves 40 and
                        ' gives 2. A gap of exactly 30 fails both this test and the under-30 test
                        ' above, so status 1 and status 2 both leave such a row alone.
                        If ((HoraMaquina1 = contadorhe2 And contadorHE <= MinutoMaquina1 And (MinutoMaquina1 - contadorHE > 30 And MinutoMaquina1 - contadorHE < 60)) Or (HoraMaquina1 = contadorhe2 + 1 And contadorHE <= MinutoMaquina1 And ((MinutoMaquina1 - Entro1) > 30 And (MinutoMaquina1 - Entro1 < 60)))) And FEHI99 = fechahoy Then
                            row.Cells("trabajo").Value = 2
                            row.Cells("trabajo").Style.BackColor = System.Drawing.Color.SandyBrown
                            row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.Black
                        End If

                        'CON RETRASOS DE 3 HORAS 
                        ' Minutes from now to today's entry, across hours: the hour and minute parts above
                        ' alone can't tell gaps of one hour or more apart.
                        Dim faltan As Integer = (HoraMaquina1 * 60 + CInt(Minuto1Rs)) - (contadorhe2 * 60 + CInt(Mid(HoraMaquina2, 4, 2)))

                        ' faltan uses the raw entry and current minutes, not the 60 adjustments.
                        ' For example, now 09:15 with an entry at 11:30 gives 690 - 555 = 135,
                        ' which falls in this band and gives status 3. The bounds are strict, so
                        ' exactly 60, 180 or 300 minutes match no band.
                        If faltan > 60 And faltan < 180 And FEHI99 = fechahoy Then
                            row.Cells("trabajo").Value = 3
                            row.Cells("trabajo").Style.BackColor = System.Drawing.Color.Yellow
                            row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.Black
                        End If

                        ' For example, now 09:00 with an entry at 13:00 gives 780 - 540 = 240
                        ' minutes and status 4.
                        If faltan > 180 And faltan < 300 And FEHI99 = fechahoy Then
                            row.Cells("trabajo").Value = 4
                            row.Cells("trabajo").Style.BackColor = System.Drawing.Color.Blue
                            row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                        End If
                        'CON RETRASOS DE 5 HORAS EN ADELANTE.

                        If faltan > 300 And FEHI99 = fechahoy Then
                            ' For example, now 08:00 with an entry at 14:30 gives 870 - 480 = 390,
                            ' which is over 300, so status 5. The minute-60 adjustment made
                            ' earlier for this pair leaves faltan untouched.
                            row.Cells("trabajo").Value = 5
                            row.Cells("trabajo").Style.BackColor = System.Drawing.Color.Orange
                            row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.Black
                        End If
                    End If

                End If


            Next

            Cursor = Cursors.Default

        Else
            ' Reached only with CheckBox3RESADM unticked, and only when both boxes are ticked.
            ' This mode is tested before the id and CPD text boxes, so it wins over them even
            ' though it reads neither.
            If CheckBoxpracticas.Checked = True And CheckBox15RESADM.Checked = True Then


                Dim consulta5 As SqlCommand ' Permite hacer consultas a la base de datos
                ' Course detail rows are joined to CURSOS and, with left joins, to the request,
                ' assignment, worker and client tables of the no3001 database for company 4.
                ' Requiring ptccliente and trtrabajador to be non-null drops rows that have no
                ' matching request or worker. Requests present in contraxref for company 4, and
                ' DCEIDPETICION values of 1 or less, are left out. Empty aliases pad the select to
                ' the usual 54 columns. Because CUHORASDIA is a grouping key, HORASCONTRATO is
                ' CUHORASDIA times the row count: two rows of 4 give 8.
                consulta5 = New SqlCommand("Select DCEIDPETICION,'' as trabajo, '' as id, '' as CPD,'' as  contrato, clcodigo as idcliente, clnombre as cliente,'' as  SUBCLIENTE,'' as LINEA, '' as IDCATEGORIA, '' as CATEGORIA, 
CUFECHAINICIOP as FECHAINICIO, CUFECHAFINP as FECHAFIN,  CUHORAENTRADA as HORAENTRADA, CUHORASALIDA as HORASALIDA,

sum(CUHORASDIA) as HORASCONTRATO,   CUHORASDIA AS HORAS,CUHORASDIA, trtrabajador AS IDTRABAJADOR,trnombrecompleto AS TRABAJADOR, 
'' as salon, DATEDIFF(day, CUFECHAINICIOP , CUFECHAFINP) + 1 AS DIFERENCIA, '' as resuelta, '' as CONTABILIZADA, '' as CONFIRMADO, '' as IDPADRE, '' as grupo,'' as OBSERVACIONES, '' as estado, 
'Practicas' as tipocontrato,'' as  DOBLA, '' as idsubcliente,'' as idcategoria, 
'' as nexo, '' as tipocontrato,'' as MODI,'' as PARTEOK, '' as RECIBIDOPOR,'' as NOVOFACTURAR,'' as NOVOFUNCIONES,'' as NOVOSERVICIO,'' as NOVODIMENSION,'' as NOVOSALON,
'' as NOVOEVENTO, '' as DETECTADOERROR,'' as PROYECTO,'' as tipocontrato,'4' as empresa,'' as LETRACONTRATO ,'' as [SUSNOMBRE]
,'' as [SUSDNI]        ,'' as [SUSSS]        ,'' as [SUSMOTIVO],'' as MODPEND     

from DETALLECURSOS
left join CURSOS on DCIDCURSO = CUID
left join no3001.dbo.peticion on ptccodigo = DCEIDPETICION and ptcempresa = 4
left join no3001.dbo.asignaciones on asgpeticion = DCEIDPETICION 
left join no3001.dbo.trabajador on trempresa = 4 and trtrabajador = asgtrabajador
left join no3001.dbo.clientes on ptccliente = clcodigo and ptcempresa = clempresa and clcentro = ptccentro


where (CUFECHAINICIOP >= '" & Mid(DateTimePickerra1.Value, 1, 10) & "' AND CUFECHAINICIOP <= '" & Mid(DateTimePickerra2.Value, 1, 10) & "') and DCEIDPETICION > 1 and ptccliente is not null  and trtrabajador is not null 
and ptccodigo not in (select cxpeticion from no3001.dbo.contraxref where ptccodigo = cxpeticion and cxempresa = 4 )
group by DCEIDPETICION,  clcodigo, clnombre,CUFECHAINICIOP, CUFECHAFINP,  CUHORAENTRADA, CUHORASALIDA,CUHORASDIA,CUHORASDIA, trnombrecompleto,trtrabajador
order by CUFECHAINICIOP desc", conn) ' Consulta que se mostrará en dataGridView1

                Dim data5 As SqlDataAdapter = New SqlDataAdapter(consulta5) ' Espació de datos de la base de datos
                Dim dt5 As System.Data.DataTable = New System.Data.DataTable() ' Une el data ques es el espacio de la base de dato y el dt1 sería una tabla y lo que hace es código de Basic
                ' No parameters are needed, because both dates are spliced as the first ten
                ' characters of each picker's text. Fill again leaves the connection open, and the
                ' Finally closes it.
                data5.Fill(dt5)
                ' This table is bound without the colour loop. Most names the loop tests are empty
                ' aliases here, and the constant empresa '4' shows in the Emp column.
                DataGridView1RESADM.DataSource = dt5


                DataGridView1RESADM.Columns(0).HeaderText = "pet"
                DataGridView1RESADM.Columns(0).Width = 45
                DataGridView1RESADM.Columns(1).HeaderText = "COD"
                DataGridView1RESADM.Columns(1).Width = 45
                DataGridView1RESADM.Columns(2).Visible = False
                DataGridView1RESADM.Columns(3).HeaderText = "CPD"
                DataGridView1RESADM.Columns(3).Width = 80
                DataGridView1RESADM.Columns(4).HeaderText = "Cont."
                DataGridView1RESADM.Columns(4).Width = 60
                DataGridView1RESADM.Columns(5).HeaderText = "CLI"
                DataGridView1RESADM.Columns(5).Width = 50
                DataGridView1RESADM.Columns(6).HeaderText = "Cliente"
                DataGridView1RESADM.Columns(6).Width = 180
                DataGridView1RESADM.Columns(7).HeaderText = "Subcliente"
                DataGridView1RESADM.Columns(7).Width = 180
                DataGridView1RESADM.Columns(8).HeaderText = "Lin"
                DataGridView1RESADM.Columns(8).Width = 35
                DataGridView1RESADM.Columns(9).HeaderText = "ID"
                DataGridView1RESADM.Columns(9).Width = 40
                DataGridView1RESADM.Columns(10).HeaderText = "Categoria"
                DataGridView1RESADM.Columns(10).Width = 150
                DataGridView1RESADM.Columns(11).HeaderText = "Inicio"
                DataGridView1RESADM.Columns(11).Width = 80
                DataGridView1RESADM.Columns(12).HeaderText = "Fin"
                DataGridView1RESADM.Columns(12).Width = 80
                DataGridView1RESADM.Columns(13).HeaderText = "Ent."
                DataGridView1RESADM.Columns(13).Width = 45
                DataGridView1RESADM.Columns(14).HeaderText = "Sal."
                DataGridView1RESADM.Columns(14).Width = 45
                DataGridView1RESADM.Columns(15).HeaderText = "Cont."
                DataGridView1RESADM.Columns(15).Width = 50
                DataGridView1RESADM.Columns(16).Visible = False
                ' In this query index 16 is HORAS and index 17 is CUHORASDIA. The visible H column
                ' therefore shows the course's daily hours, just as it shows HORAS for
                ' Restauracion rows.
                DataGridView1RESADM.Columns(17).HeaderText = "H"
                DataGridView1RESADM.Columns(17).Width = 40
                DataGridView1RESADM.Columns(18).HeaderText = "SYDANIA"
                DataGridView1RESADM.Columns(18).Width = 50
                DataGridView1RESADM.Columns(19).HeaderText = "Trabajador"
                DataGridView1RESADM.Columns(19).Width = 180
                DataGridView1RESADM.Columns(20).HeaderText = "Salon"
                DataGridView1RESADM.Columns(20).Width = 150
                DataGridView1RESADM.Columns(21).HeaderText = "Dias"
                DataGridView1RESADM.Columns(21).Width = 25
                DataGridView1RESADM.Columns(22).Visible = False
                DataGridView1RESADM.Columns(23).Visible = False
                DataGridView1RESADM.Columns(24).Visible = False
                DataGridView1RESADM.Columns(25).Visible = False
                DataGridView1RESADM.Columns(26).Visible = False
                DataGridView1RESADM.Columns(27).HeaderText = "Obsevaciones"
                DataGridView1RESADM.Columns(27).Width = 250
                DataGridView1RESADM.Columns(28).Visible = False
                DataGridView1RESADM.Columns(29).Visible = False
                DataGridView1RESADM.Columns(30).Visible = False
                DataGridView1RESADM.Columns(31).Visible = False
                DataGridView1RESADM.Columns(32).Visible = False
                DataGridView1RESADM.Columns(33).Visible = False
                DataGridView1RESADM.Columns(34).Visible = False
                DataGridView1RESADM.Columns(35).Visible = False
                DataGridView1RESADM.Columns(36).Visible = False
                DataGridView1RESADM.Columns(37).HeaderText = "Perdio por"
                DataGridView1RESADM.Columns(37).Width = 120
                DataGridView1RESADM.Columns(38).Visible = False
                DataGridView1RESADM.Columns(39).Visible = False
                DataGridView1RESADM.Columns(40).Visible = False
                DataGridView1RESADM.Columns(41).Visible = False
                DataGridView1RESADM.Columns(42).Visible = False
                DataGridView1RESADM.Columns(43).Visible = False
                DataGridView1RESADM.Columns(44).Visible = False
                DataGridView1RESADM.Columns(45).HeaderText = "Proyecto"
                DataGridView1RESADM.Columns(45).Width = 80
                ' Here index 46 is the third tipocontrato, which is empty. 'Practicas' sits in the
                ' first one, at index 29, which is hidden.
                DataGridView1RESADM.Columns(46).HeaderText = "Tipo contrato"
                DataGridView1RESADM.Columns(46).Width = 120
                DataGridView1RESADM.Columns(47).HeaderText = "Emp"
                DataGridView1RESADM.Columns(47).Width = 30
                DataGridView1RESADM.Columns(48).Visible = False
                DataGridView1RESADM.Columns(49).Visible = False


                Dim indiceC22 As Integer
                indiceC22 = 0
                ' The same orange band over headers 0 to 47 as in the period layout.
                While indiceC22 < 48
                    DataGridView1RESADM.Columns(indiceC22).HeaderCell.Style.BackColor = Color.Orange
                    indiceC22 = indiceC22 + 1
                End While

                ' The count comes from the filled table, not from the grid.
                Label1RESADM.Text = dt5.Rows.Count



            Else


                ' The id search ends the handler with Exit Sub, so a CPD typed at the same time is
                ' ignored.
                If TextBox2RESADM.Text <> "" Then

                    Dim consulta As SqlCommand ' Permite hacer consultas a la base de datos


                    ' Only the id filters the inner select. No date range, company, department,
                    ' confirmation or cancel filter applies, so every row with that id is
                    ' returned, whatever its ESTADO. HORASCONTRATO is derived through the nexo
                    ' subquery, as in the other Restauracion queries.
                    consulta = New SqlCommand("Select IDPETICIONN4,trabajo, id, CPD, CONTRATO, IDCLIENTE, CLIENTE, SUBCLIENTE,LINEA, IDCATEGORIA, CATEGORIA, FECHAINICIO, FECHAFIN,  HORAENTRADA, HORASALIDA, 
(Select sum(horas) as horasContrato2 from restauracion where nexo = a.nexo 
and (tipocontrato = 'DIARIO DE CONTRATO')) as HORASCONTRATO, 
HORASALIDA2,HORAS, IDTRABAJADOR,TRABAJADOR,   
salon, DATEDIFF(day, fechainicio , fechafin) + 1 AS DIFERENCIA, resuelta, CONTABILIZADA, CONFIRMADO, IDPADRE, grupo,OBSERVACIONES, estado, tipocontrato, DOBLA, idsubcliente,idcategoria,   
nexo, tipocontrato,MODI,PARTEOK, RECIBIDOPOR,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, DETECTADOERROR,PROYECTO,tipocontrato,empresa ,LETRACONTRATO
,[SUSNOMBRE]
      ,[SUSDNI]
      ,[SUSSS]
      ,[SUSMOTIVO],MODPEND

FROM (Select LETRACONTRATO,trabajo,id, CPD, CONTRATO, IDCLIENTE, CLIENTE, SUBCLIENTE,LINEA, IDCATEGORIA, CATEGORIA, FECHAINICIO, FECHAFIN,  HORAENTRADA, HORASALIDA, HORASCONTRATO, HORASALIDA2,HORAS, IDTRABAJADOR,TRABAJADOR,   
salon, DATEDIFF(day, fechainicio , fechafin) + 1 AS DIFERENCIA, resuelta, CONTABILIZADA, CONFIRMADO, IDPADRE, grupo,OBSERVACIONES, estado, tipocontrato, DOBLA, idsubcliente,  
nexo, MODI,PARTEOK, RECIBIDOPOR,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, DETECTADOERROR,PROYECTO,empresa,IDPETICIONN4
,[SUSNOMBRE]
      ,[SUSDNI]
      ,[SUSSS]
      ,[SUSMOTIVO],MODPEND
from Restauracion  
                                        where id = @id ) a", conn) ' Consulta que se mostrará en dataGridView1
                    ' The id text is passed as typed. Its conversion to the column's type happens
                    ' on the server, which fails the query when the text doesn't fit that type.
                    consulta.Parameters.AddWithValue("@id", TextBox2RESADM.Text)

                    Dim data3 As SqlDataAdapter = New SqlDataAdapter(consulta) ' Espació de datos de la base de datos
                    Dim dt3 As System.Data.DataTable = New System.Data.DataTable() ' Une el data ques es el espacio de la base de dato y el dt1 sería una tabla y lo que hace es código de Basic
                    ' Fill runs on the open connection and leaves it open until the Close further
                    ' down.
                    data3.Fill(dt3)
                    DataGridView1RESADM.DataSource = dt3
                    DataGridView1RESADM.Columns(0).HeaderText = "Pet"
                    DataGridView1RESADM.Columns(0).Width = 45
                    DataGridView1RESADM.Columns(1).HeaderText = "COD"
                    DataGridView1RESADM.Columns(1).Width = 45
                    DataGridView1RESADM.Columns(2).Visible = False
                    DataGridView1RESADM.Columns(3).HeaderText = "CPD"
                    DataGridView1RESADM.Columns(3).Width = 80
                    DataGridView1RESADM.Columns(4).HeaderText = "Cont."
                    DataGridView1RESADM.Columns(4).Width = 60
                    DataGridView1RESADM.Columns(5).HeaderText = "CLI"
                    DataGridView1RESADM.Columns(5).Width = 50
                    DataGridView1RESADM.Columns(6).HeaderText = "Cliente"
                    DataGridView1RESADM.Columns(6).Width = 180
                    DataGridView1RESADM.Columns(7).HeaderText = "Subcliente"
                    DataGridView1RESADM.Columns(7).Width = 180
                    DataGridView1RESADM.Columns(8).HeaderText = "Lin"
                    DataGridView1RESADM.Columns(8).Width = 35
                    DataGridView1RESADM.Columns(9).HeaderText = "ID"
                    DataGridView1RESADM.Columns(9).Width = 40
                    DataGridView1RESADM.Columns(10).HeaderText = "Categoria"
                    DataGridView1RESADM.Columns(10).Width = 150
                    DataGridView1RESADM.Columns(11).HeaderText = "Inicio"
                    DataGridView1RESADM.Columns(11).Width = 80
                    DataGridView1RESADM.Columns(12).HeaderText = "Fin"
                    DataGridView1RESADM.Columns(12).Width = 80
                    DataGridView1RESADM.Columns(13).HeaderText = "Ent."
                    DataGridView1RESADM.Columns(13).Width = 45
                    DataGridView1RESADM.Columns(14).HeaderText = "Sal."
                    DataGridView1RESADM.Columns(14).Width = 45
                    DataGridView1RESADM.Columns(15).HeaderText = "Cont."
                    DataGridView1RESADM.Columns(15).Width = 50
                    DataGridView1RESADM.Columns(16).Visible = False
                    DataGridView1RESADM.Columns(17).HeaderText = "H"
                    DataGridView1RESADM.Columns(17).Width = 40
                    DataGridView1RESADM.Columns(18).HeaderText = "SYDANIA"
                    DataGridView1RESADM.Columns(18).Width = 50
                    DataGridView1RESADM.Columns(19).HeaderText = "Trabajador"
                    DataGridView1RESADM.Columns(19).Width = 180
                    DataGridView1RESADM.Columns(20).HeaderText = "Salon"
                    DataGridView1RESADM.Columns(20).Width = 150
                    DataGridView1RESADM.Columns(21).HeaderText = "Dias"
                    DataGridView1RESADM.Columns(21).Width = 25
                    DataGridView1RESADM.Columns(22).Visible = False
                    DataGridView1RESADM.Columns(23).Visible = False
                    DataGridView1RESADM.Columns(24).Visible = False
                    DataGridView1RESADM.Columns(25).Visible = False
                    DataGridView1RESADM.Columns(26).Visible = False
                    DataGridView1RESADM.Columns(27).HeaderText = "Obsevaciones"
                    DataGridView1RESADM.Columns(27).Width = 250
                    DataGridView1RESADM.Columns(28).Visible = False
                    DataGridView1RESADM.Columns(29).Visible = False
                    DataGridView1RESADM.Columns(30).Visible = False
                    DataGridView1RESADM.Columns(31).Visible = False
                    DataGridView1RESADM.Columns(32).Visible = False
                    DataGridView1RESADM.Columns(33).Visible = False
                    DataGridView1RESADM.Columns(34).Visible = False
                    DataGridView1RESADM.Columns(35).Visible = False
                    DataGridView1RESADM.Columns(36).Visible = False
                    DataGridView1RESADM.Columns(37).HeaderText = "Perdio por"
                    DataGridView1RESADM.Columns(37).Width = 120
                    DataGridView1RESADM.Columns(38).Visible = False
                    DataGridView1RESADM.Columns(39).Visible = False
                    DataGridView1RESADM.Columns(40).Visible = False
                    DataGridView1RESADM.Columns(41).Visible = False
                    DataGridView1RESADM.Columns(42).Visible = False
                    DataGridView1RESADM.Columns(43).Visible = False
                    DataGridView1RESADM.Columns(44).Visible = False
                    DataGridView1RESADM.Columns(45).HeaderText = "Proyecto"
                    DataGridView1RESADM.Columns(45).Width = 80
                    DataGridView1RESADM.Columns(46).HeaderText = "Tipo contrato"
                    DataGridView1RESADM.Columns(46).Width = 120
                    DataGridView1RESADM.Columns(47).HeaderText = "Emp"
                    DataGridView1RESADM.Columns(47).Width = 30
                    DataGridView1RESADM.Columns(48).Visible = False
                    DataGridView1RESADM.Columns(49).Visible = False


                    Dim indiceC23 As Integer
                    indiceC23 = 0
                    While indiceC23 < 48
                        DataGridView1RESADM.Columns(indiceC23).HeaderCell.Style.BackColor = Color.Orange
                        indiceC23 = indiceC23 + 1
                    End While

                    ' The connection is closed before painting, as in the period mode. The
                    ' painting works only on rows already in memory.
                    conn.Close()

                    ' The same colour and status rules as in the period mode, applied to whatever
                    ' rows the id matched. Because no filters apply, rows with ESTADO C or F can
                    ' appear here and pick up their colours.
                    For Each row As DataGridViewRow In DataGridView1RESADM.Rows 'Recorrer el DataGrid1 registro a registro para pintar las filas
                        If row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso row.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso row.Cells("FECHAFIN").Value > row.Cells("FECHAINICIO").Value Then
                            row.Cells("FECHAFIN").Style.BackColor = Color.Beige
                        End If

                        If row.Cells("DOBLA").Value IsNot DBNull.Value Then

                            If row.Cells("DOBLA").Value = "D" Then
                                row.Cells("TRABAJADOR").Style.BackColor = System.Drawing.Color.Orange
                            End If
                            If row.Cells("DOBLA").Value = "Z" Then
                                row.Cells("TRABAJADOR").Style.BackColor = System.Drawing.Color.LightBlue
                            End If

                        End If

                        If row.Cells("IDCLIENTE").Value = "200" Then

                            row.Cells("CLIENTE").Style.BackColor = System.Drawing.Color.BlueViolet
                        End If

                        If row.Cells("CONFIRMADO").Value IsNot DBNull.Value Then
                            If row.Cells("CONFIRMADO").Value = "S" Then

                                row.Cells("IDCLIENTE").Style.BackColor = System.Drawing.Color.Pink
                            End If

                        End If
                        If row.Cells("CONTRATO").Value IsNot DBNull.Value Then
                            ' The same late-bound contract test as in the period loop. Olive is
                            ' applied after pink, so a confirmed row that has a contract shows
                            ' olive.
                            If row.Cells("CONTRATO").Value > "0" Then

                                row.Cells("IDCLIENTE").Style.BackColor = System.Drawing.Color.Olive
                            End If

                        End If
                        If row.Cells("tipocontrato").Value IsNot DBNull.Value Then

                            If Trim(row.Cells("tipocontrato").Value) = "MENSUAL" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.LightBlue

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "FIN DE OBRA" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.Black
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "SEMANAL" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.DarkBlue
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White


                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "INDEFINIDO" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.Brown
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.DarkOrange

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "DIARIO" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.YellowGreen

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "SUSTITUCION" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.DarkOrange
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "PPNS" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.Red
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "DASJ" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.DarkViolet
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White

                            End If

                        End If

                        If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                            ' ESTADO values here are not limited by CADENAconf2, so all four
                            ' time-cell colours (P, C, X) can show up in an id search.
                            If row.Cells("ESTADO").Value = "P" Then
                                row.Cells("FECHAINICIO").Style.BackColor = Color.Red
                                row.Cells("HORAENTRADA").Style.BackColor = Color.Red
                                row.Cells("HORASALIDA").Style.BackColor = Color.Red
                                row.Cells("HORASCONTRATO").Style.BackColor = Color.Red
                            End If

                        End If
                        If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                            If row.Cells("ESTADO").Value = "C" Then
                                row.Cells("FECHAINICIO").Style.BackColor = Color.Yellow
                                row.Cells("HORAENTRADA").Style.BackColor = Color.Yellow
                                row.Cells("HORASALIDA").Style.BackColor = Color.Yellow
                                row.Cells("HORASCONTRATO").Style.BackColor = Color.Yellow
                            End If

                        End If


                        If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                            If row.Cells("ESTADO").Value = "L" Then
                                row.Cells("IDCLIENTE").Style.BackColor = Color.HotPink
                                row.Cells("CPD").Style.BackColor = Color.HotPink
                                row.Cells("CONTRATO").Style.BackColor = Color.HotPink
                            End If
                        End If
                        If row.Cells("MODI").Value IsNot DBNull.Value Then
                            If row.Cells("MODI").Value = "P" Then
                                row.Cells("SALON").Style.BackColor = Color.Gold
                            End If

                        End If


                        If row.Cells("HORAS").Value IsNot DBNull.Value Then
                            If row.Cells("HORAS").Value = "8,00" Then
                                row.Cells("HORAS").Style.BackColor = Color.ForestGreen
                            End If
                        End If
                        If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                            If row.Cells("ESTADO").Value = "X" Then
                                row.Cells("FECHAINICIO").Style.BackColor = Color.SandyBrown
                                row.Cells("HORAENTRADA").Style.BackColor = Color.SandyBrown
                                row.Cells("HORASALIDA").Style.BackColor = Color.SandyBrown
                                row.Cells("HORASCONTRATO").Style.BackColor = Color.SandyBrown
                            End If

                        End If

                        If row.Cells("DETECTADOERROR").Value IsNot DBNull.Value Then
                            If Trim(row.Cells("DETECTADOERROR").Value = "S ") Then

                                row.Cells("CPD").Style.BackColor = Color.Red
                                row.Cells("CONTRATO").Style.BackColor = Color.Red
                            End If
                        End If

                        ' The same trabajo recomputation as in the period loop. Each row is
                        ' compared with the clock as the loop reaches it, so a long list can
                        ' straddle a minute boundary.
                        If row.Cells("MODPEND").Value IsNot DBNull.Value Then
                            If row.Cells("MODPEND").Value = 1 Then

                                Dim FechaEntrada As Date
                                Dim HoraEntrada As Object
                                Dim HoraSalida As Object
                                FechaEntrada = row.Cells("FECHAINICIO").Value
                                HoraEntrada = row.Cells("HORAENTRADA").Value
                                HoraSalida = row.Cells("HORASALIDA").Value


                                Dim Hora1Rs As String
                                Dim Hora2Rs As String
                                Hora1Rs = Mid(HoraEntrada, 1, 2)
                                Hora2Rs = Mid(HoraSalida, 1, 2)
                                Dim Minuto1Rs As String
                                Dim horas As Object
                                Minuto1Rs = Mid(HoraEntrada, 4, 2)

                                Dim HoraEntrada1 As Date
                                Dim HoraSalida1 As Date
                                HoraEntrada1 = Format(HoraEntrada, "Short Time")
                                HoraSalida1 = Format(HoraSalida, "Short Time")

                                If HoraSalida1 > HoraEntrada1 Then
                                    horas = DateDiff(DateInterval.Minute, HoraEntrada1, HoraSalida1) / 60
                                Else
                                    If Hora1Rs > "12" Then
                                        Dim horasquelefaltan As Double
                                        horasquelefaltan = 24 - Hora1Rs
                                        Select Case Minuto1Rs

                                            Case "00"
                                                HoraEntrada1 = "00:00"
                                            Case "15"
                                                HoraEntrada1 = "00:15"
                                            Case "30"
                                                HoraEntrada1 = "00:30"
                                            Case "45"
                                                HoraEntrada1 = "00:45"
                                        End Select

                                        horas = DateDiff(DateInterval.Minute, HoraEntrada1, HoraSalida1) / 60 + horasquelefaltan
                                    Else

                                    End If
                                End If

                                Dim Dia1 As String
                                Dim Mes1 As String
                                Dim Año1 As String
                                Dia1 = Mid(FechaEntrada, 1, 2)
                                Mes1 = Mid(FechaEntrada, 4, 2)
                                Año1 = Mid(FechaEntrada, 7, 4)
                                Dim fechaentradasinmas As Integer
                                fechaentradasinmas = Año1 & Mes1 & Dia1
                                Dim FEINI90 As String
                                FEINI90 = Dia1 & "/" & Mes1 & "/" & Año1


                                Dim contadorHE As Integer
                                Dim contadorhe2 As Integer
                                Dim HoraMaquina1 As Integer
                                Dim MinutoMaquina1 As Integer
                                Dim Entro1 As Object


                                contadorHE = 0
                                contadorhe2 = 0
                                HoraMaquina1 = 0
                                MinutoMaquina1 = 0

                                Dia1 = Mid(Date.Now, 1, 2)
                                Mes1 = Mid(Date.Now, 4, 2)
                                Año1 = Mid(Date.Now, 7, 4)

                                HoraMaquina1 = Hora1Rs
                                MinutoMaquina1 = Minuto1Rs

                                Dim HoraMaquina2 As String

                                HoraMaquina2 = DateTime.Now.ToString("HH:mm")

                                contadorHE = Mid(HoraMaquina2, 4, 2)

                                contadorhe2 = Mid(HoraMaquina2, 1, 2)


                                If contadorHE = "0" And MinutoMaquina1 > "29" Then
                                    contadorHE = "60"
                                End If
                                If MinutoMaquina1 = "0" And contadorHE > "29" Then
                                    MinutoMaquina1 = "60"
                                End If

                                Dim fechamaquinasinmas As Integer
                                fechamaquinasinmas = Año1 & Mes1 & Dia1

                                Dim fechahoy As String

                                fechahoy = Mid(DateTime.Now, 1, 10)


                                Dim fechaMañana As String

                                fechaMañana = Mid(DateAdd("d", 1, fechahoy), 1, 10)

                                Dim FEHI99 As String
                                FEHI99 = Mid(FechaEntrada, 1, 10)


                                'PARA TODOS LOS TRABAJADORES DE TURNOS QUE YA ENTRARON

                                If contadorhe2 = HoraMaquina1 And FEHI99 = fechahoy And contadorHE >= MinutoMaquina1 Then
                                    row.Cells("trabajo").Value = 0
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.BlueViolet
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                                End If
                                If contadorhe2 > HoraMaquina1 And FEHI99 = fechahoy Then
                                    row.Cells("trabajo").Value = 0
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.BlueViolet
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                                End If

                                'PARA TODOS LOS ANTERIORES QUE NO YA ENTRARON PERO NO HAN SALIDO
                                If FechaEntrada.Date < Date.Today Then
                                    row.Cells("trabajo").Value = 0
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.BlueViolet
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                                End If


                                If MinutoMaquina1 = "60" Then
                                    Entro1 = contadorHE
                                Else
                                    Entro1 = 0
                                End If 'HAN ENTRADO HOY

                                If (HoraMaquina1 = contadorhe2 And contadorHE <= MinutoMaquina1 And MinutoMaquina1 - contadorHE < 30) Or (HoraMaquina1 = contadorhe2 + 1 And contadorHE <= MinutoMaquina1 And (MinutoMaquina1 - Entro1) < 30 And FEHI99 = fechahoy) Then
                                    row.Cells("trabajo").Value = 1
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.Red
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                                End If
                                If ((HoraMaquina1 = contadorhe2 And contadorHE <= MinutoMaquina1 And (MinutoMaquina1 - contadorHE > 30 And MinutoMaquina1 - contadorHE < 60)) Or (HoraMaquina1 = contadorhe2 + 1 And contadorHE <= MinutoMaquina1 And ((MinutoMaquina1 - Entro1) > 30 And (MinutoMaquina1 - Entro1 < 60)))) And FEHI99 = fechahoy Then
                                    row.Cells("trabajo").Value = 2
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.SandyBrown
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.Black
                                End If

                                'CON RETRASOS DE 3 HORAS 
                                ' Minutes from now to today's entry, across hours: the hour and minute parts above
                                ' alone can't tell gaps of one hour or more apart.
                                Dim faltan As Integer = (HoraMaquina1 * 60 + CInt(Minuto1Rs)) - (contadorhe2 * 60 + CInt(Mid(HoraMaquina2, 4, 2)))

                                If faltan > 60 And faltan < 180 And FEHI99 = fechahoy Then
                                    row.Cells("trabajo").Value = 3
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.Yellow
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.Black
                                End If

                                If faltan > 180 And faltan < 300 And FEHI99 = fechahoy Then
                                    row.Cells("trabajo").Value = 4
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.Blue
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                                End If
                                'CON RETRASOS DE 5 HORAS EN ADELANTE.

                                If faltan > 300 And FEHI99 = fechahoy Then
                                    row.Cells("trabajo").Value = 5
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.Orange
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.Black
                                End If
                            End If

                        End If


                    Next

                    ' The id mode sets no count label and skips the CADENAPEDAL reset at the end
                    ' of the else branch. The Finally still closes the connection and restores the
                    ' cursor.
                    Exit Sub
                End If

                ' A CPD search runs only when the id box is empty and the DETALLECURSOS boxes are
                ' not both ticked.
                If TextBox1RESADM.Text <> "" Then
                    Dim consulta2 As SqlCommand ' Permite hacer consultas a la base de datos
                    ' The inner select keeps rows with the given CPD, drops DIARIO DE CONTRATO and
                    ' PRESENCIA SIN types, and limits fechainicio to FechaSalida2 through
                    ' FechaSalida3B. This path does not set those two fields, so they hold
                    ' whatever the last period or general search wrote before this click. The
                    ' HORASCONTRATO subquery reads Restauracion directly, so it still sums the
                    ' DIARIO DE CONTRATO rows that share the nexo.
                    consulta2 = New SqlCommand("Select IDPETICIONN4,trabajo,id, CPD, CONTRATO, IDCLIENTE, CLIENTE, SUBCLIENTE,LINEA, IDCATEGORIA, CATEGORIA, FECHAINICIO, FECHAFIN,  HORAENTRADA, HORASALIDA, 
(Select sum(horas) as horasContrato2 from restauracion where nexo = a.nexo 
 and (tipocontrato = 'DIARIO DE CONTRATO')) as HORASCONTRATO, 
HORASALIDA2,HORAS, IDTRABAJADOR,TRABAJADOR,   
salon, DATEDIFF(day, fechainicio , fechafin) + 1 AS DIFERENCIA, resuelta, CONTABILIZADA, CONFIRMADO, IDPADRE, grupo,OBSERVACIONES, estado, tipocontrato, DOBLA, idsubcliente,idcategoria,   
nexo, tipocontrato,MODI,PARTEOK, RECIBIDOPOR,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, DETECTADOERROR,PROYECTO,tipocontrato,empresa ,LETRACONTRATO
,[SUSNOMBRE]
      ,[SUSDNI]
      ,[SUSSS]
      ,[SUSMOTIVO],MODPEND

FROM (Select LETRACONTRATO,trabajo,id, CPD, CONTRATO, IDCLIENTE, CLIENTE, SUBCLIENTE,LINEA, IDCATEGORIA, CATEGORIA, FECHAINICIO, FECHAFIN,  HORAENTRADA, HORASALIDA, HORASCONTRATO, HORASALIDA2,HORAS, IDTRABAJADOR,TRABAJADOR,   
salon, DATEDIFF(day, fechainicio , fechafin) + 1 AS DIFERENCIA, resuelta, CONTABILIZADA, CONFIRMADO, IDPADRE, grupo,OBSERVACIONES, estado, tipocontrato, DOBLA, idsubcliente,  
nexo, MODI,PARTEOK, RECIBIDOPOR,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, DETECTADOERROR,PROYECTO,empresa,IDPETICIONN4
,[SUSNOMBRE]
      ,[SUSDNI]
      ,[SUSSS]
      ,[SUSMOTIVO],MODPEND
from Restauracion  
                                        where cpd = @cpd and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN') AND (fechainicio >= '" & FechaSalida2 & "' AND 
                                        fechainicio <= '" & FechaSalida3B & "') ) a", conn) ' Consulta que se mostrará en dataGridView1
                    ' The CPD text goes as a parameter. The dates, by contrast, are already part
                    ' of the SQL text.
                    consulta2.Parameters.AddWithValue("@cpd", TextBox1RESADM.Text)

                    Dim data2 As SqlDataAdapter = New SqlDataAdapter(consulta2) ' Espació de datos de la base de datos
                    Dim dt2 As System.Data.DataTable = New System.Data.DataTable() ' Une el data ques es el espacio de la base de dato y el dt1 sería una tabla y lo que hace es código de Basic
                    data2.Fill(dt2)
                    DataGridView1RESADM.DataSource = dt2
                    DataGridView1RESADM.Columns(0).HeaderText = "Pet"
                    DataGridView1RESADM.Columns(0).Width = 45
                    DataGridView1RESADM.Columns(1).HeaderText = "COD"
                    DataGridView1RESADM.Columns(1).Width = 45
                    DataGridView1RESADM.Columns(2).Visible = False
                    DataGridView1RESADM.Columns(3).HeaderText = "CPD"
                    DataGridView1RESADM.Columns(3).Width = 80
                    DataGridView1RESADM.Columns(4).HeaderText = "Cont."
                    DataGridView1RESADM.Columns(4).Width = 60
                    DataGridView1RESADM.Columns(5).HeaderText = "CLI"
                    DataGridView1RESADM.Columns(5).Width = 50
                    DataGridView1RESADM.Columns(6).HeaderText = "Cliente"
                    DataGridView1RESADM.Columns(6).Width = 180
                    DataGridView1RESADM.Columns(7).HeaderText = "Subcliente"
                    DataGridView1RESADM.Columns(7).Width = 180
                    DataGridView1RESADM.Columns(8).HeaderText = "Lin"
                    DataGridView1RESADM.Columns(8).Width = 35
                    DataGridView1RESADM.Columns(9).HeaderText = "ID"
                    DataGridView1RESADM.Columns(9).Width = 40
                    DataGridView1RESADM.Columns(10).HeaderText = "Categoria"
                    DataGridView1RESADM.Columns(10).Width = 150
                    DataGridView1RESADM.Columns(11).HeaderText = "Inicio"
                    DataGridView1RESADM.Columns(11).Width = 80
                    DataGridView1RESADM.Columns(12).HeaderText = "Fin"
                    DataGridView1RESADM.Columns(12).Width = 80
                    DataGridView1RESADM.Columns(13).HeaderText = "Ent."
                    DataGridView1RESADM.Columns(13).Width = 45
                    DataGridView1RESADM.Columns(14).HeaderText = "Sal."
                    DataGridView1RESADM.Columns(14).Width = 45
                    DataGridView1RESADM.Columns(15).HeaderText = "Cont."
                    DataGridView1RESADM.Columns(15).Width = 50
                    DataGridView1RESADM.Columns(16).Visible = False
                    DataGridView1RESADM.Columns(17).HeaderText = "H"
                    DataGridView1RESADM.Columns(17).Width = 40
                    DataGridView1RESADM.Columns(18).HeaderText = "SYDANIA"
                    DataGridView1RESADM.Columns(18).Width = 50
                    DataGridView1RESADM.Columns(19).HeaderText = "Trabajador"
                    DataGridView1RESADM.Columns(19).Width = 180
                    DataGridView1RESADM.Columns(20).HeaderText = "Salon"
                    DataGridView1RESADM.Columns(20).Width = 150
                    DataGridView1RESADM.Columns(21).HeaderText = "Dias"
                    DataGridView1RESADM.Columns(21).Width = 25
                    DataGridView1RESADM.Columns(22).Visible = False
                    DataGridView1RESADM.Columns(23).Visible = False
                    DataGridView1RESADM.Columns(24).Visible = False
                    DataGridView1RESADM.Columns(25).Visible = False
                    DataGridView1RESADM.Columns(26).Visible = False
                    DataGridView1RESADM.Columns(27).HeaderText = "Obsevaciones"
                    DataGridView1RESADM.Columns(27).Width = 250
                    DataGridView1RESADM.Columns(28).Visible = False
                    DataGridView1RESADM.Columns(29).Visible = False
                    DataGridView1RESADM.Columns(30).Visible = False
                    DataGridView1RESADM.Columns(31).Visible = False
                    DataGridView1RESADM.Columns(32).Visible = False
                    DataGridView1RESADM.Columns(33).Visible = False
                    DataGridView1RESADM.Columns(34).Visible = False
                    DataGridView1RESADM.Columns(35).Visible = False
                    DataGridView1RESADM.Columns(36).Visible = False
                    DataGridView1RESADM.Columns(37).HeaderText = "Perdio por"
                    DataGridView1RESADM.Columns(37).Width = 120
                    DataGridView1RESADM.Columns(38).Visible = False
                    DataGridView1RESADM.Columns(39).Visible = False
                    DataGridView1RESADM.Columns(40).Visible = False
                    DataGridView1RESADM.Columns(41).Visible = False
                    DataGridView1RESADM.Columns(42).Visible = False
                    DataGridView1RESADM.Columns(43).Visible = False
                    DataGridView1RESADM.Columns(44).Visible = False
                    DataGridView1RESADM.Columns(45).HeaderText = "Proyecto"
                    DataGridView1RESADM.Columns(45).Width = 80
                    DataGridView1RESADM.Columns(46).HeaderText = "Tipo contrato"
                    DataGridView1RESADM.Columns(46).Width = 120
                    DataGridView1RESADM.Columns(47).HeaderText = "Emp"
                    DataGridView1RESADM.Columns(47).Width = 30
                    DataGridView1RESADM.Columns(48).Visible = False
                    DataGridView1RESADM.Columns(49).Visible = False


                    Dim indiceC1 As Integer
                    indiceC1 = 0
                    While indiceC1 < 48
                        DataGridView1RESADM.Columns(indiceC1).HeaderCell.Style.BackColor = Color.Orange
                        indiceC1 = indiceC1 + 1
                    End While

                    ' The connection is closed before the rows are painted, as in the other
                    ' single-purpose modes.
                    conn.Close()

                    ' Identical rules to the period loop. Gold marks MODI P here too.
                    For Each row As DataGridViewRow In DataGridView1RESADM.Rows 'Recorrer el DataGrid1 registro a registro para pintar las filas
                        If row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso row.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso row.Cells("FECHAFIN").Value > row.Cells("FECHAINICIO").Value Then
                            row.Cells("FECHAFIN").Style.BackColor = Color.Beige
                        End If

                        If row.Cells("DOBLA").Value IsNot DBNull.Value Then

                            If row.Cells("DOBLA").Value = "D" Then
                                row.Cells("TRABAJADOR").Style.BackColor = System.Drawing.Color.Orange
                            End If
                            If row.Cells("DOBLA").Value = "Z" Then
                                row.Cells("TRABAJADOR").Style.BackColor = System.Drawing.Color.LightBlue
                            End If

                        End If

                        If row.Cells("IDCLIENTE").Value = "200" Then

                            row.Cells("CLIENTE").Style.BackColor = System.Drawing.Color.BlueViolet
                        End If

                        If row.Cells("CONFIRMADO").Value IsNot DBNull.Value Then
                            If row.Cells("CONFIRMADO").Value = "S" Then

                                row.Cells("IDCLIENTE").Style.BackColor = System.Drawing.Color.Pink
                            End If

                        End If
                        If row.Cells("CONTRATO").Value IsNot DBNull.Value Then
                            If row.Cells("CONTRATO").Value > "0" Then

                                row.Cells("IDCLIENTE").Style.BackColor = System.Drawing.Color.Olive
                            End If

                        End If

                        If row.Cells("tipocontrato").Value IsNot DBNull.Value Then

                            If Trim(row.Cells("tipocontrato").Value) = "MENSUAL" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.LightBlue

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "FIN DE OBRA" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.Black
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "SEMANAL" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.DarkBlue
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White


                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "INDEFINIDO" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.Brown
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.DarkOrange

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "DIARIO" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.YellowGreen

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "SUSTITUCION" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.DarkOrange
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "PPNS" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.Red
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "DASJ" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.DarkViolet
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White

                            End If

                        End If

                        If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                            If row.Cells("ESTADO").Value = "P" Then
                                row.Cells("FECHAINICIO").Style.BackColor = Color.Red
                                row.Cells("HORAENTRADA").Style.BackColor = Color.Red
                                row.Cells("HORASALIDA").Style.BackColor = Color.Red
                                row.Cells("HORASCONTRATO").Style.BackColor = Color.Red
                            End If

                        End If
                        If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                            If row.Cells("ESTADO").Value = "C" Then
                                row.Cells("FECHAINICIO").Style.BackColor = Color.Yellow
                                row.Cells("HORAENTRADA").Style.BackColor = Color.Yellow
                                row.Cells("HORASALIDA").Style.BackColor = Color.Yellow
                                row.Cells("HORASCONTRATO").Style.BackColor = Color.Yellow
                            End If

                        End If


                        If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                            If row.Cells("ESTADO").Value = "L" Then
                                row.Cells("IDCLIENTE").Style.BackColor = Color.HotPink
                                row.Cells("CPD").Style.BackColor = Color.HotPink
                                row.Cells("CONTRATO").Style.BackColor = Color.HotPink
                            End If
                        End If
                        If row.Cells("MODI").Value IsNot DBNull.Value Then
                            If row.Cells("MODI").Value = "P" Then
                                row.Cells("SALON").Style.BackColor = Color.Gold
                            End If

                        End If


                        If row.Cells("HORAS").Value IsNot DBNull.Value Then
                            If row.Cells("HORAS").Value = "8,00" Then
                                row.Cells("HORAS").Style.BackColor = Color.ForestGreen
                            End If
                        End If
                        If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                            If row.Cells("ESTADO").Value = "X" Then
                                row.Cells("FECHAINICIO").Style.BackColor = Color.SandyBrown
                                row.Cells("HORAENTRADA").Style.BackColor = Color.SandyBrown
                                row.Cells("HORASALIDA").Style.BackColor = Color.SandyBrown
                                row.Cells("HORASCONTRATO").Style.BackColor = Color.SandyBrown
                            End If

                        End If

                        If row.Cells("DETECTADOERROR").Value IsNot DBNull.Value Then
                            If Trim(row.Cells("DETECTADOERROR").Value = "S ") Then

                                row.Cells("CPD").Style.BackColor = Color.Red
                                row.Cells("CONTRATO").Style.BackColor = Color.Red
                            End If
                        End If

                        ' The trabajo status is rebuilt for MODPEND = 1 rows only, following the
                        ' same time rules as the period loop.
                        If row.Cells("MODPEND").Value IsNot DBNull.Value Then
                            If row.Cells("MODPEND").Value = 1 Then

                                Dim FechaEntrada As Date
                                Dim HoraEntrada As Object
                                Dim HoraSalida As Object
                                FechaEntrada = row.Cells("FECHAINICIO").Value
                                HoraEntrada = row.Cells("HORAENTRADA").Value
                                HoraSalida = row.Cells("HORASALIDA").Value


                                Dim Hora1Rs As String
                                Dim Hora2Rs As String
                                Hora1Rs = Mid(HoraEntrada, 1, 2)
                                Hora2Rs = Mid(HoraSalida, 1, 2)
                                Dim Minuto1Rs As String
                                Dim horas As Object
                                Minuto1Rs = Mid(HoraEntrada, 4, 2)

                                Dim HoraEntrada1 As Date
                                Dim HoraSalida1 As Date
                                HoraEntrada1 = Format(HoraEntrada, "Short Time")
                                HoraSalida1 = Format(HoraSalida, "Short Time")

                                If HoraSalida1 > HoraEntrada1 Then
                                    horas = DateDiff(DateInterval.Minute, HoraEntrada1, HoraSalida1) / 60
                                Else
                                    If Hora1Rs > "12" Then
                                        Dim horasquelefaltan As Double
                                        horasquelefaltan = 24 - Hora1Rs
                                        Select Case Minuto1Rs

                                            Case "00"
                                                HoraEntrada1 = "00:00"
                                            Case "15"
                                                HoraEntrada1 = "00:15"
                                            Case "30"
                                                HoraEntrada1 = "00:30"
                                            Case "45"
                                                HoraEntrada1 = "00:45"
                                        End Select

                                        horas = DateDiff(DateInterval.Minute, HoraEntrada1, HoraSalida1) / 60 + horasquelefaltan
                                    Else

                                    End If
                                End If

                                Dim Dia1 As String
                                Dim Mes1 As String
                                Dim Año1 As String
                                Dia1 = Mid(FechaEntrada, 1, 2)
                                Mes1 = Mid(FechaEntrada, 4, 2)
                                Año1 = Mid(FechaEntrada, 7, 4)
                                Dim fechaentradasinmas As Integer
                                fechaentradasinmas = Año1 & Mes1 & Dia1
                                Dim FEINI90 As String
                                FEINI90 = Dia1 & "/" & Mes1 & "/" & Año1


                                Dim contadorHE As Integer
                                Dim contadorhe2 As Integer
                                Dim HoraMaquina1 As Integer
                                Dim MinutoMaquina1 As Integer
                                Dim Entro1 As Object


                                contadorHE = 0
                                contadorhe2 = 0
                                HoraMaquina1 = 0
                                MinutoMaquina1 = 0

                                Dia1 = Mid(Date.Now, 1, 2)
                                Mes1 = Mid(Date.Now, 4, 2)
                                Año1 = Mid(Date.Now, 7, 4)

                                HoraMaquina1 = Hora1Rs
                                MinutoMaquina1 = Minuto1Rs

                                Dim HoraMaquina2 As String

                                HoraMaquina2 = DateTime.Now.ToString("HH:mm")

                                contadorHE = Mid(HoraMaquina2, 4, 2)

                                contadorhe2 = Mid(HoraMaquina2, 1, 2)

                                If contadorHE = "0" And MinutoMaquina1 > "29" Then
                                    contadorHE = "60"
                                End If
                                If MinutoMaquina1 = "0" And contadorHE > "29" Then
                                    MinutoMaquina1 = "60"
                                End If

                                Dim fechamaquinasinmas As Integer
                                fechamaquinasinmas = Año1 & Mes1 & Dia1

                                Dim fechahoy As String

                                fechahoy = Mid(DateTime.Now, 1, 10)


                                Dim fechaMañana As String

                                fechaMañana = Mid(DateAdd("d", 1, fechahoy), 1, 10)

                                Dim FEHI99 As String
                                FEHI99 = Mid(FechaEntrada, 1, 10)


                                'PARA TODOS LOS TRABAJADORES DE TURNOS QUE YA ENTRARON

                                If contadorhe2 = HoraMaquina1 And FEHI99 = fechahoy And contadorHE >= MinutoMaquina1 Then
                                    row.Cells("trabajo").Value = 0
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.BlueViolet
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                                End If
                                If contadorhe2 > HoraMaquina1 And FEHI99 = fechahoy Then
                                    row.Cells("trabajo").Value = 0
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.BlueViolet
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                                End If

                                'PARA TODOS LOS ANTERIORES QUE NO YA ENTRARON PERO NO HAN SALIDO
                                If FechaEntrada.Date < Date.Today Then
                                    row.Cells("trabajo").Value = 0
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.BlueViolet
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                                End If


                                If MinutoMaquina1 = "60" Then
                                    Entro1 = contadorHE
                                Else
                                    Entro1 = 0
                                End If 'HAN ENTRADO HOY

                                If (HoraMaquina1 = contadorhe2 And contadorHE <= MinutoMaquina1 And MinutoMaquina1 - contadorHE < 30) Or (HoraMaquina1 = contadorhe2 + 1 And contadorHE <= MinutoMaquina1 And (MinutoMaquina1 - Entro1) < 30 And FEHI99 = fechahoy) Then
                                    row.Cells("trabajo").Value = 1
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.Red
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                                End If
                                If ((HoraMaquina1 = contadorhe2 And contadorHE <= MinutoMaquina1 And (MinutoMaquina1 - contadorHE > 30 And MinutoMaquina1 - contadorHE < 60)) Or (HoraMaquina1 = contadorhe2 + 1 And contadorHE <= MinutoMaquina1 And ((MinutoMaquina1 - Entro1) > 30 And (MinutoMaquina1 - Entro1 < 60)))) And FEHI99 = fechahoy Then
                                    row.Cells("trabajo").Value = 2
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.SandyBrown
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.Black
                                End If
                                'CON RETRASOS DE 3 HORAS 
                                ' Minutes from now to today's entry, across hours: the hour and minute parts above
                                ' alone can't tell gaps of one hour or more apart.
                                Dim faltan As Integer = (HoraMaquina1 * 60 + CInt(Minuto1Rs)) - (contadorhe2 * 60 + CInt(Mid(HoraMaquina2, 4, 2)))

                                If faltan > 60 And faltan < 180 And FEHI99 = fechahoy Then
                                    row.Cells("trabajo").Value = 3
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.Yellow
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.Black
                                End If

                                If faltan > 180 And faltan < 300 And FEHI99 = fechahoy Then
                                    row.Cells("trabajo").Value = 4
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.Blue
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                                End If
                                'CON RETRASOS DE 5 HORAS EN ADELANTE.

                                If faltan > 300 And FEHI99 = fechahoy Then
                                    row.Cells("trabajo").Value = 5
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.Orange
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.Black
                                End If
                            End If

                        End If


                    Next

                    ' The cursor is reset here before the box is cleared. The Finally resets it
                    ' again on the way out.
                    Cursor = Cursors.Default

                    ' Clearing the CPD box means the next click, unless a CPD is typed again, goes
                    ' on to the general listing instead of repeating this search.
                    TextBox1RESADM.Text = ""

                    ' Like the id mode, this exit sets no count label and skips the CADENAPEDAL
                    ' reset at the end of the else branch.
                    Exit Sub

                End If

                Cadena98 = ""


                If CheckBox5RESADM.Checked = True Then
                    Cadena98 = "  departamento = 'PisosPP'"
                End If
                If CheckBox6RESADM.Checked = True Then
                    If Cadena98 = "" Then
                        Cadena98 = " departamento = 'PisosNH'"
                    Else
                        Cadena98 += " or departamento = 'PisosNH'"
                    End If
                End If
                If CheckBox7RESADM.Checked = True Then
                    If Cadena98 = "" Then
                        Cadena98 = " departamento = 'Restauracion'"
                    Else
                        Cadena98 += " or departamento = 'Restauracion'"
                    End If
                End If
                If CheckBox8RESADM.Checked = True Then
                    If Cadena98 = "" Then
                        Cadena98 = " departamento = 'PisosETT'"
                    Else
                        Cadena98 += " or departamento = 'PisosETT'"
                    End If
                End If
                If CheckBox9RESADM.Checked = True Then
                    If Cadena98 = "" Then
                        Cadena98 = " departamento = 'PisosAD'"
                    Else
                        Cadena98 += " or departamento = 'PisosAD'"
                    End If
                End If
                If CheckBox10RESADM.Checked = True Then
                    If Cadena98 = "" Then
                        Cadena98 = " departamento = 'RRHH'"
                    Else
                        Cadena98 += " or departamento = 'RRHH'"
                    End If
                End If
                If CheckBox11RESADM.Checked = True Then
                    If Cadena98 = "" Then
                        Cadena98 = " departamento = 'Cocina'"
                    Else
                        Cadena98 += " or departamento = 'Cocina'"
                    End If
                End If
                If Cadena98 <> "" Then
                    Cadena98 = " and (" & Cadena98 & ")"
                End If

                ' The shared filter is reset before the checkbox test, so text left by an earlier
                ' click cannot carry over. Because of the reset, the emptiness test below always
                ' takes its first branch.
                AsignacionVariables.Cadena1 = ""
                If CheckBox1RESADM.Checked = True Then
                    If AsignacionVariables.Cadena1 = "" Then
                        ' The pending filter keeps rows with no contract (NULL or negative) and
                        ' also any row flagged MODPEND = 1, even one that has a contract. Only the
                        ' pending-only query below splices this shared text.
                        AsignacionVariables.Cadena1 = "  and ((  (contrato is null or contrato < 0)) or modpend = 1) "
                    Else
                        AsignacionVariables.Cadena1 += "  and ((  (contrato is null or contrato < 0)) or modpend = 1) "
                    End If
                End If
                If CheckBox1cancel.Checked = True Then
                    CADENAPEDAL = " OR ( ESTADO = 'C' or  ESTADO = 'F')"

                Else
                    CADENAPEDAL = ""
                End If

                ' The same city-to-centre mapping as the period branch, rebuilt because this path
                ' did not come through it. An unmatched selection again leaves CADENAdELEGACION as
                ' it was.
                Select Case ComboBox5RESADM.SelectedItem
                    Case "Madrid"
                        valorCentro = "1"
                        CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
                    Case "Guadalajara"
                        valorCentro = "19"
                        CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
                    Case "Malaga"
                        valorCentro = "2"
                        CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
                    Case "Sevilla"
                        valorCentro = "3"
                        CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
                    Case "Barcelona"
                        valorCentro = "8"
                        CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
                    Case "Bilbao"
                        valorCentro = "48"
                        CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
                    Case "Valencia"
                        valorCentro = "46"
                        CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
                    Case "TODAS"
                        CADENAdELEGACION = " And EMPRESA = '" & valorEmpresa & "'"
                End Select

                ' VB identifiers ignore case, so this is the cadenatipocon that both general
                ' queries splice. It drops DIARIO DE CONTRATO and PRESENCIA SIN rows from every
                ' general listing.
                CADENAtipocon = " and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')"
                CadenaPEDAL = ""

                ' The connection was opened at the top of the handler, and nothing on this path
                ' has closed it since. A failed Open would already have thrown, so this test is
                ' normally true.
                If conn.State = ConnectionState.Open Then

                    Dim Dia1RA As String
                    Dim Dia2RA As String
                    Dim Mes1RA As String
                    Dim Mes2RA As String
                    Dim Año1RA As String
                    Dim Año2RA As String
                    ' The same culture-dependent slicing as the period branch. It rebuilds
                    ' FechaSalida2 and FechaSalida3B, which a later CPD search will reuse.
                    Dia1RA = Mid(DateTimePickerra1.Value, 1, 2)
                    Dia2RA = Mid(DateTimePickerra2.Value, 1, 2)
                    Mes1RA = Mid(DateTimePickerra1.Value, 4, 2)
                    Mes2RA = Mid(DateTimePickerra2.Value, 4, 2)
                    Año1RA = Mid(DateTimePickerra1.Value, 7, 4)
                    Año2RA = Mid(DateTimePickerra2.Value, 7, 4)

                    FiltroAdminData1 = DateTimePickerra1.Value
                    FiltroAdminData2 = DateTimePickerra2.Value

                    FechaSalida2 = Dia1RA & "/" & Mes1RA & "/" & Año1RA
                    FechaSalida3B = Dia2RA & "/" & Mes2RA & "/" & Año2RA

                    ' dt8 takes the table currently bound to the grid, which is Nothing when
                    ' nothing has been bound yet; the Not Nothing test skips the clear in that
                    ' case.
                    dt8 = DataGridView1RESADM.DataSource
                    ' The old rows are emptied before the new query runs, so if that query throws,
                    ' the grid shows an empty table instead of stale results.
                    If Not dt8 Is Nothing Then dt8.Rows.Clear()

                    ' CheckBox3RESADM is always unticked here, and TextBox1RESADM is always empty,
                    ' since the CPD mode exits earlier. In effect this branch runs when no filter
                    ' text is typed, the pending box is ticked and the multi-day box is not.
                    If TextBox3RESADM.Text = "" And TextBox1RESADM.Text = "" And TextBox5RESADM.Text = "" And TextBox6RESADM.Text = "" And TextBox4RESADM.Text = "" And CheckBox1RESADM.Checked = True And CheckBox2RESADM.Checked = False And CheckBox3RESADM.Checked = False Then


                        Dim consulta As SqlCommand ' Permite hacer consultas a la base de datos
                        ' This query splices no parameters at all. Within the date range it
                        ' applies the type, MODI, company, department, confirmation and pending
                        ' filters, newest start date first. Its HORASCONTRATO subquery is the only
                        ' one that also skips ESTADO C, F and P rows, while still counting rows
                        ' with a NULL ESTADO.
                        consulta = New SqlCommand("Select IDPETICIONN4,trabajo,id, CPD, CONTRATO, IDCLIENTE, CLIENTE, SUBCLIENTE,LINEA, IDCATEGORIA, CATEGORIA, FECHAINICIO, FECHAFIN,  HORAENTRADA, HORASALIDA, 
(Select sum(horas) as horasContrato2 from restauracion where nexo = a.nexo and (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' and  estado <> 'P'))
and (tipocontrato = 'DIARIO DE CONTRATO')) as HORASCONTRATO, 
HORASALIDA2,HORAS, IDTRABAJADOR,TRABAJADOR,   
salon, DATEDIFF(day, fechainicio , fechafin) + 1 AS DIFERENCIA, resuelta, CONTABILIZADA, CONFIRMADO, IDPADRE, grupo,OBSERVACIONES, estado, tipocontrato, DOBLA, idsubcliente,idcategoria,   
nexo, tipocontrato,MODI,PARTEOK, RECIBIDOPOR,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, DETECTADOERROR,PROYECTO,tipocontrato,empresa,LETRACONTRATO ,[SUSNOMBRE]
      ,[SUSDNI]
      ,[SUSSS]
      ,[SUSMOTIVO],MODPEND


FROM (Select LETRACONTRATO,trabajo,id, CPD, CONTRATO, IDCLIENTE, CLIENTE, SUBCLIENTE,LINEA, IDCATEGORIA, CATEGORIA, FECHAINICIO, FECHAFIN,  HORAENTRADA, HORASALIDA, HORASCONTRATO, HORASALIDA2,HORAS, IDTRABAJADOR,TRABAJADOR,   
salon, DATEDIFF(day, fechainicio , fechafin) + 1 AS DIFERENCIA, resuelta, CONTABILIZADA, CONFIRMADO, IDPADRE, grupo,OBSERVACIONES, estado, tipocontrato, DOBLA, idsubcliente,  
nexo, MODI,PARTEOK, RECIBIDOPOR,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, DETECTADOERROR,PROYECTO,empresa,IDPETICIONN4
,[SUSNOMBRE]
      ,[SUSDNI]      ,[SUSSS]      ,[SUSMOTIVO],MODPEND from Restauracion  
                                        where (fechainicio >= '" & FechaSalida2 & "' AND fechainicio <= '" & FechaSalida3B & "') 
                                        " & cadenatipocon & " " & CADENAPEDAL & " " & CADENAMODI & " " & CADENAdELEGACION & "  " & Cadena98 & "  " & CADENAconf2 & " " & AsignacionVariables.Cadena1 & ") a                                         
                                        ORDER BY FECHAINICIO desc ", conn) ' Consulta que se mostrará en dataGridView1

                        Dim data4 As SqlDataAdapter = New SqlDataAdapter(consulta) ' Espació de datos de la base de datos
                        Dim dt4 As System.Data.DataTable = New System.Data.DataTable() ' Une el data ques es el espacio de la base de dato y el dt1 sería una tabla y lo que hace es código de Basic
                        ' Fill loads the pending rows into a new table, and the cleared old table
                        ' is replaced when the grid is rebound.
                        data4.Fill(dt4)
                        DataGridView1RESADM.DataSource = dt4
                        ' The same index layout as in the other modes, except that the first
                        ' header is lower-case here.
                        DataGridView1RESADM.Columns(0).HeaderText = "pet"
                        DataGridView1RESADM.Columns(0).Width = 45
                        DataGridView1RESADM.Columns(1).HeaderText = "COD"
                        DataGridView1RESADM.Columns(1).Width = 45
                        DataGridView1RESADM.Columns(2).Visible = False
                        DataGridView1RESADM.Columns(3).HeaderText = "CPD"
                        DataGridView1RESADM.Columns(3).Width = 80
                        DataGridView1RESADM.Columns(4).HeaderText = "Cont."
                        DataGridView1RESADM.Columns(4).Width = 60
                        DataGridView1RESADM.Columns(5).HeaderText = "CLI"
                        DataGridView1RESADM.Columns(5).Width = 50
                        DataGridView1RESADM.Columns(6).HeaderText = "Cliente"
                        DataGridView1RESADM.Columns(6).Width = 180
                        DataGridView1RESADM.Columns(7).HeaderText = "Subcliente"
                        DataGridView1RESADM.Columns(7).Width = 180
                        DataGridView1RESADM.Columns(8).HeaderText = "Lin"
                        DataGridView1RESADM.Columns(8).Width = 35
                        DataGridView1RESADM.Columns(9).HeaderText = "ID"
                        DataGridView1RESADM.Columns(9).Width = 40
                        DataGridView1RESADM.Columns(10).HeaderText = "Categoria"
                        DataGridView1RESADM.Columns(10).Width = 150
                        DataGridView1RESADM.Columns(11).HeaderText = "Inicio"
                        DataGridView1RESADM.Columns(11).Width = 80
                        DataGridView1RESADM.Columns(12).HeaderText = "Fin"
                        DataGridView1RESADM.Columns(12).Width = 80
                        DataGridView1RESADM.Columns(13).HeaderText = "Ent."
                        DataGridView1RESADM.Columns(13).Width = 45
                        DataGridView1RESADM.Columns(14).HeaderText = "Sal."
                        DataGridView1RESADM.Columns(14).Width = 45
                        DataGridView1RESADM.Columns(15).HeaderText = "Cont."
                        DataGridView1RESADM.Columns(15).Width = 50
                        DataGridView1RESADM.Columns(16).Visible = False
                        DataGridView1RESADM.Columns(17).HeaderText = "H"
                        DataGridView1RESADM.Columns(17).Width = 40
                        DataGridView1RESADM.Columns(18).HeaderText = "SYDANIA"
                        DataGridView1RESADM.Columns(18).Width = 50
                        DataGridView1RESADM.Columns(19).HeaderText = "Trabajador"
                        DataGridView1RESADM.Columns(19).Width = 180
                        DataGridView1RESADM.Columns(20).HeaderText = "Salon"
                        DataGridView1RESADM.Columns(20).Width = 150
                        DataGridView1RESADM.Columns(21).HeaderText = "Dias"
                        DataGridView1RESADM.Columns(21).Width = 25
                        DataGridView1RESADM.Columns(22).Visible = False
                        DataGridView1RESADM.Columns(23).Visible = False
                        DataGridView1RESADM.Columns(24).Visible = False
                        DataGridView1RESADM.Columns(25).Visible = False
                        DataGridView1RESADM.Columns(26).Visible = False
                        DataGridView1RESADM.Columns(27).HeaderText = "Obsevaciones"
                        DataGridView1RESADM.Columns(27).Width = 250
                        DataGridView1RESADM.Columns(28).Visible = False
                        DataGridView1RESADM.Columns(29).Visible = False
                        DataGridView1RESADM.Columns(30).Visible = False
                        DataGridView1RESADM.Columns(31).Visible = False
                        DataGridView1RESADM.Columns(32).Visible = False
                        DataGridView1RESADM.Columns(33).Visible = False
                        DataGridView1RESADM.Columns(34).Visible = False
                        DataGridView1RESADM.Columns(35).Visible = False
                        DataGridView1RESADM.Columns(36).Visible = False
                        DataGridView1RESADM.Columns(37).HeaderText = "Perdio por"
                        DataGridView1RESADM.Columns(37).Width = 120
                        DataGridView1RESADM.Columns(38).Visible = False
                        DataGridView1RESADM.Columns(39).Visible = False
                        DataGridView1RESADM.Columns(40).Visible = False
                        DataGridView1RESADM.Columns(41).Visible = False
                        DataGridView1RESADM.Columns(42).Visible = False
                        DataGridView1RESADM.Columns(43).Visible = False
                        DataGridView1RESADM.Columns(44).Visible = False
                        DataGridView1RESADM.Columns(45).HeaderText = "Proyecto"
                        DataGridView1RESADM.Columns(45).Width = 80
                        DataGridView1RESADM.Columns(46).HeaderText = "Tipo contrato"
                        DataGridView1RESADM.Columns(46).Width = 120
                        DataGridView1RESADM.Columns(47).HeaderText = "Emp"
                        DataGridView1RESADM.Columns(47).Width = 30
                        DataGridView1RESADM.Columns(48).Visible = False
                        DataGridView1RESADM.Columns(49).Visible = False


                        Dim indiceC0 As Integer
                        indiceC0 = 0
                        While indiceC0 < 48
                            DataGridView1RESADM.Columns(indiceC0).HeaderCell.Style.BackColor = Color.Orange
                            indiceC0 = indiceC0 + 1
                        End While


                    Else


                        ' This branch runs whenever any filter text is typed, the pending box is
                        ' unticked, or the multi-day box is ticked. Each typed filter becomes one
                        ' AND term.
                        Dim FiltroAdminCadena1 As String
                        Dim FiltroAdminCadena2 As String
                        Dim CADENAFILTROADMIN2 As String
                        FiltroAdminCadena1 = ""
                        FiltroAdminCadena2 = ""
                        CADENAFILTROADMIN2 = ""

                        If TextBox1RESADM.Text <> "" Then
                            CADENAFILTROADMIN2 = " and CPD = '" & TextBox1RESADM.Text & "'"
                        End If

                        ' The worker filter is an exact match on IDTRABAJADOR. The typed text is
                        ' also kept in FiltroAdminSYDANIA, and the other boxes are kept in their
                        ' own FiltroAdmin fields the same way.
                        If TextBox3RESADM.Text <> "" Then
                            FiltroAdminCadena1 = "IDTRABAJADOR = @idtrabajador"
                            FiltroAdminSYDANIA = TextBox3RESADM.Text
                        End If
                        If TextBox6RESADM.Text <> "" Then
                            FiltroAdminCli = TextBox6RESADM.Text
                            If FiltroAdminCadena1 = "" Then
                                ' The client name matches as a substring: typing CAS finds any
                                ' CLIENTE containing CAS. Any % or _ in the text still acts as a
                                ' LIKE wildcard, because it reaches the server inside the pattern.
                                FiltroAdminCadena1 = "CLIENTE like '%' + @cliente + '%'"
                            Else
                                FiltroAdminCadena1 = FiltroAdminCadena1 & " and CLIENTE like '%' + @cliente + '%'"
                            End If
                        End If

                        If TextBox4RESADM.Text <> "" Then
                            FiltroAdminIdCli = TextBox4RESADM.Text
                            If FiltroAdminCadena1 = "" Then
                                ' An exact IDCLIENTE match, joined with AND to any worker or
                                ' client-name term before it.
                                FiltroAdminCadena1 = "IDCLIENTE = @idcliente"
                            Else
                                FiltroAdminCadena1 = FiltroAdminCadena1 & " and IDCLIENTE = @idcliente"
                            End If
                        End If

                        If TextBox5RESADM.Text <> "" Then
                            FiltroAdminCat = TextBox5RESADM.Text
                            If FiltroAdminCadena1 = "" Then
                                ' The category is a substring match, built the same way as the
                                ' client name.
                                FiltroAdminCadena1 = "CATEGORIA like '%' + @categoria + '%'"
                            Else
                                FiltroAdminCadena1 = FiltroAdminCadena1 & " and CATEGORIA like '%' + @categoria + '%'"
                            End If
                        End If

                        If CheckBox1RESADM.Checked = True Then
                            If FiltroAdminCadena1 = "" Then
                                ' The pending test is ANDed with the typed filters. For example, a
                                ' worker id together with this box lists that worker's rows that
                                ' have no contract or are flagged MODPEND = 1.
                                FiltroAdminCadena1 = " ((  (contrato is null or contrato < 0)) or modpend = 1) "
                            Else
                                FiltroAdminCadena1 += " and ((  (contrato is null or contrato < 0)) or modpend = 1) "
                            End If


                        End If


                        If CheckBox2RESADM.Checked = True Then
                            If FiltroAdminCadena1 = "" Then
                                ' This keeps rows that end on a later day than they start. A start
                                ' and end one day apart give DATEDIFF 1, which passes; equal dates
                                ' give 0 and are dropped.
                                FiltroAdminCadena1 = "DATEDIFF(day, fechainicio , fechafin) > '0'"
                            Else
                                FiltroAdminCadena1 += " and DATEDIFF(day, fechainicio , fechafin) > '0'"
                            End If
                        End If
                        If FiltroAdminCadena1 <> "" Then
                            ' The leading AND is added once, only when some term exists. For
                            ' example, a worker id together with the multi-day box gives " AND
                            ' IDTRABAJADOR = @idtrabajador and DATEDIFF(day, fechainicio ,
                            ' fechafin) > '0'".
                            FiltroAdminCadena1 = " AND " & FiltroAdminCadena1
                        End If

                        Dim cadenasql3 As Object
                        ' The same column list as the other Restauracion queries. The date range
                        ' comes first, then company, type, MODI, department, the typed filters and
                        ' confirmation, with the newest start date first.
                        ' AsignacionVariables.Cadena1 is not spliced here, since the pending test
                        ' already sits in FiltroAdminCadena1.
                        cadenasql3 = "Select IDPETICIONN4,trabajo,id, CPD, CONTRATO, IDCLIENTE, CLIENTE, SUBCLIENTE,LINEA, IDCATEGORIA, CATEGORIA, FECHAINICIO, FECHAFIN,  HORAENTRADA, HORASALIDA, 
(Select sum(horas) as horasContrato2 from restauracion where nexo = a.nexo 
and (tipocontrato = 'DIARIO DE CONTRATO')) as HORASCONTRATO, 
HORASALIDA2,HORAS, IDTRABAJADOR,TRABAJADOR,   
salon, DATEDIFF(day, fechainicio , fechafin) + 1 AS DIFERENCIA, resuelta, CONTABILIZADA, CONFIRMADO, IDPADRE, grupo,OBSERVACIONES, estado, tipocontrato, DOBLA, idsubcliente,idcategoria,   
nexo, tipocontrato,MODI,PARTEOK, RECIBIDOPOR,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, DETECTADOERROR,PROYECTO,tipocontrato,empresa,LETRACONTRATO 
,[SUSNOMBRE]
      ,[SUSDNI]
      ,[SUSSS]
      ,[SUSMOTIVO],MODPEND

FROM (Select LETRACONTRATO,trabajo,id, CPD, CONTRATO, IDCLIENTE, CLIENTE, SUBCLIENTE,LINEA, IDCATEGORIA, CATEGORIA, FECHAINICIO, FECHAFIN,  HORAENTRADA, HORASALIDA, HORASCONTRATO, HORASALIDA2,HORAS, 
IDTRABAJADOR,TRABAJADOR,   
salon, DATEDIFF(day, fechainicio , fechafin) + 1 AS DIFERENCIA, resuelta, CONTABILIZADA, CONFIRMADO, IDPADRE, grupo,OBSERVACIONES, estado, tipocontrato, DOBLA, idsubcliente,  
nexo, MODI,PARTEOK, RECIBIDOPOR,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, DETECTADOERROR,PROYECTO,empresa,IDPETICIONN4
,[SUSNOMBRE]
      ,[SUSDNI]
      ,[SUSSS]
      ,[SUSMOTIVO],MODPEND
from Restauracion    
where (fechainicio >= '" & FechaSalida2 & "' AND FECHAINICIO <= '" & FechaSalida3B & "') 
" & CADENAdELEGACION & " " & cadenatipocon & "  " & CADENAPEDAL & "  " & CADENAMODI & " " & Cadena98 & " " & FiltroAdminCadena1 & " " & CADENAconf2 & " ) a
                                        ORDER BY FECHAINICIO desc "
                        Dim consulta3 As SqlCommand
                        consulta3 = New SqlCommand(cadenasql3, conn) ' Consulta que se mostrará en dataGridView1
                        ' Each parameter is added under the same condition that put its
                        ' placeholder into the SQL. Changing one condition without the other
                        ' leaves an undeclared or unused parameter.
                        If TextBox3RESADM.Text <> "" Then consulta3.Parameters.AddWithValue("@idtrabajador", TextBox3RESADM.Text)
                        If TextBox6RESADM.Text <> "" Then consulta3.Parameters.AddWithValue("@cliente", TextBox6RESADM.Text)
                        If TextBox4RESADM.Text <> "" Then consulta3.Parameters.AddWithValue("@idcliente", TextBox4RESADM.Text)
                        If TextBox5RESADM.Text <> "" Then consulta3.Parameters.AddWithValue("@categoria", TextBox5RESADM.Text)
                        Dim data7 As SqlDataAdapter = New SqlDataAdapter(consulta3) ' Espació de datos de la base de datos
                        Dim dt7 As System.Data.DataTable = New System.Data.DataTable() ' Une el data ques es el espacio de la base de dato y el dt1 sería una tabla y lo que hace es código de Basic
                        ' Fill runs on the connection that is still open; it stays open through
                        ' painting until the Finally closes it.
                        data7.Fill(dt7)
                        DataGridView1RESADM.DataSource = dt7
                        DataGridView1RESADM.Columns(0).HeaderText = "Pet"
                        DataGridView1RESADM.Columns(0).Width = 45
                        DataGridView1RESADM.Columns(1).HeaderText = "COD"
                        DataGridView1RESADM.Columns(1).Width = 45
                        DataGridView1RESADM.Columns(2).Visible = False
                        DataGridView1RESADM.Columns(3).HeaderText = "CPD"
                        DataGridView1RESADM.Columns(3).Width = 80
                        DataGridView1RESADM.Columns(4).HeaderText = "Cont."
                        DataGridView1RESADM.Columns(4).Width = 60
                        DataGridView1RESADM.Columns(5).HeaderText = "CLI"
                        DataGridView1RESADM.Columns(5).Width = 50
                        DataGridView1RESADM.Columns(6).HeaderText = "Cliente"
                        DataGridView1RESADM.Columns(6).Width = 180
                        DataGridView1RESADM.Columns(7).HeaderText = "Subcliente"
                        DataGridView1RESADM.Columns(7).Width = 180
                        DataGridView1RESADM.Columns(8).HeaderText = "Lin"
                        DataGridView1RESADM.Columns(8).Width = 35
                        DataGridView1RESADM.Columns(9).HeaderText = "ID"
                        DataGridView1RESADM.Columns(9).Width = 40
                        DataGridView1RESADM.Columns(10).HeaderText = "Categoria"
                        DataGridView1RESADM.Columns(10).Width = 150
                        DataGridView1RESADM.Columns(11).HeaderText = "Inicio"
                        DataGridView1RESADM.Columns(11).Width = 80
                        DataGridView1RESADM.Columns(12).HeaderText = "Fin"
                        DataGridView1RESADM.Columns(12).Width = 80
                        DataGridView1RESADM.Columns(13).HeaderText = "Ent."
                        DataGridView1RESADM.Columns(13).Width = 45
                        DataGridView1RESADM.Columns(14).HeaderText = "Sal."
                        DataGridView1RESADM.Columns(14).Width = 45
                        DataGridView1RESADM.Columns(15).HeaderText = "Cont."
                        DataGridView1RESADM.Columns(15).Width = 50
                        DataGridView1RESADM.Columns(16).Visible = False
                        DataGridView1RESADM.Columns(17).HeaderText = "H"
                        DataGridView1RESADM.Columns(17).Width = 40
                        DataGridView1RESADM.Columns(18).HeaderText = "SYDANIA"
                        DataGridView1RESADM.Columns(18).Width = 50
                        DataGridView1RESADM.Columns(19).HeaderText = "Trabajador"
                        DataGridView1RESADM.Columns(19).Width = 180
                        DataGridView1RESADM.Columns(20).HeaderText = "Salon"
                        DataGridView1RESADM.Columns(20).Width = 150
                        DataGridView1RESADM.Columns(21).HeaderText = "Dias"
                        DataGridView1RESADM.Columns(21).Width = 25
                        DataGridView1RESADM.Columns(22).Visible = False
                        DataGridView1RESADM.Columns(23).Visible = False
                        DataGridView1RESADM.Columns(24).Visible = False
                        DataGridView1RESADM.Columns(25).Visible = False
                        DataGridView1RESADM.Columns(26).Visible = False
                        DataGridView1RESADM.Columns(27).HeaderText = "Obsevaciones"
                        DataGridView1RESADM.Columns(27).Width = 250
                        DataGridView1RESADM.Columns(28).Visible = False
                        DataGridView1RESADM.Columns(29).Visible = False
                        DataGridView1RESADM.Columns(30).Visible = False
                        DataGridView1RESADM.Columns(31).Visible = False
                        DataGridView1RESADM.Columns(32).Visible = False
                        DataGridView1RESADM.Columns(33).Visible = False
                        DataGridView1RESADM.Columns(34).Visible = False
                        DataGridView1RESADM.Columns(35).Visible = False
                        DataGridView1RESADM.Columns(36).Visible = False
                        DataGridView1RESADM.Columns(37).HeaderText = "Perdio por"
                        DataGridView1RESADM.Columns(37).Width = 120
                        DataGridView1RESADM.Columns(38).Visible = False
                        DataGridView1RESADM.Columns(39).Visible = False
                        DataGridView1RESADM.Columns(40).Visible = False
                        DataGridView1RESADM.Columns(41).Visible = False
                        DataGridView1RESADM.Columns(42).Visible = False
                        DataGridView1RESADM.Columns(43).Visible = False
                        DataGridView1RESADM.Columns(44).Visible = False
                        DataGridView1RESADM.Columns(45).HeaderText = "Proyecto"
                        DataGridView1RESADM.Columns(45).Width = 80
                        DataGridView1RESADM.Columns(46).HeaderText = "Tipo contrato"
                        DataGridView1RESADM.Columns(46).Width = 120
                        DataGridView1RESADM.Columns(47).HeaderText = "Emp"
                        DataGridView1RESADM.Columns(47).Width = 30
                        DataGridView1RESADM.Columns(48).Visible = False
                        DataGridView1RESADM.Columns(49).Visible = False


                        Dim indiceC5 As Integer
                        indiceC5 = 0
                        While indiceC5 < 48
                            DataGridView1RESADM.Columns(indiceC5).HeaderCell.Style.BackColor = Color.Orange
                            indiceC5 = indiceC5 + 1
                        End While

                    End If
                    ' This counts the grid's rows, not the table's. A grid that lets users add
                    ' rows also counts its blank new row, whereas the DETALLECURSOS mode counts
                    ' the table itself.
                    Label1RESADM.Text = DataGridView1RESADM.Rows.Count.ToString

                    ' Both general queries share this loop. Unlike the other modes, it runs with
                    ' the connection still open, and it paints MODI P salons RosyBrown instead of
                    ' gold.
                    For Each row As DataGridViewRow In DataGridView1RESADM.Rows 'Recorrer el DataGrid1 registro a registro para pintar las filas
                        If row.Cells("FECHAFIN").Value IsNot DBNull.Value AndAlso row.Cells("FECHAINICIO").Value IsNot DBNull.Value AndAlso row.Cells("FECHAFIN").Value > row.Cells("FECHAINICIO").Value Then
                            row.Cells("FECHAFIN").Style.BackColor = Color.Beige
                        End If

                        If row.Cells("DOBLA").Value IsNot DBNull.Value Then

                            If row.Cells("DOBLA").Value = "D" Then
                                row.Cells("TRABAJADOR").Style.BackColor = System.Drawing.Color.Orange
                            End If
                            If row.Cells("DOBLA").Value = "Z" Then
                                row.Cells("TRABAJADOR").Style.BackColor = System.Drawing.Color.LightBlue
                            End If

                        End If

                        If row.Cells("IDCLIENTE").Value = "200" Then

                            row.Cells("CLIENTE").Style.BackColor = System.Drawing.Color.BlueViolet
                        End If

                        If row.Cells("CONFIRMADO").Value IsNot DBNull.Value Then
                            If row.Cells("CONFIRMADO").Value = "S" Then

                                row.Cells("IDCLIENTE").Style.BackColor = System.Drawing.Color.Pink
                            End If

                        End If
                        If row.Cells("CONTRATO").Value IsNot DBNull.Value Then
                            If row.Cells("CONTRATO").Value > "0" Then

                                row.Cells("IDCLIENTE").Style.BackColor = System.Drawing.Color.Olive
                            End If

                        End If

                        If row.Cells("tipocontrato").Value IsNot DBNull.Value Then

                            If Trim(row.Cells("tipocontrato").Value) = "MENSUAL" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.LightBlue

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "FIN DE OBRA" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.Black
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "SEMANAL" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.DarkBlue
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White


                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "INDEFINIDO" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.Brown
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.DarkOrange

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "DIARIO" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.YellowGreen

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "SUSTITUCION" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.DarkOrange
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "PPNS" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.Red
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White

                            End If
                            If Trim(row.Cells("tipocontrato").Value) = "DASJ" Then
                                row.Cells("CATEGORIA").Style.BackColor = Color.DarkViolet
                                row.Cells("CATEGORIA").Style.ForeColor = Color.White

                            End If

                        End If

                        If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                            If row.Cells("ESTADO").Value = "P" Then
                                row.Cells("FECHAINICIO").Style.BackColor = Color.Red
                                row.Cells("HORAENTRADA").Style.BackColor = Color.Red
                                row.Cells("HORASALIDA").Style.BackColor = Color.Red
                                row.Cells("HORASCONTRATO").Style.BackColor = Color.Red
                            End If

                        End If
                        If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                            If row.Cells("ESTADO").Value = "C" Then
                                row.Cells("FECHAINICIO").Style.BackColor = Color.Yellow
                                row.Cells("HORAENTRADA").Style.BackColor = Color.Yellow
                                row.Cells("HORASALIDA").Style.BackColor = Color.Yellow
                                row.Cells("HORASCONTRATO").Style.BackColor = Color.Yellow
                            End If

                        End If


                        If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                            If row.Cells("ESTADO").Value = "L" Then
                                row.Cells("IDCLIENTE").Style.BackColor = Color.HotPink
                                row.Cells("CPD").Style.BackColor = Color.HotPink
                                row.Cells("CONTRATO").Style.BackColor = Color.HotPink
                            End If
                        End If
                        If row.Cells("MODI").Value IsNot DBNull.Value Then
                            If row.Cells("MODI").Value = "P" Then
                                ' RosyBrown here versus gold in the period, id and CPD loops is
                                ' the only difference between this loop and theirs.
                                row.Cells("SALON").Style.BackColor = Color.RosyBrown
                            End If

                        End If


                        If row.Cells("HORAS").Value IsNot DBNull.Value Then
                            If row.Cells("HORAS").Value = "8,00" Then
                                row.Cells("HORAS").Style.BackColor = Color.ForestGreen
                            End If
                        End If
                        If row.Cells("ESTADO").Value IsNot DBNull.Value Then
                            If row.Cells("ESTADO").Value = "X" Then
                                row.Cells("FECHAINICIO").Style.BackColor = Color.SandyBrown
                                row.Cells("HORAENTRADA").Style.BackColor = Color.SandyBrown
                                row.Cells("HORASALIDA").Style.BackColor = Color.SandyBrown
                                row.Cells("HORASCONTRATO").Style.BackColor = Color.SandyBrown
                            End If

                        End If

                        If row.Cells("DETECTADOERROR").Value IsNot DBNull.Value Then
                            If Trim(row.Cells("DETECTADOERROR").Value = "S ") Then

                                row.Cells("CPD").Style.BackColor = Color.Red
                                row.Cells("CONTRATO").Style.BackColor = Color.Red
                            End If
                        End If

                        ' The trabajo status is recomputed here with the same thresholds as in the
                        ' period mode. Only MODPEND = 1 rows are touched.
                        If row.Cells("MODPEND").Value IsNot DBNull.Value Then
                            If row.Cells("MODPEND").Value = 1 Then

                                Dim FechaEntrada As Date
                                Dim HoraEntrada As Object
                                Dim HoraSalida As Object
                                FechaEntrada = row.Cells("FECHAINICIO").Value
                                HoraEntrada = row.Cells("HORAENTRADA").Value
                                HoraSalida = row.Cells("HORASALIDA").Value


                                Dim Hora1Rs As String
                                Dim Hora2Rs As String
                                Hora1Rs = Mid(HoraEntrada, 1, 2)
                                Hora2Rs = Mid(HoraSalida, 1, 2)
                                Dim Minuto1Rs As String
                                Dim horas As Object
                                Minuto1Rs = Mid(HoraEntrada, 4, 2)

                                Dim HoraEntrada1 As Date
                                Dim HoraSalida1 As Date
                                HoraEntrada1 = Format(HoraEntrada, "Short Time")
                                HoraSalida1 = Format(HoraSalida, "Short Time")

                                If HoraSalida1 > HoraEntrada1 Then
                                    horas = DateDiff(DateInterval.Minute, HoraEntrada1, HoraSalida1) / 60
                                Else
                                    If Hora1Rs > "12" Then
                                        Dim horasquelefaltan As Double
                                        horasquelefaltan = 24 - Hora1Rs
                                        Select Case Minuto1Rs

                                            Case "00"
                                                HoraEntrada1 = "00:00"
                                            Case "15"
                                                HoraEntrada1 = "00:15"
                                            Case "30"
                                                HoraEntrada1 = "00:30"
                                            Case "45"
                                                HoraEntrada1 = "00:45"
                                        End Select

                                        horas = DateDiff(DateInterval.Minute, HoraEntrada1, HoraSalida1) / 60 + horasquelefaltan
                                    Else

                                    End If
                                End If

                                Dim Dia1 As String
                                Dim Mes1 As String
                                Dim Año1 As String
                                Dia1 = Mid(FechaEntrada, 1, 2)
                                Mes1 = Mid(FechaEntrada, 4, 2)
                                Año1 = Mid(FechaEntrada, 7, 4)
                                Dim fechaentradasinmas As Integer
                                fechaentradasinmas = Año1 & Mes1 & Dia1
                                Dim FEINI90 As String
                                FEINI90 = Dia1 & "/" & Mes1 & "/" & Año1


                                Dim contadorHE As Integer
                                Dim contadorhe2 As Integer
                                Dim HoraMaquina1 As Integer
                                Dim MinutoMaquina1 As Integer
                                Dim Entro1 As Object


                                contadorHE = 0
                                contadorhe2 = 0
                                HoraMaquina1 = 0
                                MinutoMaquina1 = 0

                                Dia1 = Mid(Date.Now, 1, 2)
                                Mes1 = Mid(Date.Now, 4, 2)
                                Año1 = Mid(Date.Now, 7, 4)

                                HoraMaquina1 = Hora1Rs
                                MinutoMaquina1 = Minuto1Rs

                                Dim HoraMaquina2 As String

                                HoraMaquina2 = DateTime.Now.ToString("HH:mm")

                                contadorHE = Mid(HoraMaquina2, 4, 2)

                                contadorhe2 = Mid(HoraMaquina2, 1, 2)


                                If contadorHE = "0" And MinutoMaquina1 > "29" Then
                                    contadorHE = "60"
                                End If
                                If MinutoMaquina1 = "0" And contadorHE > "29" Then
                                    MinutoMaquina1 = "60"
                                End If

                                Dim fechamaquinasinmas As Integer
                                fechamaquinasinmas = Año1 & Mes1 & Dia1

                                Dim fechahoy As String

                                fechahoy = Mid(DateTime.Now, 1, 10)


                                Dim fechaMañana As String

                                fechaMañana = Mid(DateAdd("d", 1, fechahoy), 1, 10)

                                Dim FEHI99 As String
                                FEHI99 = Mid(FechaEntrada, 1, 10)


                                'PARA TODOS LOS TRABAJADORES DE TURNOS QUE YA ENTRARON

                                If contadorhe2 = HoraMaquina1 And FEHI99 = fechahoy And contadorHE >= MinutoMaquina1 Then
                                    row.Cells("trabajo").Value = 0
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.BlueViolet
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                                End If
                                If contadorhe2 > HoraMaquina1 And FEHI99 = fechahoy Then
                                    row.Cells("trabajo").Value = 0
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.BlueViolet
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                                End If

                                'PARA TODOS LOS ANTERIORES QUE NO YA ENTRARON PERO NO HAN SALIDO
                                If FechaEntrada.Date < Date.Today Then
                                    row.Cells("trabajo").Value = 0
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.BlueViolet
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                                End If


                                If MinutoMaquina1 = "60" Then
                                    Entro1 = contadorHE
                                Else
                                    Entro1 = 0
                                End If 'HAN ENTRADO HOY

                                If (HoraMaquina1 = contadorhe2 And contadorHE <= MinutoMaquina1 And MinutoMaquina1 - contadorHE < 30) Or (HoraMaquina1 = contadorhe2 + 1 And contadorHE <= MinutoMaquina1 And (MinutoMaquina1 - Entro1) < 30 And FEHI99 = fechahoy) Then
                                    row.Cells("trabajo").Value = 1
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.Red
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                                End If
                                If ((HoraMaquina1 = contadorhe2 And contadorHE <= MinutoMaquina1 And (MinutoMaquina1 - contadorHE > 30 And MinutoMaquina1 - contadorHE < 60)) Or (HoraMaquina1 = contadorhe2 + 1 And contadorHE <= MinutoMaquina1 And ((MinutoMaquina1 - Entro1) > 30 And (MinutoMaquina1 - Entro1 < 60)))) And FEHI99 = fechahoy Then
                                    row.Cells("trabajo").Value = 2
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.SandyBrown
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.Black
                                End If
                                'CON RETRASOS DE 3 HORAS 
                                ' Minutes from now to today's entry, across hours: the hour and minute parts above
                                ' alone can't tell gaps of one hour or more apart.
                                Dim faltan As Integer = (HoraMaquina1 * 60 + CInt(Minuto1Rs)) - (contadorhe2 * 60 + CInt(Mid(HoraMaquina2, 4, 2)))

                                If faltan > 60 And faltan < 180 And FEHI99 = fechahoy Then
                                    row.Cells("trabajo").Value = 3
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.Yellow
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.Black
                                End If

                                If faltan > 180 And faltan < 300 And FEHI99 = fechahoy Then
                                    row.Cells("trabajo").Value = 4
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.Blue
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.White
                                End If
                                'CON RETRASOS DE 5 HORAS EN ADELANTE.

                                If faltan > 300 And FEHI99 = fechahoy Then
                                    row.Cells("trabajo").Value = 5
                                    row.Cells("trabajo").Style.BackColor = System.Drawing.Color.Orange
                                    row.Cells("trabajo").Style.ForeColor = System.Drawing.Color.Black
                                End If
                            End If

                        End If


                    Next


                Else
                    ' The message is shown and the handler leaves. The Finally still restores the
                    ' cursor and closes the connection.
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Exit Sub
                End If

            End If

            ' CADENAPEDAL is emptied after the DETALLECURSOS and general modes, so it holds no OR
            ' text when the click ends. The id and CPD modes exit before reaching this line.
            CADENAPEDAL = ""

        End If
        Finally
            ' Closing an already closed SqlConnection has no effect, so the earlier Close calls in
            ' the period, id and CPD paths don't clash with this one.
            conn.Close()
            Cursor = Cursors.Default
        End Try

    End Sub

End Class
