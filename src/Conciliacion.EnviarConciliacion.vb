' Records a day's conciliation for the client, company and centre chosen on the form, then writes
' a PDF for each recipient address and opens it. One click handler does all the work in order. It
' checks the form, then inserts a CONCILIACIONES header and its DETALLECONCILIACION rows (one
' header per centre when every subclient is chosen). It reloads the saved detail into the grid,
' builds the SQL filters, and reads the service lines and work rows for the date. Finally it lays
' them out with iTextSharp. AgregarParametrosFiltro binds the filter parameters from form-level
' fields when it is called, so the order in which those fields are reassigned decides which values
' each query sees.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Deployment.Application.ApplicationDeployment
Imports System.Deployment.Application
Imports iTextSharp.text
Imports iTextSharp.text.html
Imports iTextSharp.text.pdf
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Net.Mail
Imports System.Math
Imports System.Runtime.InteropServices
Partial Public Class Conciliacion
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Handles clicks on both picture boxes. These checks run before anything is written: a
    ''' document type (CheckBox2 or CheckBox3), a client code, and a subclient unless CheckBox4 asks
    ''' for every subclient. A failed check shows a message and returns. The cursor is untouched
    ''' here because the wait cursor is only set further down.
    ''' </summary>
    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click, PictureBox2.Click
        If CheckBox2.Checked = False And CheckBox3.Checked = False Then
            MsgBox("Falta seleccionar el documento a enviar (Conciliación y/o status)")
            Exit Sub
        End If
        If TextBox11con.Text = "" Then
            MsgBox("Falta el cliente")
            Exit Sub
        End If
        If ComboBox1.Text = "" And CheckBox4.Checked = False Then
            MsgBox("Falta el subcliente")
            Exit Sub
        End If

        ' Only the row under the grid's cursor is tested. When its IDVALORCONCILIACION is "1", its
        ' Observacion must hold text, so the grid needs a current row at this point. canti is a
        ' form-level field set to 1 on every click.
        Dim que As Integer
        que = DataGridView2cnf.CurrentRow.Index
        canti = 1

        If DataGridView2cnf.Rows(que).Cells("IDVALORCONCILIACION").Value = "1" And (DataGridView2cnf.Rows(que).Cells("Observacion").Value Is Nothing Or DataGridView2cnf.Rows(que).Cells("Observacion").Value = "") Then

            MsgBox("Falta poner la ocupación")
            Exit Sub

        End If

        ' Each explicit exit from here on puts the default cursor back before leaving.
        Me.Cursor = Cursors.WaitCursor
        ' A status has to be made before it is sent. Checked before anything is recorded, so
        ' leaving here writes no conciliation.
        If CheckBox1.Checked Or CheckBox2.Checked = True Then
            If varidstatus = "" Then
                MsgBox("Falta hacer el ststus", MsgBoxStyle.Information)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' habofe and habotro are filled only when USUARIOTXT, read as a date, falls after a fixed
        ' cut-off written day first. habofe takes the OBSERVACION of the grid row titled
        ' "HABITACIONES FACTURADAS"; when several match, the last one wins. habotro sums
        ' TotalHabitaciones over the DataGridView1 rows whose first cell starts with "HABITA".
        Dim habofe As Integer = 0
        Dim habotro As Integer = 0
        Dim dtHora As DateTime
        dtHora = USUARIOTXT

        If dtHora > CDate("28/7/2020") Then


            For n = 0 To DataGridView2cnf.Rows.Count - 1
                If Trim(DataGridView2cnf.Rows(n).Cells("OBSERVACION").Value) <> "" And DataGridView2cnf.Rows(n).Cells("OBSERVACION").Value IsNot Nothing Then
                    If Trim(DataGridView2cnf.Rows(n).Cells("VALORCONCILIACION").Value) = "HABITACIONES FACTURADAS" Then
                        habofe = DataGridView2cnf.Rows(n).Cells("OBSERVACION").Value
                    End If
                End If
            Next
            For n = 0 To DataGridView1.Rows.Count - 1
                If Mid(DataGridView1.Rows(n).Cells(0).Value, 1, 6) = "HABITA" Then


                    habotro = habotro + DataGridView1.Rows(n).Cells("TotalHabitaciones").Value

                End If
            Next
        End If

        ' The picker's value is turned into text in the current culture and cut by position, so
        ' this assumes a dd/MM/yyyy rendering: characters 1-2 are the day, 4-5 the month and 7-10
        ' the year. These pieces are reused for FechaSalida2, USUARIOTXT and the PDF file name.
        Dim unodia As String = Mid(DateTimePickerconcilia.Value, 1, 2)
        Dim unomes As String = Mid(DateTimePickerconcilia.Value, 4, 2)
        Dim unano As String = Mid(DateTimePickerconcilia.Value, 7, 4)
        FechaSalida2 = unodia & "/" & unomes & "/" & unano

        ' With CheckBox4 checked, one conciliation is recorded per centre listed in dt3s (its
        ' cclCENTROCLIENTE column). A centre gets one only if none exists yet for this date,
        ' client, company and centre. Each new header id is left in varidconciliacion, so after
        ' the loop it holds the last one inserted, and the single-header block below, which runs
        ' only while that field is empty, is skipped.
        If CheckBox4.Checked = True Then
            For vueltas As Integer = 0 To dt3s.Rows.Count - 1
                Dim centroa As String = Trim(Convert.ToString(dt3s.Rows(vueltas).Item("cclCENTROCLIENTE")))
                ' Cadena1 and Cadenacostes are form-level filter strings with the values written
                ' into the text. The queries in this loop use the parameterised filtroSitio and
                ' filtroSitioCostes instead, whose placeholders AgregarParametrosFiltro fills.
                Cadena1 = " and restauracion.IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "'"
                Cadenacostes = " and IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "'"
                Dim filtroSitio As String = " and restauracion.IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA and centro = @CENTRO"
                Dim filtroSitioCostes As String = " and IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA and centro = @CENTRO"
                ' Pads the client code to three digits for @ZONACLIENTE, which is compared with
                ' characters 2-4 of ZONA: "7" becomes "007" and "24" becomes "024". Any other
                ' length leaves VarIdcli as it was. This must happen before
                ' AgregarParametrosFiltro, which reads VarIdcli at the moment it is called.
                If Len(TextBox11con.Text) = 2 Then VarIdcli = "0" + TextBox11con.Text
                If Len(TextBox11con.Text) = 1 Then VarIdcli = "00" + TextBox11con.Text
                If Len(TextBox11con.Text) = 3 Then VarIdcli = TextBox11con.Text
                ' Sums rooms and hours per labour name, room and conciliation flag for the date,
                ' over the same three kinds of PISOS work read further down. A row matches either
                ' through the site filter or through its ZONA, whose first character is the
                ' company and next three the padded client. For example, a ZONA starting "6024"
                ' matches company "6" and client "24".
                Dim dtBusSub As New SqlCommand("SELECT substring(no3001.dbo.valuni.vunombre,2,39) as nombre, sum(PISOS.HABITACIONES) as TotalHabitaciones, 
                        sum(PISOS.HORASPISOS) as TotalHoras,habitacion, '' as OBSERVACIONES,PISOS.CONCILIADO
                        FROM PISOS left JOIN RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN
                        no3001.dbo.valuni ON PISOS.IDLABOR = no3001.dbo.valuni.vucodigo 
						where (RESTAURACION.FECHAinicio = @FECHA  and (pisos.idlabor > '549' and pisos.idlabor < '800' ) 
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and ( PISOS.IDLABOR not in (702,725,760,761) and PISOS.IDLABOR <> '716' and pisos.idlabor <> '622' and pisos.idlabor <> '610' and pisos.idlabor <> '620' and pisos.idlabor <> '621'
						and PISOS.IDLABOR NOT IN (725,760,761)  )  " + filtroSitio + ") or (RESTAURACION.FECHAinicio = @FECHA  and (pisos.idlabor > '549' and pisos.idlabor < '800' )
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and ( PISOS.IDLABOR not in (702,725,760,761) and PISOS.IDLABOR <> '716' and pisos.idlabor <> '622' and pisos.idlabor <> '610' and pisos.idlabor <> '620' and pisos.idlabor <> '621'
						and PISOS.IDLABOR NOT IN (725,760,761)  )  AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and
						SUBSTRING(ZONA,1,1) = @EMPRESA AND SUBSTRING(ZONA,2,3) = @ZONACLIENTE and centro = @CENTRO)
                        Group by no3001.dbo.valuni.vunombre,habitacion,PISOS.CONCILIADO
                    union
                        SELECT substring(no3001.dbo.valuni.vunombre,2,39) as nombre, sum(PISOS.HABITACIONES) as TotalHabitaciones, 
                        sum(PISOS.HORASPISOS) as TotalHoras,habitacion,  PISOS.OBSERVACIONES,PISOS.CONCILIADO
                        FROM PISOS left JOIN RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN
                        no3001.dbo.valuni ON PISOS.IDLABOR = no3001.dbo.valuni.vucodigo 
						where (RESTAURACION.FECHAinicio = @FECHA AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)   
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and ( PISOS.IDLABOR  in (702,725,760,761) )  " + filtroSitio + ") or (RESTAURACION.FECHAinicio = @FECHA  and (pisos.idlabor  in (702,725,760,761) )
						and SUBSTRING(ZONA,1,1) = @EMPRESA AND SUBSTRING(ZONA,2,3) = @ZONACLIENTE and centro = @CENTRO)
                        Group by no3001.dbo.valuni.vunombre,habitacion,  PISOS.OBSERVACIONES,PISOS.CONCILIADO
                    union
                        SELECT substring(no3001.dbo.valuni.vunombre,2,39) as nombre, sum(PISOS.HABITACIONES) as TotalHabitaciones, 
                        sum(PISOS.HORASPISOS) as TotalHoras,habitacion ,
                        STUFF((SELECT  ', '  + PISOS.OBSERVACIONES FROM PISOS
                        INNER JOIN RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION
                        WHERE RESTAURACION.FECHAinicio = @FECHA and pisos.idlabor <> '807' and pisos.idlabor <> '806'
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and ( PISOS.IDLABOR = '716'
						or PISOS.IDLABOR = '801' ) AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and PISOS.IDLABOR not IN (725,760,761)  
                        and (1 = 1 " + filtroSitio + " or (SUBSTRING(ZONA,1,1) = @EMPRESA AND SUBSTRING(ZONA,2,3) = @ZONACLIENTE and centro = @CENTRO))
                        FOR XML PATH('')), 1, 2, '') As OBSERVACIONES,PISOS.CONCILIADO FROM  PISOS left JOIN
                        RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN
                        no3001.dbo.valuni ON PISOS.IDLABOR = no3001.dbo.valuni.vucodigo
						where (RESTAURACION.FECHAinicio = @FECHA and pisos.idlabor <> '807' and pisos.idlabor <> '806'
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and (PISOS.IDLABOR = '716'
						or PISOS.IDLABOR = '801'  ) and PISOS.IDLABOR not IN (725,760,761)    " + filtroSitio + ") or 
                        (RESTAURACION.FECHAinicio = @FECHA  and (PISOS.IDLABOR = '716'
						or PISOS.IDLABOR = '801' ) AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and PISOS.IDLABOR not IN (725,760,761)  
						and SUBSTRING(ZONA,1,1) = @EMPRESA AND SUBSTRING(ZONA,2,3) = @ZONACLIENTE and centro = @CENTRO)
                        Group by no3001.dbo.valuni.vunombre,habitacion,PISOS.CONCILIADO", ConexionPrivavia)
                AgregarParametrosFiltro(dtBusSub)
                'Actividades de la empresa concreta
                Dim dtBusSub2 As New SqlDataAdapter(dtBusSub)
                Dim db55b As New DataTable
                ' The work rows are fetched, but the centre goes on to the conciliation lookup
                ' whether or not any work was found, so a centre with no work for the day still
                ' gets a header.
                dtBusSub2.Fill(db55b)
                ' Looks for an existing conciliation for this centre and date. @IDSUBCLIENTECENTRO
                ' is added after the shared parameters because only this query uses it.
                Dim dtBusConci4 As New SqlCommand("SELECT IDCONCILIACION,ENVIADOC FROM  CONCILIACIONES  Where idsubcliente = @IDSUBCLIENTECENTRO and FECHA = @FECHA " & filtroSitioCostes & "", ConexionPrivavia)
                AgregarParametrosFiltro(dtBusConci4)
                dtBusConci4.Parameters.AddWithValue("@IDSUBCLIENTECENTRO", If(centroa, ""))
                Dim dtBusConci5 As New SqlDataAdapter(dtBusConci4)
                Dim db57b As New DataTable
                dtBusConci5.Fill(db57b)


                ' Only centres without a conciliation get one, so clicking again for the same date
                ' adds no second header for a centre already recorded.
                If db57b.Rows.Count = 0 Then

                    ' The new id is the current maximum plus one: a maximum of 41 gives "42".
                    ' conciliabo is a String, so CDbl turns it into a number for the addition and
                    ' the sum is turned back into text on assignment.
                    Dim dtNumconci10 As New SqlCommand("SELECT MAX(IDCONCILIACION) IDCONCILIACION FROM CONCILIACIONES", ConexionPrivavia)
                    Dim da85b As New SqlDataAdapter(dtNumconci10)
                    Dim db60b As New DataTable
                    Try
                        da85b.Fill(db60b)

                    Catch ex As Exception
                        MsgBox("No se ha podido conseguir un nuevo numero de registro de conciliación", vbCritical + vbOKOnly)
                        Me.Cursor = Cursors.Default
                        Exit Sub

                    End Try

                    Dim conciliabo As String = Convert.ToString(db60b.Rows(0)("IDCONCILIACION"))

                    conciliabo = CDbl(conciliabo) + 1
                    varidconciliacion = conciliabo

                    ' CLI2 is given "0" when it was never set, so @IDSUBCLIENTE binds "0" rather
                    ' than an empty string in the later queries. This per-centre insert stores the
                    ' centre code as IDSUBCLIENTE instead.
                    If CLI2 Is Nothing Then CLI2 = "0"

                    ' ENVIADO and ENVIADOC are written as 'S' and CONCILIADO as 'N', so the header
                    ' is marked sent when it is created, before any PDF exists. @IDCLIENTE stores
                    ' Cli and @FECHA stores USUARIOTXT as they stand now. Further down, this
                    ' method assigns Cli only for companies 3, 5 and 6, and resets USUARIOTXT from
                    ' the picker after these inserts.
                    Dim dtInsconci5 As New SqlCommand("insert into CONCILIACIONES ([IDCONCILIACION],[IDCLIENTE],[IDSUBCLIENTE],[FECHA],[USUARIO],[ENVIADO],[EMPRESA],[CENTRO],[DEPARTAMENTO],[FECHAENVIO],
                        [ENVIADOC],[CONCILIADO],OBSERVACIONCL) VALUES (@IDCONCILIACION,@IDCLIENTE,@IDSUBCLIENTE,@FECHA,@USUARIO,'S',@EMPRESA,
                        @CENTRO,@DEPARTAMENTO,@FECHAENVIO,'S','N',@OBSERVACIONCL)", ConexionPrivavia)
                    dtInsconci5.Parameters.AddWithValue("@IDCONCILIACION", conciliabo)
                    dtInsconci5.Parameters.AddWithValue("@IDCLIENTE", If(Cli, ""))
                    dtInsconci5.Parameters.AddWithValue("@IDSUBCLIENTE", centroa)
                    dtInsconci5.Parameters.AddWithValue("@FECHA", If(USUARIOTXT, ""))
                    dtInsconci5.Parameters.AddWithValue("@USUARIO", If(NOMBREACCESO, ""))
                    dtInsconci5.Parameters.AddWithValue("@EMPRESA", valorEmpresaVCOn)
                    dtInsconci5.Parameters.AddWithValue("@CENTRO", Convert.ToString(valorcentrovcon))
                    dtInsconci5.Parameters.AddWithValue("@DEPARTAMENTO", If(Dpto, ""))
                    ' FECHAENVIO holds the current time rendered as text in the current culture,
                    ' not a typed date value.
                    dtInsconci5.Parameters.AddWithValue("@FECHAENVIO", CStr(DateTime.Now))
                    dtInsconci5.Parameters.AddWithValue("@OBSERVACIONCL", TextBox1CONCI.Text)
                    Dim dtAinsconci5 As New SqlDataAdapter(dtInsconci5)
                    Dim dbninconci5 As New DataTable
                    Try
                        ' Running an insert through SqlDataAdapter.Fill executes the statement and
                        ' returns no rows. On failure the method stops, and any headers already
                        ' written for earlier centres stay in place.
                        dtAinsconci5.Fill(dbninconci5)
                    Catch ex As Exception
                        MsgBox("No se ha podido añadir un nuevo registro de conciliación" + vbCrLf + ex.Message, vbCritical + vbOKOnly)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    ' Copies every grid row that has an OBSERVACION into DETALLECONCILIACION under
                    ' the header just inserted. Each row reads MAX(IDDETCONCILIACION) again, so
                    ' consecutive rows get consecutive ids: a maximum of 100 gives 101, then 102.
                    For W = 0 To DataGridView2cnf.Rows.Count - 1
                        If Trim(DataGridView2cnf.Rows(W).Cells("OBSERVACION").Value) <> "" And DataGridView2cnf.Rows(W).Cells("OBSERVACION").Value IsNot Nothing Then
                            Dim addconci As String = Trim(DataGridView2cnf.Rows(W).Cells("IDVALORCONCILIACION").Value)
                            Varobserva = Trim(DataGridView2cnf.Rows(W).Cells("OBSERVACION").Value)
                            Dim dt1conci As New SqlCommand(" SELECT MAX(IDDETCONCILIACION) IDDETCONCILIACION FROM DETALLECONCILIACION", ConexionPrivavia)
                            Dim Da21 As New SqlDataAdapter(dt1conci)
                            Dim Db21 As New DataTable
                            Da21.Fill(Db21)

                            Dim newiddetalle As Integer

                            ' The maximum arrives as text and is converted implicitly to Integer
                            ' before one is added.
                            newiddetalle = Convert.ToString(Db21.Rows(0)("IDDETCONCILIACION"))

                            newiddetalle = newiddetalle + 1
                            Try
                                Dim dtinsaddres As New SqlCommand("INSERT INTO DETALLECONCILIACION (IDDETCONCILIACION, IDCONCILIACION,  IDVLAORCONCILIA, OBSERVACION) 
                                                    VALUES(@IDDETCONCILIACION,@IDCONCILIACION,@IDVLAORCONCILIA,@OBSERVACION )", ConexionPrivavia)
                                dtinsaddres.Parameters.AddWithValue("@IDDETCONCILIACION", CStr(newiddetalle))
                                dtinsaddres.Parameters.AddWithValue("@IDCONCILIACION", If(varidconciliacion, ""))
                                dtinsaddres.Parameters.AddWithValue("@IDVLAORCONCILIA", addconci)
                                dtinsaddres.Parameters.AddWithValue("@OBSERVACION", Convert.ToString(Varobserva))

                                Dim Dtinsertstatus As New SqlDataAdapter(dtinsaddres)
                                Dim Dsinsertstatus As New DataTable
                                Dtinsertstatus.Fill(Dsinsertstatus)

                            Catch ex As Exception
                                ' A failed detail insert stops the whole method, so later grid
                                ' rows and later centres are not saved, while the header and
                                ' earlier details remain.
                                MsgBox("Ha habido un error al meter los detalles de la conciliacion" & vbCrLf & ex.Message)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End Try
                        End If
                    Next
                End If

            Next
        End If

        ' Runs only while varidconciliacion is empty. When it already holds an id, from the loop
        ' above or from earlier form state, no header is added and the grid below is reloaded from
        ' that id.
        If varidconciliacion = "" Then

            Dim dtNumconci10 As New SqlCommand("SELECT MAX(IDCONCILIACION) IDCONCILIACION FROM CONCILIACIONES", ConexionPrivavia)
            Dim da85b As New SqlDataAdapter(dtNumconci10)
            Dim db60b As New DataTable
            Try
                da85b.Fill(db60b)

            Catch ex As Exception
                MsgBox("No se ha podido conseguir un nuevo numero de registro de conciliación", vbCritical + vbOKOnly)
                Me.Cursor = Cursors.Default
                Exit Sub

            End Try

            Dim conciliabo As String = Convert.ToString(db60b.Rows(0)("IDCONCILIACION"))

            conciliabo = CDbl(conciliabo) + 1
            varidconciliacion = conciliabo

            If CLI2 Is Nothing Then CLI2 = "0"

            ' Same columns and flags as the per-centre insert, but IDSUBCLIENTE stores CLI2, which
            ' the line above defaults to "0".
            Dim dtInsconci5 As New SqlCommand("insert into CONCILIACIONES ([IDCONCILIACION],[IDCLIENTE],[IDSUBCLIENTE],[FECHA],[USUARIO],[ENVIADO],[EMPRESA],[CENTRO],[DEPARTAMENTO],[FECHAENVIO],
            [ENVIADOC],[CONCILIADO],OBSERVACIONCL) VALUES (@IDCONCILIACION,@IDCLIENTE,@IDSUBCLIENTE,@FECHA,@USUARIO,'S',@EMPRESA,
            @CENTRO,@DEPARTAMENTO,@FECHAENVIO,'S','N',@OBSERVACIONCL)", ConexionPrivavia)
            dtInsconci5.Parameters.AddWithValue("@IDCONCILIACION", conciliabo)
            dtInsconci5.Parameters.AddWithValue("@IDCLIENTE", If(Cli, ""))
            dtInsconci5.Parameters.AddWithValue("@IDSUBCLIENTE", If(CLI2, ""))
            dtInsconci5.Parameters.AddWithValue("@FECHA", If(USUARIOTXT, ""))
            dtInsconci5.Parameters.AddWithValue("@USUARIO", If(NOMBREACCESO, ""))
            dtInsconci5.Parameters.AddWithValue("@EMPRESA", valorEmpresaVCOn)
            dtInsconci5.Parameters.AddWithValue("@CENTRO", Convert.ToString(valorcentrovcon))
            dtInsconci5.Parameters.AddWithValue("@DEPARTAMENTO", If(Dpto, ""))
            dtInsconci5.Parameters.AddWithValue("@FECHAENVIO", CStr(DateTime.Now))
            dtInsconci5.Parameters.AddWithValue("@OBSERVACIONCL", TextBox1CONCI.Text)
            Dim dtAinsconci5 As New SqlDataAdapter(dtInsconci5)
            Dim dbninconci5 As New DataTable
            Try
                dtAinsconci5.Fill(dbninconci5)
            Catch ex As Exception
                MsgBox("No se ha podido añadir un nuevo registro de conciliación" + vbCrLf + ex.Message, vbCritical + vbOKOnly)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' Same detail copy as in the per-centre path, tied to the id just stored in
            ' varidconciliacion.
            For W = 0 To DataGridView2cnf.Rows.Count - 1
                If Trim(DataGridView2cnf.Rows(W).Cells("OBSERVACION").Value) <> "" And DataGridView2cnf.Rows(W).Cells("OBSERVACION").Value IsNot Nothing Then
                    Dim addconci As String = Trim(DataGridView2cnf.Rows(W).Cells("IDVALORCONCILIACION").Value)
                    Varobserva = Trim(DataGridView2cnf.Rows(W).Cells("OBSERVACION").Value)
                    Dim dt1conci As New SqlCommand(" SELECT MAX(IDDETCONCILIACION) IDDETCONCILIACION FROM DETALLECONCILIACION", ConexionPrivavia)
                    Dim Da21 As New SqlDataAdapter(dt1conci)
                    Dim Db21 As New DataTable
                    Da21.Fill(Db21)

                    Dim newiddetalle As Integer

                    newiddetalle = Convert.ToString(Db21.Rows(0)("IDDETCONCILIACION"))

                    newiddetalle = newiddetalle + 1
                    Try
                        Dim dtinsaddres As New SqlCommand("INSERT INTO DETALLECONCILIACION (IDDETCONCILIACION, IDCONCILIACION,  IDVLAORCONCILIA, OBSERVACION) 
                                                    VALUES(@IDDETCONCILIACION,@IDCONCILIACION,@IDVLAORCONCILIA,@OBSERVACION )", ConexionPrivavia)
                        dtinsaddres.Parameters.AddWithValue("@IDDETCONCILIACION", CStr(newiddetalle))
                        dtinsaddres.Parameters.AddWithValue("@IDCONCILIACION", If(varidconciliacion, ""))
                        dtinsaddres.Parameters.AddWithValue("@IDVLAORCONCILIA", addconci)
                        dtinsaddres.Parameters.AddWithValue("@OBSERVACION", Convert.ToString(Varobserva))

                        Dim Dtinsertstatus As New SqlDataAdapter(dtinsaddres)
                        Dim Dsinsertstatus As New DataTable
                        Dtinsertstatus.Fill(Dsinsertstatus)

                    Catch ex As Exception
                        MsgBox("Ha habido un error al meter los detalles de la conciliacion" & vbCrLf & ex.Message)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                End If
            Next
        End If
        ' Empties the grid's bound table so the reload below replaces its rows. When the grid has
        ' no data source, the cast gives Nothing and nothing is cleared.
        dtLimpia3 = DirectCast(DataGridView2cnf.DataSource, DataTable)
        If (dtLimpia3 IsNot Nothing) Then
            dtLimpia3.Rows.Clear()
        End If
        Dim VAR1
        ' Client "24" with company "6" sees only the values whose TIPOVALIDACION is '267'. Every
        ' other combination sees all values except those.
        If TextBox11con.Text = "24" And valorEmpresaVCOn = "6" Then
            VAR1 = " AND TIPOVALIDACION = '267'"
        Else
            VAR1 = " AND TIPOVALIDACION <> '267'"
        End If


        ' Reads back the saved detail for varidconciliacion, joined to the value names and
        ' carrying the header's OBSERVACIONcl on every row, sorted by value name. dbCS also feeds
        ' the detail and observation sections of each PDF.
        Dim dtContaStatus As New SqlCommand("SELECT VALORCONCILIACION.VALORCONCILIACION, DETALLECONCILIACION.OBSERVACION, VALORCONCILIACION.IDVALORCONCILIACION,OBSERVACIONcl
            FROM CONCILIACIONES INNER JOIN DETALLECONCILIACION ON CONCILIACIONES.IDCONCILIACION = DETALLECONCILIACION.IDCONCILIACION 
            INNER JOIN VALORCONCILIACION ON DETALLECONCILIACION.IDVLAORCONCILIA = VALORCONCILIACION.IDVALORCONCILIACION 
            Where CONCILIACIONES.IDCONCILIACION = @IDCONCILIACION " & VAR1 & " ORDER BY VALORCONCILIACION.VALORCONCILIACION", ConexionPrivavia)
        dtContaStatus.Parameters.AddWithValue("@IDCONCILIACION", Trim(varidconciliacion))
        Dim dbCS As New DataTable
        Dim daCS As New SqlDataAdapter(dtContaStatus)
        daCS.Fill(dbCS)
        ' Binding dbCS gives four columns in query order, which the index-based settings below
        ' rely on: value name, observation, value id and header observation. The last two are
        ' hidden.
        DataGridView2cnf.DataSource = dbCS
        '*******************************con esto hacemos los encabewados más grandes                        

        DataGridView2cnf.Columns(0).HeaderText = "Trabajo"
        DataGridView2cnf.Columns(0).Width = 200
        DataGridView2cnf.Columns(1).HeaderText = "Observación"
        DataGridView2cnf.Columns(1).Width = 220
        DataGridView2cnf.Columns(2).Visible = False
        DataGridView2cnf.Columns(3).Visible = False

        DataGridView2cnf.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2cnf.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2cnf.Columns(2).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2cnf.Columns(3).HeaderCell.Style.BackColor = Color.Orange

        ' The header observation is taken from the first row. With no saved detail the box is
        ' emptied, because the observation is only reachable through the detail join.
        If dbCS.Rows.Count > 0 Then
            TextBox1CONCI.Text = Trim(Convert.ToString(dbCS.Rows(0)("OBSERVACIONcl")))
        Else
            TextBox1CONCI.Text = ""
        End If
        ' From here USUARIOTXT holds the picker date as dd/mm/yyyy, and the queries below bind it
        ' as @FECHA; the inserts above used its earlier value. valorcentrovcon is likewise
        ' replaced by the ComboBox2 selection for every later query and for the file name.
        FechaSalida2 = unodia & "/" & unomes & "/" & unano
        USUARIOTXT = ""
        USUARIOTXT = unodia & "/" & unomes & "/" & unano
        valorcentrovcon = ComboBox2.SelectedValue
        ' Dpto changes only for these four department names. Any other text keeps the previous
        ' value.
        Select Case ComboBox6.Text
            Case "PisosAD"
                Dpto = "PisosAD"
            Case "PisosPP"
                Dpto = "PisosPP"
            Case "PisosNH"
                Dpto = "PisosNH"
            Case "PisosETT"
                Dpto = "PisosETT"

        End Select

        ' filtroCliente and filtroCostes default to client, company and centre. Companies 3, 5 and
        ' 6 wrap them in parentheses. When a subclient is chosen and CheckBox4 is off, they also
        ' add @IDSUBCLIENTE, bound from CLI2. Only those three companies set Cli and CLI2 here.
        Dim filtroCliente As String = " and restauracion.IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA and centro = @CENTRO"
        Dim filtroCostes As String = " and IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA and centro = @CENTRO"
        If TextBox11con.Text <> "" Then
            If valorEmpresaVCOn = "6" Then
                Cadena1 = " and (restauracion.IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "') "
                Cadenacostes = " and (IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "') "
                filtroCliente = " and (restauracion.IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA and centro = @CENTRO) "
                filtroCostes = " and (IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA and centro = @CENTRO) "
                Cli = TextBox11con.Text
                ' An item must be selected before SelectedValue is read. Its text becomes CLI2,
                ' which AgregarParametrosFiltro binds to @IDSUBCLIENTE.
                If ComboBox1.SelectedIndex >= 0 And ComboBox1.Text <> "" And CheckBox4.Checked = False Then
                    CLI2 = ComboBox1.SelectedValue.ToString
                    Cadena1 = ""
                    Cadena1 = " and (restauracion.IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "' AND RESTAURACION.IDSUBCLIENTE = '" & CLI2 & "') "
                    Cadenacostes = " and (IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "' AND IDSUBCLIENTE = '" & CLI2 & "') "
                    filtroCliente = " and (restauracion.IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA and centro = @CENTRO AND RESTAURACION.IDSUBCLIENTE = @IDSUBCLIENTE) "
                    filtroCostes = " and (IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA and centro = @CENTRO AND IDSUBCLIENTE = @IDSUBCLIENTE) "
                End If
            End If

            If valorEmpresaVCOn = "3" Then
                Cadena1 = " and (restauracion.IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "')  "
                Cadenacostes = " and (IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "') "
                filtroCliente = " and (restauracion.IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA and centro = @CENTRO)  "
                filtroCostes = " and (IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA and centro = @CENTRO) "
                Cli = TextBox11con.Text
                If ComboBox1.SelectedIndex >= 0 And ComboBox1.Text <> "" And CheckBox4.Checked = False Then
                    CLI2 = ComboBox1.SelectedValue.ToString
                    Cadena1 = ""
                    Cadena1 = " and (restauracion.IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "' AND RESTAURACION.IDSUBCLIENTE = '" & CLI2 & "') "
                    Cadenacostes = " and (IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "' AND IDSUBCLIENTE = '" & CLI2 & "') "
                    filtroCliente = " and (restauracion.IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA and centro = @CENTRO AND RESTAURACION.IDSUBCLIENTE = @IDSUBCLIENTE) "
                    filtroCostes = " and (IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA and centro = @CENTRO AND IDSUBCLIENTE = @IDSUBCLIENTE) "
                End If
            End If

            If valorEmpresaVCOn = "5" Then
                Cadena1 = " and (restauracion.IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "') "
                Cadenacostes = " and (IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "') "
                filtroCliente = " and (restauracion.IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA and centro = @CENTRO) "
                filtroCostes = " and (IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA and centro = @CENTRO) "


                Cli = TextBox11con.Text

                If ComboBox1.SelectedIndex >= 0 And ComboBox1.Text <> "" And CheckBox4.Checked = False Then
                    CLI2 = ComboBox1.SelectedValue.ToString
                    Cadena1 = ""
                    Cadena1 = " and (restauracion.IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "' AND RESTAURACION.IDSUBCLIENTE = '" & CLI2 & "')"
                    Cadenacostes = " and (IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "' AND IDSUBCLIENTE = '" & CLI2 & "')"
                    filtroCliente = " and (restauracion.IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA and centro = @CENTRO AND RESTAURACION.IDSUBCLIENTE = @IDSUBCLIENTE)"
                    filtroCostes = " and (IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA and centro = @CENTRO AND IDSUBCLIENTE = @IDSUBCLIENTE)"

                End If
            End If
        Else
            MsgBox("Falta el cliente")
            Me.Cursor = Cursors.Default
            Exit Sub

        End If

        ' VarIdcli is cleared first, so a client code longer than three characters binds
        ' @ZONACLIENTE as an empty string rather than a value left from earlier.
        VarIdcli = ""
        If Len(TextBox11con.Text) = 2 Then VarIdcli = "0" + TextBox11con.Text
        If Len(TextBox11con.Text) = 1 Then VarIdcli = "00" + TextBox11con.Text
        If Len(TextBox11con.Text) = 3 Then VarIdcli = TextBox11con.Text
        ' Lists the distinct service lines (PLINEA) worked on the date, each named by the largest
        ' sliobservaciones text found for it. The three union branches follow the work-row query:
        ' labour codes inside a range minus a fixed exclusion list, the codes 702, 725, 760 and
        ' 761, and the codes 716 and 801. The servlineas join needs a matching contract, line,
        ' centre, company and client, so work without a service line appears in neither table.
        Dim dtBuscPartesTraba As New SqlCommand("SELECT   PISOS.PLINEA,max(cast(sliobservaciones as varchar(200))) as NombreLinea 
                        FROM PISOS left JOIN RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN
                        no3001.dbo.valuni ON PISOS.IDLABOR = no3001.dbo.valuni.vucodigo
                        inner join [no3001].[dbo].[servlineas] on
                        [sliservcontra] = CONTRASERV   and (sliempresa = EMPRESA or SUBSTRING(ZONA,1,1) = sliempresa) and (slicentro = CENTRO)   and slilinea = PLINEA  
                        and [slilinea] = PLINEA   and (slicliente =  SUBSTRING(ZONA,2,3) or slicliente = IDCLIENTE)                         
						where (RESTAURACION.FECHAinicio = @FECHA  and (pisos.idlabor > '549' and pisos.idlabor < '800' ) 
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and ( PISOS.IDLABOR not in (702,725,760,761) and PISOS.IDLABOR <> '716'  and pisos.idlabor <> '622' and pisos.idlabor <> '610' and pisos.idlabor <> '620' and pisos.idlabor <> '621'
						and PISOS.IDLABOR NOT IN (725,760,761))  " + filtroCliente + ") or (RESTAURACION.FECHAinicio = @FECHA  and (pisos.idlabor > '549' and pisos.idlabor < '800' )
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and ( PISOS.IDLABOR not in (702,725,760,761) and PISOS.IDLABOR <> '716' and pisos.idlabor <> '622' and pisos.idlabor <> '610' and pisos.idlabor <> '620' and pisos.idlabor <> '621'
						and PISOS.IDLABOR NOT IN (725,760,761) )  AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and
						SUBSTRING(ZONA,1,1) = @EMPRESA AND SUBSTRING(ZONA,2,3) = @ZONACLIENTE and centro = @CENTRO)
                        Group by PISOS.PLINEA
                    union
                        SELECT PISOS.PLINEA,max(cast(sliobservaciones as varchar(200))) as NombreLinea 
                        FROM PISOS left JOIN RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN
                        no3001.dbo.valuni ON PISOS.IDLABOR = no3001.dbo.valuni.vucodigo
                        INNER JOIN [no3001].[dbo].[servlineas] on
                        [sliservcontra] = CONTRASERV   and (sliempresa = EMPRESA or SUBSTRING(ZONA,1,1) = sliempresa) and (slicentro = CENTRO)    and slilinea = PLINEA 
                        and [slilinea] = PLINEA   and (slicliente =  SUBSTRING(ZONA,2,3) or slicliente = IDCLIENTE)                          
                        where (RESTAURACION.FECHAinicio = @FECHA  AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and ( PISOS.IDLABOR  in (702,725,760,761) )  " + filtroCliente + ") or (RESTAURACION.FECHAinicio = @FECHA  and (pisos.idlabor  in (702,725,760,761) )
						and SUBSTRING(ZONA,1,1) = @EMPRESA AND SUBSTRING(ZONA,2,3) = @ZONACLIENTE and centro = @CENTRO)
                        Group by  PISOS.PLINEA
                    union
                        SELECT PISOS.PLINEA,max(cast(sliobservaciones as varchar(200))) as NombreLinea  FROM  PISOS left JOIN
                        RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN
                        no3001.dbo.valuni ON PISOS.IDLABOR = no3001.dbo.valuni.vucodigo
                        inner join [no3001].[dbo].[servlineas] on            
                        [sliservcontra] = CONTRASERV   and (sliempresa = EMPRESA or SUBSTRING(ZONA,1,1) = sliempresa) and (slicentro = CENTRO)    
                        and [slilinea] = PLINEA   and (slicliente =  SUBSTRING(ZONA,2,3) or slicliente = IDCLIENTE)                         
						where (RESTAURACION.FECHAinicio = @FECHA and pisos.idlabor <> '807' and pisos.idlabor <> '806'
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and (PISOS.IDLABOR = '716'
						or PISOS.IDLABOR = '801'  )  and PISOS.IDLABOR not IN (725,760,761)   " + filtroCliente + ") or 
                        (RESTAURACION.FECHAinicio = @FECHA  and (PISOS.IDLABOR = '716'
						or PISOS.IDLABOR = '801'  ) AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and PISOS.IDLABOR not IN (725,760,761)  
						and SUBSTRING(ZONA,1,1) = @EMPRESA AND SUBSTRING(ZONA,2,3) = @ZONACLIENTE and centro = @CENTRO)
                        Group by  PISOS.PLINEA", ConexionPrivavia)
        ' All six parameters are added even where a query uses fewer; SQL Server accepts
        ' parameters a statement does not reference.
        AgregarParametrosFiltro(dtBuscPartesTraba)


        Dim dtBuscPartesTraba2 As New SqlDataAdapter(dtBuscPartesTraba)
        Dim dbPartesTraba As New DataTable
        dtBuscPartesTraba2.Fill(dbPartesTraba)

        If dbPartesTraba.Rows.Count = 0 Then
        End If

        ' Same three branches as the service-line query, plus the line number and name on each
        ' row, sorted by line so each section reads in order. In the third branch, the servlineas
        ' join also accepts the centre from the zone.
        Dim dtBuscPartesTraba1 As New SqlCommand("SELECT substring(no3001.dbo.valuni.vunombre,2,39) as nombre, sum(PISOS.HABITACIONES) as TotalHabitaciones, 
                        sum(PISOS.HORASPISOS) as TotalHoras,habitacion, '' as OBSERVACIONES,PISOS.CONCILIADO,  PISOS.PLINEA,max(cast(sliobservaciones as varchar(200))) as NombreLinea  
                        FROM PISOS left JOIN RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN
                        no3001.dbo.valuni ON PISOS.IDLABOR = no3001.dbo.valuni.vucodigo
                        inner join [no3001].[dbo].[servlineas] on
                        [sliservcontra] = CONTRASERV   and (sliempresa = EMPRESA or SUBSTRING(ZONA,1,1) = sliempresa) and (slicentro = CENTRO)   and slilinea = PLINEA  
                        and [slilinea] = PLINEA   and (slicliente =  SUBSTRING(ZONA,2,3) or slicliente = IDCLIENTE)     
						where (RESTAURACION.FECHAinicio = @FECHA  and (pisos.idlabor > '549' and pisos.idlabor < '800' ) 
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and ( PISOS.IDLABOR not in (702,725,760,761) and PISOS.IDLABOR <> '716' and pisos.idlabor <> '622' and pisos.idlabor <> '610' and pisos.idlabor <> '620' and pisos.idlabor <> '621'
						and PISOS.IDLABOR NOT IN (725,760,761)  )  " + filtroCliente + ") or (RESTAURACION.FECHAinicio = @FECHA  and (pisos.idlabor > '549' and pisos.idlabor < '800' )
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and ( PISOS.IDLABOR not in (702,725,760,761) and PISOS.IDLABOR <> '716' and pisos.idlabor <> '622' and pisos.idlabor <> '610' and pisos.idlabor <> '620' and pisos.idlabor <> '621'
						and PISOS.IDLABOR NOT IN (725,760,761) )  AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and
						SUBSTRING(ZONA,1,1) = @EMPRESA AND SUBSTRING(ZONA,2,3) = @ZONACLIENTE and centro = @CENTRO)
                        Group by no3001.dbo.valuni.vunombre,habitacion,PISOS.CONCILIADO,  PISOS.PLINEA
                    union
                        SELECT substring(no3001.dbo.valuni.vunombre,2,39) as nombre, sum(PISOS.HABITACIONES) as TotalHabitaciones, 
                        sum(PISOS.HORASPISOS) as TotalHoras,habitacion,  PISOS.OBSERVACIONES,PISOS.CONCILIADO,  PISOS.PLINEA,max(cast(sliobservaciones as varchar(200))) as NombreLinea  
                        FROM PISOS left JOIN RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN
                        no3001.dbo.valuni ON PISOS.IDLABOR = no3001.dbo.valuni.vucodigo
                        INNER JOIN [no3001].[dbo].[servlineas] on
                        [sliservcontra] = CONTRASERV   and (sliempresa = EMPRESA or SUBSTRING(ZONA,1,1) = sliempresa) and (slicentro = CENTRO)    and slilinea = PLINEA 
                        and [slilinea] = PLINEA   and (slicliente =  SUBSTRING(ZONA,2,3) or slicliente = IDCLIENTE)   
                        where (RESTAURACION.FECHAinicio = @FECHA AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)   
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and ( PISOS.IDLABOR  in (702,725,760,761) )  " + filtroCliente + ") or (RESTAURACION.FECHAinicio = @FECHA  and (pisos.idlabor  in (702,725,760,761) )
						and SUBSTRING(ZONA,1,1) = @EMPRESA AND SUBSTRING(ZONA,2,3) = @ZONACLIENTE and centro = @CENTRO)
                        Group by no3001.dbo.valuni.vunombre,habitacion,  PISOS.OBSERVACIONES,PISOS.CONCILIADO,  PISOS.PLINEA 
                    union
                        SELECT substring(no3001.dbo.valuni.vunombre,2,39) as nombre, sum(PISOS.HABITACIONES) as TotalHabitaciones, 
                        sum(PISOS.HORASPISOS) as TotalHoras,habitacion ,
                        STUFF((SELECT  ', '  + PISOS.OBSERVACIONES FROM PISOS
                        INNER JOIN RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION
                        INNER JOIN  [no3001].[dbo].[servlineas] on
                        [sliservcontra] = CONTRASERV   and (sliempresa = EMPRESA or SUBSTRING(ZONA,1,1) = sliempresa) and (slicentro = CENTRO)    
                        and [slilinea] = PLINEA   and (slicliente =  SUBSTRING(ZONA,2,3) or slicliente = IDCLIENTE)   
                        WHERE RESTAURACION.FECHAinicio = @FECHA and pisos.idlabor <> '807' and pisos.idlabor <> '806'
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and ( PISOS.IDLABOR = '716'
						or PISOS.IDLABOR = '801'  ) AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and PISOS.IDLABOR not IN (725,760,761)  
                        and (1 = 1 " + filtroCliente + " or (SUBSTRING(ZONA,1,1) = @EMPRESA AND SUBSTRING(ZONA,2,3) = @ZONACLIENTE and centro = @CENTRO))
                        FOR XML PATH('')), 1, 2, '') As OBSERVACIONES,PISOS.CONCILIADO,  PISOS.PLINEA,max(cast(sliobservaciones as varchar(200))) as NombreLinea   FROM  PISOS left JOIN
                        RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN
                        no3001.dbo.valuni ON PISOS.IDLABOR = no3001.dbo.valuni.vucodigo
                        inner join [no3001].[dbo].[servlineas] on            
                        [sliservcontra] = CONTRASERV   and (sliempresa = EMPRESA or SUBSTRING(ZONA,1,1) = sliempresa) and (slicentro = CENTRO or slicentro = SUBSTRING(ZONA,2,3)) 
                        and [slilinea] = PLINEA   and (slicliente =  SUBSTRING(ZONA,2,3) or slicliente = IDCLIENTE)
                        where (RESTAURACION.FECHAinicio = @FECHA and pisos.idlabor <> '807' and pisos.idlabor <> '806'
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and (PISOS.IDLABOR = '716'
						or PISOS.IDLABOR = '801'   ) AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)  and PISOS.IDLABOR not IN (725,760,761)   " + filtroCliente + ") or 
                        (RESTAURACION.FECHAinicio = @FECHA  and (PISOS.IDLABOR = '716'
						or PISOS.IDLABOR = '801'   ) and PISOS.IDLABOR not IN (725,760,761)  
						and SUBSTRING(ZONA,1,1) = @EMPRESA AND SUBSTRING(ZONA,2,3) = @ZONACLIENTE and centro = @CENTRO)
                        Group by no3001.dbo.valuni.vunombre,habitacion,PISOS.CONCILIADO,   PISOS.PLINEA
                        order by plinea", ConexionPrivavia)
        ' These rows are later matched to the sections built from dbPartesTraba by comparing the
        ' trimmed PLINEA text.
        AgregarParametrosFiltro(dtBuscPartesTraba1)

        Dim dtBuscPartesTraba12 As New SqlDataAdapter(dtBuscPartesTraba1)
        Dim dbPartesTraba1 As New DataTable
        dtBuscPartesTraba12.Fill(dbPartesTraba1)

        ' With no work rows nothing is built. The conciliation written above stays recorded and
        ' marked sent, and Cadenacostes is cleared as on the normal exit.
        If dbPartesTraba1.Rows.Count = 0 Then
            MsgBox("No se ha enviado nada puesto que no habia nada relevante que mandar, la conciliacion se considera enviada" & mailcliente)
            Me.Cursor = Cursors.Default
            Cadenacostes = ""
            Exit Sub
        Else

            ' PDFSUbclienteF, a form-level field, receives the subclient name shown in ComboBox1,
            ' or an empty string when CheckBox4 covers every subclient.
            Dim observaextraform As String
            observaextraform = TextBox8con.Text
            Dim variablesubclienteaenviar As String = ""

            Dim Centro As String = ComboBox1.Text
            Dim variablesubclienteaenviar2 As String = ""


            Dim Variableparamail As String = ""

            If CheckBox4.Checked = True Then
                variablesubclienteaenviar = ""
                PDFSUbclienteF = ""
            Else
                variablesubclienteaenviar = "SUBDESTINO: " + Centro + "<br/>"
                PDFSUbclienteF = Centro
            End If

            '************Búsqueda del correo al que se le envia*********************************
            Dim dtSubesconcili As New SqlCommand("SELECT [CORREO],tipo FROM [PRIVAVIA].[dbo].[CORRCONCILIA] WHERE idcliente = @IDCLIENTE and empresa = @EMPRESA 
                and centro = @CENTRO " & filtroCostes & "", ConexionPrivavia)
            AgregarParametrosFiltro(dtSubesconcili)
            Dim dtdtSubesconcili As New SqlDataAdapter(dtSubesconcili)
            Dim dbdbSubesconcili As New DataTable
            Try
                dtdtSubesconcili.Fill(dbdbSubesconcili)


            Catch ex As Exception
                MsgBox("Falta correo Responsable del cliente (con error)" & mailcliente)
                Me.Cursor = Cursors.Default
                Exit Sub

            End Try
            ' With no address, the method shows a message and falls through to the end without
            ' building any PDF. The cursor is reset here because this path skips the reset at the
            ' bottom.
            If dbdbSubesconcili.Rows.Count = 0 Then
                MsgBox("Falta correo Responsable del cliente" & mailcliente)
                Me.Cursor = Cursors.Default
            Else
                ' mailenvio joins the addresses in row order with a comma and no spaces: two rows
                ' give the first address, a comma, then the second.
                mailenvio = ""
                Dim numcorr As Integer = dbdbSubesconcili.Rows.Count
                For i As Integer = 0 To dbdbSubesconcili.Rows.Count - 1
                    If mailenvio = "" Then
                        mailenvio = Trim(Convert.ToString(dbdbSubesconcili.Rows(i)("correo")))
                    Else
                        mailenvio = mailenvio & "," & Trim(Convert.ToString(dbdbSubesconcili.Rows(i)("correo")))
                    End If
                Next
                Dim logo1 As String = "http://www.empresa.example/wp-content/uploads/2021/04/CONCI2.jpg"
                Dim faldon1 As String = "http://www.empresa.example/wp-content/uploads/2022/01/faldon2022.jpg"
                Dim logo2 As String = "http://www.empresa.example/wp-content/uploads/2019/12/OK.png"
                Dim logo3 As String = "http://www.empresa.example/wp-content/uploads/2019/12/cancelar.png"

                Dim tamañofoto1 As String = "600"
                Dim tamañofoto2 As String = "75"
                Dim tamañofoto1a As String = "600"
                Dim tamañofoto1b As String = "150"
                Dim tam1 As String = "_blank"
                Dim tam2 As String = "http://www.empresa.example/politica-de-privacidad/"

                Dim ENVIO As String = "1"


                Dim amailsim As String = ""
                Dim bmailsim As String = ""

                Dim mailsim As String = ""


                Dim Smtp_Server As New SmtpClient
                Dim e_mail As New MailMessage()
                Dim adjunto As Attachment
                'Búsqueda estados de la conciliación.
                Dim dtStaConcili5 As New SqlCommand("SELECT VALORSTATUS.VALORSTATUS, DETALLESTATUS.OBSERVACION,DETALLESTATUS.IDDETSTATUS,STATUS.STATUS
            FROM DETALLESTATUS INNER JOIN  STATUS ON DETALLESTATUS.IDSTATUS = STATUS.IDSTATUS INNER JOIN
            VALORSTATUS ON DETALLESTATUS.IDVALSTATUS = VALORSTATUS.IDVALORSTATUS  Where STATUS.IDSTATUS = @IDSTATUS", ConexionPrivavia)
                dtStaConcili5.Parameters.AddWithValue("@IDSTATUS", Trim(varidstatus))


                Dim dtStaConcili6 As New SqlDataAdapter(dtStaConcili5)
                Dim dbStaConcili6 As New DataTable
                ' Cleared first, so a lookup that finds nothing or fails leaves ELSTATUS empty
                ' rather than holding a value from an earlier click.
                ELSTATUS = ""

                Try
                    dtStaConcili6.Fill(dbStaConcili6)
                    If dbStaConcili6.Rows.Count > 0 Then
                        ELSTATUS = Convert.ToString(dbStaConcili6.Rows(0)("STATUS"))
                    End If
                Catch ex As Exception

                End Try

                Try
                    ' Reads STATUS directly, so it finds the status even without detail rows, and
                    ' overwrites the value from the join. Errors in either lookup are ignored.
                    Dim dtStaConcili7 As New SqlCommand("SELECT STATUS FROM STATUS Where STATUS.IDSTATUS = @IDSTATUS", ConexionPrivavia)
                    dtStaConcili7.Parameters.AddWithValue("@IDSTATUS", Trim(varidstatus))


                    Dim dtSiStaConcili8 As New SqlDataAdapter(dtStaConcili7)
                    Dim dbSiStaConcili8 As New DataTable


                    dtSiStaConcili8.Fill(dbSiStaConcili8)
                    If dbSiStaConcili8.Rows.Count > 0 Then
                        ELSTATUS = Convert.ToString(dbSiStaConcili8.Rows(0)("STATUS"))
                    End If
                Catch ex As Exception

                End Try

                ' PDFCliente is the name written into the notice text of every page section.
                PDFCliente = TextBox8con.Text


                ' The issuer name and tax number come from the company chosen on this screen. Any
                ' other value keeps the ones set by an earlier call.
                Select Case valorEmpresaVCOn

                    Case "1"
                        PDFEmpresa = "PRIVAVIA STAFF HOTEL (TRABAJO TEMPORAL)"
                        PDFCIF = "B00000001"
                    Case "3"
                        PDFEmpresa = "PRIVAVIA OUTSOURCING"
                        PDFCIF = "B00000003"
                    Case "5"
                        PDFEmpresa = "PRIVAVIA AL DETALLE"
                        PDFCIF = "B00000005"
                    Case "6"
                        PDFEmpresa = "GALVONOR DREAMS"
                        PDFCIF = "B00000006"
                    Case "9"
                        PDFEmpresa = "SERVICIOS DE OUTSOURCING PARA HORECA"
                        PDFCIF = "B00000009"
                End Select

                'creacion del fichero

                ENVIADOSUsu = 0
                'creación del archivo
                For O = 0 To dbdbSubesconcili.Rows.Count - 1

                    ' One PDF is made per recipient row; O indexes dbdbSubesconcili, picks the
                    ' row's tipo and ends the file name. Company, centre and client must be
                    ' numeric text, or Convert.ToInt32 throws.
                    Dim ValorEmpresapdf As Integer = Convert.ToInt32(valorEmpresaVCOn)

                    Dim ValorCentropdf As Integer = Convert.ToInt32(valorcentrovcon)

                    Dim bf As BaseFont

                    Dim DirectorioPDF As String = My.Application.Info.DirectoryPath.ToString
                    Dim INCLI As Int32 = Convert.ToInt32(TextBox11con.Text)
                    ' File key: year, month and day, then the client in six digits, the literal
                    ' "03011", company and centre in two digits each, then the recipient index.
                    ' Client 24, company 6, centre 1 and the first recipient give the date digits
                    ' followed by "0000240301106010".
                    PDFPorra = unano + unomes + unodia + Format(INCLI, "000000") + "03011" + Format(ValorEmpresapdf, "00") + Format(ValorCentropdf, "00") + CStr(O)


                    ' The file goes in the running application's folder. FileMode.Create below
                    ' replaces an earlier file of the same name, so sending again for the same
                    ' day, client, company, centre and recipient position overwrites it.
                    Dim path As String = (DirectorioPDF + "\" & PDFEmpresa & " Conciliación " & PDFPorra & ".pdf")
                    ' Creating a new PDF document
                    Dim colorPrivavia = New BaseColor(218, 141, 27)

                    Dim BluePrivavia As BaseColor
                    BluePrivavia = New BaseColor(0, 74, 75)
                    Dim hersheco As BaseColor
                    hersheco = New BaseColor(0, 74, 75)

                    Dim rojosherco As BaseColor
                    rojosherco = New BaseColor(139, 18, 2)

                    ' A4 portrait. The notice placed below is positioned against this page through
                    ' doc.PageSize.Height.
                    Dim doc As New Document(PageSize.A4)

                    ' FileShare.None blocks any other opener while the file is being written.
                    Dim fichero As New FileStream(path, FileMode.Create, FileAccess.Write, FileShare.None)
                    Dim writer = PdfWriter.GetInstance(doc, fichero)

                    doc.AddTitle("XXXXX")
                    doc.AddAuthor("XXXXX")
                    doc.AddCreationDate()
                    doc.AddSubject("XXXXXX")

                    ' Margins in points, in left, right, top and bottom order. The notice drawn
                    ' below starts at the same 135-point left edge as the flowing content.
                    doc.SetMargins(135, 28.5, 90, 35)

                    Dim SECCION0 = FontFactory.GetFont("Helvetica", 6, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)
                    ' Create a new font
                    Dim SECCION1 = FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, rojosherco)
                    ' Create a new font
                    Dim SECCION15 = FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, BluePrivavia)
                    ' Create a new font

                    Dim SECCION2 = FontFactory.GetFont("Helvetica", 7, iTextSharp.text.Font.NORMAL, BaseColor.BLACK)

                    ' The page-event object is attached before Open so it also receives the events
                    ' of the first page.
                    Dim ePagina As New CClassPDFPage
                    writer.PageEvent = ePagina

                    doc.Open()

                    ' Table holds one service line's work rows in five columns with relative
                    ' widths 34, 12, 7, 10 and 37, summing to 100: concept, rooms, hours, location
                    ' and observations. Table3 is the one-cell title bar above it. Both are
                    ' rebuilt after each section is added.
                    Dim Table As PdfPTable = New PdfPTable(5)
                    Dim cells(5) As Object
                    Dim celda As Object
                    Table.WidthPercentage = 100


                    Dim ArrayWidthV As Single() =
                    {
                        34, 12, 7, 10, 37
                    }

                    Table.SetWidths(ArrayWidthV)

                    Dim Table3 As PdfPTable = New PdfPTable(1)
                    Dim cells3(1) As Object
                    Dim celda3 As Object
                    Table3.WidthPercentage = 100
                    Dim ArrayWidthV3 As Single() =
                   {
                       100
                   }

                    Table3.SetWidths(ArrayWidthV3)


                    ' TablaCruceDetalle3 (title) and TablaCruceser1 (concept and observation,
                    ' split 70/30) take half the page width and sit on the left. TablaObsConci and
                    ' TablaObsConciDet carry the header observation at full width.
                    Dim TablaCruceDetalle3 As PdfPTable = New PdfPTable(1)
                    Dim celdaDetallesCruce3(1) As Object
                    Dim celdaMEDETALLESCruce3 As Object

                    TablaCruceDetalle3.WidthPercentage = 50

                    'ANCHOS DE LAS COLUMNAS
                    Dim anchofecha3 As Single = 100

                    Dim ArrayWidthCruceDetalleV3 As Single() = {anchofecha3}
                    TablaCruceDetalle3.SetWidths(ArrayWidthCruceDetalleV3)
                    TablaCruceDetalle3.HorizontalAlignment = Element.ALIGN_LEFT

                    Dim TablaObsConci As PdfPTable = New PdfPTable(1)
                    Dim celdaObsConci(1) As Object
                    Dim celdaObs As Object
                    TablaObsConci.WidthPercentage = 100
                    Dim ArrayWidthObsConci As Single() = {100}
                    TablaObsConci.SetWidths(ArrayWidthObsConci)

                    Dim TablaObsConciDet As PdfPTable = New PdfPTable(1)
                    Dim celdaObsConciDet(1) As Object
                    TablaObsConciDet.WidthPercentage = 100
                    Dim ArrayWidthObsConciDet As Single() = {100}
                    TablaObsConciDet.SetWidths(ArrayWidthObsConciDet)

                    Dim TablaCruceser1 As PdfPTable = New PdfPTable(2)
                    Dim celdaCruceser1(2) As Object
                    TablaCruceser1.WidthPercentage = 50

                    'ANCHO DE LAS COLUMNAS
                    Dim anchofecha1 As Single = 70

                    Dim anchofecha4 As Single = 30

                    Dim ArrayWidthCruceseV1 As Single() = {anchofecha1, anchofecha4}
                    TablaCruceser1.SetWidths(ArrayWidthCruceseV1)
                    TablaCruceser1.HorizontalAlignment = Element.ALIGN_LEFT

                    ' tipoenvio, a form-level field, is set from the recipient row being
                    ' processed.
                    tipoenvio = Convert.ToString(dbdbSubesconcili.Rows(O)("tipo"))
                    Dim CONTROLARHOJAS As Integer = 0
                    ' Writes one section per service line. CONTROLARHOJAS starts at 0 for each
                    ' file, so the first section is preceded by thirteen blank paragraphs and each
                    ' later one by a single blank paragraph. That spacing is added once per
                    ' dbPartesTraba row carrying the section's PLINEA.
                    For j = 0 To dbPartesTraba.Rows.Count - 1
                        NombreLinea = Trim(Convert.ToString(dbPartesTraba.Rows(j)("NombreLinea")))
                        NumLinea = Trim(Convert.ToString(dbPartesTraba.Rows(j)("PLINEA")))

                        ' The title cell shows the service line name in white 8-point text on
                        ' black.
                        Dim Celdas As Object = New PdfPCell(New Phrase("CONCILIACIÓN " & NombreLinea, FontFactory.GetFont("Helvetica", 8, BaseColor.WHITE)))
                        Celdas.HorizontalAlignment = Element.ALIGN_LEFT
                        Celdas.VerticalAlignment = Element.ALIGN_TOP
                        Celdas.BackgroundColor = BaseColor.BLACK
                        Table3.AddCell(Celdas)


                        ' Column headings repeat at the top of each section in 6-point blue on
                        ' light grey. Rooms, hours and location are centred; concept and
                        ' observations are left-aligned.
                        Dim headerconcepto As Object = New PdfPCell(New Phrase("CONCEPTO", FontFactory.GetFont("Helvetica", 6, (BluePrivavia))))
                        Dim headerHabita As Object = New PdfPCell(New Phrase("HABITACIONES", FontFactory.GetFont("Helvetica", 6, (BluePrivavia))))
                        Dim headerHoras As Object = New PdfPCell(New Phrase("HORAS", FontFactory.GetFont("Helvetica", 6, (BluePrivavia))))
                        Dim headerponer As Object = New PdfPCell(New Phrase("UBICACIÓN", FontFactory.GetFont("Helvetica", 6, (BluePrivavia))))
                        Dim headerobserva As Object = New PdfPCell(New Phrase("OBSERVACIONES", FontFactory.GetFont("Helvetica", 6, (BluePrivavia))))

                        headerconcepto.HorizontalAlignment = Element.ALIGN_LEFT
                        headerconcepto.VerticalAlignment = Element.ALIGN_TOP
                        headerconcepto.BackgroundColor = BaseColor.LightGray
                        headerHabita.HorizontalAlignment = Element.ALIGN_CENTER
                        headerHabita.VerticalAlignment = Element.ALIGN_TOP
                        headerHabita.BackgroundColor = BaseColor.LightGray
                        headerHoras.HorizontalAlignment = Element.ALIGN_CENTER
                        headerHoras.VerticalAlignment = Element.ALIGN_TOP
                        headerHoras.BackgroundColor = BaseColor.LightGray
                        headerponer.HorizontalAlignment = Element.ALIGN_CENTER
                        headerponer.VerticalAlignment = Element.ALIGN_TOP
                        headerponer.BackgroundColor = BaseColor.LightGray
                        headerobserva.HorizontalAlignment = Element.ALIGN_LEFT
                        headerobserva.VerticalAlignment = Element.ALIGN_TOP
                        headerobserva.BackgroundColor = BaseColor.LightGray

                        Table.AddCell(headerconcepto)
                        Table.AddCell(headerHabita)
                        Table.AddCell(headerHoras)
                        Table.AddCell(headerponer)
                        Table.AddCell(headerobserva)

                        Dim vacio As New Paragraph
                        vacio.Add(Chunk.NEWLINE)

                        For n6 = 0 To dbPartesTraba.Rows.Count - 1
                            If NumLinea = Trim(Convert.ToString(dbPartesTraba.Rows(n6)("PLINEA"))) Then

                                If CONTROLARHOJAS = 0 Then
                                    doc.Add(vacio)
                                    doc.Add(vacio)
                                    doc.Add(vacio)
                                    doc.Add(vacio)
                                    doc.Add(vacio)
                                    doc.Add(vacio)
                                    doc.Add(vacio)
                                    doc.Add(vacio)
                                    doc.Add(vacio)
                                    doc.Add(vacio)
                                    doc.Add(vacio)
                                    doc.Add(vacio)
                                    doc.Add(vacio)
                                    CONTROLARHOJAS = 1
                                Else
                                    doc.Add(vacio)
                                End If
                            End If
                        Next

                        ' Only work rows whose trimmed PLINEA equals this section's line are
                        ' written, each as five cells in Table's column order. A work row whose
                        ' line is missing from dbPartesTraba appears in no section.
                        For i = 0 To dbPartesTraba1.Rows.Count - 1
                            If NumLinea = Trim(Convert.ToString(dbPartesTraba1.Rows(i)("PLINEA"))) Then
                                Dim Trabaj As String = Convert.ToString(dbPartesTraba1.Rows(i)("nombre"))
                                ' Zero rooms print as blank. Hours print as blank when the total
                                ' renders as "0,00", which holds only with a comma decimal
                                ' separator.
                                Dim ContHabita As String = Trim(Convert.ToString(dbPartesTraba1.Rows(i)("TotalHabitaciones")))
                                If ContHabita = "0" Then ContHabita = ""
                                Dim conHoras As String = Trim(Convert.ToString(dbPartesTraba1.Rows(i)("TotalHoras")))
                                If conHoras = "0,00" Then conHoras = ""
                                If conHoras <> "" Then
                                    Dim HORASD As Object
                                    Dim MINUTOSD As Object
                                    Dim mimin As Decimal

                                    ' Splits hours into whole hours and fraction by converting the
                                    ' text to a number, so this depends on the same culture that
                                    ' produced the text, as do the "0,50" comparisons below.
                                    HORASD = Int(conHoras)
                                    MINUTOSD = conHoras - HORASD
                                    Dim minutosL As Integer

                                    ' The rewrite from decimal hours to hours.minutes runs only
                                    ' when the client is not "124" and the company is not "3". If
                                    ' either holds, the value stays in decimal hours. Only quarter
                                    ' and half fractions are rewritten. For example, 7,50 splits
                                    ' into 7 and 0,50, which becomes 0,30 and is formatted as
                                    ' "7,30". A fraction such as 0,10 passes through unchanged.
                                    If TextBox11con.Text <> "124" And valorEmpresaVCOn <> "3" Then


                                        If MINUTOSD = "0,50" Or MINUTOSD = "0,25" Or MINUTOSD = "0,75" Then
                                            Select Case MINUTOSD

                                                Case "0,50"
                                                    MINUTOSD = "0,30"
                                                Case "0,25"
                                                    MINUTOSD = "0,15"
                                                Case "0,75"
                                                    MINUTOSD = "0,45"
                                            End Select
                                            conHoras = HORASD + MINUTOSD
                                        End If

                                    Else

                                        ' Here the sum rebuilds the original decimal value, so
                                        ' these hours print in decimal form.
                                        minutosL = MINUTOSD * 30 / 50
                                        conHoras = HORASD + MINUTOSD

                                    End If
                                    ' Formatting through a Decimal always shows two decimals: 7,3
                                    ' becomes "7,30" and 8 becomes "8,00" with a comma decimal
                                    ' separator.
                                    mimin = conHoras
                                    conHoras = Format(mimin, "###0.00")

                                End If
                                ' A location of "0" prints as blank.
                                Dim Ubica As String = Trim(Convert.ToString(dbPartesTraba1.Rows(i)("habitacion")))
                                If Ubica = "0" Then Ubica = ""
                                Dim ObsForm As String = Convert.ToString(dbPartesTraba1.Rows(i)("OBSERVACIONES"))

                                Dim content22 As PdfContentByte = writer.DirectContent
                                Dim colum22 As ColumnText = New ColumnText(content22)
                                Dim colum23 As ColumnText = New ColumnText(content22)
                                Dim Region2 As Integer = 0
                                Dim Region4 As Integer = 0

                                Dim Linea As Integer = 1
                                Dim Cadena1 As String = ""
                                Dim RegionX As Integer = 0

                                Dim Region(1) As stColumna
                                'Región 0
                                Region(0).MargenIzquierdo = 135
                                Region(0).MargenDerecho = 570

                                Cadena1 = Trabaj
                                ' HorizontalAlignment 0 is left and 2 is right among iTextSharp's
                                ' Element constants. Concept and observations align left; rooms,
                                ' hours and location align right.
                                Dim CELDACONCEPTO As New PdfPCell(New Phrase(Cadena1, SECCION0))
                                RegionX = 0
                                CELDACONCEPTO.HorizontalAlignment = RegionX
                                Table.AddCell(CELDACONCEPTO)

                                Cadena1 = ContHabita
                                Dim CELDAHABITACIONES As New PdfPCell(New Phrase(Cadena1, SECCION0))
                                RegionX = 2

                                CELDAHABITACIONES.HorizontalAlignment = RegionX
                                Table.AddCell(CELDAHABITACIONES)

                                Cadena1 = conHoras
                                Dim CELDEHORAS As New PdfPCell(New Phrase(Cadena1, SECCION0))
                                RegionX = 2
                                CELDEHORAS.HorizontalAlignment = RegionX
                                Table.AddCell(CELDEHORAS)


                                Cadena1 = Ubica
                                Dim CELDAUBICA As New PdfPCell(New Phrase(Cadena1, SECCION0))
                                RegionX = 2
                                CELDAUBICA.HorizontalAlignment = RegionX
                                Table.AddCell(CELDAUBICA)

                                Cadena1 = ObsForm
                                Dim CELDAOBSERVA As New PdfPCell(New Phrase(Cadena1, SECCION0))
                                RegionX = 0
                                CELDAOBSERVA.HorizontalAlignment = RegionX
                                Table.AddCell(CELDAOBSERVA)

                                ' The notice is drawn straight onto the current page with
                                ' ColumnText instead of joining the document flow. It is eleven
                                ' empty lines and three paragraphs, justified with 20-point
                                ' leading, between x 135 and 570 and from y 80 up to the page top.
                                ' This runs for every matching work row, each time at the same
                                ' place on whichever page is current then.
                                colum22.AddElement(Chunk.NEWLINE)
                                colum22.AddElement(Chunk.NEWLINE)
                                colum22.AddElement(Chunk.NEWLINE)
                                colum22.AddElement(Chunk.NEWLINE)
                                colum22.AddElement(Chunk.NEWLINE)
                                colum22.AddElement(Chunk.NEWLINE)
                                colum22.AddElement(Chunk.NEWLINE)
                                colum22.AddElement(Chunk.NEWLINE)
                                colum22.AddElement(Chunk.NEWLINE)
                                colum22.AddElement(Chunk.NEWLINE)
                                colum22.AddElement(Chunk.NEWLINE)

                                colum22.AddElement(New Paragraph("Se comunica a " & PDFCliente & " con los datos que obran en nuestro poder a día de hoy la conciliación de servicios, los cuales serán modificables durante las siguientes 24 horas para poder solucionar cualquier incidencia.", FontFactory.GetFont("Helvetica", 8)))
                                colum22.AddElement(New Paragraph("En caso de no recibir contestación en este periodo de tiempo, procederemos a dar por correctos los datos enviados en este correo electrónico.", FontFactory.GetFont("Helvetica", 8)))
                                colum22.AddElement(New Paragraph("Para cualquier duda posterior al cierre de conciliación, el personal de coordinación de la empresa está a su disposición para poder resolver cualquier duda que surgiese.", FontFactory.GetFont("Helvetica", 8)))


                                colum22.SetSimpleColumn(Region(0).MargenDerecho, 80, Region(0).MargenIzquierdo, doc.PageSize.Height, 20, Element.ALIGN_JUSTIFIED)

                                Region2 = colum22.Go()
                            End If
                        Next

                        ' The title bar and then the table are added for this section. Fresh
                        ' tables with the same widths replace them, so rows from this section are
                        ' not carried into the next one.
                        doc.Add(Table3)
                        doc.Add(Table)

                        Table3 = New PdfPTable(1)
                        Table = New PdfPTable(5)
                        Table.WidthPercentage = 100
                        Table.SetWidths(ArrayWidthV)


                        Table3.WidthPercentage = 100
                        Table3.SetWidths(ArrayWidthV3)

                    Next


                    For i = 0 To dbCS.Rows.Count - 1
                        Dim perso As String = Convert.ToString(dbCS.Rows(i)("VALORCONCILIACION"))
                    Next

                    Try
                        ' And binds tighter than Or, so the detail section is drawn when dbCS has
                        ' two or more rows, or one row whose trimmed OBSERVACION sorts above "0"
                        ' as text: "5" passes, "" and "0" do not. Or does not short-circuit, so
                        ' with no rows dbCS.Rows(0) throws and the empty Catch leaves the section
                        ' out.
                        If dbCS.Rows.Count > 1 Or Trim(Convert.ToString(dbCS.Rows(0)("OBSERVACION"))) > "0" And dbCS.Rows.Count >= 1 Then
                            Dim headerconcepto As Object = New PdfPCell(New Phrase("DETALLE CONCILIACIÓN", FontFactory.GetFont("Helvetica", 8, BaseColor.WHITE)))
                            headerconcepto.HorizontalAlignment = Element.ALIGN_LEFT
                            headerconcepto.VerticalAlignment = Element.ALIGN_TOP
                            headerconcepto.BackgroundColor = BaseColor.BLACK
                            TablaCruceDetalle3.AddCell(headerconcepto)

                            Dim headerconcept As Object = New PdfPCell(New Phrase("CONCEPTO", FontFactory.GetFont("Helvetica", 6, (BluePrivavia))))
                            Dim headerobserva As Object = New PdfPCell(New Phrase("OBSERVACIÓN", FontFactory.GetFont("Helvetica", 6, (BluePrivavia))))

                            headerconcept.HorizontalAlignment = Element.ALIGN_LEFT
                            headerconcept.VerticalAlignment = Element.ALIGN_TOP
                            headerconcept.BackgroundColor = BaseColor.LightGray
                            headerobserva.HorizontalAlignment = Element.ALIGN_CENTER
                            headerobserva.VerticalAlignment = Element.ALIGN_TOP
                            headerobserva.BackgroundColor = BaseColor.LightGray

                            TablaCruceser1.AddCell(headerconcept)
                            TablaCruceser1.AddCell(headerobserva)

                            ' Each saved detail becomes a concept cell on the left and its
                            ' observation, right-aligned, beside it.
                            For i = 0 To dbCS.Rows.Count - 1
                                Dim CONCEMAIL As String = Convert.ToString(dbCS.Rows(i)("VALORCONCILIACION"))
                                Dim FECHACONCEMAIL As String = Convert.ToString(dbCS.Rows(i)("OBSERVACION"))

                                Dim content22 As PdfContentByte = writer.DirectContent
                                Dim colum22 As ColumnText = New ColumnText(content22)
                                Dim colum23 As ColumnText = New ColumnText(content22)
                                Dim Region2 As Integer = 0
                                Dim Region4 As Integer = 0

                                Dim Linea As Integer = 1
                                Dim Cadena1 As String = ""
                                Dim RegionX As Integer = 0

                                Dim Region(1) As stColumna
                                'Región 0
                                Region(0).MargenIzquierdo = 135
                                Region(0).MargenDerecho = 570

                                Cadena1 = CONCEMAIL
                                Dim CELDACONCEPTO As New PdfPCell(New Phrase(Cadena1, SECCION0))
                                RegionX = 0
                                CELDACONCEPTO.HorizontalAlignment = RegionX
                                TablaCruceser1.AddCell(CELDACONCEPTO)

                                Cadena1 = FECHACONCEMAIL
                                Dim CELDAconciobserva As New PdfPCell(New Phrase(Cadena1, SECCION0))
                                RegionX = 2
                                CELDAconciobserva.HorizontalAlignment = RegionX
                                TablaCruceser1.AddCell(CELDAconciobserva)
                            Next
                            ' A blank line separates this section from the service tables. The
                            ' title table is added first so it sits above the two-column grid.
                            doc.Add(Chunk.NEWLINE)
                            doc.Add(TablaCruceDetalle3)
                            doc.Add(TablaCruceser1)
                        End If

                    Catch ex As Exception

                    End Try

                    ' The conciliation observation, read from the first dbCS row, gets its own
                    ' section only when it is non-empty. A header without detail rows therefore
                    ' shows no observation section.
                    If dbCS.Rows.Count > 0 AndAlso Convert.ToString(dbCS.Rows(0)("observacioncl")) <> "" Then
                        Dim OBSERVCONCI As String = Convert.ToString(dbCS.Rows(0)("observacioncl"))

                        Dim headerconcepto As Object = New PdfPCell(New Phrase("OBSERVACIÓN CONCILIACIÓN", FontFactory.GetFont("Helvetica", 8, BaseColor.WHITE)))
                        headerconcepto.HorizontalAlignment = Element.ALIGN_LEFT
                        headerconcepto.VerticalAlignment = Element.ALIGN_TOP
                        headerconcepto.BackgroundColor = BaseColor.BLACK
                        TablaObsConci.AddCell(headerconcepto)

                        Dim headerconcept As Object = New PdfPCell(New Phrase("OBSERVACIÓN", FontFactory.GetFont("Helvetica", 6, (BluePrivavia))))
                        headerconcept.HorizontalAlignment = Element.ALIGN_LEFT
                        headerconcept.VerticalAlignment = Element.ALIGN_TOP
                        headerconcept.BackgroundColor = BaseColor.LightGray
                        TablaObsConciDet.AddCell(headerconcept)

                        Dim content22 As PdfContentByte = writer.DirectContent
                        Dim colum22 As ColumnText = New ColumnText(content22)
                        Dim colum23 As ColumnText = New ColumnText(content22)
                        Dim Region2 As Integer = 0
                        Dim Region4 As Integer = 0

                        Dim Linea As Integer = 1
                        Dim Cadena1 As String = ""
                        Dim RegionX As Integer = 0

                        Dim Region(1) As stColumna
                        'Región 0
                        Region(0).MargenIzquierdo = 135
                        Region(0).MargenDerecho = 570

                        Cadena1 = OBSERVCONCI
                        Dim CELDACONCEPTO As New PdfPCell(New Phrase(Cadena1, SECCION0))
                        RegionX = 0
                        CELDACONCEPTO.HorizontalAlignment = RegionX
                        TablaObsConciDet.AddCell(CELDACONCEPTO)

                        doc.Add(Chunk.NEWLINE)
                        doc.Add(TablaObsConci)
                        doc.Add(TablaObsConciDet)


                    End If


                    ' Closing writes and releases the file, which must happen before it is opened.
                    ' iTextSharp.LGPLv2.Core leaves the stream open on Close, so it is closed here.
                    doc.Close()
                    fichero.Close()

                    ' Starting a .pdf path opens it through the shell association for PDF files,
                    ' one window per recipient.
                    Process.Start(path)
                Next

                ' These form-level fields are reset so the next click starts without old filters
                ' or a padded client code.
                ENVIADOSUsu = 0

                Cadenacostes = ""

                Me.Cursor = Cursors.Default
                VarIdcli = ""

            End If
        End If

    End Sub

    Private Sub AgregarParametrosFiltro(cmd As SqlCommand)
        cmd.Parameters.AddWithValue("@FECHA", If(USUARIOTXT, ""))
        cmd.Parameters.AddWithValue("@IDCLIENTE", TextBox11con.Text)
        cmd.Parameters.AddWithValue("@EMPRESA", valorEmpresaVCOn)
        cmd.Parameters.AddWithValue("@CENTRO", Convert.ToString(valorcentrovcon))
        cmd.Parameters.AddWithValue("@ZONACLIENTE", If(VarIdcli, ""))
        cmd.Parameters.AddWithValue("@IDSUBCLIENTE", If(CLI2, ""))
    End Sub

End Class
