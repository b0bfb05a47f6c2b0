' Runs the signature-check query for this form and shows the result in DataGridView1VERF. The
' handler reads the company, category, status, date, centre, client and worker selections and
' turns each into an SQL fragment. It joins the fragments into one of two SELECT statements and
' fills a DataTable with it, then relabels and colours the status cells. The fragments live in
' form fields that each click overwrites, so every one must be set before the SQL string is built.
' The grid layout depends on both SELECT statements returning the same 19 columns in the same
' order.
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Drawing2D.GraphicsPath
Partial Public Class verfirmavb
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Builds the SQL text in steps (company, category, management state, dates, centre, check
    ''' state, client, worker, zone) and then runs it. Any step can end the click early with a
    ''' message, and in that case no query runs.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4VERF.Click

        '***************************************
        ' LANZA LA CONSULTA PARA VER LAS FIRMAS **
        '***************************************

        Cursor = Cursors.WaitCursor

        '********************************************
        '**************** ETT / OUTSOURCING / ALDETALLE / RIARYS  *************'
        Select Case ComboBox1VERF.SelectedItem
            ' laborx and laborx2 are form fields. A company not listed here keeps
            ' whatever values the previous click left.
            Case "ETT"
                ' ETT uses company code "1" with no PISOS join and no labour filter, so it later
                ' takes the first, simpler SELECT branch.
                valoremprVF = "1"
                laborx = ""
                laborx2 = ""
            Case "OUTSOURCING"
                ' Every listed company except ETT joins PISOS with an inner join. Rows with no
                ' matching PISOS record therefore drop out, and the labour condition in laborx2 is
                ' appended inside the WHERE clause.
                valoremprVF = "3"
                ' si es outsourcing, el filtro en el select es por labor
                laborx = " inner join PISOS on ID = IDPETICION "
                laborx2 = " and (PISOS.IDLABOR < '800') "
            Case "ALDETALLE"
                valoremprVF = "5"
                laborx = " inner join PISOS on ID = IDPETICION "
                laborx2 = " and (PISOS.IDLABOR < '800') "
            Case "RIARYS"
                valoremprVF = "6"
                laborx = " inner join PISOS on ID = IDPETICION "
                laborx2 = " and (PISOS.IDLABOR < '800') "
            Case "HORECA"
                valoremprVF = "9"
                laborx = " inner join PISOS on ID = IDPETICION "
                laborx2 = " and (PISOS.IDLABOR < '800') "

        End Select

        '**************************************************************
        ' filtro de categorias
        '***************************************************************

        Dim FILTROcatVF As String = ""
        ' FILTROcatVF holds the department condition and FILTROcatVF2 holds the management-state
        ' condition. Both start empty, so an unset filter adds nothing to the SQL.
        Dim FILTROcatVF2 As String = ""

        ' The query runs only when this checkbox is clear and the combo holds one of the four
        ' named departments. Otherwise the click stops here with the same message.
        If CheckBoxcatVPETTpf.Checked = True Then
            MsgBox("Selecciona las categorías a ver", MsgBoxStyle.Critical)
            Exit Sub
        Else
            Select Case ComboBoxcatVPETTpf.Text
                Case "Sala"
                    FILTROcatVF = " and iddpto = '1'"
                Case "Cocina"
                    FILTROcatVF = " and iddpto = '2'"
                Case "Pisos"
                    FILTROcatVF = " and iddpto = '3'"
                Case "Otros"
                    FILTROcatVF = " and iddpto > '3'"
                Case Else
                    MsgBox("Selecciona las categorías a ver", MsgBoxStyle.Critical)
                    Exit Sub
            End Select
        End If

        ' The two checkboxes are tested in order and CheckBoxSoloGest wins. When both are ticked,
        ' the result is " and OKENTRADA = 'N' and parteok = 'S'", not the parteok = 'N' condition.
        If CheckBoxgestionados.Checked = True Then
            FILTROcatVF2 = " and parteok = 'N'"
        Else
            FILTROcatVF2 = ""
        End If
        If CheckBoxSoloGest.Checked = True Then
            FILTROcatVF2 = " and OKENTRADA = 'N' and parteok = 'S'"
        End If




        '********************************************
        ' FECHAS TNI ********************************
        Dim FechaInicio3VF As String
        ' Mid works on the Date converted to a string with the current culture. These offsets
        ' assume a dd/MM/yyyy rendering, with the day at 1–2, the month at 4–5 and the year at
        ' 7–10.
        FechaInicio3VF = Mid(DateTimePicker1VERF.Value, 1, 2)
        Dim FechaFin3VF As String
        FechaFin3VF = Mid(DateTimePicker2VERF.Value, 1, 2)
        Dim FechaInicioMVF As String
        FechaInicioMVF = Mid(DateTimePicker1VERF.Value, 4, 2)
        Dim FechaFinMVF As String
        FechaFinMVF = Mid(DateTimePicker2VERF.Value, 4, 2)
        Dim FechaInicioAVF As String
        FechaInicioAVF = Mid(DateTimePicker1VERF.Value, 7, 4)
        Dim FechaFinAVF As String
        FechaFinAVF = Mid(DateTimePicker2VERF.Value, 7, 4)


        ' The raw picker dates are copied into AsignacionVariables as well as being used to build
        ' the SQL range.
        AsignacionVariables.FiltroAdminData1 = DateTimePicker1VERF.Value
        AsignacionVariables.FiltroAdminData2 = DateTimePicker2VERF.Value


        ' The pieces are rejoined as yyyyMMdd, which SQL Server reads the same way under any
        ' session date format.
        FechaSalida2 = FechaInicioAVF + FechaInicioMVF + FechaInicio3VF
        FechaSalida3B = FechaFinAVF + FechaFinMVF + FechaFin3VF
        ' Maps the centre name to the code compared against the centro column. A name not listed
        ' here leaves valorCentVF as it was after the previous click.
        Select Case ComboBox5VERF.SelectedItem
            Case "Madrid"
                valorCentVF = "1"
            Case "Guadalajara"
                valorCentVF = "19"
            Case "Malaga"
                valorCentVF = "2"
            Case "Sevilla"
                valorCentVF = "3"
            Case "Barcelona"
                valorCentVF = "8"
            Case "Bilbao"
                valorCentVF = "48"
            Case "Valencia"
                valorCentVF = "46"
        End Select



        ' The status checkboxes are applied in order and the last ticked one wins. With
        ' CheckBox5VERF ticked the string is emptied again, so no okentrada/oksalida condition
        ' applies whatever else is ticked.
        cadenaCHEK = ""

        If CheckBox3VERF.Checked Then
            ' TODAS SELECCIONADAS
            cadenaCHEK = " and okentrada = 'N' and oksalida = 'N'"
        End If
        If CheckBox1VERF.Checked Then
            ' solo las que no tienen salida
            cadenaCHEK = " and okentrada = 'S' and oksalida = 'N'"
        End If
        If CheckBox4VERF.Checked Then
            ' entrada y salida OK
            cadenaCHEK = " and okentrada = 'S' and oksalida = 'S'"
        End If
        If CheckBox5VERF.Checked Then
            ' todas las que tienen salida
            cadenaCHEK = ""

        End If


        'cliente 
        CADENA1VF = ""
        If TextBox11VERF.Text <> "" Then
            ' Single quotes in the client code are doubled so the value stays inside the SQL
            ' string literal. The client name from TextBox8VERF is stored only when a client code
            ' was entered.
            CADENA1VF = " and IDCLIENTE = '" + Replace(TextBox11VERF.Text, "'", "''") + "' "
            AsignacionVariables.PDFCliente = TextBox8VERF.Text
        End If



        'trabajador
        cadtrab = ""
        ' The worker filter uses the same quote doubling. In the ETT branch it follows the date
        ' range, and in the other branch it appears in both OR'd blocks.
        If TextBox1VERF.Text <> "" Then cadtrab = " and IDTRABAJADOR = '" + Replace(TextBox1VERF.Text, "'", "''") + "'"


        'zona para empresa
        Dim ZONAEMPRVF
        CADENAUNION = ""
        ' Left-pads the client code with zeros to three characters to match positions 2–4 of ZONA,
        ' so "7" becomes "007" and "42" becomes "042". A three-character code is used as typed.
        If Len(TextBox11VERF.Text) > 0 Then
            If Len(TextBox11VERF.Text) = 2 Then ZONAEMPRVF = "0" + Replace(TextBox11VERF.Text, "'", "''")
            If Len(TextBox11VERF.Text) = 1 Then ZONAEMPRVF = "00" + Replace(TextBox11VERF.Text, "'", "''")
            If Len(TextBox11VERF.Text) = 3 Then ZONAEMPRVF = Replace(TextBox11VERF.Text, "'", "''")
        End If
        'Datos solo de las cuadrillas de otra empresa----------------------
        Select Case ComboBox1VERF.SelectedItem
            ' Recomputes valoremprVF from the same combo just before choosing the SQL branch. An
            ' unlisted company keeps the code from an earlier click and so decides the branch.
            Case "ETT"
                valoremprVF = "1"
            Case "OUTSOURCING"
                valoremprVF = "3"
            Case "ALDETALLE"
                valoremprVF = "5"
            Case "RIARYS"
                valoremprVF = "6"
            Case "HORECA"
                valoremprVF = "9"
        End Select

        ' Code "1" takes the ETT statement, and every other code takes the Else statement. Both
        ' yield fechainicio through Procedencia in the same column order, with an alias keeping
        ' HORASALIDA2 and diferencia/Dif present in each.
        Select Case valoremprVF
            Case "1"
                ' In this branch Dif is computed as text from the latest Entrada and Salida
                ' HORAREAL per order. When the exit is earlier than the entry, a day is added to
                ' the exit, so 22:30 in and 01:15 out gives 165 minutes, shown as "2 horas 45
                ' minutos". diferencia is fixed at 0 here, and the client list and empresa = '1'
                ' are hard-wired.
                CADENAUNION = "SELECT  distinct fechainicio,idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,
            HORAENTRADA2, OKENTRADA,HORASALIDA2,OKSALIDA,HORAS2,SALON,[PARTEOK]
            ,(select max(HORAREAL)  from FIRMAS where IDPEDIDO = ID and TIPO like 'Entrada   ') as HORAREALENT
            ,(select max(HORAREAL)  from FIRMAS where IDPEDIDO = ID and TIPO like 'Salida    ') as HORAREALSAL
            ,0 AS diferencia,CASE 
        WHEN (SELECT MAX(CAST(HORAREAL AS DATETIME)) 
              FROM FIRMAS 
              WHERE IDPEDIDO = ID AND TIPO LIKE 'Salida    ')
             < 
             (SELECT MAX(CAST(HORAREAL AS DATETIME)) 
              FROM FIRMAS 
              WHERE IDPEDIDO = ID AND TIPO LIKE 'Entrada   ')
        THEN 
            CAST(DATEDIFF(MINUTE, 
                          (SELECT MAX(CAST(HORAREAL AS DATETIME)) 
                           FROM FIRMAS 
                           WHERE IDPEDIDO = ID AND TIPO LIKE 'Entrada   '), 
                          DATEADD(DAY, 1, 
                                  (SELECT MAX(CAST(HORAREAL AS DATETIME)) 
                                   FROM FIRMAS 
                                   WHERE IDPEDIDO = ID AND TIPO LIKE 'Salida    '))) / 60 AS VARCHAR) 
            + ' horas ' +
            CAST(DATEDIFF(MINUTE, 
                          (SELECT MAX(CAST(HORAREAL AS DATETIME)) 
                           FROM FIRMAS 
                           WHERE IDPEDIDO = ID AND TIPO LIKE 'Entrada   '), 
                          DATEADD(DAY, 1, 
                                  (SELECT MAX(CAST(HORAREAL AS DATETIME)) 
                                   FROM FIRMAS 
                                   WHERE IDPEDIDO = ID AND TIPO LIKE 'Salida    '))) % 60 AS VARCHAR) 
            + ' minutos'
        ELSE 
            CAST(DATEDIFF(MINUTE, 
                          (SELECT MAX(CAST(HORAREAL AS DATETIME)) 
                           FROM FIRMAS 
                           WHERE IDPEDIDO = ID AND TIPO LIKE 'Entrada   '), 
                          (SELECT MAX(CAST(HORAREAL AS DATETIME)) 
                           FROM FIRMAS 
                           WHERE IDPEDIDO = ID AND TIPO LIKE 'Salida    ')) / 60 AS VARCHAR) 
            + ' horas ' +
            CAST(DATEDIFF(MINUTE, 
                          (SELECT MAX(CAST(HORAREAL AS DATETIME)) 
                           FROM FIRMAS 
                           WHERE IDPEDIDO = ID AND TIPO LIKE 'Entrada   '), 
                          (SELECT MAX(CAST(HORAREAL AS DATETIME)) 
                           FROM FIRMAS 
                           WHERE IDPEDIDO = ID AND TIPO LIKE 'Salida    ')) % 60 AS VARCHAR) 
            + ' minutos'
    END AS Dif,(select top 1  PROCEDENCIA  from FIRMAS where IDPEDIDO = ID and TIPO like 'Salida    ') as Procedencia
            FROM [PRIVAVIA].[dbo].[RESTAURACION] " & laborx & "
            where (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "') " & cadtrab & "
            and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (( ESTADO <> 'C' and ESTADO <> 'F') OR ESTADO IS NULL) and empresa = '1'
            and (idcliente <> '199' and idcliente <> '520'  and idcliente <> '402' and  idcliente <> '1000') 
            and centro = '" & valorCentVF & "' " & CADENA1VF & "" & laborx2 & "
             " & cadenaCHEK & "" & FILTROcatVF & " " & FILTROcatVF2 & " order by fechainicio,trabajador"
            ' The Else statement ORs two blocks. The first block takes rows of the selected
            ' company at the chosen centre. The second takes company-1 rows at that centre whose
            ' ZONA starts with the company code followed by the padded client code, and only rows
            ' with an IDPADRE. The date range, contract type and status filters are repeated
            ' inside the second block because the OR would otherwise bypass them.
            Case Else 'RIARYS Y OUTSOURCING ALDETALLE
                ' Here diferencia is the minute gap between entry and exit added to '00:00',
                ' giving a time of day that the grid formats as HH:mm. Dif is returned empty.
                ' Unlike the ETT branch, no day is added when the exit falls before the entry.
                CADENAUNION = "
                Select distinct fechainicio,idcliente,cliente,subcliente,idtrabajador,trabajador,categoria,HORAENTRADA, OKENTRADA,HORASALIDA as HORASALIDA2,OKSALIDA,HORAS2,SALON,[PARTEOK]
            ,(select max(HORAREAL) from FIRMAS where IDPEDIDO = ID and TIPO like 'Entrada   ') as HORAREALENT
            ,(select max(HORAREAL) from FIRMAS where IDPEDIDO = ID and TIPO like 'Salida    ') as HORAREALSAL
            ,DATEADD(MINUTE, DATEDIFF(MINUTE, (select max(HORAREAL) from FIRMAS where IDPEDIDO = ID and TIPO like 'Entrada   '), 
(select max(HORAREAL) from FIRMAS where IDPEDIDO = ID and TIPO like 'Salida    ')), '00:00') AS diferencia,'' as Dif
            ,(select top 1  PROCEDENCIA  from FIRMAS where IDPEDIDO = ID and TIPO like 'Salida    ') as Procedencia
            FROM [PRIVAVIA].[dbo].[RESTAURACION] " & laborx & "
            where (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "') 
            and TIPOCONTRATO = 'DIARIO DE CONTRATO' 
            AND (( ESTADO <> 'C' and ESTADO <> 'F') OR ESTADO IS NULL) 
             and (centro = '" & valorCentVF & "' and empresa = " & valoremprVF & "  " & CADENA1VF & " " & cadtrab & "
             " & cadenaCHEK & "" & FILTROcatVF & " " & FILTROcatVF2 & " " & laborx2 & ") or
            ((RESTAURACION.EMPRESA = '1') AND (RESTAURACION.CENTRO = '" & valorCentVF & "') 
            and (FECHAINICIO >= '" & FechaSalida2 & "' and FECHAINICIO <= '" & FechaSalida3B & "') 
            AND TIPOCONTRATO = 'DIARIO DE CONTRATO'  
            And SUBSTRING(ZONA,1,1) = '" & valoremprVF & "' AND SUBSTRING(ZONA,2,3) = '" & ZONAEMPRVF & "' 
            AND IDPADRE IS NOT NULL AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) 
            " & cadenaCHEK & "" & FILTROcatVF & " " & FILTROcatVF2 & " " & cadtrab & " " & laborx2 & ") order by fechainicio,trabajador"

        End Select

        '-----------------------------------------------------------


        Dim cn = New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        ' The Finally closes the connection and restores the cursor even when Open or Fill throws.
        ' The exception itself still propagates to the caller.
        Try
        cn.Open()
        Dim cm As New SqlCommand(CADENAUNION, cn)

        Dim da As New SqlDataAdapter(cm)
        Dim dt As New DataTable

        ' Empties the rows of the table currently bound to the grid before the new table replaces
        ' it as the data source.
        dtLimpia2 = DataGridView1VERF.DataSource
        If dtLimpia2 IsNot Nothing Then
            dtLimpia2.Rows.Clear()
        End If

        ' The adapter runs the concatenated SQL and loads every returned row into dt.
        da.Fill(dt)

        DataGridView1VERF.DataSource = dt

        ' Columns are addressed by position, so the order of the SELECT lists above decides which
        ' header each result column receives.
        DataGridView1VERF.Columns(0).HeaderText = "Fecha"
        DataGridView1VERF.Columns(0).Width = 80
        DataGridView1VERF.Columns(1).HeaderText = "Cod"
        DataGridView1VERF.Columns(1).Width = 40
        DataGridView1VERF.Columns(2).HeaderText = "Cliente"
        DataGridView1VERF.Columns(2).Width = 200
        DataGridView1VERF.Columns(3).HeaderText = "Subcliente"
        DataGridView1VERF.Columns(3).Width = 200
        DataGridView1VERF.Columns(4).HeaderText = "SYDANIA"
        DataGridView1VERF.Columns(4).Width = 40
        DataGridView1VERF.Columns(5).HeaderText = "Trabajador"
        DataGridView1VERF.Columns(5).Width = 200
        DataGridView1VERF.Columns(6).HeaderText = "Categoria"
        DataGridView1VERF.Columns(6).Width = 100
        DataGridView1VERF.Columns(7).HeaderText = "Entrada"
        DataGridView1VERF.Columns(7).Width = 70
        DataGridView1VERF.Columns(8).HeaderText = "FIREnt"
        DataGridView1VERF.Columns(8).Width = 100
        DataGridView1VERF.Columns(9).HeaderText = "Salida"
        DataGridView1VERF.Columns(9).Width = 50
        DataGridView1VERF.Columns(10).HeaderText = "FIRSal"
        DataGridView1VERF.Columns(10).Width = 100
        DataGridView1VERF.Columns(11).HeaderText = "Horas contrato"
        DataGridView1VERF.Columns(11).Width = 50
        ' Hides SALON (12), PARTEOK (13), diferencia (16) and Procedencia (18). These columns are
        ' still read by name in the row loop below.
        DataGridView1VERF.Columns(12).Visible = False
        DataGridView1VERF.Columns(13).Visible = False
        DataGridView1VERF.Columns(14).HeaderText = "Entrada real"
        DataGridView1VERF.Columns(14).Width = 70
        DataGridView1VERF.Columns(15).HeaderText = "Salida real"
        DataGridView1VERF.Columns(15).Width = 70
        DataGridView1VERF.Columns(16).Visible = False
        DataGridView1VERF.Columns(17).HeaderText = "Dif"
        DataGridView1VERF.Columns(17).Width = 100
        DataGridView1VERF.Columns(18).Visible = False
        ' The format matters only for the Else branch, where diferencia holds a time value. In the
        ' ETT branch it holds 0.
        DataGridView1VERF.Columns("diferencia").DefaultCellStyle.Format = "HH:mm"
        ' Colours headers 0–17 only. Column 18 is hidden, so it is left out.
        For i As Integer = 0 To 17
            DataGridView1VERF.Columns(i).HeaderCell.Style.BackColor = Drawing.Color.Orange
        Next

        ' Shows the number of grid rows after binding.
        Label11VERF.Text = DataGridView1VERF.RowCount
        DataGridView1VERF.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1VERF.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1VERF.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1VERF.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1VERF.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Replaces the raw S/N flags with display text and colours, row by row. The three checks
        ' must run in this order because the Procedencia test overwrites the OKSALIDA text last.
        For index = 0 To DataGridView1VERF.RowCount - 1
            ' A cell already reading "Control realizado" is treated like "S", so running this
            ' labelling over an already-labelled grid keeps that state.
            If Convert.ToString(DataGridView1VERF.Rows(index).Cells("OKENTRADA").Value) = "S" Or Convert.ToString(DataGridView1VERF.Rows(index).Cells("OKENTRADA").Value) = "Control realizado" Then
                DataGridView1VERF.Rows(index).Cells("OKENTRADA").Value = "Control realizado"
                DataGridView1VERF.Rows(index).Cells("OKENTRADA").Style.ForeColor = Color.Green
            Else
                ' When entry is not done but PARTEOK is "S", the row counts as managed (orange).
                ' Otherwise it is marked not done (red).
                If Convert.ToString(DataGridView1VERF.Rows(index).Cells("OKENTRADA").Value) <> "S" And DataGridView1VERF.Rows(index).Cells("PARTEOK").Value = "S" Then
                    DataGridView1VERF.Rows(index).Cells("OKENTRADA").Value = "Control gestionado"
                    DataGridView1VERF.Rows(index).Cells("OKENTRADA").Style.ForeColor = Color.DarkOrange
                Else
                    DataGridView1VERF.Rows(index).Cells("OKENTRADA").Value = "Sin realizar"
                    DataGridView1VERF.Rows(index).Cells("OKENTRADA").Style.ForeColor = Color.Red
                End If
            End If
            If Convert.ToString(DataGridView1VERF.Rows(index).Cells("OKSALIDA").Value) = "S" Then
                DataGridView1VERF.Rows(index).Cells("OKSALIDA").Value = "Control realizado"
                DataGridView1VERF.Rows(index).Cells("OKSALIDA").Style.ForeColor = Color.Green
            Else
                ' The exit flag follows the same three states as the entry flag. Only "S" counts
                ' as done here; already-labelled text does not.
                If Convert.ToString(DataGridView1VERF.Rows(index).Cells("OKSALIDA").Value) <> "S" And DataGridView1VERF.Rows(index).Cells("PARTEOK").Value = "S" Then
                    DataGridView1VERF.Rows(index).Cells("OKSALIDA").Value = "Control gestionado"
                    DataGridView1VERF.Rows(index).Cells("OKSALIDA").Style.ForeColor = Color.DarkOrange
                Else
                    DataGridView1VERF.Rows(index).Cells("OKSALIDA").Value = "Sin realizar"
                    DataGridView1VERF.Rows(index).Cells("OKSALIDA").Style.ForeColor = Color.Red
                    ' When the exit is neither done nor managed, the displayed exit time and
                    ' contract hours are zeroed in the grid only. The database is untouched.
                    DataGridView1VERF.Rows(index).Cells("HORASALIDA2").Value = "0"
                    DataGridView1VERF.Rows(index).Cells("HORAS2").Value = "0"

                End If
            End If
            ' DBNull is checked first because the equality test needs a real value. When the
            ' latest exit signature's origin is "WEB", the exit label becomes "Control cliente"
            ' and replaces whatever the earlier checks set.
            If DataGridView1VERF.Rows(index).Cells("Procedencia").Value IsNot DBNull.Value Then
                If DataGridView1VERF.Rows(index).Cells("Procedencia").Value = "WEB" Then
                    DataGridView1VERF.Rows(index).Cells("OKSALIDA").Value = "Control cliente"
                    DataGridView1VERF.Rows(index).Cells("OKSALIDA").Style.ForeColor = Color.DarkGoldenrod
                End If

            End If
        Next


        Finally
        cn.Close()
        Cursor = Cursors.Default
        End Try
    End Sub
End Class
