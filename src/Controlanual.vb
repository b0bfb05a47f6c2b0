' Builds a per-worker attendance and hours summary from RESTAURACION rows joined to pisos for one
' company, centre and year, optionally narrowed to one month and one worker, shows it in
' DataGridViewratiosa, and can copy it to a new Excel workbook. The company combo fills the centre
' list, and a worker id reaches TextBoxTTIrta either from the name search list or by typing it and
' pressing Enter. Each query handler first turns the combo texts into the shared empantc and
' valorCentror codes. Load prepares the image column that the first search inserts, and clicking
' that column opens DetalleRatio.
Imports System.Data.SqlClient
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO.Path

Public Class Controlanual
    ''' <summary>
    ''' One column instance is reused for the life of the form. Load sets its name, header, width
    ''' and picture, and the first search inserts it at index 0. Because it is added by code rather
    ''' than generated from the data, it is not removed when DataSource is set to Nothing, so it
    ''' stays at the front of the grid across later searches.
    ''' </summary>
    Private BotMODIFICARr As New DataGridViewImageColumn()
    ''' <summary>
    ''' Stays 0 until the image column has been inserted and is then set to 1 for good. Both query
    ''' branches test it, so the same column instance goes into the grid only once however many
    ''' searches are run.
    ''' </summary>
    Dim contaCOM2r As Object = 0
    ''' <summary>
    ''' empantc and valorCentror hold the company and centre codes built into the SQL text. The
    ''' search, name search and list click handlers rewrite them from the combo texts before each
    ''' query. A combo text with no matching Case leaves the previous value in place, which is
    ''' Nothing before any handler has run.
    ''' </summary>
    Dim empantc, valorCentror, Cliratio As Object
    Dim cadenitaA As Object = ""
    ''' <summary>
    ''' Holds the table that was last bound to the grid, so the next search can empty it before the
    ''' new query runs.
    ''' </summary>
    Dim dtLimpia As New DataTable
    Private Sub Button1u_Click(sender As Object, e As EventArgs) Handles Button1u.Click
        Me.Cursor = Cursors.WaitCursor

        ' The grid is only ever bound to a DataTable in this class, so the cast holds. On the
        ' first search DataSource is Nothing and the clear is skipped. On later searches the grid
        ' empties at once, and it stays empty if the query then fails.
        dtLimpia = DataGridViewratiosa.DataSource
        If Not dtLimpia Is Nothing Then dtLimpia.Rows.Clear()

        ' These are fragments of the WHERE and GROUP BY clauses that are pasted into the SQL text
        ' below. The year itself is never pasted in; it always goes in through @anio.
        Dim FILTRO, FILTROfecha, Mesrat, Añorat, groupbymesrat As String
        Dim Mesnumrat As Object


        ' Company text to company code, for example OUTSOURCING gives "3". There is no Case Else,
        ' so an unlisted text keeps whatever code the field already held.
        Select Case ComboBoxemprata.Text
            Case "ETT"
                empantc = "1"
            Case "OUTSOURCING"
                empantc = "3"
            Case "EVVOMEX"
                empantc = "5"
            Case "GALVONOR"
                empantc = "6"
            Case "HORECA"
                empantc = "9"

        End Select

        ' Centre text to centre code, for example Bilbao gives "48". A centre listed in the
        ' company combo but not here, such as "Servicios internos", leaves valorCentror unchanged.
        Select Case ComboBox2PETTc.Text
            Case "Madrid"
                valorCentror = "1"
            Case "Guadalajara"
                valorCentror = "19"
            Case "Malaga"
                valorCentror = "2"
            Case "Sevilla"
                valorCentror = "3"
            Case "Barcelona"
                valorCentror = "8"
            Case "Bilbao"
                valorCentror = "48"
            Case "Valencia"
                valorCentror = "46"
        End Select


        ' FILTRO is reset on every click so that a worker filter from an earlier search does not
        ' carry over once the id box has been cleared.
        FILTRO = ""

        ' The worker filter applies only when the id box is not blank. @sydania is still added to the
        ' command either way.
        If Not TextBoxTTIrta.Text.Trim = "" Then FILTRO = " and IDTRABAJADOR = @sydania"

        ' Mesrat is the year-only condition and is used only by the full-year query.
        Mesrat = " AND YEAR(fechainicio) = @anio "

        ' FILTROfecha and groupbymesrat extend the GROUP BY: the first by year alone for the
        ' full-year query, the second by year and month for the per-month query.
        Añorat = ""
        FILTROfecha = ",YEAR(fechainicio)"
        groupbymesrat = ",YEAR(fechainicio),MONTH(fechainicio)"

        ' Añorat was emptied just above, so this first branch always runs and Añorat always starts
        ' as the year condition. As a result, every month Case below takes its Else branch and
        ' appends the month test.
        If Añorat = "" Then
            Añorat = " AND YEAR(fechainicio) = @anio "
        Else
            Añorat = Añorat & " AND YEAR(fechainicio) = @anio"
        End If

        ' Month name to month condition, for example MARZO appends " AND MONTH(fechainicio) =
        ' '3'". If no month is chosen, no Case matches and Añorat keeps only the year test. The
        ' per-month query then covers the whole year and, being grouped by month, returns one row
        ' per worker and month.
        Select Case ComboBox7PETT.Text()
            Case "ENERO"
                If Añorat = "" Then
                    Añorat = " AND MONTH(fechainicio) = '1'"
                    Mesnumrat = "1"
                Else
                    Añorat = Añorat & " AND MONTH(fechainicio) = '1'"
                    Mesnumrat = "1"
                End If
            Case "FEBRERO"
                If Añorat = "" Then
                    Añorat = " AND MONTH(fechainicio) = '2'"
                    Mesnumrat = "2"
                Else
                    Añorat = Añorat & " AND MONTH(fechainicio) = '2'"
                    Mesnumrat = "2"
                End If
            Case "MARZO"
                Mesnumrat = "3"
                If Añorat = "" Then
                    Añorat = " AND MONTH(fechainicio) = '3'"
                Else
                    Añorat = Añorat & " AND MONTH(fechainicio) = '3'"
                End If
            Case "ABRIL"
                Mesnumrat = "4"
                If Añorat = "" Then
                    Añorat = " AND MONTH(fechainicio) = '4'"
                Else
                    Añorat = Añorat & " AND MONTH(fechainicio) = '4'"
                End If
            Case "MAYO"
                Mesnumrat = "5"
                If Añorat = "" Then
                    Añorat = " AND MONTH(fechainicio) = '5'"
                Else
                    Añorat = Añorat & " AND MONTH(fechainicio) = '5'"
                End If
            Case "JUNIO"
                Mesnumrat = "6"
                If Añorat = "" Then
                    Añorat = " AND MONTH(fechainicio) = '6'"
                Else
                    Añorat = Añorat & " AND MONTH(fechainicio) = '6'"
                End If
            Case "JULIO"
                Mesnumrat = "7"
                If Añorat = "" Then
                    Añorat = " AND MONTH(fechainicio) = '7'"
                Else
                    Añorat = Añorat & " AND MONTH(fechainicio) = '7'"
                End If
            Case "AGOSTO"
                Mesnumrat = "8"
                If Añorat = "" Then
                    Añorat = " AND MONTH(fechainicio) = '8'"
                Else
                    Añorat = Añorat & " AND MONTH(fechainicio) = '8'"
                End If
            Case "SEPTIEMBRE"
                Mesnumrat = "9"
                If Añorat = "" Then
                    Añorat = " AND MONTH(fechainicio) = '9'"
                Else
                    Añorat = Añorat & " AND MONTH(fechainicio) = '9'"
                End If
            Case "OCTUBRE"
                Mesnumrat = "10"
                If Añorat = "" Then
                    Añorat = " AND MONTH(fechainicio) = '10'"
                Else
                    Añorat = Añorat & " AND MONTH(fechainicio) = '10'"
                End If
            Case "NOVIEMBRE"
                Mesnumrat = "11"
                If Añorat = "" Then
                    Añorat = " AND MONTH(fechainicio) = '11'"
                Else
                    Añorat = Añorat & " AND MONTH(fechainicio) = '11'"
                End If
            Case "DICIEMBRE"
                Mesnumrat = "12"
                If Añorat = "" Then
                    Añorat = " AND MONTH(fechainicio) = '12'"
                Else
                    Añorat = Añorat & " AND MONTH(fechainicio) = '12'"
                End If

        End Select

        ' Open raises an exception if the server cannot be reached. The state test after it shows
        ' a message, restores the cursor and leaves before any query is built.
        Dim cn As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        cn.Open()
        If cn.State = ConnectionState.Open Then

        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' The checkbox picks between the two query texts. Both return the same 22 columns in the
        ' same order, so the grid set-up that follows each of them is identical.
        If CheckBoxañocompleto.Checked = True Then
            Dim SuperCadenaE As Object
            ' Full-year query. Mesrat filters only on the year, and rows are grouped by worker and
            ' year, so each worker gives one row. Every subquery is correlated on rts.IDTRABAJADOR
            ' and repeats the company and centre filter. The 21 columns must keep this order
            ' because headers are set by index after binding; id, last, is the worker's last
            ' request, whose ratio note the edit column opens. Outer rows with ESTADO 'F' or 'C'
            ' are excluded; NULL is kept explicitly because NULL <> 'F' is not true in SQL.
            ' Horas_trabajadas sums codes 600-799 except 611, which is summed apart as
            ' Horas_Nocturnas. Dias_trabajados_con_aj adds the 803 count to the 600-799 count, so
            ' a date carrying both is counted twice. deberia_trabajar is 22 * (distinct days -
            ' days coded 802, 806 or 800) / 30 in integer arithmetic. For example, 30 days with 4
            ' such days gives 22 * 26 / 30 = 572 / 30 = 19.
            SuperCadenaE = "select EMPRESA,centro,idtrabajador,trabajador,YEAR(fechainicio) as año, count(DISTINCT fechainicio) as dias_totales

            , (select  sum(pisos.HORASTOTAL) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where ((RESTAURACION. ESTADO <> 'C' and ESTADO <> 'F')  OR RESTAURACION.ESTADO IS NULL) AND IDTRABAJADOR = rts.IDTRABAJADOR " & Mesrat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "'
            and (PISOS.IDLABOR >= 600 and PISOS.IDLABOR < 800) and PISOS.IDLABOR not in (611) ) as Horas_trabajadas

			, (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Mesrat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and (PISOS.IDLABOR >= 600 and PISOS.IDLABOR < 800)) as Dias_trabajados

			, (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Mesrat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and PISOS.IDLABOR = 807) as Dias_libres

            , (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Mesrat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and PISOS.IDLABOR = 813) as Dias_libres_FESTIVOS

            , (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where  empresa = '" & empantc & "'  and centro  = '" & valorCentror & "' " & Mesrat & " and IDTRABAJADOR = rts.IDTRABAJADOR and PISOS.IDLABOR = 800) as vacaciones

             , (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where empresa = '" & empantc & "'  and centro  = '" & valorCentror & "' " & Mesrat & " and IDTRABAJADOR= rts.IDTRABAJADOR and PISOS.IDLABOR = 806) as Bajas_medicas

            , (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Mesrat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and PISOS.IDLABOR = 804) as asuntos_propios

            , (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Mesrat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and PISOS.IDLABOR = 802) as ausencia_sin_justificar

            , (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Mesrat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and PISOS.IDLABOR = 803) as ausencias_justificadas

            , (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Mesrat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and PISOS.IDLABOR = 805) as sancion

			, (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Mesrat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and (PISOS.IDLABOR >= 600 and PISOS.IDLABOR < 800)) + 
            (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Mesrat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and PISOS.IDLABOR = 803) as Dias_trabajados_con_aj

			,(select 
            (22 *
            ((count(DISTINCT fechainicio) - 
            (select  count(DISTINCT fechainicio) from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Mesrat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and PISOS.IDLABOR in(802,806,800))))
            )
            / 30
			from RESTAURACION
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Mesrat & " and empresa = '" & empantc & "'  and centro  = '" & valorCentror & "'
            AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)) as deberia_trabajar 

             , (select  count(DISTINCT FESTIVOS.FECHA) from RESTAURACION 
            inner join [dbo].[FESTIVOS] on FECHAINICIO = FESTIVOS.FECHA
            inner join pisos on IDPETICION = RESTAURACION.ID and FESTIVOS.FECHA = FECHAINICIO
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Mesrat & " and RESTAURACION.empresa = '" & empantc & "' and FESTIVOS.centro  = '" & valorCentror & "' and (PISOS.IDLABOR >= 600 and PISOS.IDLABOR < 800)
            and FESTIVOS.TIPO = 'F') as Dias_festivos


            , (select  count(DISTINCT FESTIVOS.FECHA) from RESTAURACION 
            inner join [dbo].[FESTIVOS] on FECHAINICIO = FESTIVOS.FECHA
            inner join pisos on IDPETICION = RESTAURACION.ID and FESTIVOS.FECHA = FECHAINICIO

            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Mesrat & " and RESTAURACION.empresa = '" & empantc & "' and FESTIVOS.centro  = '" & valorCentror & "' and (PISOS.IDLABOR >= 600 and PISOS.IDLABOR < 800)
            and FESTIVOS.TIPO = 'D') as Dias_domingos
			
			, (select  sum(pisos.HORASTOTAL) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where ((RESTAURACION. ESTADO <> 'C' and ESTADO <> 'F')  OR RESTAURACION.ESTADO IS NULL) AND IDTRABAJADOR = rts.IDTRABAJADOR   " & Mesrat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "'
            and PISOS.IDLABOR in (611) ) as Horas_Nocturnas, max(rts.ID) as id
                        
            from RESTAURACION rts
            inner join pisos on IDPETICION = ID
            where empresa = '" & empantc & "' and centro  = '" & valorCentror & "' " & Mesrat & " " & FILTRO & " 
            AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
            group by IDTRABAJADOR,trabajador,EMPRESA,centro " & FILTROfecha & "
            order by trabajador"

            Dim cmdA As New SqlClient.SqlCommand(SuperCadenaE, cn)
            ' ComboBox5PETT.Text goes in as a string and is compared with the integer
            ' YEAR(fechainicio), so SQL Server converts it. Year text that is not a number makes
            ' Fill raise, and the catch below reports that error.
            cmdA.Parameters.AddWithValue("@anio", ComboBox5PETT.Text)
            cmdA.Parameters.AddWithValue("@sydania", TextBoxTTIrta.Text.Trim)
            Dim da As New SqlClient.SqlDataAdapter(cmdA)
            Dim dt As New DataTable
            ' Sets the timeout to 100 seconds instead of the 30-second default. Every outer row
            ' runs more than a dozen correlated subqueries.
            cmdA.CommandTimeout = 100
            Try
                ' If Fill fails, the message includes the server's error text. The connection is
                ' closed and the handler returns, leaving the grid empty from the earlier clear.
                da.Fill(dt)
            Catch ex As Exception
                MsgBox("No se ha podido obtener los datos disponibles" & vbLf & ex.Message, vbCritical)
                Me.Cursor = Cursors.Default
                cn.Close()
                Exit Sub
            End Try

            DataGridViewratiosa.DataSource = Nothing
            DataGridViewratiosa.DataSource = dt

            If contaCOM2r = 0 Then
                DataGridViewratiosa.Columns.Insert(0, BotMODIFICARr)
                contaCOM2r = 1
            End If

            ' Indexes are shifted by one because of the image column at 0. Index 1 is EMPRESA, 6
            ' is dias_totales (DTO), 7 is Horas_trabajadas, 17 is Dias_trabajados_con_aj (TRA2),
            ' 18 is deberia_trabajar (DET) and 21 is Horas_Nocturnas. The id column, at index 22,
            ' keeps its own name as its header.
            DataGridViewratiosa.Columns.Item(1).HeaderText = "Emp"
            DataGridViewratiosa.Columns.Item(1).Width = 30
            DataGridViewratiosa.Columns.Item(2).HeaderText = "Cent"
            DataGridViewratiosa.Columns.Item(2).Width = 30
            DataGridViewratiosa.Columns.Item(3).HeaderText = "SYDANIA"
            DataGridViewratiosa.Columns.Item(3).Width = 50
            DataGridViewratiosa.Columns.Item(4).HeaderText = "Trabajador"
            DataGridViewratiosa.Columns.Item(4).Width = 220
            DataGridViewratiosa.Columns.Item(5).HeaderText = "Año"
            DataGridViewratiosa.Columns.Item(5).Width = 30
            DataGridViewratiosa.Columns.Item(6).HeaderText = "DTO"
            DataGridViewratiosa.Columns.Item(6).Width = 30
            DataGridViewratiosa.Columns.Item(7).HeaderText = "Horas"
            DataGridViewratiosa.Columns.Item(7).Width = 50
            DataGridViewratiosa.Columns.Item(8).HeaderText = "TRA"
            DataGridViewratiosa.Columns.Item(8).Width = 30
            DataGridViewratiosa.Columns.Item(9).HeaderText = "LIB"
            DataGridViewratiosa.Columns.Item(9).Width = 30
            DataGridViewratiosa.Columns.Item(10).HeaderText = "LF"
            DataGridViewratiosa.Columns.Item(10).Width = 30
            DataGridViewratiosa.Columns.Item(11).HeaderText = "VAC"
            DataGridViewratiosa.Columns.Item(11).Width = 30
            DataGridViewratiosa.Columns.Item(12).HeaderText = "BJ"
            DataGridViewratiosa.Columns.Item(12).Width = 30
            DataGridViewratiosa.Columns.Item(13).HeaderText = "AP"
            DataGridViewratiosa.Columns.Item(13).Width = 30
            DataGridViewratiosa.Columns.Item(14).HeaderText = "AUS"
            DataGridViewratiosa.Columns.Item(14).Width = 30
            DataGridViewratiosa.Columns.Item(15).HeaderText = "AUJ"
            DataGridViewratiosa.Columns.Item(15).Width = 30
            DataGridViewratiosa.Columns.Item(16).HeaderText = "SAN"
            DataGridViewratiosa.Columns.Item(16).Width = 30
            DataGridViewratiosa.Columns.Item(17).HeaderText = "TRA2"
            DataGridViewratiosa.Columns.Item(17).Width = 30
            DataGridViewratiosa.Columns.Item(18).HeaderText = "DET"
            DataGridViewratiosa.Columns.Item(18).Width = 30
            DataGridViewratiosa.Columns.Item(19).HeaderText = "FES"
            DataGridViewratiosa.Columns.Item(19).Width = 30
            DataGridViewratiosa.Columns.Item(20).HeaderText = "DOM"
            DataGridViewratiosa.Columns.Item(20).Width = 30
            DataGridViewratiosa.Columns.Item(21).HeaderText = "NOC"
            DataGridViewratiosa.Columns.Item(21).Width = 30

            ' The worker name (4) and hours (7) columns are left out here and keep the default
            ' alignment. Every other data column up to 21 is centred.
            DataGridViewratiosa.Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(21).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' The loop starts at 0, so the image column's header turns orange too, and it stops at
            ' 21, so the id column's header does not.
            For i = 0 To 21
                DataGridViewratiosa.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next

        Else 'EL  IF DEL CHECKBox

            Dim SuperCadenaC As Object

            ' Per-month query. Añorat holds both the year and the month condition, so every
            ' subquery and the outer filter cover one month. Grouping also by MONTH still gives
            ' one row per worker because only one month passes the filter. The SELECT list must
            ' keep its first 21 columns in this order, since the grid headers below are assigned by
            ' position; id, last, is the worker's last request of the month.
            SuperCadenaC = "select EMPRESA,centro,idtrabajador,trabajador,YEAR(fechainicio) as año, count(DISTINCT fechainicio) as dias_totales

            , (select  sum(pisos.HORASTOTAL) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where ((RESTAURACION. ESTADO <> 'C' and ESTADO <> 'F')  OR RESTAURACION.ESTADO IS NULL) AND IDTRABAJADOR = rts.IDTRABAJADOR " & Añorat & " and empresa = '" & empantc & "' and centro  = @centror
            and (PISOS.IDLABOR >= 600 and PISOS.IDLABOR < 800) and PISOS.IDLABOR not in (611) ) as Horas_trabajadas

			, (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Añorat & " and empresa = '" & empantc & "' and RESTAURACION.centro  = '" & valorCentror & "' and (PISOS.IDLABOR >= 600 and PISOS.IDLABOR < 800)) as Dias_trabajados

			, (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Añorat & " and empresa = '" & empantc & "' and RESTAURACION.centro  = '" & valorCentror & "' and PISOS.IDLABOR = 807) as Dias_libres

             , (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Añorat & " and empresa = '" & empantc & "' and RESTAURACION.centro  = '" & valorCentror & "' and PISOS.IDLABOR = 813) as Dias_libres_FESTIVOS

            , (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where  empresa = '" & empantc & "' and centro  = '" & valorCentror & "'  " & Añorat & " and IDTRABAJADOR = rts.IDTRABAJADOR and PISOS.IDLABOR = 800) as vacaciones

             , (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where empresa = '" & empantc & "' and centro  = '" & valorCentror & "'  " & Añorat & " and IDTRABAJADOR= rts.IDTRABAJADOR and PISOS.IDLABOR = 806) as Bajas_medicas

            , (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Añorat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and PISOS.IDLABOR = 804) as asuntos_propios

            , (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Añorat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and PISOS.IDLABOR = 802) as ausencia_sin_justificar

            , (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Añorat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and PISOS.IDLABOR = 803) as ausencias_justificadas

            , (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Añorat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and PISOS.IDLABOR = 805) as sancion

			, (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Añorat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and (PISOS.IDLABOR >= 600 and PISOS.IDLABOR < 800)) + 
            (select  count(DISTINCT fechainicio) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Añorat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and PISOS.IDLABOR = 803) as Dias_trabajados_con_aj

			,(select 
            (22 *
            ((count(DISTINCT fechainicio) - 
            (select  count(DISTINCT fechainicio) from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Añorat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "' and PISOS.IDLABOR in(802,806,800))))
            )
            / 30
			from RESTAURACION
            inner join pisos on IDPETICION = ID
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Añorat & " and empresa = '" & empantc & "'  and centro  = '" & valorCentror & "'
            AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)) as deberia_trabajar 

             , (select  count(DISTINCT FESTIVOS.FECHA) from RESTAURACION 
            inner join [dbo].[FESTIVOS] on FECHAINICIO = FESTIVOS.FECHA
            inner join pisos on IDPETICION = RESTAURACION.ID and FESTIVOS.FECHA = FECHAINICIO
            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Añorat & " and RESTAURACION.empresa = '" & empantc & "' and FESTIVOS.centro  = '" & valorCentror & "' and (PISOS.IDLABOR >= 600 and PISOS.IDLABOR < 800)
            and FESTIVOS.TIPO = 'F') as Dias_festivos


            , (select  count(DISTINCT FESTIVOS.FECHA) from RESTAURACION 
            inner join [dbo].[FESTIVOS] on FECHAINICIO = FESTIVOS.FECHA
            inner join pisos on IDPETICION = RESTAURACION.ID and FESTIVOS.FECHA = FECHAINICIO

            where IDTRABAJADOR = rts.IDTRABAJADOR  " & Añorat & " and RESTAURACION.empresa = '" & empantc & "' and FESTIVOS.centro  = '" & valorCentror & "' and (PISOS.IDLABOR >= 600 and PISOS.IDLABOR < 800)
            and FESTIVOS.TIPO = 'D') as Dias_domingos
			
			, (select  sum(pisos.HORASTOTAL) as diastrabajados from RESTAURACION 
            inner join pisos on IDPETICION = ID
            where ((RESTAURACION. ESTADO <> 'C' and ESTADO <> 'F')  OR RESTAURACION.ESTADO IS NULL) AND IDTRABAJADOR = rts.IDTRABAJADOR   " & Añorat & " and empresa = '" & empantc & "' and centro  = '" & valorCentror & "'
            and PISOS.IDLABOR in (611) ) as Horas_Nocturnas, max(rts.ID) as id
                        
            from RESTAURACION rts
            inner join pisos on IDPETICION = ID
            where empresa = '" & empantc & "'  and rts.centro  = '" & valorCentror & "' " & Añorat & " " & FILTRO & " 
            AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
            group by IDTRABAJADOR,trabajador,EMPRESA,rts.centro " & groupbymesrat & "
            order by trabajador"

            ' The three parameters are added whether or not the text uses them. @centror appears
            ' only in the Horas_trabajadas subquery; every other centre test has the code pasted
            ' into the text.
            Dim cmdB As New SqlClient.SqlCommand(SuperCadenaC, cn)
            cmdB.Parameters.AddWithValue("@anio", ComboBox5PETT.Text)
            cmdB.Parameters.AddWithValue("@sydania", TextBoxTTIrta.Text.Trim)
            ' valorCentror is an Object. Concatenating it with an empty string turns it into a
            ' String, so an unset Nothing still gives the parameter a value.
            cmdB.Parameters.AddWithValue("@centror", valorCentror & "")
            Dim db As New SqlClient.SqlDataAdapter(cmdB)
            Dim dt1 As New DataTable
            ' Uses the same 100-second limit as the full-year query, since both run the same set
            ' of correlated subqueries.
            cmdB.CommandTimeout = 100
            Try
                db.Fill(dt1)
            Catch ex As Exception
                MsgBox("No se ha podido obtener los datos disponibles" & vbLf & ex.Message, vbCritical)
                Me.Cursor = Cursors.Default
                cn.Close()
                Exit Sub

            End Try

            ' As in the full-year branch, the grid is unbound before the new table is bound, so
            ' only the image column survives from the previous search.
            DataGridViewratiosa.DataSource = Nothing
            DataGridViewratiosa.DataSource = dt1

            If contaCOM2r = 0 Then
                DataGridViewratiosa.Columns.Insert(0, BotMODIFICARr)
                contaCOM2r = 1
            End If
            ' The headers and widths match the full-year layout. The month is used for grouping
            ' but is not one of the columns, so the Año column is the only date column shown.
            DataGridViewratiosa.Columns.Item(1).HeaderText = "Emp"
            DataGridViewratiosa.Columns.Item(1).Width = 30
            DataGridViewratiosa.Columns.Item(2).HeaderText = "Cent"
            DataGridViewratiosa.Columns.Item(2).Width = 30
            DataGridViewratiosa.Columns.Item(3).HeaderText = "SYDANIA"
            DataGridViewratiosa.Columns.Item(3).Width = 50
            DataGridViewratiosa.Columns.Item(4).HeaderText = "Trabajador"
            DataGridViewratiosa.Columns.Item(4).Width = 220
            DataGridViewratiosa.Columns.Item(5).HeaderText = "Año"
            DataGridViewratiosa.Columns.Item(5).Width = 30
            DataGridViewratiosa.Columns.Item(6).HeaderText = "DTO"
            DataGridViewratiosa.Columns.Item(6).Width = 30
            DataGridViewratiosa.Columns.Item(7).HeaderText = "Horas"
            DataGridViewratiosa.Columns.Item(7).Width = 50
            DataGridViewratiosa.Columns.Item(8).HeaderText = "TRA"
            DataGridViewratiosa.Columns.Item(8).Width = 30
            DataGridViewratiosa.Columns.Item(9).HeaderText = "LIB"
            DataGridViewratiosa.Columns.Item(9).Width = 30
            DataGridViewratiosa.Columns.Item(10).HeaderText = "LF"
            DataGridViewratiosa.Columns.Item(10).Width = 30
            DataGridViewratiosa.Columns.Item(11).HeaderText = "VAC"
            DataGridViewratiosa.Columns.Item(11).Width = 30
            DataGridViewratiosa.Columns.Item(12).HeaderText = "BJ"
            DataGridViewratiosa.Columns.Item(12).Width = 30
            DataGridViewratiosa.Columns.Item(13).HeaderText = "AP"
            DataGridViewratiosa.Columns.Item(13).Width = 30
            DataGridViewratiosa.Columns.Item(14).HeaderText = "AUS"
            DataGridViewratiosa.Columns.Item(14).Width = 30
            DataGridViewratiosa.Columns.Item(15).HeaderText = "AUJ"
            DataGridViewratiosa.Columns.Item(15).Width = 30
            DataGridViewratiosa.Columns.Item(16).HeaderText = "SAN"
            DataGridViewratiosa.Columns.Item(16).Width = 30
            DataGridViewratiosa.Columns.Item(17).HeaderText = "TRA2"
            DataGridViewratiosa.Columns.Item(17).Width = 30
            DataGridViewratiosa.Columns.Item(18).HeaderText = "DET"
            DataGridViewratiosa.Columns.Item(18).Width = 30
            DataGridViewratiosa.Columns.Item(19).HeaderText = "FES"
            DataGridViewratiosa.Columns.Item(19).Width = 30
            DataGridViewratiosa.Columns.Item(20).HeaderText = "DOM"
            DataGridViewratiosa.Columns.Item(20).Width = 30
            DataGridViewratiosa.Columns.Item(21).HeaderText = "NOC"
            DataGridViewratiosa.Columns.Item(21).Width = 30

            DataGridViewratiosa.Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewratiosa.Columns.Item(21).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            For i = 0 To 21
                DataGridViewratiosa.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next

        End If
        ' This point is reached only when the query succeeded. The failure paths above already
        ' restore the cursor and close the connection before they leave.
        Me.Cursor = Cursors.Default

        cn.Close()
    End Sub
    Private Sub DataGridViewratios_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewratiosa.CellClick
        ' Column 0 is the image column inserted on the first search. IDRatio2, the row's last
        ' request (id), is assigned before DetalleRatio opens modally with its ratio note.
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            ' On a cell click, CurrentRow is the clicked row. The cell is found by name, so it
            ' does not matter that id comes after the 21 styled columns. Convert.ToString turns
            ' DBNull into an empty string before Trim.
            IDRatio2 = Trim(Convert.ToString(DataGridViewratiosa.CurrentRow.Cells("id").Value))
            DetalleRatio.ShowDialog()
            ' DetalleRatio is used through its default instance. Disposing it after the modal
            ' dialog closes means the next click gets a newly created form.
            DetalleRatio.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Fills the centre combo with the centres offered for the chosen company and sets empantc at
    ''' the same time. The search handlers still map the centre text to a code on their own, through
    ''' their own Select blocks.
    ''' </summary>
    Private Sub ComboBoxemprat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxemprata.SelectedIndexChanged
        Select Case ComboBoxemprata.Text
            Case "ETT"
                empantc = "1"

                ComboBox2PETTc.Items.Clear()
                ComboBox2PETTc.Items.Add("Madrid")
                ComboBox2PETTc.Items.Add("Malaga")
                ComboBox2PETTc.Items.Add("Sevilla")
                ComboBox2PETTc.Items.Add("Guadalajara")
                ComboBox2PETTc.Items.Add("Barcelona")
                ComboBox2PETTc.Items.Add("Bilbao")
                ComboBox2PETTc.Items.Add("Valencia")
            Case "OUTSOURCING"
                empantc = "3"
                ComboBox2PETTc.Items.Clear()
                ComboBox2PETTc.Items.Add("Madrid")
                ComboBox2PETTc.Items.Add("Servicios internos")
            Case "EVVOMEX"
                empantc = "5"

                ComboBox2PETTc.Items.Clear()
                ComboBox2PETTc.Items.Add("Madrid")
                ComboBox2PETTc.Items.Add("Malaga")
                ComboBox2PETTc.Items.Add("Sevilla")
                ComboBox2PETTc.Items.Add("Valencia")
            Case "GALVONOR"
                empantc = "6"

                ComboBox2PETTc.Items.Clear()
                ComboBox2PETTc.Items.Add("Madrid")
            Case "HORECA"
                empantc = "9"

                ComboBox2PETTc.Items.Clear()
                ComboBox2PETTc.Items.Add("Barcelona")
                ComboBox2PETTc.Items.Add("Bilbao")
        End Select
    End Sub

    ''' <summary>
    ''' Rounds the fractional part of each row's HORASTOTAL text to quarter hours, then colours the
    ''' cell against the row's contrato value. It runs on every header click, so each click works on
    ''' the already rounded values.
    ''' </summary>
    Private Sub DataGridViewratios_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewratiosa.ColumnHeaderMouseClick

        Dim HORASTOTAS As String = "0"

        Dim contrato As String = "0"
        ' Leaves at once unless the grid has columns named HORASTOTAL and contrato, because every
        ' step below reads those cells by name.
        If Not DataGridViewratiosa.Columns.Contains("HORASTOTAL") OrElse Not DataGridViewratiosa.Columns.Contains("contrato") Then Exit Sub
        For Each row As DataGridViewRow In Me.DataGridViewratiosa.Rows
            ' A HORASTOTAL value that cannot be turned into a String, such as DBNull, is treated
            ' as zero, and that row skips the rounding.
            Try
                HORASTOTAS = row.Cells("HORASTOTAL").Value
            Catch ex As Exception
                HORASTOTAS = 0
            End Try

            contrato = row.Cells("contrato").Value


            Dim items(2) As String

            ' The String is compared numerically here. Zero, and any value that converts to zero
            ' or less, is left untouched, but it is still coloured below.
            If HORASTOTAS > 0 Then
                ' The text is split on the comma, so "7,83" gives horas "7" and fraction "83". The
                ' fraction digits are read as a whole number, so "7,5" gives 5, not 50.
                items = Split(HORASTOTAS, ",")
                Dim horas As String = items(0)
                Dim finhoras As Object
                Try
                    ' When the text has no comma, items(1) raises and the catch leaves finhoras as
                    ' Nothing. Nothing compares as zero in the band tests, so "7" becomes "7,0".
                    finhoras = items(1)
                Catch ex As Exception

                End Try

                ' The bands are 0-20 to 0, 21-45 to 25, 46-70 to 50 and 71-91 to 75. 92-99 becomes
                ' 0 and adds an hour. For example "7,30" gives "7,25", while "7,95" gives horas 8,
                ' because "7" + 1 is numeric addition, and the result is "8,0".
                If finhoras >= 0 And finhoras < 21 Then
                    finhoras = 0
                End If
                If finhoras >= 21 And finhoras < 46 Then
                    finhoras = 25
                End If
                If finhoras >= 46 And finhoras < 71 Then
                    finhoras = 50
                End If
                If (finhoras >= 71 And finhoras <= 91) Then
                    finhoras = 75
                End If
                ' An exact 91 has already been turned into 75 by the test above, so this band only
                ' catches 92 to 99.
                If (finhoras >= 91 And finhoras <= 99) Then
                    finhoras = 0
                    horas = horas + 1
                End If
                Dim total As Object

                ' The rebuilt text always uses a comma, so the next header click splits it the
                ' same way and lands in the same band.
                total = horas & "," & finhoras
                row.Cells("HORASTOTAL").Value = total

            End If
            ' Red means contrato compares greater than the rounded HORASTOTAL and green means it
            ' compares less. When they are equal, the cell keeps whatever colour it already had.
            If contrato > row.Cells("HORASTOTAL").Value Then
                row.Cells("HORASTOTAL").Style.BackColor = Color.Red
            End If
            If contrato < row.Cells("HORASTOTAL").Value Then
                row.Cells("HORASTOTAL").Style.BackColor = Color.Green
            End If


        Next
    End Sub

    ''' <summary>
    ''' Keeps the form above other windows while the name is typed, so the suggestion list stays
    ''' visible.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBoxtrabrta.TextChanged
        Me.TopMost = True
        ' A query runs on each change once the text is longer than three characters, so from the
        ' fourth character on. Shorter text neither queries nor hides a list that is already
        ' showing.
        If Len(TextBoxtrabrta.Text) > 3 Then
            ListBoxrata.Visible = True
            Me.Cursor = Cursors.WaitCursor
            ' The failure path here returns without restoring the cursor, which the line above has
            ' already set to wait.
            Dim cn As New SqlClient.SqlConnection(CadenaConexionPrivavia)
            cn.Open()
            If cn.State = ConnectionState.Open Then

            Else
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Exit Sub
            End If

            Select Case ComboBoxemprata.Text
                Case "ETT"
                    empantc = "1"
                Case "OUTSOURCING"
                    empantc = "3"
                Case "EVVOMEX"
                    empantc = "5"
                Case "GALVONOR"
                    empantc = "6"
                Case "HORECA"
                    empantc = "9"

            End Select

            Select Case ComboBox2PETTc.Text
                Case "Madrid"
                    valorCentror = "1"
                Case "Guadalajara"
                    valorCentror = "19"
                Case "Malaga"
                    valorCentror = "2"
                Case "Sevilla"
                    valorCentror = "3"
                Case "Barcelona"
                    valorCentror = "8"
                Case "Bilbao"
                    valorCentror = "48"
                Case "Valencia"
                    valorCentror = "46"
            End Select
            ' Lists workers whose full name contains the typed text. It leaves out rows where
            ' trestructura is 'S', rows with no worker number and rows marked as blocked, and
            ' filters on the current company and centre codes. The name goes in as a parameter,
            ' the codes as pasted text.
            Dim cmd As New SqlClient.SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM no3001.dbo.TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = '" & empantc & "'  and trcentro  = '" & valorCentror & "'
            ORDER BY TRNOMBRECOMPLETO", cn)
            ' The parameter sits between '%' signs, so any % or _ the user types also acts as a
            ' LIKE wildcard.
            cmd.Parameters.AddWithValue("@nombre", TextBoxtrabrta.Text)
            Dim dt6 As New DataTable
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            Try
                da.Fill(dt6)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Me.Cursor = Cursors.Default
                cn.Close()
                Exit Sub
            End Try
            With Me.ListBoxrata
                ' DataSource is set before DisplayMember and ValueMember, so the list shows
                ' TRNOMBRECOMPLETO and SelectedValue returns TRTRABAJADOR, which the click handler
                ' copies into the id box.
                .DataSource = dt6
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With
            cn.Close()
            Me.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBoxrata.Click
        ' SelectedValue is the TRTRABAJADOR of the clicked name, because of the ValueMember set in
        ' the name search.
        TextBoxTTIrta.Text = ListBoxrata.SelectedValue
        Me.Cursor = Cursors.WaitCursor
        Dim cn As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        cn.Open()
        If cn.State = ConnectionState.Open Then

        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Exit Sub
        End If

        Select Case ComboBoxemprata.Text
            Case "ETT"
                empantc = "1"
            Case "OUTSOURCING"
                empantc = "3"
            Case "EVVOMEX"
                empantc = "5"
            Case "GALVONOR"
                empantc = "6"
            Case "HORECA"
                empantc = "9"

        End Select

        Select Case ComboBox2PETTc.Text
            Case "Madrid"
                valorCentror = "1"
            Case "Guadalajara"
                valorCentror = "19"
            Case "Malaga"
                valorCentror = "2"
            Case "Sevilla"
                valorCentror = "3"
            Case "Barcelona"
                valorCentror = "8"
            Case "Bilbao"
                valorCentror = "48"
            Case "Valencia"
                valorCentror = "46"
        End Select
        ' Looks the worker's name up again by id within the current company and centre, so the
        ' name box shows the stored full name rather than the partial text that was typed.
        Dim cmd As New SqlClient.SqlCommand("SELECT TRNOMBRECOMPLETO FROM no3001.dbo.Trabajador WHERE TRTRABAJADOR = @sydania and trEMPRESA = '" & empantc & "'
         and trcentro  = '" & valorCentror & "'", cn)
        cmd.Parameters.AddWithValue("@sydania", TextBoxTTIrta.Text.Trim)
        Dim da As New SqlClient.SqlDataAdapter(cmd)
        Dim dt3 As New DataTable

        Try
            da.Fill(dt3)

        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            cn.Close()
            Exit Sub
        End Try

        ' When no row matches, the name box keeps what the user typed and only the list is hidden.
        If dt3.Rows.Count > 0 Then
            TextBoxtrabrta.Text = Convert.ToString(dt3.Rows(0).Item("TRNOMBRECOMPLETO"))
        End If

        ' The list is hidden after the name is written because writing TextBoxtrabrta.Text fires
        ' TextChanged. With a name longer than three characters, that handler searches again and
        ' makes the list visible once more.
        ListBoxrata.Visible = False
        Me.Cursor = Cursors.Default

        cn.Close()
    End Sub

    ''' <summary>
    ''' Runs the id lookup only when Enter is pressed; other keys pass through untouched. If the
    ''' worker is found, the name box is filled with the stored full name.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxTTIrta.KeyPress

        ' This local shadows the empantc field, so the company code chosen here is used only in
        ' this lookup and does not change the value the search button reads.
        Dim empantc As Object

        If e.KeyChar = ChrW(Keys.Return) Then
            ' The two comparisons are between strings, character by character: "12" passes, but
            ' "abc" fails because "a" sorts after "9".
            If TextBoxTTIrta.Text > "0" And TextBoxTTIrta.Text < "999999999" Then
                ListBoxrata.Visible = False
                ' This handler uses CadenaConexionSYDANIA, unlike the other handlers, which use
                ' CadenaConexionPrivavia.
                Dim cnt As New SqlClient.SqlConnection(CadenaConexionSYDANIA)
                ' If the state is not Open, the message is shown but the handler carries on to the
                ' query.
                cnt.Open()
                If cnt.State = ConnectionState.Open Then

                Else
                    MsgBox("No se ha podido conectar al servidor", vbCritical)
                End If

                ' Same company mapping as the other handlers, except that it writes into the local
                ' variable.
                Select Case ComboBoxemprata.Text
                    Case "ETT"
                        empantc = "1"
                    Case "OUTSOURCING"
                        empantc = "3"
                    Case "EVVOMEX"
                        empantc = "5"
                    Case "GALVONOR"
                        empantc = "6"
                    Case "HORECA"
                        empantc = "9"

                End Select

                Select Case ComboBox2PETTc.Text
                    Case "Madrid"
                        valorCentror = "1"
                    Case "Guadalajara"
                        valorCentror = "19"
                    Case "Malaga"
                        valorCentror = "2"
                    Case "Sevilla"
                        valorCentror = "3"
                    Case "Barcelona"
                        valorCentror = "8"
                    Case "Bilbao"
                        valorCentror = "48"
                    Case "Valencia"
                        valorCentror = "46"
                End Select


                ' Unlike the name search, this needs an exact id match and does not require
                ' TRTRABAJADOR to be non-null. The same structure, blocked, company and centre
                ' filters apply.
                Dim cmde As New SqlClient.SqlCommand("SELECT TRNOMBRECOMPLETO, trtrabajador FROM no3001.dbo.TRABAJADOR WHERE  (trestructura <> 'S' or trestructura is null) AND 
                                      (trabajador.TRtrabajador = @sydania) AND (TRBLOQUEADO IS NULL OR TRBLOQUEADO = 'N')
                                      and trempresa = '" & empantc & "'  and trcentro  = '" & valorCentror & "'", cnt)
                cmde.Parameters.AddWithValue("@sydania", TextBoxTTIrta.Text)
                Dim dte As New DataTable
                Dim dae As New SqlClient.SqlDataAdapter(cmde)
                dae.Fill(dte)
                Dim contar = dte.Rows.Count
                ' No match shows a message and keeps the typed id, so a later search still filters
                ' on it.
                If contar = 0 Then
                    MsgBox("No hay un trabajador con ese número")
                    Me.Cursor = Cursors.Default
                    cnt.Close()
                    Exit Sub
                End If
                TextBoxtrabrta.Text = Convert.ToString(dte.Rows(0).Item("TRNOMBRECOMPLETO"))
                ListBoxrata.Visible = False

                cnt.Close()
                Me.Cursor = Cursors.Default

                ' Marking the key as handled is done only after a successful lookup; otherwise the
                ' Enter key is processed normally.
                e.Handled = True
            Else
                ' A failing comparison only warns; the id box keeps its text.
                MsgBox("Solo numeros", vbCritical)
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing the id box means the next search has an empty FILTRO and covers every worker.
    ''' Clearing the name box fires TextChanged, but with empty text it runs no query.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TextBoxtrabrta.Text = ""
        TextBoxTTIrta.Text = ""
        ListBoxrata.Visible = False
    End Sub

    ''' <summary>
    ''' Sets up the image column that Button1u_Click inserts later. It must have run before the
    ''' first search, which Load guarantees.
    ''' </summary>
    Private Sub Controlanual_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The name BMODIFICARr identifies the column in the grid. The click handler finds the
        ' column by its index, 0, not by this name.
        BotMODIFICARr.Name = "BMODIFICARr"

        BotMODIFICARr.HeaderText = "M" 'el texto que vera en la clolumna
        BotMODIFICARr.Width = 25
        BotMODIFICARr.Image = My.Resources.editar
    End Sub

    ''' <summary>
    ''' Copies the grid's visible columns into a new sheet. Headers go on row 7 and data starts on
    ''' row 8, which leaves rows 1 to 6 for the logo and the title. Excel is then shown to the user
    ''' with the workbook unsaved.
    ''' </summary>
    Private Sub PictureBox2CUPIS_Click(sender As Object, e As EventArgs) Handles PictureBox2CUPIS.Click
        Me.Cursor = Cursors.WaitCursor
        Dim xlApp As New Excel.Application
        Dim xlLibro As Excel.Workbook
        Dim xlHoja1 As Excel.Worksheet
        xlLibro = xlApp.Workbooks.Add
        xlHoja1 = xlLibro.Worksheets.Add
        ' ColumnCount includes the image column and the id column, so either one is exported
        ' whenever it is visible.
        Dim totcolumnasT As Integer = Me.DataGridViewratiosa.ColumnCount
        Dim totfilasT As Integer = Me.DataGridViewratiosa.RowCount
        Dim posicioncolumna As Integer = 1
        ' Only visible columns get a header, and posicioncolumna moves on only for them, so the
        ' sheet has no gaps. For example, if grid column 3 is hidden, grid column 4 goes to sheet
        ' column 4.
        For i As Integer = 1 To totcolumnasT
            If Me.DataGridViewratiosa.Columns(i - 1).Visible = True Then
                xlHoja1.Cells(7, posicioncolumna) = Me.DataGridViewratiosa.Columns(i - 1).HeaderText.ToString
                xlHoja1.Cells(7, posicioncolumna).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                xlHoja1.Cells(7, posicioncolumna).Font.Bold = True
                posicioncolumna = posicioncolumna + 1
            End If
        Next


        ' Cargando datos
        Dim posicionF As Integer = 1
        ' Each data row uses the same visibility test and resets posicionF to 1, so every value
        ' lines up under the header written for its grid column. Grid row 0 goes to sheet row 8.
        For i As Integer = 0 To totfilasT - 1 ' Recorremos todas las filas, y por cada fila todas las columnas
            For x As Integer = 0 To totcolumnasT - 1
                If Me.DataGridViewratiosa.Columns(x).Visible = True Then 'si la columna es visible
                    xlHoja1.Cells(i + 8, posicionF) = Me.DataGridViewratiosa.Rows(i).Cells(x).Value
                    posicionF = posicionF + 1
                End If
            Next
            posicionF = 1
        Next
        ' xlApp.Rows refers to the active sheet. Worksheets.Add makes the new sheet active, so
        ' these settings apply to xlHoja1's header row.
        xlApp.Rows.Item(7).Font.Bold = 1
        xlApp.Rows.Item(7).HorizontalAlignment = 3
        ' AutoFit runs before the title is written into D3, so the long title does not widen
        ' column D.
        xlHoja1.Columns.AutoFit()
        '------------------------------------------------------------------------------------------------------------------------LOGO
        ' Using the range to place your image
        Dim xlrang = xlHoja1.Cells(1, 1)
        Dim images = 0
        Dim larrall = 0
        Dim largo = 0
        largo = xlrang.Offset(0, 1).Left - xlrang.Left
        images = xlrang.Left + (largo / 2) - 120
        larrall = xlrang.Offset(1, 0).Top - xlrang.Top

        If images < 1 Then
            images = 1
        End If
        Dim arrall = 0
        arrall = xlrang.Top + (larrall / 2) - 77.5

        If arrall < 1 Then
            arrall = 1
        End If

        ' The title is placed in cell D3, inside the six rows kept free above the headers.
        Dim rangcie1 = xlHoja1.Cells(3, 4) 'PRIMER CELDA
        rangcie1.Font.Bold = True
        rangcie1.Font.Size = "24"
        rangcie1.WrapText = False

        xlHoja1.Cells(3, 4).value = "CONTROL TOTAL TRABAJADORES"

        ' AddPicture takes a file path, so the resource image is first written to the
        ' temporary folder, replacing that file on each export.
        Dim scd As String = System.IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        ' This overwrites any earlier file with the same name in the temporary folder.
        My.Resources.logopegatina2.Save(scd)
        ' Both flags are true, so the picture is linked to the temporary file and also saved with
        ' the workbook. It is placed 5 points from the top-left corner and sized 100 by 50 points.
        xlHoja1.Shapes.AddPicture(scd, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)


        ' Excel was started hidden. Making it visible here hands the workbook to the user, who
        ' saves or closes it.
        xlApp.Application.Visible = True

        ' Only the .NET references are cleared here. The Excel process and the workbook stay open
        ' for the user.
        xlHoja1 = Nothing
        xlLibro = Nothing
        xlApp = Nothing
        Me.Cursor = Cursors.Default
    End Sub
End Class
