' Counts, for one chosen year and month, the RESTAURACION rows of type 'DIARIO DE CONTRATO' on
' each day of that month. The counts are grouped by whichever of company, centre, department,
' client, subclient, category and receiver the user ticks, and shown in DataGridViewCPET. The load
' handler fills the year and month boxes. Button1_Click reads those boxes and the check boxes,
' builds and runs a PIVOT query, then relabels, hides, sizes and totals the grid columns by
' position. Those positions follow one fixed order of grouping fields, so the SQL select list and
' the header code must keep the same order. Once the grid is filled, a mouse selection sums the
' picked cells into Labelcptot, and the picture-box click copies the visible columns into a new
' Excel worksheet with a title and a logo.
Imports System.Data.SqlClient
Imports System.Windows.Forms.ComboBox
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Windows.Media

Public Class ControlPedidos

    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim FechaSalida2B As String
    Dim FechaSalida3B As String
    ''' <summary>
    ''' dt8 and dtLimpia3 are only used by Button1_Click to reach the grid's current table and empty
    ''' it. Both are read from DataSource with nothing rebinding the grid in between, so they refer
    ''' to the same table.
    ''' </summary>
    Dim dt8 As DataTable = New DataTable
    Dim dt8X As DataTable = New DataTable
    ''' <summary>
    ''' WHERE conditions built by Button1_Click: the year filter first, then an optional month
    ''' clause. The field is cleared after each run.
    ''' </summary>
    Dim cadena1CPED As String
    ''' <summary>
    ''' Comma-separated display columns that open the select list. Button1_Click rebuilds them from
    ''' empty on each click.
    ''' </summary>
    Dim cadenaselect As String
    ''' <summary>
    ''' Connection the report query runs on. It is created once with the form and shared by every
    ''' run of the query.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Dim dtLimpia3 As DataTable = New DataTable
    ''' <summary>
    ''' Year text and month number ("1" to "12" as a string) of the last request. MESCP keeps its
    ''' old value when the month name matches no case.
    ''' </summary>
    Dim ANNOCP = ""
    Dim MESCP = ""
    Dim valorCentroCP As Object
    Dim valorEmpresaCP As Object
    Dim DPTOCP As Object
    ''' <summary>
    ''' Runs the whole report. It checks the state boxes, builds the grouping fragments and the
    ''' WHERE text, picks one of three query shapes, fills the grid, then formats and totals it by
    ''' column position. If neither Aceptadas nor Canceladas is ticked, or no grouping box is
    ''' ticked, it shows a message and runs no query.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click

        cadenaselect = ""
        If CheckBoxAceptadas.Checked = False And CheckBoxCanceladas.Checked = False Then
            MsgBox("Selecciona ver aceptadas o canceladas o ambas, pero no ninguna")
        Else
            ' ConnectionDB is opened here and closed on each of the three normal exits below, but
            ' the query itself goes through ConexionPrivavia.
            Dim ConnectionDB As New SqlConnection(CadenaConexionPrivavia)
            ConnectionDB.Open()
            ' After a previous run the grid's DataSource is that run's result table, so clearing
            ' its rows empties the grid before the new query. On the first run it is Nothing and
            ' nothing is cleared.
            dt8 = DataGridViewCPET.DataSource

            If Not dt8 Is Nothing Then
                dt8.Rows.Clear()
            End If

            Dim cliente As String
            Dim clientecoma As String
            ' Each grouping box sets two fragments. One goes into the display part of the select
            ' list through cadenaselect. The other, with a leading comma, is placed after the day
            ' columns and in the inner select. For client, subclient, category and receiver both
            ' fragments name the same column, so that column comes back twice.
            If CheckBoxCliente.Checked = True Then
                cliente = " cliente"
                clientecoma = ",cliente  "
            Else
                cliente = ""
                clientecoma = ""
            End If
            Dim USUARIO As String
            Dim USUARIO2 As String
            Dim USUARIOCOMA As String
            If CheckBoXusuario.Checked = True Then
                USUARIO = " RECIBIDOPOR"
                USUARIOCOMA = ",RECIBIDOPOR"
            Else
                USUARIO = ""
                USUARIOCOMA = ""
            End If
            Dim SUBCLIENTECOMA As String
            Dim SUBCLIENTE As String
            If CheckBoxSubcliente.Checked = True Then
                SUBCLIENTECOMA = " ,SuBCLIENTE "
                SUBCLIENTE = " subcliente"
            Else
                SUBCLIENTE = ""
                SUBCLIENTECOMA = ""
            End If

            Dim CATEGORIA2 As String
            Dim CATEGORIA As String
            If CheckBoxCategoria.Checked = True Then
                CATEGORIA2 = " CATEGORIA"
                CATEGORIA = ",CATEGORIA"
            Else
                CATEGORIA2 = ""
                CATEGORIA = ""
            End If

            Dim DPTO2 As String
            Dim DPTOCOMA As String


            ' Department, company and centre work differently. Their display fragment is an empty
            ' placeholder column (DPTO, EMP, CENT), and the real code column (IDDPTO, EMPRESA,
            ' CENTRO) goes into the comma fragment. The placeholders get names from the codes
            ' after the grid is bound.
            If CheckBoxdpto.Checked = True Then
                DPTO2 = " '' as DPTO"
                DPTOCOMA = ",IDDPTO"

            Else
                DPTO2 = ""
                DPTOCOMA = ""

            End If

            Dim EMPRESA3 As String
            Dim EMPRESA As String

            If CheckBoxempresa.Checked = True Then
                EMPRESA3 = " '' as EMP"
                EMPRESA = ",EMPRESA"

            Else
                EMPRESA3 = ""
                EMPRESA = ""

            End If

            Dim DELEGACION2 As String
            Dim DELEGACIONCOMA As String

            If CheckBoxdelegacion.Checked = True Then
                DELEGACION2 = " '' as CENT"
                DELEGACIONCOMA = ",CENTRO"

            Else
                DELEGACION2 = ""
                DELEGACIONCOMA = ""

            End If

            ' These appends fix the order of the leading grid columns: EMP, CENT, DPTO, cliente,
            ' subcliente, CATEGORIA, RECIBIDOPOR. The header block after the query walks the same
            ' order, so both places must change together.
            If EMPRESA3 <> "" Then

                If cadenaselect <> "" Then
                    cadenaselect = cadenaselect + "," & EMPRESA3
                Else
                    cadenaselect = EMPRESA3
                End If
            End If


            If DELEGACION2 <> "" Then

                If cadenaselect <> "" Then
                    cadenaselect = cadenaselect + "," & DELEGACION2
                Else
                    cadenaselect = DELEGACION2
                End If
            End If

            If DPTO2 <> "" Then

                If cadenaselect <> "" Then

                    cadenaselect = cadenaselect + "," & DPTO2
                Else
                    cadenaselect = DPTO2
                End If
            End If


            If cliente <> "" Then

                If cadenaselect <> "" Then
                    cadenaselect = cadenaselect + "," & cliente
                Else
                    cadenaselect = cliente
                End If
            End If


            If SUBCLIENTE <> "" Then
                If cadenaselect <> "" Then
                    cadenaselect = cadenaselect + "," & SUBCLIENTE
                Else
                    cadenaselect = SUBCLIENTE
                End If
            End If

            If CATEGORIA2 <> "" Then
                If cadenaselect <> "" Then
                    cadenaselect = cadenaselect + "," & CATEGORIA2
                Else
                    cadenaselect = CATEGORIA2
                End If
            End If

            If USUARIO <> "" Then
                If cadenaselect <> "" Then
                    cadenaselect = cadenaselect + "," & USUARIO
                Else
                    cadenaselect = USUARIO
                End If
            End If
            ' With no grouping box ticked the pivot would have no leading column to show, so the
            ' handler stops here and releases ConnectionDB.
            If cadenaselect = "" Then
                MsgBox("Seleccion algo para ver")
                ConnectionDB.Close()
                Exit Sub
            End If


            ' ANNOCP only records the year text. The SQL receives the year through the @anno
            ' parameter, not by concatenation.
            ANNOCP = ComboBoxaño.Text

            cadena1CPED = ""

            ' The year filter always comes first, so each month case appends its AND clause to it.
            ' For example, MARZO gives " YEAR(FECHAINICIO)=@anno  AND MONTH(FECHAINICIO)='3'". A
            ' month text matching no case leaves only the year filter, so the whole year is
            ' counted.
            cadena1CPED = " YEAR(FECHAINICIO)=@anno "

            Select Case (ComboBoxmes.Text)
                Case "ENERO"
                    If cadena1CPED = "" Then

                        cadena1CPED = " AND MONTH(FECHAINICIO)='1'"
                        MESCP = "1"
                    Else
                        cadena1CPED = cadena1CPED & " AND MONTH(FECHAINICIO)='1'"
                        MESCP = "1"
                    End If
                Case "FEBRERO"
                    If cadena1CPED = "" Then

                        cadena1CPED = " AND MONTH(FECHAINICIO)='2'"
                        MESCP = "2"

                    Else
                        cadena1CPED = cadena1CPED & " AND MONTH(FECHAINICIO)='2'"
                        MESCP = "2"
                    End If
                Case "MARZO"
                    MESCP = "3"
                    If cadena1CPED = "" Then

                        cadena1CPED = " AND MONTH(FECHAINICIO)='3'"
                    Else
                        cadena1CPED = cadena1CPED & " AND MONTH(FECHAINICIO)='3'"


                    End If
                Case "ABRIL"
                    MESCP = "4"
                    If cadena1CPED = "" Then

                        cadena1CPED = " AND MONTH(FECHAINICIO)='4'"

                    Else
                        cadena1CPED = cadena1CPED & " AND MONTH(FECHAINICIO)='4'"

                    End If
                Case "MAYO"
                    MESCP = "5"
                    If cadena1CPED = "" Then

                        cadena1CPED = " AND MONTH(FECHAINICIO)='5'"

                    Else
                        cadena1CPED = cadena1CPED & " AND MONTH(FECHAINICIO)='5'"

                    End If
                Case "JUNIO"
                    MESCP = "6"
                    If cadena1CPED = "" Then

                        cadena1CPED = " AND MONTH(FECHAINICIO)='6'"

                    Else
                        cadena1CPED = cadena1CPED & " AND MONTH(FECHAINICIO)='6'"


                    End If

                Case "JULIO"
                    MESCP = "7"
                    If cadena1CPED = "" Then

                        cadena1CPED = " AND MONTH(FECHAINICIO)='7'"

                    Else
                        cadena1CPED = cadena1CPED & " AND MONTH(FECHAINICIO)='7'"


                    End If
                Case "AGOSTO"
                    MESCP = "8"
                    If cadena1CPED = "" Then

                        cadena1CPED = " AND MONTH(FECHAINICIO)='8'"

                    Else
                        cadena1CPED = cadena1CPED & " AND MONTH(FECHAINICIO)='8'"


                    End If

                Case "SEPTIEMBRE"
                    MESCP = "9"
                    If cadena1CPED = "" Then

                        cadena1CPED = " AND MONTH(FECHAINICIO)='9'"

                    Else
                        cadena1CPED = cadena1CPED & " AND MONTH(FECHAINICIO)='9'"


                    End If

                Case "OCTUBRE"
                    MESCP = "10"
                    If cadena1CPED = "" Then

                        cadena1CPED = " AND MONTH(FECHAINICIO)='10'"

                    Else
                        cadena1CPED = cadena1CPED & " AND MONTH(FECHAINICIO)='10'"


                    End If
                Case "NOVIEMBRE"
                    MESCP = "11"
                    If cadena1CPED = "" Then

                        cadena1CPED = " AND MONTH(FECHAINICIO)='11'"

                    Else
                        cadena1CPED = cadena1CPED & " AND MONTH(FECHAINICIO)='11'"


                    End If
                Case "DICIEMBRE"
                    MESCP = "12"
                    If cadena1CPED = "" Then

                        cadena1CPED = " AND MONTH(FECHAINICIO)='12'"

                    Else
                        cadena1CPED = cadena1CPED & " AND MONTH(FECHAINICIO)='12'"


                    End If

            End Select

            ' Rows were already emptied through dt8. Clearing the grid columns as well means the
            ' columns for the new result start without the last run's headers, widths and hidden
            ' flags.
            dtLimpia3 = DataGridViewCPET.DataSource
            If Not dtLimpia3 Is Nothing Then
                dtLimpia3.Rows.Clear()
                DataGridViewCPET.Columns.Clear()
            End If


            Dim cadenaCP3 As String = ""

            ' Both boxes ticked gives two pivots joined by UNION ALL, with their rows labelled
            ' 'Activas' and 'Canceladas'. Active means ESTADO is neither 'F' nor 'C', or is NULL.
            ' Cancelled means ESTADO is 'C' or 'F'. Every shape also requires IDDPTO > 0 and
            ' TIPOCONTRATO = 'DIARIO DE CONTRATO'.
            If CheckBoxAceptadas.Checked = True And CheckBoxCanceladas.Checked = True Then


                ' The inner select yields one row per record: its day of month, a count of 1 and
                ' the grouping columns. PIVOT sums that 1 per day, so each Dia column holds the
                ' number of records on that day for the group, or NULL when there are none. Result
                ' layout: display columns, state label, a '0' total placeholder, Dia1 to Dia31,
                ' then the raw grouping columns.
                cadenaCP3 = "SELECT  " & cadenaselect & ",'Activas' as Activas,'0' as total,  [01] as Dia1,[02] as Dia2,[03] as Dia3,
        [04] as Dia4,[05] as Dia5,[06] as Dia6,[07] as Dia7,[08] as Dia8,[09] as Dia9,[10] as Dia10,  [11] as Dia11,[12] as Dia12,
        [13] as Dia13,  [14] as Dia14,[15] as Dia15,[16] as Dia16,[17] as Dia17,[18] as Dia18,[19] as Dia19,[20] as Dia20, 
        [21] as Dia21,[22] as Dia22,[23] as Dia23,  [24] as Dia24,[25] as Dia25,[26] as Dia26,[27] as Dia27,[28] as Dia28,[29] as Dia29,
        [30] as Dia30, [31] as Dia31 " & EMPRESA & " " & DELEGACIONCOMA & " " & USUARIO2 & " " & CATEGORIA & " " & USUARIOCOMA & " " & SUBCLIENTECOMA & " " & clientecoma & " " & DPTOCOMA & "
        from (select datepart(day,FECHAINICIO) as dia,1 as cuenta
        " & USUARIO2 & " " & CATEGORIA & " " & USUARIOCOMA & " " & SUBCLIENTECOMA & " " & clientecoma & " " & EMPRESA & " " & DELEGACIONCOMA & " " & DPTOCOMA & "
        FROM            RESTAURACION 
        where " & cadena1CPED & "
		 AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDDPTO > 0
		and TIPOCONTRATO = 'DIARIO DE CONTRATO') t
		PIVOT (sum (cuenta) for dia in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],
        [11], [12], [13], [14], [15], [16], [17], [18], [19], [20],
        [21], [22], [23], [24], [25], [26], [27], [28], [29], [30], [31] )) as pvb
		union all
		SELECT  " & cadenaselect & ",'Canceladas' as Activas,'0' as total,  [01] as Dia1,[02] as Dia2,[03] as Dia3,
        [04] as Dia4,[05] as Dia5,[06] as Dia6,[07] as Dia7,[08] as Dia8,[09] as Dia9,[10] as Dia10,  [11] as Dia11,[12] as Dia12,
        [13] as Dia13,  [14] as Dia14,[15] as Dia15,[16] as Dia16,[17] as Dia17,[18] as Dia18,[19] as Dia19,[20] as Dia20, 
        [21] as Dia21,[22] as Dia22,[23] as Dia23,  [24] as Dia24,[25] as Dia25,[26] as Dia26,[27] as Dia27,[28] as Dia28,[29] as Dia29,
        [30] as Dia30, [31] as Dia31 " & EMPRESA & " " & DELEGACIONCOMA & " " & USUARIO2 & " " & CATEGORIA & " " & USUARIOCOMA & " " & SUBCLIENTECOMA & " " & clientecoma & " " & DPTOCOMA & "

        from (select datepart(day,FECHAINICIO) as dia,1 as cuenta
        " & USUARIO2 & " " & CATEGORIA & " " & USUARIOCOMA & " " & SUBCLIENTECOMA & " " & clientecoma & " " & EMPRESA & " " & DELEGACIONCOMA & " " & DPTOCOMA & "
        FROM            RESTAURACION 
        where " & cadena1CPED & "
		and (ESTADO ='C' or ESTADO = 'F') and IDDPTO > 0
		and TIPOCONTRATO = 'DIARIO DE CONTRATO') t
		PIVOT (sum (cuenta) for dia in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],
        [11], [12], [13], [14], [15], [16], [17], [18], [19], [20],
        [21], [22], [23], [24], [25], [26], [27], [28], [29], [30], [31] )) as pvb"

            End If

            ' Only accepted records: the first half of the combined query on its own.
            If CheckBoxAceptadas.Checked = True And CheckBoxCanceladas.Checked = False Then

                cadenaCP3 = "SELECT  " & cadenaselect & ",'Activas' as Activas,'0' as total,  [01] as Dia1,[02] as Dia2,[03] as Dia3,
        [04] as Dia4,[05] as Dia5,[06] as Dia6,[07] as Dia7,[08] as Dia8,[09] as Dia9,[10] as Dia10,  [11] as Dia11,[12] as Dia12,
        [13] as Dia13,  [14] as Dia14,[15] as Dia15,[16] as Dia16,[17] as Dia17,[18] as Dia18,[19] as Dia19,[20] as Dia20, 
        [21] as Dia21,[22] as Dia22,[23] as Dia23,  [24] as Dia24,[25] as Dia25,[26] as Dia26,[27] as Dia27,[28] as Dia28,[29] as Dia29,
        [30] as Dia30, [31] as Dia31 " & EMPRESA & " " & DELEGACIONCOMA & " " & USUARIO2 & " " & CATEGORIA & " " & USUARIOCOMA & " " & SUBCLIENTECOMA & " " & clientecoma & " " & DPTOCOMA & "
        from (select datepart(day,FECHAINICIO) as dia,1 as cuenta
        " & USUARIO2 & " " & CATEGORIA & " " & USUARIOCOMA & " " & SUBCLIENTECOMA & " " & clientecoma & " " & EMPRESA & " " & DELEGACIONCOMA & " " & DPTOCOMA & "
        FROM            RESTAURACION 
        where " & cadena1CPED & "
		 AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDDPTO > 0
		and TIPOCONTRATO = 'DIARIO DE CONTRATO') t
		PIVOT (sum (cuenta) for dia in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],
        [11], [12], [13], [14], [15], [16], [17], [18], [19], [20],
        [21], [22], [23], [24], [25], [26], [27], [28], [29], [30], [31] )) as pvb"

            End If

            ' Only cancelled records: the second half of the combined query on its own. The state
            ' label still lands in the column named Activas.
            If CheckBoxAceptadas.Checked = False And CheckBoxCanceladas.Checked = True Then
                cadenaCP3 = "SELECT  " & cadenaselect & ",'Canceladas' as Activas,'0' as total,  [01] as Dia1,[02] as Dia2,[03] as Dia3,
        [04] as Dia4,[05] as Dia5,[06] as Dia6,[07] as Dia7,[08] as Dia8,[09] as Dia9,[10] as Dia10,  [11] as Dia11,[12] as Dia12,
        [13] as Dia13,  [14] as Dia14,[15] as Dia15,[16] as Dia16,[17] as Dia17,[18] as Dia18,[19] as Dia19,[20] as Dia20, 
        [21] as Dia21,[22] as Dia22,[23] as Dia23,  [24] as Dia24,[25] as Dia25,[26] as Dia26,[27] as Dia27,[28] as Dia28,[29] as Dia29,
        [30] as Dia30, [31] as Dia31 " & EMPRESA & " " & DELEGACIONCOMA & " " & USUARIO2 & " " & CATEGORIA & " " & USUARIOCOMA & " " & SUBCLIENTECOMA & " " & clientecoma & " " & DPTOCOMA & "

        from (select datepart(day,FECHAINICIO) as dia,1 as cuenta
        " & USUARIO2 & " " & CATEGORIA & " " & USUARIOCOMA & " " & SUBCLIENTECOMA & " " & clientecoma & " " & EMPRESA & " " & DELEGACIONCOMA & " " & DPTOCOMA & "
        FROM            RESTAURACION 
        where " & cadena1CPED & "
		and (ESTADO ='C' or ESTADO = 'F') and IDDPTO > 0
		and TIPOCONTRATO = 'DIARIO DE CONTRATO') t
		PIVOT (sum (cuenta) for dia in ( [01], [02], [03], [04], [05], [06], [07], [08], [09], [10],
        [11], [12], [13], [14], [15], [16], [17], [18], [19], [20],
        [21], [22], [23], [24], [25], [26], [27], [28], [29], [30], [31] )) as pvb"


            End If



            ' ConexionPrivavia is not opened here. SqlDataAdapter.Fill opens a closed connection
            ' and closes it again when it finishes.
            Dim comando3 = New SqlCommand(cadenaCP3, ConexionPrivavia)
            ' The year is bound as the box text. Text SQL Server cannot convert for the comparison
            ' with YEAR(), such as "abc", makes Fill throw and ends in the Catch below.
            comando3.Parameters.AddWithValue("@anno", ComboBoxaño.Text)
            Dim adapter3 = New SqlDataAdapter(comando3)
            Dim dtResultado = New DataTable
            ' CommandTimeout is in seconds. This raises the limit from the 30-second default to
            ' 100.
            comando3.CommandTimeout = 100
            Try
                adapter3.Fill(dtResultado)
                ' Binding the new table gives the grid its columns. Everything below addresses
                ' them by position and assumes the layout described at the query.
                DataGridViewCPET.DataSource = dtResultado
            Catch ex As Exception
                ' On failure the grid stays empty, because its rows and columns were cleared
                ' above. The message carries the SQL error text, and the form fields are reset
                ' before leaving.
                MsgBox("ERROR AL EJECUTAR LA CONSULTA" & vbNewLine & ex.Message)
                Me.Cursor = Cursors.Default
                cadenaselect = ""
                cadena1CPED = ""
                USUARIO = ""
                cliente = ""
                SUBCLIENTE = ""
                CATEGORIA2 = ""
                USUARIO2 = ""
                clientecoma = ""
                SUBCLIENTECOMA = ""
                USUARIOCOMA = ""
                CATEGORIA = ""
                DPTOCOMA = ""
                EMPRESA = ""
                DELEGACIONCOMA = ""
                EMPRESA3 = ""
                DELEGACION2 = ""
                DPTO2 = ""

                ConnectionDB.Close()
                Exit Sub
            End Try
            ' indexCP ends at the last column handled, and contacolum counts the ticked grouping
            ' boxes. With only Cliente ticked: column 0 is Cliente, 1 Estado, 2 Total, and 3 to 33
            ' are days 1 to 31. So indexCP ends at 33, and the raw cliente column at 34 is hidden.
            Dim indexCP As Integer = -1
            Dim contacolum As Integer = 0
            If EMPRESA3 <> "" Then
                indexCP = indexCP + 1
                DataGridViewCPET.Columns(indexCP).HeaderText = "Empresa"
                DataGridViewCPET.Columns(indexCP).Width = 80
                contacolum = contacolum + 1


            End If
            If DELEGACION2 <> "" Then
                indexCP = indexCP + 1
                DataGridViewCPET.Columns(indexCP).HeaderText = "Centro"
                DataGridViewCPET.Columns(indexCP).Width = 80
                contacolum = contacolum + 1


            End If
            If DPTO2 <> "" Then
                indexCP = indexCP + 1
                DataGridViewCPET.Columns(indexCP).HeaderText = "Dpto"
                DataGridViewCPET.Columns(indexCP).Width = 100
                contacolum = contacolum + 1


            End If
            If cliente <> "" Then
                indexCP = indexCP + 1
                DataGridViewCPET.Columns(indexCP).HeaderText = "Cliente"
                DataGridViewCPET.Columns(indexCP).Width = 160
                contacolum = contacolum + 1

            End If

            If SUBCLIENTE <> "" Then
                indexCP = indexCP + 1
                DataGridViewCPET.Columns(indexCP).HeaderText = "Subcliente"
                DataGridViewCPET.Columns(indexCP).Width = 150
                contacolum = contacolum + 1

            End If
            If CATEGORIA2 <> "" Then
                indexCP = indexCP + 1
                DataGridViewCPET.Columns(indexCP).HeaderText = "Categoría"
                DataGridViewCPET.Columns(indexCP).Width = 120
                contacolum = contacolum + 1

            End If
            If USUARIO <> "" Then
                indexCP = indexCP + 1
                DataGridViewCPET.Columns(indexCP).HeaderText = "Usuario"
                DataGridViewCPET.Columns(indexCP).Width = 100
                contacolum = contacolum + 1
            End If

            'fin

            indexCP = indexCP + 1
            ' Estado always sits at index contacolum and Total at contacolum + 1, whatever boxes
            ' are ticked.
            DataGridViewCPET.Columns(indexCP).HeaderText = "Estado"
            DataGridViewCPET.Columns(indexCP).Width = 80
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "Total"
            DataGridViewCPET.Columns(indexCP).Width = 90

            ' Thirty-one day headers follow, each the plain day number, so indexCP finishes at
            ' contacolum + 32.
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "1"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "2"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "3"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "4"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "5"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "6"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "7"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "8"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "9"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "10"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "11"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "12"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "13"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "14"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "15"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "16"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "17"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "18"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "19"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "20"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "21"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "22"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "23"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "24"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "25"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "26"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "27"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "28"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "29"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "30"
            indexCP = indexCP + 1
            DataGridViewCPET.Columns(indexCP).HeaderText = "31"


            ' Each ticked box added exactly one raw column after the days, so hiding contacolum
            ' columns past indexCP hides exactly those columns. They stay in the table for the
            ' code-to-name lookups below.
            Dim indexOculta As Integer = indexCP
            For contaOculta As Integer = 1 To contacolum

                indexOculta = indexOculta + 1
                DataGridViewCPET.Columns(indexOculta).Visible = False

            Next
            DataGridViewCPET.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Starting at contacolum + 2 skips Estado and Total, so only the day columns are
            ' narrowed.
            For INDEX = contacolum + 2 To indexCP
                DataGridViewCPET.Columns(INDEX).Width = 45
            Next

            ' Right-aligns Estado, Total and every day column.
            For INDEX = contacolum To indexCP
                DataGridViewCPET.Columns(INDEX).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next

            ' Indexes 0 to indexCP are exactly the shown columns, so only visible headers turn
            ' orange.
            For INDEX2 = 0 To indexCP



                DataGridViewCPET.Columns(INDEX2).HeaderCell.Style.BackColor = System.Drawing.Color.Orange


            Next
            ' For each row, adds the Total cell's own '0' placeholder and every non-null day cell,
            ' then writes the sum back into the total column. Example: a row with 2 on day 3 and 1
            ' on day 15, other days NULL, gets 0 + 2 + 1 = 3.
            Dim total1 As Decimal
            For Each row3 As DataGridViewRow In DataGridViewCPET.Rows
                For indeX4 = contacolum + 1 To indexCP
                    If Not (row3.Cells(indeX4).Value Is DBNull.Value) Then


                        total1 += row3.Cells(indeX4).Value

                    End If


                Next

                row3.Cells("total").Value = total1

                ' Assigning Nothing to a Decimal sets it to 0, so the next row's sum starts fresh.
                total1 = Nothing


            Next


            If CheckBoxdpto.Checked = True Or DPTO2 <> "" Then


                For Each CAMPO As DataGridViewRow In DataGridViewCPET.Rows

                    ' Department names come from the hidden IDDPTO code. Any code not listed
                    ' leaves the DPTO placeholder empty.
                    If CAMPO.Cells("iddpto").Value = 1 Then
                        CAMPO.Cells("dpto").Value = "Sala"

                    End If
                    If CAMPO.Cells("iddpto").Value = 2 Then
                        CAMPO.Cells("dpto").Value = "Cocina"

                    End If
                    If CAMPO.Cells("iddpto").Value = 3 Then
                        CAMPO.Cells("dpto").Value = "Pisos"

                    End If
                    If CAMPO.Cells("iddpto").Value = 4 Then
                        CAMPO.Cells("dpto").Value = "Botones/Recepcion"

                    End If
                    If CAMPO.Cells("iddpto").Value = 6 Then
                        CAMPO.Cells("dpto").Value = "Azafata"

                    End If
                    If CAMPO.Cells("iddpto").Value = 5 Then
                        CAMPO.Cells("dpto").Value = "Mantenimiento"

                    End If

                Next
            End If

            If CheckBoxempresa.Checked = True Or EMPRESA3 <> "" Then


                For Each CAMPO As DataGridViewRow In DataGridViewCPET.Rows

                    ' Company codes 1, 3, 4, 5 and 6 write a name into the EMP placeholder. Other
                    ' codes leave it empty.
                    If CAMPO.Cells("empresa").Value = 1 Then
                        CAMPO.Cells("emp").Value = "ETT"

                    End If

                    If CAMPO.Cells("empresa").Value = 5 Then
                        CAMPO.Cells("emp").Value = "EVVOMEX"

                    End If

                    If CAMPO.Cells("empresa").Value = 3 Then
                        CAMPO.Cells("emp").Value = "OUTSOURCING"

                    End If
                    If CAMPO.Cells("empresa").Value = 4 Then
                        CAMPO.Cells("emp").Value = "EDUCA"

                    End If
                    If CAMPO.Cells("empresa").Value = 6 Then
                        CAMPO.Cells("emp").Value = "GALVONOR"

                    End If


                Next
            End If


            If CheckBoxdelegacion.Checked = True Or DELEGACION2 <> "" Then


                For Each CAMPO As DataGridViewRow In DataGridViewCPET.Rows

                    ' Centre codes map to city names in CENT. Codes not listed leave it empty.
                    If CAMPO.Cells("CENTRO").Value = 1 Then
                        CAMPO.Cells("cent").Value = "Madrid"

                    End If
                    If CAMPO.Cells("CENTRO").Value = 2 Then
                        CAMPO.Cells("cent").Value = "Málaga"

                    End If
                    If CAMPO.Cells("CENTRO").Value = 3 Then
                        CAMPO.Cells("cent").Value = "Sevilla"

                    End If
                    If CAMPO.Cells("CENTRO").Value = 19 Then
                        CAMPO.Cells("cent").Value = "Guadalajara"

                    End If


                    If CAMPO.Cells("CENTRO").Value = 46 Then
                        CAMPO.Cells("cent").Value = "Valencia"

                    End If

                    If CAMPO.Cells("CENTRO").Value = 8 Then
                        CAMPO.Cells("cent").Value = "Barcelona"

                    End If

                Next
            End If
            ' cadenaselect and cadena1CPED are form fields, so clearing them keeps the next click
            ' from inheriting them. The others are locals of this handler.
            cadenaselect = ""
            cadena1CPED = ""
            USUARIO = ""
            cliente = ""
            SUBCLIENTE = ""
            CATEGORIA2 = ""
            USUARIO2 = ""
            clientecoma = ""
            SUBCLIENTECOMA = ""
            USUARIOCOMA = ""
            CATEGORIA = ""
            DPTOCOMA = ""
            EMPRESA = ""
            DELEGACIONCOMA = ""
            EMPRESA3 = ""
            DELEGACION2 = ""
            DPTO2 = ""

            ConnectionDB.Close()

            Me.Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' The year box shows the current year as its text, and the previous, current and next years
    ''' are added to its list. The month box is set to the current month's name, which is one of the
    ''' names the query code matches.
    ''' </summary>
    Private Sub ControlPedidos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim mesactual As Integer
        Dim Anoactual As Integer
        mesactual = DateAndTime.Month(Now)
        Anoactual = DateAndTime.Year((Now))

        ComboBoxaño.Text = Anoactual
        ComboBoxaño.Items.Add(Anoactual - 1)
        ComboBoxaño.Items.Add(Anoactual)
        ComboBoxaño.Items.Add(Anoactual + 1)


        ' mesactual is 1 to 12, so exactly one case matches. The names must match the month cases
        ' in Button1_Click, or the report falls back to the whole year.
        Select Case (mesactual)
            Case "1"
                ComboBoxmes.Text = "ENERO"

            Case "2"
                ComboBoxmes.Text = "FEBRERO"

            Case "3"
                ComboBoxmes.Text = "MARZO"


            Case "4"
                ComboBoxmes.Text = "ABRIL"
            Case "5"
                ComboBoxmes.Text = "MAYO"

            Case "6"
                ComboBoxmes.Text = "JUNIO"

            Case "7"
                ComboBoxmes.Text = "JULIO"


            Case "8"
                ComboBoxmes.Text = "AGOSTO"

            Case "9"
                ComboBoxmes.Text = "SEPTIEMBRE"

            Case "10"
                ComboBoxmes.Text = "OCTUBRE"


            Case "11"
                ComboBoxmes.Text = "NOVIEMBRE"

            Case "12"
                ComboBoxmes.Text = "DICIEMBRE"

        End Select

    End Sub

    Private Sub DataGridViewCPET_MouseUp(sender As Object, e As MouseEventArgs) Handles DataGridViewCPET.MouseUp
        Dim des As Double

        Try
            For Each celda As DataGridViewCell In DataGridViewCPET.SelectedCells
                If Not celda.Value Is DBNull.Value Then
                    des += Convert.ToDouble(celda.Value)
                End If
            Next
            Labelcptot.Text = des.ToString

        Catch ex As Exception
            Labelcptot.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Copies the visible grid columns into a new worksheet: headers in row 7 from column A, data
    ''' from row 8, the Label6 title in D3 and the logo at the top left. Excel is made visible only
    ''' at the end, so the user sees the finished sheet. The local references are set to Nothing
    ''' without closing Excel, which stays open for the user.
    ''' </summary>
    Private Sub PictureBox2expy_Click(sender As Object, e As EventArgs) Handles PictureBox2expy.Click
        Me.Cursor = Cursors.WaitCursor
        ' se efectua la exportacion de datos a hoja de calculo de excel
        Dim AppExcel As Excel.Application
        Dim libroTrabajo As Excel.Workbook
        Dim hojaTrabajo As Excel.Worksheet
        AppExcel = New Excel.Application
        libroTrabajo = AppExcel.Workbooks.Add
        hojaTrabajo = libroTrabajo.Worksheets.Add()


        ' Counts include hidden columns. Both loops below skip them by checking Visible on each
        ' column.
        Dim numColumnas = DataGridViewCPET.ColumnCount

        Dim numFilas = DataGridViewCPET.RowCount

        Dim columnasEsc As Integer = 1
        Dim FilasEsc As Integer


        ' columnasEsc advances only for visible columns, so the hidden raw columns leave no gap
        ' between sheet headers.
        For i As Integer = 1 To numColumnas



            'CARGA NOMBRE DE COLUMNA

            If DataGridViewCPET.Columns(i - 1).Visible = True Then
                hojaTrabajo.Cells(7, columnasEsc) = DataGridViewCPET.Columns(i - 1).HeaderText.ToString
                hojaTrabajo.Cells(7, columnasEsc).Interior.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightSeaGreen)
                hojaTrabajo.Cells(7, columnasEsc).Font.Bold = True

                columnasEsc += 1

            End If
        Next

        FilasEsc = 1
        ' FilasEsc counts sheet columns here and restarts at 1 for each grid row, so values line
        ' up under the headers above. Grid row j goes to sheet row j + 8, directly below the
        ' header row.
        For j As Integer = 0 To numFilas - 1
            For k As Integer = 0 To numColumnas - 1
                If DataGridViewCPET.Columns(k).Visible = True Then

                    hojaTrabajo.Cells(j + 8, FilasEsc) = DataGridViewCPET.Rows(j).Cells(k).Value
                    FilasEsc = FilasEsc + 1
                End If
            Next k
            FilasEsc = 1

        Next j


        hojaTrabajo.Rows(7).Font.Bold = 1
        hojaTrabajo.Rows(7).HorizontalAlignment = 3


        ' AutoFit runs after the data is written, so widths fit both headers and values. It runs
        ' before the title goes into D3.
        hojaTrabajo.Columns.AutoFit()

        'linea --> OBTENER LOGO DE JPG DEL RECURSOS

        Dim DX As Double = hojaTrabajo.Cells(1, 1).Offset(0, 1).Left - hojaTrabajo.Cells(1, 1).Left
        Dim WidthImg As Single = hojaTrabajo.Cells(1, 1).Left + (DX / 2) - 120
        If (WidthImg < 1) Then
            WidthImg = 1
        End If
        Dim DY As Double = hojaTrabajo.Cells(1, 1).Offset(1, 0).Top - hojaTrabajo.Cells(1, 1).Top
        Dim HeightImg As Single = hojaTrabajo.Cells(1, 1).Top + (DY / 2) - 77.5
        If (HeightImg < 1) Then
            HeightImg = 1
        End If

        ' The title cell gets large bold text without wrapping, so a long title spills across the
        ' empty cells to its right.
        With hojaTrabajo.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False

        End With

        hojaTrabajo.Cells(3, 4).value = Label6.Text
        ' AddPicture takes a file path, so the logo is first saved to a file in the temporary
        ' folder, overwriting any earlier copy.
        Dim RutaFichero As String = System.IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        My.Resources.logopegatina2.Save(RutaFichero)
        ' The logo is placed by fixed coordinates, 5 points from the top left, and sized 100 by 50
        ' points. It does not depend on the cell layout.
        hojaTrabajo.Shapes.AddPicture(RutaFichero, MsoTriState.msoCTrue, MsoTriState.msoCTrue, 5, 5, 100, 50)
        ' The sheet is shown only after all cells, the title and the logo are in place.
        AppExcel.Application.Visible = True

        hojaTrabajo = Nothing
        libroTrabajo = Nothing
        AppExcel = Nothing
        Me.Cursor = Cursors.Default
    End Sub


End Class
