' Windows form that enrols one worker in courses and records that worker's payments for them,
' reading and writing SQL Server tables through SqlDataAdapter calls. On load it fills three
' grids: grid 1 is the course catalogue, grid 3 is the list of payment methods with typed-in date,
' amount and note columns, and grid 2 is the worker's enrolments with paid and outstanding totals.
' Grid 4 is filled on demand with the payments of one enrolment. The picture-box handlers add or
' delete enrolments and payments based on the cells selected in each grid's check-box column, then
' re-run the grid queries so the totals match the tables. The worker is taken from the shared
' CodigoCandidato and emp values that Load reads, and each selection column is inserted only once
' per form instance, guarded by the primer flags.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.IO
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.Text.RegularExpressions
Imports System.Deployment.Application

Public Class Cursos
    ''' <summary>
    ''' Connection given to every SqlDataAdapter that fills a grid. Fill opens and closes a closed
    ''' connection around each query, so no method here opens it explicitly; the handlers that write
    ''' open a separate Conexion of their own.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)

    ''' <summary>
    ''' Unbound check-box columns inserted at position 0 of grids 3, 1, 2 and 4 (celdatp, celdacu,
    ''' celdadc, celdatp2). Their names Sel, Selcu, Seldc and Sel2 are what the handlers look up,
    ''' and the insertion shifts every data column one place right, which is why the column indexes
    ''' below start at 1.
    ''' </summary>
    Dim celdatp As New DataGridViewCheckBoxColumn
    Dim celdacu As New DataGridViewCheckBoxColumn
    Dim celdadc As New DataGridViewCheckBoxColumn
    Dim celdatp2 As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Untyped field, so it is an Object; PictureBox3_Click sets it to 0 along with the shared sk
    ''' values before opening AsignarStock.
    ''' </summary>
    Dim sknumss

    ''' <summary>
    ''' Fills grid 1, then grid 3, then grid 2 in that order and styles each grid after binding it.
    ''' Any failed query shows a message and returns, which leaves the later grids unfilled.
    ''' </summary>
    Private Sub Cursos_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        celdacu.Name = "Selcu"
        celdacu.HeaderText = "Sel"
        celdacu.Width = 42

        celdadc.Name = "Seldc"
        celdadc.HeaderText = "Sel"
        celdadc.Width = 42

        celdatp2.Name = "Sel2"
        celdatp2.HeaderText = "Sel"
        celdatp2.Width = 42

        'cursos
        Dim ComandoCU As New SqlCommand("SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],[CUPRECIO],PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
        order by [CUNOMBRECURSO]", ConexionPrivavia)
        ' CUID is zero-padded to four characters in SQL. For CUID 37 the length is 2, so REPLICATE
        ' adds two zeros and the grid shows 0037. A five-digit id gives REPLICATE a negative
        ' count, which returns NULL, so the whole CUID value is then NULL. Rows are ordered by
        ' course name.
        Dim AdaptadorCU As New SqlDataAdapter(ComandoCU)
        Dim TablaCU As New DataTable
        ' If the catalogue query fails, Load returns here, so grids 3 and 2 stay empty and the
        ' worker label is not set.
        Try
            AdaptadorCU.Fill(TablaCU)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los cursos", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridView1ASCU.DataSource = TablaCU
        ' primercu is an instance field, so the check-box column goes in on the first load of this
        ' form instance only. The unbound column survives rebinding, and adding the same column
        ' object to a grid that already holds it would throw.
        If primercu = 0 Then
            DataGridView1ASCU.Columns.Insert(0, celdacu)
            primercu = 1
        End If
        ' Each index is one more than the SELECT position because of the check-box column: 1 is
        ' CUID and 10 is PROFNOMBRE. P and T show CUPRACTICA and CUTEORIA.
        DataGridView1ASCU.Columns(1).HeaderText = "Nº"
        DataGridView1ASCU.Columns(1).Width = 40
        DataGridView1ASCU.Columns(2).HeaderText = "Tipo curso"
        DataGridView1ASCU.Columns(2).Width = 130
        DataGridView1ASCU.Columns(3).HeaderText = "Nombre"
        DataGridView1ASCU.Columns(3).Width = 180
        DataGridView1ASCU.Columns(4).HeaderText = "Inicio"
        DataGridView1ASCU.Columns(4).Width = 80
        DataGridView1ASCU.Columns(5).HeaderText = "Fin"
        DataGridView1ASCU.Columns(5).Width = 80
        DataGridView1ASCU.Columns(6).HeaderText = "Precio"
        DataGridView1ASCU.Columns(6).Width = 60
        DataGridView1ASCU.Columns(7).HeaderText = "Promocion"
        DataGridView1ASCU.Columns(7).Width = 100
        DataGridView1ASCU.Columns(8).HeaderText = "P"
        DataGridView1ASCU.Columns(8).Width = 30
        DataGridView1ASCU.Columns(9).HeaderText = "T"
        DataGridView1ASCU.Columns(9).Width = 30
        DataGridView1ASCU.Columns(10).HeaderText = "Profesor"
        DataGridView1ASCU.Columns(10).Width = 150
        ' Colours all eleven headers, from the Sel column at 0 through Profesor at 10.
        For cv = 0 To 10
            DataGridView1ASCU.Columns(cv).HeaderCell.Style.BackColor = Color.Orange
        Next

        'tipos de pago
        Dim ComandoTP As New SqlCommand("SELECT  [TPID],[TPNOMBRE] FROM [PRIVAVIA].[dbo].[FORMASDEPAGO] order by [TPNOMBRE]", ConexionPrivavia)
        ' Payment methods ordered by name. TPID is kept in the grid, though hidden below, because
        ' PictureBox3PREP_Click reads it from each row and stores it as TCUTIPOPAGO.
        Dim AdaptadorTP As New SqlDataAdapter(ComandoTP)
        Dim TablaTP As New DataTable
        Try
            AdaptadorTP.Fill(TablaTP)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar promociones", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Header text for the grid 3 selection column. The payment handler decides which rows to
        ' save from the amount column, not from this column.
        celdatp.Name = "Sel"
        celdatp.HeaderText = "Añadir"
        celdatp.Width = 42

        ' colObservatp is named Cant and holds the amount. PictureBox3PREP_Click reads these cells
        ' as "cant", "fech", "obs" and "tpid". DataGridView matches column names without regard to
        ' case, so "Cant" and "cant" are the same column.
        colObservatp.Name = "Cant"
        colObservatp.Width = 70
        colObservatp.HeaderText = "Cantidad"

        colfechatp.Name = "Fech"
        colfechatp.Width = 80
        colfechatp.HeaderText = "Fecha"

        colObservatpo.HeaderText = "Observación"
        colObservatpo.Name = "Obs"
        colObservatpo.Width = 200

        DataGridView3ASCU.DataSource = TablaTP
        If primertp = 0 Then
            DataGridView3ASCU.Columns.Insert(0, celdatp)
            primertp = 1
        End If
        DataGridView3ASCU.Columns(1).Visible = False
        DataGridView3ASCU.Columns(2).HeaderText = "Forma de pago"
        DataGridView3ASCU.Columns(2).Width = 130
        ' These unbound text columns are added after binding, so they follow the two bound ones:
        ' Fech at 3, Cant at 4 and Obs at 5. The user types a date, an amount and a note into them
        ' for each payment method.
        DataGridView3ASCU.Columns.Add(colfechatp)
        DataGridView3ASCU.Columns.Add(colObservatp)
        DataGridView3ASCU.Columns.Add(colObservatpo)

        ' Covers Sel, TPID, TPNOMBRE and the three added columns.
        For id = 0 To 5
            DataGridView3ASCU.Columns(id).HeaderCell.Style.BackColor = Color.Orange
        Next

        'cursos realizados
        Dim comando As New SqlCommand("SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,CUPRECIO,DCDESCUENTO,[DCPRECIO], sum(TCUPAGO) as Pagado,[DCPRECIO]- sum(TCUPAGO) as resto,
        PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE + ' ' + PROAPELLIDOS as PROFNOMBRE
		,DCOBSERVACION,dcid,trtrabajador
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
		inner join DETALLECURSOS on DCIDCURSO = CUID
		inner join no3" & ModoSG & ".dbo.trabajador on trcodigo = DCCODTRA and trempresa = DCEMPRESA
		inner join CURSOSPAGO on TCUIDDC = DCID
        where DCCODTRA = @codtra and DCEMPRESA = @emp
		group by CUID,TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],CUPRECIO,[DCPRECIO], 
        PRONOMBRE,[CUPRACTICA],[CUTEORIA],trnombrecompleto,DCOBSERVACION,dcid,DCDESCUENTO,CUPRECIO,PROFNOMBRE,PROAPELLIDOS,trtrabajador
        union all
		SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,CUPRECIO,DCDESCUENTO,[DCPRECIO], '0' as Pagado,DCPRECIO as resto,
		PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE + ' ' + PROAPELLIDOS as PROFNOMBRE
		,DCOBSERVACION,dcid,trtrabajador
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
		inner join DETALLECURSOS dt on DCIDCURSO = CUID
		inner join no3" & ModoSG & ".dbo.trabajador on trcodigo = DCCODTRA and trempresa = DCEMPRESA 
		where DCCODTRA = @codtra and DCEMPRESA = @emp and NOT EXISTS (select * from CURSOSPAGO where TCUIDDC =  dt.DCID)
		group by CUID,TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],[DCPRECIO],PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE,PROAPELLIDOS,trnombrecompleto,DCOBSERVACION,dcid,DCDESCUENTO,CUPRECIO,trtrabajador
        order by [CUNOMBRECURSO]", ConexionPrivavia)
        ' The enrolment query is a UNION ALL of two halves. The first joins CURSOSPAGO and groups
        ' per enrolment, so Pagado is the sum of its payments and resto is DCPRECIO minus that
        ' sum: DCPRECIO 200 with payments of 50 and 100 gives Pagado 150 and resto 50. The second
        ' half takes enrolments with no payment row at all (NOT EXISTS), which the inner join
        ' would drop, and reports Pagado 0 and resto equal to DCPRECIO. The trabajador table is
        ' read from a database whose name is "no3" followed by ModoSG.
        comando.Parameters.AddWithValue("@codtra", "" & CodigoCandidato)
        comando.Parameters.AddWithValue("@emp", "" & emp)
        Dim Adaptador As New SqlDataAdapter(comando)
        Dim Tabla As New DataTable
        Try
            ' A failure here leaves grids 1 and 3 loaded but grid 2 empty, and the worker label is
            ' still not set.
            Adaptador.Fill(Tabla)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los cursos de este trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridView2ASCU.DataSource = Tabla
        ' Same guard as for grid 1, here using primerdc: the Seldc column is inserted only once
        ' per form instance.
        If primerdc = 0 Then
            DataGridView2ASCU.Columns.Insert(0, celdadc)
            primerdc = 1
        End If
        ' Column map after the check box: 1 CUID, 6 trnombrecompleto, 7 CUPRECIO, 8 DCDESCUENTO, 9
        ' DCPRECIO, 10 Pagado, 11 resto, 16 DCOBSERVACION. Columns 17 (dcid) and 18 (trtrabajador)
        ' are hidden but still read by name: dcid identifies enrolments for deletes and payment
        ' lookups, and trtrabajador feeds PictureBox3_Click.
        DataGridView2ASCU.Columns(1).HeaderText = "Nº"
        DataGridView2ASCU.Columns(1).Width = 40
        DataGridView2ASCU.Columns(2).HeaderText = "Tipo curso"
        DataGridView2ASCU.Columns(2).Width = 130
        DataGridView2ASCU.Columns(3).HeaderText = "Nombre"
        DataGridView2ASCU.Columns(3).Width = 180
        DataGridView2ASCU.Columns(4).HeaderText = "Inicio"
        DataGridView2ASCU.Columns(4).Width = 80
        DataGridView2ASCU.Columns(5).HeaderText = "Fin"
        DataGridView2ASCU.Columns(5).Width = 80
        DataGridView2ASCU.Columns(6).HeaderText = "Trabajador"
        DataGridView2ASCU.Columns(6).Width = 200
        DataGridView2ASCU.Columns(7).HeaderText = "Precio"
        DataGridView2ASCU.Columns(7).Width = 50
        DataGridView2ASCU.Columns(8).HeaderText = "Dto"
        DataGridView2ASCU.Columns(8).Width = 40
        DataGridView2ASCU.Columns(9).HeaderText = "PrecioF"
        DataGridView2ASCU.Columns(9).Width = 50
        DataGridView2ASCU.Columns(10).HeaderText = "Pagado"
        DataGridView2ASCU.Columns(10).Width = 50
        DataGridView2ASCU.Columns(11).HeaderText = "Resto"
        DataGridView2ASCU.Columns(11).Width = 50
        DataGridView2ASCU.Columns(12).HeaderText = "Promocion"
        DataGridView2ASCU.Columns(12).Width = 100
        DataGridView2ASCU.Columns(13).HeaderText = "P"
        DataGridView2ASCU.Columns(13).Width = 30
        DataGridView2ASCU.Columns(14).HeaderText = "T"
        DataGridView2ASCU.Columns(14).Width = 30
        DataGridView2ASCU.Columns(15).HeaderText = "Profesor"
        DataGridView2ASCU.Columns(15).Width = 150
        DataGridView2ASCU.Columns(16).HeaderText = "Observacion"
        DataGridView2ASCU.Columns(16).Width = 400
        DataGridView2ASCU.Columns(17).Visible = False
        DataGridView2ASCU.Columns(18).Visible = False
        ' The loop stops at 17, so the hidden trtrabajador header at 18 keeps its default colour.
        For cv = 0 To 17
            DataGridView2ASCU.Columns(cv).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' Colours each row's Resto cell green when nothing is owed and coral otherwise, and leaves
        ' it uncoloured when resto is NULL. "Resto" matches the SQL alias resto because name
        ' lookup ignores case. The comparison with "0" is late-bound: for a numeric cell the
        ' string is converted to a number, so 0 and 0.00 both count as paid. An unpaid enrolment
        ' with DCPRECIO 200 shows resto 200 and turns coral.
        For Each row As DataGridViewRow In DataGridView2ASCU.Rows
            If row.Cells("Resto").Value IsNot DBNull.Value Then
                If row.Cells("Resto").Value = "0" Then
                    row.Cells("Resto").Style.BackColor = Color.LightSeaGreen
                Else
                    row.Cells("Resto").Style.BackColor = Color.LightCoral
                End If
            End If
        Next

        ' Shows NomCandidato as the heading. The grid contents themselves are selected by
        ' CodigoCandidato and emp.
        Label4CUTRA.Text = NomCandidato

        ' Puts the cursor back at the end of a full load; each early Exit Sub above does the same.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Once-per-instance flags that guard the check-box inserts into grids 3, 4, 1 and 2. Because
    ''' they are declared As Object, the "= 0" tests are late-bound. Each starts at 0 and becomes 1
    ''' after its insert, and a new form instance starts again at 0.
    ''' </summary>
    Dim primertp As Object = 0
    Dim primertp2 As Object = 0
    Dim primercu As Object = 0
    Dim primerdc As Object = 0
    ''' <summary>
    ''' Unbound text columns added to grid 3 in Load: the amount column (named Cant), the date
    ''' column (Fech) and the note column (Obs).
    ''' </summary>
    Dim colObservatp As New DataGridViewTextBoxColumn
    Dim colfechatp As New DataGridViewTextBoxColumn
    Dim colObservatpo As New DataGridViewTextBoxColumn
    ''' <summary>
    ''' LaID2 holds the dcid of the enrolment whose payments are shown in grid 4.
    ''' </summary>
    Dim LaID2 As Object
    Dim verfotopago As New DataGridViewImageColumn
    ''' <summary>
    ''' Enrols the worker in every grid 1 course whose Selcu cell is selected, then reloads grid 2.
    ''' The test is whether the cell is selected, not whether its box is checked. For each such
    ''' course it shows DescuentoCursos and inserts one DETALLECURSOS row.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Dim contador As Integer = 0
        For Each Row As DataGridViewRow In DataGridView1ASCU.Rows
            If Row.Cells("Selcu").Selected Then
                contador = contador + 1
            End If
        Next
        ' With no selected Selcu cell, nothing is inserted and the message is the only outcome.
        If contador = 0 Then
            MsgBox("No hay nada seleccionado",, )
        Else
            Me.Cursor = Cursors.WaitCursor
            Dim kfech As Date = Date.Now
            Dim kk As Integer = 1
            ' A dedicated connection is opened once for all the inserts and closed on each exit
            ' path of this branch, so each MAX(DCID) read and the insert that uses it run on the
            ' same open connection.
            Dim Conexion As New SqlConnection(CadenaConexionPrivavia)
            Conexion.Open()
            Dim yaexiste As Integer = 0
            For Each Row As DataGridViewRow In DataGridView1ASCU.Rows
                If Row.Cells("Selcu").Selected = True Then
                    ' PrecioCurso is set to this course's CUPRECIO before DescuentoCursos is
                    ' shown, and the value it holds after the dialog is stored as DCPRECIO.
                    ' DescuentoCurso and ObservaDescuento are read only after the modal dialog
                    ' returns, so whatever they hold at that point goes into the row.
                    PrecioCurso = Trim(Row.Cells("Cuprecio").Value)
                    DescuentoCursos.ShowDialog()
                    ' The new DCID is MAX(DCID) + 1, read again for each selected course so it
                    ' sees the previous insert. A max of 41 gives 42, then 43. An empty
                    ' DETALLECURSOS makes MAX return NULL, which Val reads as 0, so the first DCID is 1.
                    Dim comando As New SqlCommand(" SELECT MAX(DCID) DCID FROM DETALLECURSOS", Conexion)
                    Dim adaptadorx As New SqlDataAdapter(comando)
                    Dim Tablax As New DataTable
                    adaptadorx.Fill(Tablax)
                    Dim valor As Integer = Val(Convert.ToString(Tablax.Rows(0)("DCID")))
                    valor = valor + 1

                    ' Laid is the padded CUID text, for example 0037, and is stored as DCIDCURSO.
                    Dim Laid As String = Trim(Row.Cells("CUID").Value)
                    Dim comandod As New SqlCommand("insert into DETALLECURSOS
                    ([DCID],[DCIDCURSO],[DCCODTRA],[DCEMPRESA],[DCDESCUENTO],[DCPRECIO],[DCOBSERVACION],DCUSUARIO,DCALTA)
                    values(@dcid,@idcurso,@codtra,@emp,@descuento,@precio,@observacion,
                    @usuario,@alta)", Conexion)
                    ' Every value is concatenated onto "" and added as a string parameter, so SQL
                    ' Server converts each one to its column's type. @alta carries Date.Now as
                    ' text in the machine's date format, and DCUSUARIO gets the shared
                    ' NOMBREACCESO, trimmed.
                    comandod.Parameters.AddWithValue("@dcid", "" & valor)
                    comandod.Parameters.AddWithValue("@idcurso", "" & Laid)
                    comandod.Parameters.AddWithValue("@codtra", "" & CodigoCandidato)
                    comandod.Parameters.AddWithValue("@emp", "" & emp)
                    comandod.Parameters.AddWithValue("@descuento", "" & DescuentoCurso)
                    comandod.Parameters.AddWithValue("@precio", "" & PrecioCurso)
                    comandod.Parameters.AddWithValue("@observacion", "" & ObservaDescuento)
                    comandod.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                    comandod.Parameters.AddWithValue("@alta", "" & Date.Now)
                    ' Fill only executes the INSERT here; the returned table stays empty. If one
                    ' insert fails, the loop stops, and courses inserted earlier in the same click
                    ' remain because each insert stands on its own.
                    Dim AdaptadorD As New SqlDataAdapter(comandod)
                    Dim TablaD As New DataTable
                    Try
                        AdaptadorD.Fill(TablaD)
                    Catch ex As Exception
                        MsgBox("No se ha podido añadir el curso" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Conexion.Close()
                        Exit Sub
                    End Try
                End If
            Next
            ' Reloads grid 2 with the same enrolment query as Load. The new enrolments have no
            ' payments, so they come from the NOT EXISTS half with Pagado 0 and resto equal to
            ' their DCPRECIO.
            Dim comando2 As New SqlCommand("SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,CUPRECIO,DCDESCUENTO,[DCPRECIO], sum(TCUPAGO) as Pagado,[DCPRECIO]- sum(TCUPAGO) as resto,
        PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE + ' ' + PROAPELLIDOS as PROFNOMBRE
		,DCOBSERVACION,dcid,trtrabajador
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
		inner join DETALLECURSOS on DCIDCURSO = CUID
		inner join no3" & ModoSG & ".dbo.trabajador on trcodigo = DCCODTRA and trempresa = DCEMPRESA
		inner join CURSOSPAGO on TCUIDDC = DCID
        where DCCODTRA = @codtra and DCEMPRESA = @emp
		group by CUID,TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],[DCPRECIO],PRONOMBRE,[CUPRACTICA],[CUTEORIA],trnombrecompleto,DCOBSERVACION,dcid,DCDESCUENTO,CUPRECIO,PROFNOMBRE,PROAPELLIDOS,trtrabajador
        union all
		SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,CUPRECIO,DCDESCUENTO,[DCPRECIO], '0' as Pagado,DCPRECIO as resto,
		PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE + ' ' + PROAPELLIDOS as PROFNOMBRE
		,DCOBSERVACION,dcid,trtrabajador
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
		inner join DETALLECURSOS dt on DCIDCURSO = CUID
		inner join no3" & ModoSG & ".dbo.trabajador on trcodigo = DCCODTRA and trempresa = DCEMPRESA 
		where DCCODTRA = @codtra and DCEMPRESA = @emp and NOT EXISTS (select * from CURSOSPAGO where TCUIDDC =  dt.DCID)
		group by CUID,TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],[DCPRECIO],PRONOMBRE,[CUPRACTICA],[CUTEORIA],trnombrecompleto,DCOBSERVACION,dcid,DCDESCUENTO,CUPRECIO,PROFNOMBRE,PROAPELLIDOS,trtrabajador
        order by [CUNOMBRECURSO]", ConexionPrivavia)
            comando2.Parameters.AddWithValue("@codtra", "" & CodigoCandidato)
            comando2.Parameters.AddWithValue("@emp", "" & emp)
            Dim Adaptador As New SqlDataAdapter(comando2)
            Dim Tabla As New DataTable
            Try
                Adaptador.Fill(Tabla)
            Catch ex As Exception
                MsgBox("No se ha podido encontrar los cursos de este trabajador", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Conexion.Close()
                Exit Sub
            End Try
            ' Rebinding replaces the rows, so every header, width and Resto colour below is
            ' applied again. The check-box column survives the rebind, and primerdc keeps it from
            ' being inserted twice.
            DataGridView2ASCU.DataSource = Tabla
            If primerdc = 0 Then
                DataGridView2ASCU.Columns.Insert(0, celdadc)
                primerdc = 1
            End If
            DataGridView2ASCU.Columns(1).HeaderText = "Nº"
            DataGridView2ASCU.Columns(1).Width = 40
            DataGridView2ASCU.Columns(2).HeaderText = "Tipo curso"
            DataGridView2ASCU.Columns(2).Width = 130
            DataGridView2ASCU.Columns(3).HeaderText = "Nombre"
            DataGridView2ASCU.Columns(3).Width = 180
            DataGridView2ASCU.Columns(4).HeaderText = "Inicio"
            DataGridView2ASCU.Columns(4).Width = 80
            DataGridView2ASCU.Columns(5).HeaderText = "Fin"
            DataGridView2ASCU.Columns(5).Width = 80
            DataGridView2ASCU.Columns(6).HeaderText = "Trabajador"
            DataGridView2ASCU.Columns(6).Width = 200
            DataGridView2ASCU.Columns(7).HeaderText = "Precio"
            DataGridView2ASCU.Columns(7).Width = 50
            DataGridView2ASCU.Columns(8).HeaderText = "Dto"
            DataGridView2ASCU.Columns(8).Width = 40
            DataGridView2ASCU.Columns(9).HeaderText = "PrecioF"
            DataGridView2ASCU.Columns(9).Width = 50
            DataGridView2ASCU.Columns(10).HeaderText = "Pagado"
            DataGridView2ASCU.Columns(10).Width = 50
            DataGridView2ASCU.Columns(11).HeaderText = "Resto"
            DataGridView2ASCU.Columns(11).Width = 50
            DataGridView2ASCU.Columns(12).HeaderText = "Promocion"
            DataGridView2ASCU.Columns(12).Width = 100
            DataGridView2ASCU.Columns(13).HeaderText = "P"
            DataGridView2ASCU.Columns(13).Width = 30
            DataGridView2ASCU.Columns(14).HeaderText = "T"
            DataGridView2ASCU.Columns(14).Width = 30
            DataGridView2ASCU.Columns(15).HeaderText = "Profesor"
            DataGridView2ASCU.Columns(15).Width = 150
            DataGridView2ASCU.Columns(16).HeaderText = "Observacion"
            DataGridView2ASCU.Columns(16).Width = 400
            DataGridView2ASCU.Columns(17).Visible = False
            DataGridView2ASCU.Columns(18).Visible = False
            For cv = 0 To 17
                DataGridView2ASCU.Columns(cv).HeaderCell.Style.BackColor = Color.Orange
            Next

            For Each row As DataGridViewRow In DataGridView2ASCU.Rows
                If row.Cells("Resto").Value IsNot DBNull.Value Then
                    If row.Cells("Resto").Value = "0" Then
                        row.Cells("Resto").Style.BackColor = Color.LightSeaGreen
                    Else
                        row.Cells("Resto").Style.BackColor = Color.LightCoral
                    End If
                End If
            Next

            ' Success is reported only after grid 2 has been rebuilt.
            MsgBox("Curso Añadido con exito",, )
            Conexion.Close()
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' After a Yes/No confirmation, deletes from DETALLECURSOS each enrolment whose Seldc cell is
    ''' selected in grid 2, then reloads grid 2. This handler issues no delete against CURSOSPAGO.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' contador is untyped, so it starts as Nothing. Late-bound Nothing + 1 gives 1, and with
        ' no selection the test Nothing = 0 is True.
        Dim contador
        For Each Row As DataGridViewRow In DataGridView2ASCU.Rows
            If Row.Cells("Seldc").Selected Then
                contador = contador + 1
            End If
        Next
        If contador = 0 Then
            MsgBox("No hay nada seleccionado",, )
        Else
            ' valor3 is a shared variable that receives the MsgBox answer; only No cancels the
            ' delete.
            valor3 = MsgBox("Se van a eliminar los cursos seleccionados", vbYesNo, "ESTA SEGURO ?")
            If valor3 = vbNo Then
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            Dim kfech As Date = Date.Now
            Dim kk As Integer = 1
            Dim Conexion As New SqlConnection(CadenaConexionPrivavia)
            Conexion.Open()
            Dim yaexiste As Integer = 0
            Dim quenumero As Integer = 0
            For Each Row As DataGridViewRow In DataGridView2ASCU.Rows
                If Row.Cells("Seldc").Selected = True Then
                    ' dcid is the hidden column 17 and picks out the one enrolment row to delete,
                    ' even when the worker is enrolled twice in the same course.
                    Dim Laid As String = Trim(Row.Cells("dcid").Value)
                    Dim comandod As New SqlCommand("delete from DETALLECURSOS where dcid = @dcid", Conexion)
                    comandod.Parameters.AddWithValue("@dcid", "" & Laid)
                    Dim AdaptadorD As New SqlDataAdapter(comandod)
                    Dim TablaD As New DataTable
                    Try
                        AdaptadorD.Fill(TablaD)
                    Catch ex As Exception
                        MsgBox("No se ha podido eliminar el curso" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Conexion.Close()
                        Exit Sub
                    End Try
                End If
            Next
            ' The same enrolment query as in Load, run after all the deletes so the removed
            ' enrolments drop out of grid 2.
            Dim comando2 As New SqlCommand("SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,CUPRECIO,DCDESCUENTO,[DCPRECIO], sum(TCUPAGO) as Pagado,[DCPRECIO]- sum(TCUPAGO) as resto,
        PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE + ' ' + PROAPELLIDOS as PROFNOMBRE
		,DCOBSERVACION,dcid,trtrabajador
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
		inner join DETALLECURSOS on DCIDCURSO = CUID
		inner join no3" & ModoSG & ".dbo.trabajador on trcodigo = DCCODTRA and trempresa = DCEMPRESA
		inner join CURSOSPAGO on TCUIDDC = DCID
        where DCCODTRA = @codtra and DCEMPRESA = @emp
		group by CUID,TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],[DCPRECIO],PRONOMBRE,[CUPRACTICA],[CUTEORIA],trnombrecompleto,DCOBSERVACION,dcid,DCDESCUENTO,CUPRECIO,PROFNOMBRE,PROAPELLIDOS,trtrabajador
        union all
		SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,CUPRECIO,DCDESCUENTO,[DCPRECIO], '0' as Pagado,DCPRECIO as resto,
		PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE + ' ' + PROAPELLIDOS as PROFNOMBRE
		,DCOBSERVACION,dcid,trtrabajador
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
		inner join DETALLECURSOS dt on DCIDCURSO = CUID
		inner join no3" & ModoSG & ".dbo.trabajador on trcodigo = DCCODTRA and trempresa = DCEMPRESA 
		where DCCODTRA = @codtra and DCEMPRESA = @emp and NOT EXISTS (select * from CURSOSPAGO where TCUIDDC = dt.DCID)
		group by CUID,TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],[DCPRECIO],PRONOMBRE,[CUPRACTICA],[CUTEORIA],trnombrecompleto,DCOBSERVACION,dcid,DCDESCUENTO,CUPRECIO,PROFNOMBRE,PROAPELLIDOS,trtrabajador
        order by [CUNOMBRECURSO]", ConexionPrivavia)
            comando2.Parameters.AddWithValue("@codtra", "" & CodigoCandidato)
            comando2.Parameters.AddWithValue("@emp", "" & emp)
            Dim Adaptador As New SqlDataAdapter(comando2)
            Dim Tabla As New DataTable
            Try
                Adaptador.Fill(Tabla)
            Catch ex As Exception
                MsgBox("No se ha podido encontrar los cursos de este trabajador", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Conexion.Close()
                Exit Sub
            End Try
            DataGridView2ASCU.DataSource = Tabla
            If primerdc = 0 Then
                DataGridView2ASCU.Columns.Insert(0, celdadc)
                primerdc = 1
            End If
            DataGridView2ASCU.Columns(1).HeaderText = "Nº"
            DataGridView2ASCU.Columns(1).Width = 40
            DataGridView2ASCU.Columns(2).HeaderText = "Tipo curso"
            DataGridView2ASCU.Columns(2).Width = 130
            DataGridView2ASCU.Columns(3).HeaderText = "Nombre"
            DataGridView2ASCU.Columns(3).Width = 180
            DataGridView2ASCU.Columns(4).HeaderText = "Inicio"
            DataGridView2ASCU.Columns(4).Width = 80
            DataGridView2ASCU.Columns(5).HeaderText = "Fin"
            DataGridView2ASCU.Columns(5).Width = 80
            DataGridView2ASCU.Columns(6).HeaderText = "Trabajador"
            DataGridView2ASCU.Columns(6).Width = 200
            DataGridView2ASCU.Columns(7).HeaderText = "Precio"
            DataGridView2ASCU.Columns(7).Width = 50
            DataGridView2ASCU.Columns(8).HeaderText = "Dto"
            DataGridView2ASCU.Columns(8).Width = 40
            DataGridView2ASCU.Columns(9).HeaderText = "PrecioF"
            DataGridView2ASCU.Columns(9).Width = 50
            DataGridView2ASCU.Columns(10).HeaderText = "Pagado"
            DataGridView2ASCU.Columns(10).Width = 50
            DataGridView2ASCU.Columns(11).HeaderText = "Resto"
            DataGridView2ASCU.Columns(11).Width = 50
            DataGridView2ASCU.Columns(12).HeaderText = "Promocion"
            DataGridView2ASCU.Columns(12).Width = 100
            DataGridView2ASCU.Columns(13).HeaderText = "P"
            DataGridView2ASCU.Columns(13).Width = 30
            DataGridView2ASCU.Columns(14).HeaderText = "T"
            DataGridView2ASCU.Columns(14).Width = 30
            DataGridView2ASCU.Columns(15).HeaderText = "Profesor"
            DataGridView2ASCU.Columns(15).Width = 150
            DataGridView2ASCU.Columns(16).HeaderText = "Observacion"
            DataGridView2ASCU.Columns(16).Width = 400
            DataGridView2ASCU.Columns(17).Visible = False
            DataGridView2ASCU.Columns(18).Visible = False
            For cv = 0 To 17
                DataGridView2ASCU.Columns(cv).HeaderCell.Style.BackColor = Color.Orange
            Next

            For Each row As DataGridViewRow In DataGridView2ASCU.Rows
                If row.Cells("Resto").Value IsNot DBNull.Value Then
                    If row.Cells("Resto").Value = "0" Then
                        row.Cells("Resto").Style.BackColor = Color.LightSeaGreen
                    Else
                        row.Cells("Resto").Style.BackColor = Color.LightCoral
                    End If
                End If
            Next

            MsgBox("Curso eliminado con exito",, )
            Conexion.Close()
            Me.Cursor = Cursors.Default
        End If

    End Sub
    ''' <summary>
    ''' After confirmation, deletes the grid 4 payments whose Sel2 cell is selected, then reloads
    ''' grid 4 for the same enrolment and grid 2 so that Pagado and Resto reflect the removal.
    ''' </summary>
    Private Sub PictureBox4PREP_Click(sender As Object, e As EventArgs) Handles PictureBox4PREP.Click
        Dim contador
        For Each Row As DataGridViewRow In DataGridView4ASCU.Rows
            If Row.Cells("Sel2").Selected Then
                contador = contador + 1
            End If
        Next
        If contador = 0 Then
            MsgBox("No hay nada seleccionado",, )
        Else
            valor3 = MsgBox("Se van a eliminar los pagos seleccionados", vbYesNo, "ESTA SEGURO ?")
            If valor3 = vbNo Then
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            Dim kfech As Date = Date.Now
            Dim kk As Integer = 1
            Dim Conexion As New SqlConnection(CadenaConexionPrivavia)
            Conexion.Open()
            Dim yaexiste As Integer = 0
            Dim quenumero As Integer = 0
            ' Laid2 is a local that hides the field LaID2, because Visual Basic ignores case, so
            ' the field is not changed here. It ends up holding the TCUIDDC of the last selected
            ' payment. Grid 4 is only ever filled with the payments of one enrolment, so every row
            ' carries the same value.
            Dim Laid2
            For Each Row As DataGridViewRow In DataGridView4ASCU.Rows
                If Row.Cells("Sel2").Selected = True Then
                    ' TCUID, hidden column 1, identifies the payment row to delete.
                    Dim Laid As String = Trim(Row.Cells("TCUID").Value)
                    Laid2 = Trim(Row.Cells("TCUIDDC").Value)
                    Dim comandod As New SqlCommand("delete from CURSOSPAGO where TCUID = @tcuid", Conexion)
                    comandod.Parameters.AddWithValue("@tcuid", "" & Laid)
                    Dim AdaptadorD As New SqlDataAdapter(comandod)
                    Dim TablaD As New DataTable
                    Try
                        AdaptadorD.Fill(TablaD)
                    Catch ex As Exception
                        MsgBox("No se ha podido eliminar el pago" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Conexion.Close()
                        Exit Sub
                    End Try
                End If
            Next

            ' The write connection is closed before the reloads, which go through ConexionPrivavia
            ' instead, so the early exits below have no connection of their own to close.
            Conexion.Close()
            ' Payments of enrolment Laid2, oldest TCUFECHA first. DCIDCURSO is zero-padded like
            ' CUID, so course 5 shows as 0005, and TCUIMAGEN carries the stored photo.
            Dim comando As New SqlCommand("SELECT [TCUID],[TCUIDDC],replicate ('0',(4 - len(DCIDCURSO))) + convert(varchar, DCIDCURSO) as DCIDCURSO
        ,TPNOMBRE,[TCUFECHA],[TCUPAGO],[TCUOBSERVACION],[TCUIMAGEN]
        FROM [PRIVAVIA].[dbo].[CURSOSPAGO] inner join FORMASDEPAGO on tpid = [TCUTIPOPAGO]
		inner join DETALLECURSOS on DCID = [TCUIDDC]
        where TCUIDDC = @iddc
        order by TCUFECHA", ConexionPrivavia)
            comando.Parameters.AddWithValue("@iddc", "" & Laid2)

            Dim Adaptador As New SqlDataAdapter(comando)
            Dim Tabla As New DataTable
            Try
                Adaptador.Fill(Tabla)
            Catch ex As Exception
                MsgBox("No se ha podido encontrar los pagos", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            DataGridView4ASCU.DataSource = Tabla
            ' primertp2 is shared with the grid 2 click handlers, so whichever of them fills grid
            ' 4 first inserts the Sel2 column.
            If primertp2 = 0 Then
                DataGridView4ASCU.Columns.Insert(0, celdatp2)
                primertp2 = 1
            End If
            ' Column map: 1 TCUID and 2 TCUIDDC are hidden but read by name for deletes and the
            ' image viewer; then 3 DCIDCURSO, 4 TPNOMBRE, 5 TCUFECHA, 6 TCUPAGO, 7 TCUOBSERVACION
            ' and 8 TCUIMAGEN.
            DataGridView4ASCU.Columns(1).Visible = False
            DataGridView4ASCU.Columns(2).Visible = False
            DataGridView4ASCU.Columns(3).HeaderText = "Curso"
            DataGridView4ASCU.Columns(3).Width = 40
            DataGridView4ASCU.Columns(4).HeaderText = "Forma de pago"
            DataGridView4ASCU.Columns(4).Width = 130
            DataGridView4ASCU.Columns(5).HeaderText = "Fecha"
            DataGridView4ASCU.Columns(5).Width = 80
            DataGridView4ASCU.Columns(6).HeaderText = "Cant"
            DataGridView4ASCU.Columns(6).Width = 60
            DataGridView4ASCU.Columns(7).HeaderText = "Observación"
            DataGridView4ASCU.Columns(7).Width = 200
            DataGridView4ASCU.Columns(8).HeaderText = "Imagen"
            DataGridView4ASCU.Columns(8).Width = 50
            ' Finds the photo column by name and casts it, so TCUIMAGEN must already be a
            ' DataGridViewImageColumn at this point. Stretch fits each photo into the 50-pixel
            ' cell.
            DirectCast(DataGridView4ASCU.Columns("TCUIMAGEN"), DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Stretch
            For cv = 0 To 8
                DataGridView4ASCU.Columns(cv).HeaderCell.Style.BackColor = Color.Orange
            Next
            ' Reloads grid 2 so the deleted amounts leave Pagado. For an enrolment of 200 paid
            ' with 50 and 150, deleting the 150 payment moves it from Pagado 200 and resto 0 to
            ' Pagado 50 and resto 150. Deleting every payment moves it into the NOT EXISTS half
            ' with Pagado 0.
            Dim comando2 As New SqlCommand("SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,CUPRECIO,DCDESCUENTO,[DCPRECIO], sum(TCUPAGO) as Pagado,[DCPRECIO]- sum(TCUPAGO) as resto,
        PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE + ' ' + PROAPELLIDOS as PROFNOMBRE
		,DCOBSERVACION,dcid,trtrabajador
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
		inner join DETALLECURSOS on DCIDCURSO = CUID
		inner join no3" & ModoSG & ".dbo.trabajador on trcodigo = DCCODTRA and trempresa = DCEMPRESA
		inner join CURSOSPAGO on TCUIDDC = DCID
        where DCCODTRA = @codtra and DCEMPRESA = @emp
		group by CUID,TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],[DCPRECIO],PRONOMBRE,[CUPRACTICA],[CUTEORIA],trnombrecompleto,DCOBSERVACION,dcid,DCDESCUENTO,CUPRECIO,PROFNOMBRE,PROAPELLIDOS,trtrabajador
        union all
		SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,CUPRECIO,DCDESCUENTO,[DCPRECIO], '0' as Pagado,DCPRECIO as resto,
		PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE + ' ' + PROAPELLIDOS as PROFNOMBRE
		,DCOBSERVACION,dcid,trtrabajador
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
		inner join DETALLECURSOS dt on DCIDCURSO = CUID
		inner join no3" & ModoSG & ".dbo.trabajador on trcodigo = DCCODTRA and trempresa = DCEMPRESA 
		where DCCODTRA = @codtra and DCEMPRESA = @emp and NOT EXISTS (select * from CURSOSPAGO where TCUIDDC = dt.DCID)
		group by CUID,TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],[DCPRECIO],PRONOMBRE,[CUPRACTICA],[CUTEORIA],trnombrecompleto,DCOBSERVACION,dcid,DCDESCUENTO,CUPRECIO,PROFNOMBRE,PROAPELLIDOS,trtrabajador
        order by [CUNOMBRECURSO]", ConexionPrivavia)
            comando2.Parameters.AddWithValue("@codtra", "" & CodigoCandidato)
            comando2.Parameters.AddWithValue("@emp", "" & emp)
            Dim Adaptador2 As New SqlDataAdapter(comando2)
            Dim Tabla2 As New DataTable
            Try
                Adaptador2.Fill(Tabla2)
            Catch ex As Exception
                MsgBox("No se ha podido encontrar los cursos de este trabajador", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            DataGridView2ASCU.DataSource = Tabla2
            If primerdc = 0 Then
                DataGridView2ASCU.Columns.Insert(0, celdadc)
                primerdc = 1
            End If
            DataGridView2ASCU.Columns(1).HeaderText = "Nº"
            DataGridView2ASCU.Columns(1).Width = 40
            DataGridView2ASCU.Columns(2).HeaderText = "Tipo curso"
            DataGridView2ASCU.Columns(2).Width = 130
            DataGridView2ASCU.Columns(3).HeaderText = "Nombre"
            DataGridView2ASCU.Columns(3).Width = 180
            DataGridView2ASCU.Columns(4).HeaderText = "Inicio"
            DataGridView2ASCU.Columns(4).Width = 80
            DataGridView2ASCU.Columns(5).HeaderText = "Fin"
            DataGridView2ASCU.Columns(5).Width = 80
            DataGridView2ASCU.Columns(6).HeaderText = "Trabajador"
            DataGridView2ASCU.Columns(6).Width = 200
            DataGridView2ASCU.Columns(7).HeaderText = "Precio"
            DataGridView2ASCU.Columns(7).Width = 50
            DataGridView2ASCU.Columns(8).HeaderText = "Dto"
            DataGridView2ASCU.Columns(8).Width = 40
            DataGridView2ASCU.Columns(9).HeaderText = "PrecioF"
            DataGridView2ASCU.Columns(9).Width = 50
            DataGridView2ASCU.Columns(10).HeaderText = "Pagado"
            DataGridView2ASCU.Columns(10).Width = 50
            DataGridView2ASCU.Columns(11).HeaderText = "Resto"
            DataGridView2ASCU.Columns(11).Width = 50
            DataGridView2ASCU.Columns(12).HeaderText = "Promocion"
            DataGridView2ASCU.Columns(12).Width = 100
            DataGridView2ASCU.Columns(13).HeaderText = "P"
            DataGridView2ASCU.Columns(13).Width = 30
            DataGridView2ASCU.Columns(14).HeaderText = "T"
            DataGridView2ASCU.Columns(14).Width = 30
            DataGridView2ASCU.Columns(15).HeaderText = "Profesor"
            DataGridView2ASCU.Columns(15).Width = 150
            DataGridView2ASCU.Columns(16).HeaderText = "Observacion"
            DataGridView2ASCU.Columns(16).Width = 400
            DataGridView2ASCU.Columns(17).Visible = False
            DataGridView2ASCU.Columns(18).Visible = False
            For cv = 0 To 17
                DataGridView2ASCU.Columns(cv).HeaderCell.Style.BackColor = Color.Orange
            Next

            For Each row As DataGridViewRow In DataGridView2ASCU.Rows
                If row.Cells("Resto").Value IsNot DBNull.Value Then
                    If row.Cells("Resto").Value = "0" Then
                        row.Cells("Resto").Style.BackColor = Color.LightSeaGreen
                    Else
                        row.Cells("Resto").Style.BackColor = Color.LightCoral
                    End If
                End If
            Next

            Me.Cursor = Cursors.Default
        End If

    End Sub
    ''' <summary>
    ''' Saves one payment per grid 3 row with an amount, all to the selected enrolment, and optionally
    ''' attaches a photo to each.
    ''' </summary>
    Private Sub PictureBox3PREP_Click(sender As Object, e As EventArgs) Handles PictureBox3PREP.Click
        ' Finds the target enrolment before any other check. With no selected Seldc cell, the
        ' method stops before reading grid 3.
        Dim contador As Integer = 0
        Dim iddcsel As String = ""
        For Each row As DataGridViewRow In DataGridView2ASCU.Rows
            If row.Cells("Seldc").Selected Then
                contador = contador + 1
                iddcsel = Trim(Convert.ToString(row.Cells("dcid").Value))
            End If
        Next
        If contador = 0 Then
            MsgBox("No has seleccionado a que curso quieres hacer el pago",, )
            Exit Sub
        End If

        ' The first pass validates every grid 3 row that has an amount before anything is written,
        ' so one bad date anywhere stops the whole batch.
        Dim numero2 As Integer
        numero2 = DataGridView3ASCU.Rows.Count - 1
        For i As Integer = 0 To numero2
            ' The amount test is a late-bound comparison with the string "0". An untouched cell
            ' holds Nothing, which compares as an empty string and is skipped, while typed text
            ' such as "50" sorts after "0" and passes.
            If DataGridView3ASCU.Rows(i).Cells("cant").Value > "0" Then
                If (DataGridView3ASCU.Rows(i).Cells("cant").Value > "0" And DataGridView3ASCU.Rows(i).Cells("fech").Value Is Nothing) Then
                    MsgBox("No has metido la fecha",, )
                    Exit Sub
                End If
                ' The date must be exactly ten characters made of digits and slashes, as in
                ' 01/02/2020. 1/2/2020 fails on length, and 01-02-2020 fails on the hyphens.
                Dim kk As Integer = Len(DataGridView3ASCU.Rows(i).Cells("fech").Value)
                If kk <> 10 Then
                    MsgBox("No has metido la fecha correctamente, hay que ponerlo en este formato:" & vbCrLf & "DD/MM/AAAA (ejmp:01/02/2020)",, )
                    Exit Sub
                End If

                If kk > 0 Then
                    ' Checks one character at a time with Mid, whose positions count from 1.
                    For ll = 1 To kk

                        Dim caracter As Object = Mid(DataGridView3ASCU.Rows(i).Cells("fech").Value, ll, 1)

                        If ((caracter < "0") Or (caracter > "9")) And (caracter <> "/") Then
                            MsgBox("No has metido la fecha correctamente, hay que ponerlo en este formato:" & vbCrLf & "DD/MM/AAAA (ejmp:01/02/2020)",, )
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next

        ' The second pass counts rows with an amount; if there are none, no connection is opened
        ' and nothing is inserted.
        Dim contadorx As Integer = 0

        For i As Integer = 0 To numero2
            If DataGridView3ASCU.Rows(i).Cells("cant").Value > "0" Then
                contadorx = contadorx + 1
            End If
        Next
        If contadorx = 0 Then
            MsgBox("No hay nada seleccionado",, )
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Dim kfech As Date = Date.Now
        Dim kk1 As Integer = 1
        ' One connection serves all the inserts of this click; the photo updates use their own
        ' ConexionPrivavia2.
        Dim Conexion As New SqlConnection(CadenaConexionPrivavia)
        Conexion.Open()
        Dim yaexiste As Integer = 0

        Dim numero1 As Integer
        numero1 = DataGridView3ASCU.Rows.Count - 1
        ' Insert pass: one CURSOSPAGO row for each grid 3 row with an amount, each followed by the
        ' optional photo prompt.
        For i As Integer = 0 To numero1
            If DataGridView3ASCU.Rows(i).Cells("cant").Value > "0" Then

                ' Trim turns an empty cell (Nothing) into an empty string, so a blank note is
                ' stored as empty text. tpid comes from the hidden TPID column and becomes
                ' TCUTIPOPAGO.
                Dim Cant As String = Trim(DataGridView3ASCU.Rows(i).Cells("cant").Value)
                Dim fecha As String = Trim(DataGridView3ASCU.Rows(i).Cells("fech").Value)
                Dim obs As String = Trim(DataGridView3ASCU.Rows(i).Cells("obs").Value)
                Dim tpid As String = Trim(DataGridView3ASCU.Rows(i).Cells("tpid").Value)

                ' The new id is MAX(TCUID) + 1, read again for each amount row on the same
                ' connection. With a max of 120, two rows get 121 and 122. On an empty CURSOSPAGO,
                ' MAX returns NULL, which converts to "" and Val reads as 0, so the first id
                ' is 1.
                Dim comandoy As New SqlCommand(" SELECT MAX(TCUID) TCUID FROM CURSOSPAGO", Conexion)
                Dim adaptadory As New SqlDataAdapter(comandoy)
                Dim Tablay As New DataTable
                adaptadory.Fill(Tablay)
                Dim valor4 As Integer = Val(Convert.ToString(Tablay.Rows(0)("TCUID")))
                valor4 = valor4 + 1

                Dim comandod As New SqlCommand("insert into CURSOSPAGO
                    ([TCUID],[TCUIDDC],[TCUTIPOPAGO],[TCUOBSERVACION],[TCUFECHA],[TCUPAGO],TUCUSUARIO,TCUALTA)
                    values(@tcuid,@iddc,@tipopago,@observacion,@fecha,@pago,
                    @usuario,@alta)", Conexion)
                comandod.Parameters.AddWithValue("@tcuid", "" & valor4)
                ' The dcid comes from the last grid2 row whose Seldc cell is selected, as checked
                ' above.
                comandod.Parameters.AddWithValue("@iddc", "" & iddcsel)
                comandod.Parameters.AddWithValue("@tipopago", "" & tpid)
                comandod.Parameters.AddWithValue("@observacion", "" & obs)
                ' @fecha sends the DD/MM/AAAA text exactly as typed, and SQL Server converts it to
                ' the TCUFECHA column type under the session's date format settings.
                comandod.Parameters.AddWithValue("@fecha", "" & fecha)
                comandod.Parameters.AddWithValue("@pago", "" & Cant)
                comandod.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                comandod.Parameters.AddWithValue("@alta", "" & Date.Now)
                Dim AdaptadorD As New SqlDataAdapter(comandod)
                Dim TablaD As New DataTable
                Try
                    AdaptadorD.Fill(TablaD)
                Catch ex As Exception
                    MsgBox("No se ha podido añadir el pago" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Conexion.Close()
                    Exit Sub
                End Try

                ' Asked once for each inserted payment, so three amount rows bring three photo
                ' prompts. valor4 still holds this payment's id for the update below.
                Dim select1 = MsgBox("¿quieres incluir foto?" & vbCrLf & "¡¡ SOLO FORMATO JPGE !!" & vbCrLf &
                "(Acuerdate que tienes que tener la VPN puesta si no estas en la oficina)", vbYesNo, "¿FOTO?")
                If select1 = vbYes Then
                    ' The file dialog opens on the datos\fotos folder of the host named in
                    ' rutacapIP.
                    OpenFileDialog1.InitialDirectory = "\\" & rutacapIP & "\datos\fotos\"
                    Dim pic As Stream = Nothing
                    Dim foto As Object = Nothing
                    If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                        foto = OpenFileDialog1.FileName
                    End If
                    ' Cancelling the dialog leaves foto as Nothing, which compares equal to ""
                    ' here, so the payment just inserted stays without a photo and the next
                    ' amount row follows.
                    If foto = "" Or foto = Nothing Then
                        Me.Cursor = Cursors.Default
                        Continue For
                    End If
                    ' Abrimos la conexion a la base de datos
                    Dim ConexionPrivavia2 As New SqlConnection(CadenaConexionPrivavia)
                    ConexionPrivavia2.Open()
                    If ConexionPrivavia2.State = ConnectionState.Open Then
                        ' OPENROWSET(BULK ...) is evaluated by SQL Server, so the chosen path must
                        ' be readable from the server. SINGLE_BLOB returns the whole file as one
                        ' binary value, which goes into TCUIMAGEN of the payment just inserted.
                        ' Doubling single quotes keeps a path that contains an apostrophe inside
                        ' the string literal.
                        Dim comandof As New SqlCommand(" update CURSOSPAGO
                                        set TCUIMAGEN=(select * FROM OPENROWSET(BULK '" & Replace(foto, "'", "''") & "', SINGLE_BLOB) AS TCUIMAGEN)
                                        where TCUID = '" & valor4 & "'", ConexionPrivavia2)
                        Dim AdaptadorF As New SqlDataAdapter(comandof)
                        Dim TablaF As New DataTable
                        ' An image failure only shows a message. The payment row stays and the
                        ' loop goes on to the next amount.
                        Try
                            AdaptadorF.Fill(TablaF)
                            MsgBox("Imagen añadida correctamente",, )
                        Catch ex As Exception
                            MsgBox("No se ha podido añadir la imagen" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        End Try
                    Else 'No se ha podido conectar con el servidor
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    ConexionPrivavia2.Close()
                End If

            End If
        Next

        ' Binding a fresh FORMASDEPAGO table recreates the grid 3 rows, which clears the dates,
        ' amounts and notes typed into the unbound columns, ready for the next entry.
        Dim comando As New SqlCommand("SELECT  [TPID],[TPNOMBRE] FROM [PRIVAVIA].[dbo].[FORMASDEPAGO] order by [TPNOMBRE]", ConexionPrivavia)
        Dim Adaptador As New SqlDataAdapter(comando)
        Dim Tabla As New DataTable
        Try
            Adaptador.Fill(Tabla)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar promociones", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Conexion.Close()
            Exit Sub
        End Try
        DataGridView3ASCU.DataSource = Tabla
        ' Recolours the six grid 3 headers after the rebind.
        For id = 0 To 5
            DataGridView3ASCU.Columns(id).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' The success message comes after grid 3 is reset but before grid 2 is refreshed.
        MsgBox("Pago Añadido con exito",, )
        Conexion.Close()

        ' Reloads grid 2 so that Pagado and Resto include the new payments. An enrolment of 200
        ' that receives its first payment of 80 moves from the NOT EXISTS half (Pagado 0, resto
        ' 200) to the grouped half (Pagado 80, resto 120). Grid 4 is not reloaded here; it shows
        ' the new payments once the enrolment row is clicked again.
        Dim comando3 As New SqlCommand("SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,CUPRECIO,DCDESCUENTO,[DCPRECIO], sum(TCUPAGO) as Pagado,[DCPRECIO]- sum(TCUPAGO) as resto,
        PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE + ' ' + PROAPELLIDOS as PROFNOMBRE
		,DCOBSERVACION,dcid,trtrabajador
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
		inner join DETALLECURSOS on DCIDCURSO = CUID
		inner join no3" & ModoSG & ".dbo.trabajador on trcodigo = DCCODTRA and trempresa = DCEMPRESA
		inner join CURSOSPAGO on TCUIDDC = DCID
        where DCCODTRA = @codtra and DCEMPRESA = @emp
		group by CUID,TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],[DCPRECIO],PRONOMBRE,[CUPRACTICA],[CUTEORIA],trnombrecompleto,DCOBSERVACION,dcid,DCDESCUENTO,CUPRECIO,PROFNOMBRE,PROAPELLIDOS,trtrabajador
        union all
		SELECT replicate ('0',(4 - len(CUID))) + convert(varchar, CUID) as CUID,
        TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],trnombrecompleto,CUPRECIO,DCDESCUENTO,[DCPRECIO], '0' as Pagado,DCPRECIO as resto,
		PRONOMBRE,[CUPRACTICA],[CUTEORIA],PROFNOMBRE + ' ' + PROAPELLIDOS as PROFNOMBRE
		,DCOBSERVACION,dcid,trtrabajador
        FROM [PRIVAVIA].[dbo].[CURSOS] 
        inner join PROFESORES on profid = CUIDPROF
        inner join TIPOCURSO on CUIDTIPOCURSO = TCID
        inner join PROMOCIONES on PROID = CUIDPROMO
		inner join DETALLECURSOS dt on DCIDCURSO = CUID
		inner join no3" & ModoSG & ".dbo.trabajador on trcodigo = DCCODTRA and trempresa = DCEMPRESA 
		where DCCODTRA = @codtra and DCEMPRESA = @emp and NOT EXISTS (select * from CURSOSPAGO where TCUIDDC = dt.DCID)
		group by CUID,TCNOMBRE,[CUNOMBRECURSO],[CUFECHAINICIO],[CUFECHAFIN],[DCPRECIO],PRONOMBRE,[CUPRACTICA],[CUTEORIA],trnombrecompleto,DCOBSERVACION,dcid,DCDESCUENTO,CUPRECIO,PROFNOMBRE,PROAPELLIDOS,trtrabajador
        order by [CUNOMBRECURSO]", ConexionPrivavia)
        comando3.Parameters.AddWithValue("@codtra", "" & CodigoCandidato)
        comando3.Parameters.AddWithValue("@emp", "" & emp)
        Dim Adaptador3 As New SqlDataAdapter(comando3)
        Dim Tabla3 As New DataTable
        Try
            Adaptador3.Fill(Tabla3)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los cursos de este trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridView2ASCU.DataSource = Tabla3
        If primerdc = 0 Then
            DataGridView2ASCU.Columns.Insert(0, celdadc)
            primerdc = 1
        End If
        DataGridView2ASCU.Columns(1).HeaderText = "Nº"
        DataGridView2ASCU.Columns(1).Width = 40
        DataGridView2ASCU.Columns(2).HeaderText = "Tipo curso"
        DataGridView2ASCU.Columns(2).Width = 130
        DataGridView2ASCU.Columns(3).HeaderText = "Nombre"
        DataGridView2ASCU.Columns(3).Width = 180
        DataGridView2ASCU.Columns(4).HeaderText = "Inicio"
        DataGridView2ASCU.Columns(4).Width = 80
        DataGridView2ASCU.Columns(5).HeaderText = "Fin"
        DataGridView2ASCU.Columns(5).Width = 80
        DataGridView2ASCU.Columns(6).HeaderText = "Trabajador"
        DataGridView2ASCU.Columns(6).Width = 200
        DataGridView2ASCU.Columns(7).HeaderText = "Precio"
        DataGridView2ASCU.Columns(7).Width = 50
        DataGridView2ASCU.Columns(8).HeaderText = "Dto"
        DataGridView2ASCU.Columns(8).Width = 40
        DataGridView2ASCU.Columns(9).HeaderText = "PrecioF"
        DataGridView2ASCU.Columns(9).Width = 50
        DataGridView2ASCU.Columns(10).HeaderText = "Pagado"
        DataGridView2ASCU.Columns(10).Width = 50
        DataGridView2ASCU.Columns(11).HeaderText = "Resto"
        DataGridView2ASCU.Columns(11).Width = 50
        DataGridView2ASCU.Columns(12).HeaderText = "Promocion"
        DataGridView2ASCU.Columns(12).Width = 100
        DataGridView2ASCU.Columns(13).HeaderText = "P"
        DataGridView2ASCU.Columns(13).Width = 30
        DataGridView2ASCU.Columns(14).HeaderText = "T"
        DataGridView2ASCU.Columns(14).Width = 30
        DataGridView2ASCU.Columns(15).HeaderText = "Profesor"
        DataGridView2ASCU.Columns(15).Width = 150
        DataGridView2ASCU.Columns(16).HeaderText = "Observacion"
        DataGridView2ASCU.Columns(16).Width = 400
        DataGridView2ASCU.Columns(17).Visible = False
        DataGridView2ASCU.Columns(18).Visible = False
        For cv = 0 To 17
            DataGridView2ASCU.Columns(cv).HeaderCell.Style.BackColor = Color.Orange
        Next

        For Each row As DataGridViewRow In DataGridView2ASCU.Rows
            If row.Cells("Resto").Value IsNot DBNull.Value Then
                If row.Cells("Resto").Value = "0" Then
                    row.Cells("Resto").Style.BackColor = Color.LightSeaGreen
                Else
                    row.Cells("Resto").Style.BackColor = Color.LightCoral
                End If
            End If
        Next

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Clicking a cell's content in an enrolment row sets LaID2
    ''' and lists its payments in grid 4. The row comes from CurrentRow rather than e.RowIndex.
    ''' </summary>
    Private Sub DataGridView2ASCU_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2ASCU.CellContentClick
        Me.Cursor = Cursors.WaitCursor
        LaID2 = Trim(Convert.ToString(DataGridView2ASCU.CurrentRow.Cells("dcid").Value))

        ' Lists the enrolment's payments oldest first. An enrolment without payments yields an
        ' empty table, so grid 4 is emptied rather than left showing the previous enrolment.
        Dim comando As New SqlCommand("SELECT  [TCUID],[TCUIDDC],replicate ('0',(4 - len(DCIDCURSO))) + convert(varchar, DCIDCURSO) as DCIDCURSO
        ,TPNOMBRE,[TCUFECHA],[TCUPAGO],[TCUOBSERVACION],[TCUIMAGEN]
        FROM [PRIVAVIA].[dbo].[CURSOSPAGO] inner join FORMASDEPAGO on tpid = [TCUTIPOPAGO]
		inner join DETALLECURSOS on DCID = [TCUIDDC]
        where TCUIDDC = @iddc
        order by TCUFECHA", ConexionPrivavia)
        comando.Parameters.AddWithValue("@iddc", "" & LaID2)

        Dim Adaptador As New SqlDataAdapter(comando)
        Dim Tabla As New DataTable
        Try
            Adaptador.Fill(Tabla)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar pagos", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Lets long observations wrap onto several lines. Once set, it stays on the grid,
        ' including when the other handlers reload it.
        DataGridView4ASCU.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView4ASCU.DataSource = Tabla
        If (primertp2 = 0) Then
            DataGridView4ASCU.Columns.Insert(0, celdatp2)
            primertp2 = 1
        End If
        DataGridView4ASCU.Columns(1).Visible = False
        DataGridView4ASCU.Columns(2).Visible = False
        DataGridView4ASCU.Columns(3).HeaderText = "Curso"
        DataGridView4ASCU.Columns(3).Width = 40
        DataGridView4ASCU.Columns(4).HeaderText = "Forma de pago"
        DataGridView4ASCU.Columns(4).Width = 130
        DataGridView4ASCU.Columns(5).HeaderText = "Fecha"
        DataGridView4ASCU.Columns(5).Width = 80
        DataGridView4ASCU.Columns(6).HeaderText = "Cant"
        DataGridView4ASCU.Columns(6).Width = 60
        DataGridView4ASCU.Columns(7).HeaderText = "Observación"
        DataGridView4ASCU.Columns(7).Width = 200
        DataGridView4ASCU.Columns(8).HeaderText = "Imagen"
        DataGridView4ASCU.Columns(8).Width = 50
        DirectCast(DataGridView4ASCU.Columns("TCUIMAGEN"), DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Stretch
        For cv = 0 To 8
            DataGridView4ASCU.Columns(cv).HeaderCell.Style.BackColor = Color.Orange
        Next
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Re-applies the Resto colours on every column header click, with the same rule used after
    ''' each load, so the green and coral marks match the rows in their current order.
    ''' </summary>
    Private Sub DataGridView2ASCU_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2ASCU.ColumnHeaderMouseClick
        For Each row As DataGridViewRow In DataGridView2ASCU.Rows
            If row.Cells("Resto").Value IsNot DBNull.Value Then
                If row.Cells("Resto").Value = "0" Then
                    row.Cells("Resto").Style.BackColor = Color.LightSeaGreen
                Else
                    row.Cells("Resto").Style.BackColor = Color.LightCoral
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The same payment lookup as the cell-content click, started from a row header click. It also
    ''' takes the enrolment from CurrentRow and stores its dcid in the field LaID2.
    ''' </summary>
    Private Sub DataGridView2ASCU_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2ASCU.RowHeaderMouseClick
        Me.Cursor = Cursors.WaitCursor
        LaID2 = Trim(Convert.ToString(DataGridView2ASCU.CurrentRow.Cells("dcid").Value))

        Dim comando As New SqlCommand("SELECT  [TCUID],[TCUIDDC],replicate ('0',(4 - len(DCIDCURSO))) + convert(varchar, DCIDCURSO) as DCIDCURSO
        ,TPNOMBRE,[TCUFECHA],[TCUPAGO],[TCUOBSERVACION],[TCUIMAGEN]
        FROM [PRIVAVIA].[dbo].[CURSOSPAGO] inner join FORMASDEPAGO on tpid = [TCUTIPOPAGO]
		inner join DETALLECURSOS on DCID = [TCUIDDC]
        where TCUIDDC = @iddc
        order by TCUFECHA", ConexionPrivavia)
        comando.Parameters.AddWithValue("@iddc", "" & LaID2)

        Dim Adaptador As New SqlDataAdapter(comando)
        Dim Tabla As New DataTable
        Try
            Adaptador.Fill(Tabla)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar pagos", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridView4ASCU.DataSource = Tabla
        If (primertp2 = 0) Then
            DataGridView4ASCU.Columns.Insert(0, celdatp2)
            primertp2 = 1
        End If
        DataGridView4ASCU.Columns(1).Visible = False
        DataGridView4ASCU.Columns(2).Visible = False
        DataGridView4ASCU.Columns(3).HeaderText = "Curso"
        DataGridView4ASCU.Columns(3).Width = 40
        DataGridView4ASCU.Columns(4).HeaderText = "Forma de pago"
        DataGridView4ASCU.Columns(4).Width = 130
        DataGridView4ASCU.Columns(5).HeaderText = "Fecha"
        DataGridView4ASCU.Columns(5).Width = 80
        DataGridView4ASCU.Columns(6).HeaderText = "Cant"
        DataGridView4ASCU.Columns(6).Width = 60
        DataGridView4ASCU.Columns(7).HeaderText = "Observación"
        DataGridView4ASCU.Columns(7).Width = 200
        DataGridView4ASCU.Columns(8).HeaderText = "Imagen"
        DataGridView4ASCU.Columns(8).Width = 50
        DirectCast(DataGridView4ASCU.Columns("TCUIMAGEN"), DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Stretch
        For cv = 0 To 8
            DataGridView4ASCU.Columns(cv).HeaderCell.Style.BackColor = Color.Orange
        Next
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Column 8 is TCUIMAGEN, counting the Sel2 check box at 0. A click there passes the payment's
    ''' TCUID through the shared visor variable and opens VerImagenPago modally.
    ''' </summary>
    Private Sub DataGridView4ASCU_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4ASCU.CellContentClick
        If e.ColumnIndex = 8 Then
            visor = Trim(Convert.ToString(DataGridView4ASCU.CurrentRow.Cells("TCUID").Value))
            VerImagenPago.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Hands one enrolled worker to AsignarStock through shared variables. It uses SelectedRows, so
    ''' whole rows must be selected in grid 2; selected cells alone count as nothing. The
    ''' assignments run inside the loop, so with two rows selected the shared values already hold
    ''' the last row's data when the warning appears.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        Dim apell As String = ""
        Dim nomm As String = ""
        Dim nus As Integer = 0
        For Each Row As DataGridViewRow In DataGridView2ASCU.SelectedRows
            nus = nus + 1
            ' Reads the visible worker name and the hidden trtrabajador column by name.
            ' skempresaTra, skcentro and skempresa are fixed to "1", and skidcliente to "0".
            sktrabador = Trim(Row.Cells("trnombrecompleto").Value)
            skidtrabador = Trim(Row.Cells("trtrabajador").Value)
            skempresaTra = "1"
            skidcliente = "0"
            skcentro = "1"
            skempresa = "1"
            sknumss = 0
        Next
        If nus = 0 Then
            MsgBox("No hay nada seleccionado",, )
            Exit Sub
        End If
        If nus > 1 Then
            MsgBox("Hay varias seleccionadas, selecciona solo un registro",, )
            Exit Sub
        End If
        AsignarStock.ShowDialog()
    End Sub

    ''' <summary>
    ''' Disposes the form when it closes, so this instance cannot be shown again. A new instance
    ''' starts with its primer flags at 0 and reloads every grid in Load.
    ''' </summary>
    Private Sub Cursos_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' The payment image column (TCUIMAGEN) that Mono's DataGridView leaves out, put back.
    ''' </summary>
    Private Sub DataGridView4ASCU_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView4ASCU.DataBindingComplete
        PonerColumnasBinarias(sender, e)
    End Sub
End Class
