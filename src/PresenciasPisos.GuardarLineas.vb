' Saves the edited lines of the first grid as rows of PISOS for the request identified by ResID,
' then reloads the second grid and the total labels from the database. A single button handler
' checks each grid row in turn and then computes its weights. It inserts the row, marks the
' request, and for unit "800" also writes a row to no3001.dbo.vacaciones. Form-level state ties
' the steps together: ResID, VarLinea, NOMBREACCESO, ContratoBus, IDTrabajadorBus, anovacas and
' Varobserva. Any validation failure stops the whole pass, and rows already inserted earlier in
' the same pass stay in the database.
Imports System.Data.SqlClient
Partial Public Class PresenciasPisos
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3PREP.Click

        Me.Cursor = Cursors.WaitCursor
        Dim spChequeaFecha, fnova As DateTime
        Dim Rsw As Integer = 1
        ' One timestamp is taken before the loop, so every row inserted in this pass, and its
        ' vacaciones entry, share the same FECHA.
        fnova = DateTime.Now
        Dim yy1 As MsgBoxResult

        ' A single connection serves every query in the handler; the outer Finally closes it on
        ' every exit path, including the early Exit Sub calls.
        Dim Conndispo As New SqlConnection(CadenaConexionPrivavia)
        Try
        Conndispo.Open()
        ' anovacas is not cleared per row: it keeps its last value into later rows until another
        ' "800" row sets it or a "702", "716" or "801" row resets it, and it is written to
        ' anovacaciones on every insert.
        anovacas = ""
        ' Validation and insertion are interleaved per row, so a failing row N leaves rows 0 to
        ' N-1 already saved.
        For sk = 0 To DataGridView1PREP.Rows.Count - 1

            ' A "800" row with a non-empty quantity below "2" is rejected and the whole save
            ' stops.
            If DataGridView1PREP.Rows(sk).Cells("utunitario").Value = "800" And DataGridView1PREP.Rows(sk).Cells("cantidad").Value < "2" And DataGridView1PREP.Rows(sk).Cells("cantidad").Value <> "" Then
                MsgBox("Las horas no son las del contrato")
                Conndispo.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' A "800" row with a quantity must carry exactly four characters in observaciones, the
            ' year that later goes to vaejercicio.
            If DataGridView1PREP.Rows(sk).Cells("utunitario").Value = "800" And (DataGridView1PREP.Rows(sk).Cells("observaciones").Value = "" Or DataGridView1PREP.Rows(sk).Cells("observaciones").Value Is Nothing Or Len(DataGridView1PREP.Rows(sk).Cells("observaciones").Value) <> 4) And DataGridView1PREP.Rows(sk).Cells("cantidad").Value <> "" Then
                MsgBox("Fata poner año de las vacaciones en observaciones (ejemplo: 2021)")
                Conndispo.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' A year other than the current one needs confirmation: No stops the save, while Yes
            ' keeps the typed year in anovacas and Varobserva.
            If DataGridView1PREP.Rows(sk).Cells("utunitario").Value = "800" And DataGridView1PREP.Rows(sk).Cells("observaciones").Value <> Convert.ToString(Year(Date.Now)) And DataGridView1PREP.Rows(sk).Cells("cantidad").Value <> "" Then
                yy1 = MsgBox("¿seguro que este es el año que quieres poner?", vbCritical + vbYesNo)
                If yy1 = MsgBoxResult.No Then
                    Conndispo.Close()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else
                    anovacas = DataGridView1PREP.Rows(sk).Cells("observaciones").Value
                    Varobserva = DataGridView1PREP.Rows(sk).Cells("observaciones").Value
                End If
            End If
            If DataGridView1PREP.Rows(sk).Cells("utunitario").Value = "800" And DataGridView1PREP.Rows(sk).Cells("observaciones").Value = Convert.ToString(Year(Date.Now)) And DataGridView1PREP.Rows(sk).Cells("cantidad").Value <> "" Then
                anovacas = DataGridView1PREP.Rows(sk).Cells("observaciones").Value
                Varobserva = DataGridView1PREP.Rows(sk).Cells("observaciones").Value
            End If

            ' A "702" row with a quantity above "0" cannot have empty observaciones.
            If DataGridView1PREP.Rows(sk).Cells("utunitario").Value = "702" And (DataGridView1PREP.Rows(sk).Cells("observaciones").Value = "" Or DataGridView1PREP.Rows(sk).Cells("observaciones").Value Is Nothing) And DataGridView1PREP.Rows(sk).Cells("cantidad").Value > "0" Then
                MsgBox("Fata poner las habitaciones en el cartel (ejemplo: 102,105)")
                Conndispo.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' Len of a Nothing cell is 0, so the character check below is skipped for empty
            ' observaciones.
            Dim cont1 As Integer = Len(DataGridView1PREP.Rows(sk).Cells("observaciones").Value)
            ' For units "702", "716" and "801", observaciones may hold only digits and commas, so
            ' "101,210,315" passes and "101-210" stops the save at the "-".
            If (DataGridView1PREP.Rows(sk).Cells("utunitario").Value = "702" Or DataGridView1PREP.Rows(sk).Cells("utunitario").Value = "716" Or DataGridView1PREP.Rows(sk).Cells("utunitario").Value = "801") And DataGridView1PREP.Rows(sk).Cells("cantidad").Value > "0" Then
                ' comprobamos que solo sean numeros y comas en los carteles
                anovacas = ""
                If cont1 > 0 Then
                    For i = 1 To cont1
                        Dim caracter As Object = Mid(DataGridView1PREP.Rows(sk).Cells("observaciones").Value, i, 1)
                        If (caracter < "0" Or caracter > "9") And caracter <> "," Then
                            MsgBox("No has metidos las observaciones correctamente, hay que ponerlo en este formato:" & vbCrLf &
                               "101,210,315")
                            Conndispo.Close()
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Next
                End If
            End If
            'insertamos en pisos
            If DataGridView1PREP.Rows(sk).Selected = True Or DataGridView1PREP.Rows(sk).Cells("Cantidad").Value > "0" Then
                ' Reached for rows that are selected or have a quantity above "0". Rows with
                ' neither are skipped without being saved.
                Dim cat = Trim(DataGridView1PREP.Rows(sk).Cells("vunombre").Value)
                Dim ccc = Trim(DataGridView1PREP.Rows(sk).Cells("utunitario").Value)
                ' Varobserva is overwritten here from the row, so the year stored by the earlier
                ' checks only survives when it matches this cell.
                Varobserva = Trim(DataGridView1PREP.Rows(sk).Cells("observaciones").Value)


                ' A selected row without a quantity ends the whole save: the second grid is
                ' reloaded with the lines already stored for the request, and nothing after this
                ' row is processed.
                If DataGridView1PREP.Rows(sk).Cells("Cantidad").Value = "" Or DataGridView1PREP.Rows(sk).Cells("Cantidad").Value Is Nothing Then
                    MsgBox("No hay cantidad en la secección")

                    DataGridView2PREP.Columns.Clear()
                    'cargamos los trabajos anteriores
                    Dim dgcPrd As New SqlCommand("Select distinct  vunombre, pisos.HABITACIONES, horaspisos,habitacion,pisos.OBSERVACIONES, idpeticion, idpisos, [utporindemn] as ratio,utporinc,pisos.IDLABOR as Labor

                    From PRIVAVIA.DBO.PISOS INNER Join no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo inner join
		            PRIVAVIA.DBO.RESTAURACION  on PRIVAVIA.DBO.PISOS.IDPETICION = PRIVAVIA.DBO.RESTAURACION.ID
		            inner join [no3001].[dbo].[ucentr] on utcliente = IDCLIENTE and pisos.IDLABOR = utunitario and utempresa = RESTAURACION.EMPRESA 
                    
		            and utcencli = RESTAURACION.IDSUBCLIENTE
		            Where idpeticion = @idpeticion
                    order by vunombre", Conndispo)
                    ' This reload joins ucentr without the utffinal, centro and categoria filters
                    ' that the reload at the end of the handler applies.
                    dgcPrd.Parameters.AddWithValue("@idpeticion", Trim(ResID))

                    Dim dpcPrd As New SqlDataAdapter(dgcPrd)
                    Dim dtbcPrd As New DataTable
                    dpcPrd.Fill(dtbcPrd)
                    DataGridView2PREP.DataSource = dtbcPrd
                    ' celda2 is inserted as column 0, so the query columns shift by one: 1
                    ' vunombre, 2 HABITACIONES, 3 horaspisos, 4 habitacion, 5 OBSERVACIONES, and 6
                    ' to 10 idpeticion, idpisos, ratio, utporinc and Labor, which are hidden.
                    DataGridView2PREP.Columns.Insert(0, celda2)

                    'Boton Eliminar
                    DataGridView2PREP.Columns(1).HeaderText = "Trabajo"
                    DataGridView2PREP.Columns(1).Width = 200
                    DataGridView2PREP.Columns(2).HeaderText = "Hbta"
                    DataGridView2PREP.Columns(2).Width = 40
                    DataGridView2PREP.Columns(3).HeaderText = "Horas"
                    DataGridView2PREP.Columns(3).Width = 50
                    DataGridView2PREP.Columns(4).HeaderText = "Habit"
                    DataGridView2PREP.Columns(4).Width = 50
                    DataGridView2PREP.Columns(5).HeaderText = "Observaciones"
                    DataGridView2PREP.Columns(5).Width = 190
                    DataGridView2PREP.Columns(6).Visible = False
                    DataGridView2PREP.Columns(7).Visible = False
                    DataGridView2PREP.Columns(8).Visible = False
                    DataGridView2PREP.Columns(9).Visible = False
                    DataGridView2PREP.Columns(10).Visible = False

                    Dim fontPrd As New DataGridViewCellStyle
                    fontPrd.Font = New Font("Courier", 6.5, FontStyle.Regular)
                    DataGridView2PREP.Columns(1).DefaultCellStyle = fontPrd
                    'cambiamos color de la campa de la primera columna
                    DataGridView2PREP.Columns(0).HeaderCell.Style.BackColor = Color.Orange
                    DataGridView2PREP.Columns(1).HeaderCell.Style.BackColor = Color.Orange
                    DataGridView2PREP.Columns(2).HeaderCell.Style.BackColor = Color.Orange
                    DataGridView2PREP.Columns(3).HeaderCell.Style.BackColor = Color.Orange
                    DataGridView2PREP.Columns(4).HeaderCell.Style.BackColor = Color.Orange
                    DataGridView2PREP.Columns(5).HeaderCell.Style.BackColor = Color.Orange

                    ' Cells holding "0" are drawn in white. horaspisos is only checked when
                    ' HABITACIONES is not DBNull.
                    For Each dRwPrd As DataGridViewRow In DataGridView2PREP.Rows
                        If Not dRwPrd.Cells("HABITACIONES").Value Is System.DBNull.Value Then
                            If dRwPrd.Cells("HABITACIONES").Value = "0" Then
                                dRwPrd.Cells("HABITACIONES").Style.ForeColor = Color.White
                            End If
                            If Not dRwPrd.Cells("horaspisos").Value Is System.DBNull.Value Then
                                If dRwPrd.Cells("horaspisos").Value = "0" Then
                                    dRwPrd.Cells("horaspisos").Style.ForeColor = Color.White
                                End If
                            End If
                        End If
                    Next
                    Conndispo.Close()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                ' The quantity text is parsed with the current culture, so a cell that is not
                ' numeric throws here.
                Dim cif As Decimal = Convert.ToDecimal(DataGridView1PREP.Rows(sk).Cells("Cantidad").Value)
                Dim cpd As Decimal
                cpd = 0
                ' vutipo decides the split below: "V" puts the quantity in HABITACIONES, any other
                ' value puts it in HORASPISOS.
                Dim cvs = DataGridView1PREP.Rows(sk).Cells("vutipo").Value
                'conseguimos el ratio (66666)
                VarRatio = Convert.ToDecimal(DataGridView1PREP.Rows(sk).Cells("utporindemn").Value)
                'Conseguimos los datos basicos para buscar el ratio
                Dim dgcVCD As New SqlCommand("SELECT idcliente,idsubcliente,empresa,centro
                FROM  restauracion
                WHERE id = @id ", Conndispo)
                dgcVCD.Parameters.AddWithValue("@id", Trim(ResID))
                Dim dtcVCD As New SqlDataAdapter(dgcVCD)
                Dim dtbcVCD As New DataTable
                dtcVCD.Fill(dtbcVCD)
                Dim IDCliente, IDSubcliente, Empresa, Centro As Object
                If dtbcVCD.Rows.Count > 0 Then
                    IDCliente = Convert.ToString(dtbcVCD.Rows(0).Item("idcliente"))
                    IDSubcliente = Convert.ToString(dtbcVCD.Rows(0).Item("idsubcliente"))
                    Empresa = Convert.ToString(dtbcVCD.Rows(0).Item("empresa"))
                    Centro = Convert.ToString(dtbcVCD.Rows(0).Item("centro"))

                    ' sacamos el ratio
                    Dim dgc As New SqlCommand("SELECT ucentr.utporinc
                FROM  [no3001].[dbo].ucentr 
                WHERE (ucentr.utempresa = @empresa) and utcliente = @cliente 
                and ucentr.utcencli = @subcliente and utcentro = @centro           
                and (utunitario = @unitario) ", Conndispo)
                    dgc.Parameters.AddWithValue("@empresa", Convert.ToString(Empresa))
                    dgc.Parameters.AddWithValue("@cliente", Convert.ToString(IDCliente))
                    dgc.Parameters.AddWithValue("@subcliente", Convert.ToString(IDSubcliente))
                    dgc.Parameters.AddWithValue("@centro", Convert.ToString(Centro))
                    dgc.Parameters.AddWithValue("@unitario", ccc)
                    Dim dtc As New SqlDataAdapter(dgc)
                    Dim dtbc As New DataTable
                    dtc.Fill(dtbc)
                    If dtbc.Rows.Count > 0 Then
                        ' The value passes through a string before being stored in the Decimal
                        ' cpd, so it is parsed back with the current culture.
                        cpd = Convert.ToString(dtbc.Rows(0).Item("utporinc"))
                    Else
                        If cpd = 0 Then
                            cpd = 1
                        End If
                    End If

                Else
                    ' Reached when the request id has no row in restauracion; the save stops at
                    ' this row.
                    MsgBox("Error al sacar los datos basicos de la petición")
                    Conndispo.Close()
                    Me.Cursor = Cursors.Default
                    Exit Sub

                End If

                Dim vcva As Decimal
                Dim vcvmt As Decimal
                vcva = 0
                vcvmt = 0
                ' For example cif = 3 with vutipo "V" gives vcva = 3 and vcvmt = 0; with any other
                ' vutipo it gives vcva = 0 and vcvmt = 3.
                If cvs = "V" Then
                    vcva = cif
                    vcvmt = 0
                Else
                    vcva = 0
                    vcvmt = cif
                End If

                'buscamos el idpisos
                Dim dgcd As New SqlCommand(" SELECT ISNULL(MAX(IDpisos), 0) IDpisos FROM PISOS", Conndispo)
                Dim dad As New SqlDataAdapter(dgcd)
                Dim dtatd As New DataTable
                dad.Fill(dtatd)
                Dim idd As Integer = Convert.ToString(dtatd.Rows(0).Item("IDpisos"))
                idd = idd + 1
                'obtenemos el peso actual y total
                Dim pa As Decimal
                Dim pta As Decimal
                ' pa is quantity times weight: cif = 3 and cpd = 1.5 give pa = 4.5.
                pa = Decimal.Multiply(cif, cpd)

                If VarRatio = 0 Then
                    MsgBox("Falta en ese concepto el ratio del hotel, hay que hablar con Julián para que lo incluya")
                    Conndispo.Close()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                If cvs = "V" Then
                    ' For "V" rows the total is 8 × pa ÷ VarRatio: pa = 4.5 and VarRatio = 16 give
                    ' 2.25. Other rows take the quantity itself as the total.
                    pta = Decimal.Divide(Decimal.Multiply(8, pa), VarRatio)
                Else
                    pta = vcvmt
                End If
                ' Format returns text that is converted back to Decimal, which rounds to two
                ' decimals: 2.256 becomes 2.26.
                pta = Format(pta, "#0.00")

                ' Ratio para el cartel de coordinacion
                Dim retVal As String

                ' The ratio shown in Label5PREP is stored with a dot instead of a comma: "1,25"
                ' becomes "1.25". It is written to RATIO and also kept in VarRatioCartel2.
                retVal = Replace(Label5PREP.Text, ",", ".")

                VarRatioCartel2 = retVal


                'Ponemos N en limpacrist to en caso de alguno y en case alguna nueva linea de limpacrist
                Dim vliCR
                ' Codes are compared as strings, which for three-digit codes orders them the same
                ' way as numbers. Codes "800" to "850" get CONCILIADO "S", except "807" and
                ' everything outside that range, which get "N".
                If ccc >= "800" And ccc <= "850" Then
                    If ccc <> "807" Then
                        vliCR = "S"
                    Else
                        vliCR = "N"
                    End If
                Else
                    vliCR = "N"
                End If

                'Primero comparamos el importe para que si hay un concepto nuevo
                If pta = 0 And ccc >= "600" And ccc <= "799" Then
                    ' Reached when a code between "600" and "799" ends with a zero total. The save
                    ' stops before this row is inserted.
                    MsgBox("Falta algo en unitarios, hay que hablar con Julián para que lo incluya del " & ccc)
                    Conndispo.Close()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                '----------------------------------------------------------------

                'Insertamos en pisos

                Try
                    Dim dgcm As New SqlCommand("INSERT INTO PISOS (IDPISOS, FECHA,  USUARIO, IDLABOR,HABITACIONES, HORASPISOS,IDPETICION,
                                                    RATIO,PESO, PESOTOTAL,HORASTOTAL,observaciones,CONCILIADO,PLINEA,anovacaciones) 
                                                    VALUES(@idpisos, @fecha, @usuario,
                                                    @idlabor, @habitaciones, @param1, @idpeticion, @param5,
                                                    @param2 ,@param3,@param4, @observaciones, @conciliado, @plinea, @anovacaciones)", Conndispo)
                    ' SqlDataAdapter.Fill runs the INSERT command; since no rows are returned, the
                    ' table stays empty.
                    Dim dam As New SqlDataAdapter(dgcm)
                    Dim dtam As New DataTable

                    dgcm.Parameters.AddWithValue("@idpisos", idd)
                    ' FECHA is sent as the text form of the timestamp in the current culture, not
                    ' as a DateTime parameter.
                    dgcm.Parameters.AddWithValue("@fecha", CStr(fnova))
                    dgcm.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                    dgcm.Parameters.AddWithValue("@idlabor", ccc)
                    dgcm.Parameters.AddWithValue("@habitaciones", CStr(vcva))
                    dgcm.Parameters.AddWithValue("@idpeticion", ResID)
                    dgcm.Parameters.AddWithValue("@observaciones", Convert.ToString(Varobserva))
                    dgcm.Parameters.AddWithValue("@conciliado", Convert.ToString(vliCR))
                    dgcm.Parameters.AddWithValue("@plinea", VarLinea)
                    dgcm.Parameters.AddWithValue("@anovacaciones", Convert.ToString(anovacas))
                    ' Parameter mapping: HORASPISOS gets vcvmt, PESO gets cpd, PESOTOTAL gets pa,
                    ' HORASTOTAL gets pta, and RATIO gets the label text retVal.
                    dgcm.Parameters.AddWithValue("@param1", vcvmt)
                    dgcm.Parameters.AddWithValue("@param2", cpd)
                    dgcm.Parameters.AddWithValue("@param3", pa)
                    dgcm.Parameters.AddWithValue("@param4", pta)
                    dgcm.Parameters.AddWithValue("@param5", retVal)
                    dam.Fill(dtam)

                    ' update de status
                    Dim dgc0 As New SqlCommand("update restauracion set status = 'S' from restauracion
                                                    where id = @id", Conndispo)
                    dgc0.Parameters.AddWithValue("@id", ResID)

                    Dim dac0 As New SqlDataAdapter(dgc0)
                    Dim dtac0 As New DataTable
                    dac0.Fill(dtac0)

                Catch ex As Exception
                    ' Any exception from the insert or the status update shows this same message
                    ' and ends the save. Rows inserted before this one remain.
                    MsgBox("Ya has metido este tipo de trabajo, elimina el que esta si quieres meter alguna modificacion" & vbCrLf &
                           ex.Message)
                    Conndispo.Close()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try


                ' A "800" row also gets a one-day vacaciones entry: start and end are both fnova,
                ' the year is anovacas, and vadiascomputables is 1.
                If ccc = "800" Then
                    Try
                        Dim dgcm10 As New SqlCommand("INSERT INTO no3001.dbo.vacaciones (vaempresa,vacentro,vacontrato,vatrabajador,vafechainicio,vafechafin,vaejercicio,vadiascomputables) 
                                                    VALUES(@empresa, @centro, @contrato, @trabajador, @fecha, @fecha,
                                                    @ejercicio ,1)", Conndispo)
                        dgcm10.Parameters.AddWithValue("@empresa", Convert.ToString(Empresa))
                        dgcm10.Parameters.AddWithValue("@centro", Convert.ToString(Centro))
                        dgcm10.Parameters.AddWithValue("@contrato", Convert.ToString(ContratoBus))
                        dgcm10.Parameters.AddWithValue("@trabajador", Convert.ToString(IDTrabajadorBus))
                        dgcm10.Parameters.AddWithValue("@fecha", CStr(fnova))
                        dgcm10.Parameters.AddWithValue("@ejercicio", Convert.ToString(anovacas))
                        Dim dam10 As New SqlDataAdapter(dgcm10)
                        Dim dtam10 As New DataTable
                        dam10.Fill(dtam10)
                        ' The worker and contract are cleared only after the vacaciones insert
                        ' succeeds. A failure there shows a message and the loop goes on to the
                        ' next row.
                        IDTrabajadorBus = ""
                        ContratoBus = ""
                    Catch ex As Exception
                        MsgBox("Error al guardar las vacaciones" & vbCrLf & ex.Message)
                    End Try

                End If
            End If

        Next
        ' Both grids lose their columns here; only the second grid is rebuilt below.
        DataGridView2PREP.Columns.Clear()
        DataGridView1PREP.Columns.Clear()
        'Recargamos el data para ver los valores
        Dim dgc2 As New SqlCommand("Select distinct vunombre, pisos.HABITACIONES, horaspisos,habitacion,pisos.OBSERVACIONES, idpeticion, idpisos, [utporindemn] as ratio,utporinc,pisos.IDLABOR as Labor

                    From PRIVAVIA.DBO.PISOS INNER Join no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo inner join
		            PRIVAVIA.DBO.RESTAURACION  on PRIVAVIA.DBO.PISOS.IDPETICION = PRIVAVIA.DBO.RESTAURACION.ID
		            inner join [no3001].[dbo].[ucentr] on utcliente = IDCLIENTE and pisos.IDLABOR = utunitario and utempresa = RESTAURACION.EMPRESA
                    and [utffinal] is null and utcentro = centro  and utcategoria = IDCATEGORIA and utcencli = RESTAURACION.IDSUBCLIENTE
		            Where idpeticion = @idpeticion
                    order by vunombre", Conndispo)
        dgc2.Parameters.AddWithValue("@idpeticion", Trim(ResID))
        Dim dtc2 As New SqlDataAdapter(dgc2)
        Dim dtbc2 As New DataTable
        dtc2.Fill(dtbc2)
        DataGridView2PREP.DataSource = dtbc2
        ' The same column layout as above applies: celda2 at index 0 and the query columns from
        ' index 1.
        DataGridView2PREP.Columns.Insert(0, celda2)

        'Boton Eliminar
        DataGridView2PREP.Columns(1).HeaderText = "Trabajo"
        DataGridView2PREP.Columns(1).Width = 200
        DataGridView2PREP.Columns(2).HeaderText = "Hbta"
        DataGridView2PREP.Columns(2).Width = 40
        DataGridView2PREP.Columns(3).HeaderText = "Horas"
        DataGridView2PREP.Columns(3).Width = 50
        DataGridView2PREP.Columns(4).HeaderText = "Habit"
        DataGridView2PREP.Columns(4).Width = 50
        DataGridView2PREP.Columns(5).HeaderText = "Observaciones"
        DataGridView2PREP.Columns(5).Width = 190
        DataGridView2PREP.Columns(6).Visible = False
        DataGridView2PREP.Columns(7).Visible = False
        DataGridView2PREP.Columns(8).Visible = False
        DataGridView2PREP.Columns(9).Visible = False
        DataGridView2PREP.Columns(10).Visible = False

        Dim fontGrid As New DataGridViewCellStyle
        fontGrid.Font = New Font("Courier", 6.5, FontStyle.Regular)
        DataGridView2PREP.Columns(1).DefaultCellStyle = fontGrid
        'cambiamos color de la campa de la primera columna
        DataGridView2PREP.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2PREP.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2PREP.Columns(2).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2PREP.Columns(3).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2PREP.Columns(4).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2PREP.Columns(5).HeaderCell.Style.BackColor = Color.Orange

        For Each drw1 As DataGridViewRow In DataGridView2PREP.Rows
            If Not drw1.Cells("HABITACIONES").Value Is System.DBNull.Value Then
                If drw1.Cells("HABITACIONES").Value = "0" Then
                    drw1.Cells("HABITACIONES").Style.ForeColor = Color.White
                End If
                If Not drw1.Cells("horaspisos").Value Is System.DBNull.Value Then
                    If drw1.Cells("horaspisos").Value = "0" Then
                        drw1.Cells("horaspisos").Style.ForeColor = Color.White
                    End If
                End If
            End If
        Next

        ' SUM over the request's PISOS rows. With no rows every sum is NULL, the labels become
        ' empty strings, and converting HORASTOTAL to Decimal throws, which shows the message
        ' below.
        Dim dgc5 As New SqlCommand("Select sum(HABITACIONES) as totalHABITACIONES, sum(horaspisos) as totalhoraspisos
                                    , sum(PESOTOTAL) as PESOTOTAL, sum(HORASTOTAL) as HORASTOTAL
                                    From pisos  Where idpeticion = @idpeticion", Conndispo)
        dgc5.Parameters.AddWithValue("@idpeticion", Trim(ResID))
        Dim dac5 As New SqlDataAdapter(dgc5)
        Dim dtac5 As New DataTable
        Dim sumahoras As String = "0"
        Try
            dac5.Fill(dtac5)
            Label8PREP.Text = Convert.ToString(dtac5.Rows(0).Item("totalHABITACIONES"))
            Label6PREP.Text = Convert.ToString(dtac5.Rows(0).Item("totalhoraspisos"))
            Label24PREP.Text = Convert.ToString(dtac5.Rows(0).Item("PESOTOTAL"))
            ' The Decimal is stored in a String, so sumahoras holds text in the current culture's
            ' decimal format, for example "7,63".
            sumahoras = Convert.ToDecimal(dtac5.Rows(0).Item("HORASTOTAL"))
        Catch ex As Exception
            MsgBox("Dar a la tecla Intro antes de dar añadir ")
            Conndispo.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Label12PREP receives the unrounded total before the quarter-hour rounding below is
        ' applied.
        Label12PREP.Text = sumahoras
        If sumahoras > 0 Then
            Dim val111 As String
            val111 = sumahoras
            ' The total is split on the comma it is expected to contain. Without a decimal part,
            ' horas(1) throws and the empty Catch leaves parteDecimal as Nothing.
            Dim horas() As String = Split(val111, ",")
            Dim parteEntera As String = horas(0)
            Dim parteDecimal As Object
            Try
                parteDecimal = horas(1)
            Catch ex As Exception

            End Try

            ' The two digits after the comma are snapped to quarters: 00–20 become 0, 21–45 become
            ' 25, 46–70 become 50, 71–91 become 75, and 92–99 become 0 with one added to the
            ' integer part. So "7,63" gives 50, and "7,95" gives 8 and 0.
            If parteDecimal >= 0 And parteDecimal < 21 Then
                parteDecimal = 0
            End If
            If parteDecimal >= 21 And parteDecimal < 46 Then
                parteDecimal = 25
            End If
            If parteDecimal >= 46 And parteDecimal < 71 Then
                parteDecimal = 50
            End If
            ' 91 matches this range first and becomes 75, so the next check no longer applies to
            ' it.
            If parteDecimal >= 71 And parteDecimal <= 91 Then
                parteDecimal = 75
            End If
            If parteDecimal >= 91 And parteDecimal <= 99 Then
                parteDecimal = 0
                parteEntera = parteEntera + 1
            End If
            ' For example "7,63" produces res = "7.50" as text, with a dot as separator.
            Dim res As String = parteEntera & "." & parteDecimal

        End If
        ' Varobserva is cleared so that the next save does not carry over the last row's
        ' observations.
        Varobserva = ""

        Finally
        ' Runs after every Exit Sub inside the Try as well, so the connection is closed and the
        ' cursor is restored on all paths.
        Conndispo.Close()
        Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
