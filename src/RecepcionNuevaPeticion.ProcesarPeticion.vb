' Turns the client requests selected in DataGridViewPetCli into Restauracion records, closes them
' in PETICIONESCLIENTES and then refreshes the grid from the database. The grid is both the input
' and the output. Request fields come from the selected row, or from rows fetched by its
' PCIDPADRE2, and the refilled dt4Rp replaces those rows afterwards. For each request the order is
' a completed check, a lookup of related requests, and then, for each record, a MAX(ID) read, an
' INSERT and an UPDATE of the request. Every statement runs as its own command on the form's
' ConexionPrivavia, so an error that ends the click leaves the records already written in place.
' The substitution text boxes, NOMBREACCESO, VERSIONsgt and VarAcceso are read from the form and
' shape every record and the reload filter.
Imports System.Data.SqlClient
Partial Public Class RecepcionNuevaPeticion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Process button handler. After validation and a confirmation, it creates one Restauracion
    ''' record per unit and per day of each selected request and marks the request completed. It
    ''' then shows how many records were created and reloads the pending grid filtered by VarAcceso.
    ''' Every early exit restores the default cursor.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        'PROCESAR PETICIONES VALIDADAS ** BOTON PROCESAR PETICION
        If ComboBox4RNPE.Text <> "FIJO/DISCONTINUO" And ComboBox4RNPE.Text <> "SUSTITUCION" And ComboBox4RNPE.Text <> "TEMPORAL" Then
            ' The combo's text is compared, not a selected item, so anything typed into it other
            ' than these three values stops the click before any query runs. The multi-row path
            ' later overwrites this text with FIJO/DISCONTINUO, whichever of the three was chosen.
            MsgBox("Pon correctamente el tipo de contrato")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' ID2, DT4 and DT4URL are Object, so they keep the text that Trim or Convert.ToString
        ' gives them. DateDiff, Convert.ToDateTime and AddWithValue then work on that text, and
        ' the dates are parsed with the current culture.
        Dim dt, dt4, DT4URL, DT5, DT6, DT7, DT8, DT9, DT10, ID2 As Object
        Dim dt3 As DataTable
        Dim NumFilas As Integer
        Dim C1 As Integer
        Dim C2, C3, C4, C5, C6, C7, C8, C9, C10, C11, C12, C13, C14, C15, C16, C17, C18, C24, C19, C20, C21, C22, C23, ID1 As String
        Dim cadena As String
        Dim CAD4 As Integer
        Dim Cad5, Cad6, d4, d5, c100, c101 As Date
        Dim cant, cant2, cant3, C111 As Integer
        Dim FechadhasieteMax As Date
        Dim Fecha8 As DateTime
        Dim fecha7 As DateTime
        Dim WWW As String
        Dim total As Integer
        ' Total2 counts the selected rows, Total3 keeps the PCCANTIDAD of the last selected row
        ' read, and Total adds PCCANTIDAD over all of them. For two selected rows with quantities
        ' 2 and 3 that gives Total2 = 2, Total3 = 3 and Total = 5.
        Dim Total2, Total3 As Integer
        Dim textcont, DT4Electores, DT9Electores, DT15Electores, DT22Electores As String
        ' The *Electores and *Ele variables carry one request's fields from its grid row to the
        ' INSERT parameters. They are declared once for the whole method, and each selected row
        ' overwrites them before its own records are written.
        Dim DT5Electores, DT6Electores, DT7Electores, DT8Electores, DT10Electores, ID1Electores, DT8Ele2, idpeticion As String
        'VALIDAR QUE SE PUEDA PROCESAR

        Dim cont As Integer = 0
        ' cont is the number of selected rows, and it chooses between the bulk branch below and
        ' the Else branch.
        For I As Integer = 0 To DataGridViewPetCli.Rows.Count - 1
            If DataGridViewPetCli.Rows(I).Selected = True Then
                cont = cont + 1
            End If
        Next
        Dim C2Electores As String
        Dim DT3Electores As String
        Dim DT4Ele, DT5Ele, DT7Ele, DT8Ele, DT9Ele, DT10Ele As String
        ' DT6Ele is the only Decimal among these, so the PCHORAS text assigned to it is converted
        ' with the current culture. Where the comma is the decimal separator, "7,5" becomes 7.5.
        ' It is then bound as a decimal parameter, not as text.
        Dim DT6Ele As Decimal
        Total2 = 0
        Cad5 = "1/1/2921"
        Cad6 = "1/1/2021"
        C1 = 0
        Total3 = 0
        Total = 0
        C111 = 0
        ' C2Electores starts empty and is not touched again until the reload, where it receives
        ' the PCTIPOCAT clause chosen by VarAcceso.
        C2Electores = ""
        If cont > 0 Then
            Dim respuesta2
            'COMO ESTO ES UN AJUESTE SE PROCESA DIRECTAMENTE SIN MIRAR EL TIPO DE CONTRATO.
            respuesta2 = MsgBox("Se van a procesar todas las peticiones como fijos/discontinuos", MsgBoxStyle.YesNo, "ESTAS SEGUR@ ?")
            ' Nothing is written before this confirmation.
            If respuesta2 = MsgBoxResult.Yes Then
                ' The wait cursor is set only after the answer, so the confirmation is shown with
                ' the normal cursor.
                Me.Cursor = Cursors.WaitCursor

                'COMPROBAR QUE NO ESTE TODO CANCELADO O ANULADO

                For tota = 0 To DataGridViewPetCli.Rows.Count - 1
                    ' Every selected request is checked before any record is created. A single one
                    ' already flagged PCCOMPLETADA = 'S' stops the whole click, so a request
                    ' completed since the grid was loaded is not processed again.
                    If DataGridViewPetCli.Rows(tota).Selected = True Then
                        ' idpeticion is the trimmed IDPETCLI text of the row, and AddWithValue
                        ' binds it below as a string parameter.
                        idpeticion = Trim(DataGridViewPetCli.Rows(tota).Cells("IDPETCLI").Value)

                        Dim cmdprNtCh As New SqlCommand(" SELECT * FROM PETICIONESCLIENTES where PCCOMPLETADA = 'S'
                        and IDPETCLI = @idpetcli", ConexionPrivavia)
                        cmdprNtCh.Parameters.AddWithValue("@idpetcli", idpeticion)
                        Dim adtprNtCh As New SqlDataAdapter(cmdprNtCh)
                        Dim dtprNtCh As New DataTable
                        Try
                            ' Fill opens ConexionPrivavia when it is closed and closes it again
                            ' afterwards, so no explicit Open is needed. The INSERT and UPDATE
                            ' commands further down also run through Fill and return no rows.
                            adtprNtCh.Fill(dtprNtCh)
                        Catch ex As Exception
                            MsgBox("No se ha podido obtener las presencias de la petición del cliente", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' Any row returned here means the request already carries PCCOMPLETADA =
                        ' 'S'. The message speaks of cancellation, but this is the same flag the
                        ' UPDATE statements below set when a request is processed.
                        If dtprNtCh.Rows.Count > 0 Then
                            MsgBox("Petición cancelada o anulada por el cliente", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If
                Next

                For conta = 0 To DataGridViewPetCli.Rows.Count - 1
                    If DataGridViewPetCli.Rows(conta).Selected = True Then
                        ' Trim turns the quantity cell into text, which is then converted to
                        ' Integer, so a non-numeric quantity raises an exception before anything
                        ' is written. Total2 counts the selected rows.
                        Total3 = Trim(DataGridViewPetCli.Rows(conta).Cells("PCCANTIDAD").Value)
                        Total2 = Total2 + 1
                        Total = Total + Total3
                    End If
                Next
                If Total2 = 0 Then
                    MsgBox("Ninguna petición seleccionada", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                'TODO PUESTO COMO FIJO / DISCONTINUO
                ComboBox4RNPE.Text = "FIJO/DISCONTINUO"
                ' Only the grid cells and the combo box change here. The inserts below write
                ' TIPOCONTRATO as the literal 'PRESENCIA SIN', and no PETICIONESCLIENTES column is
                ' updated from this value.
                For i = 0 To DataGridViewPetCli.Rows.Count - 1
                    If DataGridViewPetCli.Rows(i).Selected = True Then
                        DataGridViewPetCli.Rows(i).Cells("PCTIPOCONTRATOSG").Value = "FIJO/DISCONTINUO"
                    End If
                Next

                Me.Cursor = Cursors.WaitCursor
                ' Rows are handled top to bottom. Each selected row is finished, with all its
                ' records inserted and flagged, before the next selected row is read.
                For I = 0 To DataGridViewPetCli.Rows.Count - 1
                    If DataGridViewPetCli.Rows(I).Selected = True Then
                        ' ID2 first holds the PCIDPADRE2 key for this lookup. The branch below
                        ' reuses it for PCIDCLIENTE before the insert.
                        ID2 = Trim(DataGridViewPetCli.Rows(I).Cells("PCIDPADRE2").Value)
                        'COMPROBAR CONTRATOS DEPENDIENTES DEL PADRE 2 SI SON DEL PADRE 2 QUE NO ESTEN SIN PROCESAR
                        Dim cmdPc As New SqlCommand(" SELECT * FROM PETICIONESCLIENTES  where PCTIPOCONTRATO = 'C'
                        and PCIDPADRE2 = @idpadre2", ConexionPrivavia)
                        ' The lookup matches on PCIDPADRE2, so it returns every 'C' request that
                        ' shares this row's parent, including this request if it is a 'C' request
                        ' with that parent. The branch below depends only on whether any row came
                        ' back.
                        cmdPc.Parameters.AddWithValue("@idpadre2", ID2)
                        Dim adt As New SqlDataAdapter(cmdPc)
                        Dim dtATeC As New DataTable
                        Try
                            adt.Fill(dtATeC)
                        Catch ex As Exception
                            MsgBox("No se ha podido obtener las presencias de la petición del cliente", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        'CONTRATO INDEPENDIENTE COMPLETO (PERO LA PETICION DEL CLIENTE NO ESTA TOTALMENTE VALIDADA PUES HAY MAS DE UNO COBIERTO
                        If dtATeC.Rows.Count = 0 Then
                            'COMO ESTE CONTRATO DEPENDE DE LA PEICION DEL CLIENTE SE VAN A BUSCAR LAS PETICIONES COMPLETAS DE LA PCLIENTE PARA SER NUMERO 
                            'DE CONTRATOS QUE CUMPLAN ESAS PETICIONES DE CLIENTE VALIDADAS.
                            For JI = 0 To dtATeC.Rows.Count - 1
                                NumFilas = Convert.ToInt32(dtATeC.Rows(JI)("PCCANTIDAD"))
                                textcont = Convert.ToString(dtATeC.Rows(JI)("PCTIPOCONTRATOSG"))
                                ID1Electores = Convert.ToString(dtATeC.Rows(JI)("IDPETCLI"))
                                ID2 = Convert.ToString(dtATeC.Rows(JI)("PCIDCLIENTE"))
                                DT4Electores = Convert.ToString(dtATeC.Rows(JI)("PCIDSUBCLIENTE"))
                                DT5Electores = Convert.ToString(dtATeC.Rows(JI)("PCEMPRESA"))
                                DT6Electores = Convert.ToString(dtATeC.Rows(JI)("PCIDCATEGORIA"))
                                DT7Electores = Convert.ToString(dtATeC.Rows(JI)("PCCENTRO"))
                                DT8Electores = Convert.ToString(dtATeC.Rows(JI)("PCOBSERVACIONES"))
                                DT9Electores = Convert.ToString(dtATeC.Rows(JI)("PCLIENTE"))
                                DT10Electores = Convert.ToString(dtATeC.Rows(JI)("PCSUBCLIENTE"))
                                DT3Electores = Convert.ToString(dtATeC.Rows(JI)("PCCATEGORIA"))
                                DT4Ele = Convert.ToString(dtATeC.Rows(JI)("PCHORAENTRADA"))
                                DT5Ele = Convert.ToString(dtATeC.Rows(JI)("PCHORASALIDA"))
                                DT6Ele = Convert.ToString(dtATeC.Rows(JI)("PCHORAS"))
                                DT7Ele = Convert.ToString(dtATeC.Rows(JI)("PCUBICACION"))
                                DT8Ele = Convert.ToString(dtATeC.Rows(JI)("PCGRUPO"))
                                DT9Ele = Convert.ToString(dtATeC.Rows(JI)("PCPROYECTO"))
                                DT10Ele = Convert.ToString(dtATeC.Rows(JI)("PCTIPOCAT"))
                                DT4 = Convert.ToString(dtATeC.Rows(JI)("pcfechainicio"))
                                DT4URL = Convert.ToString(dtATeC.Rows(JI)("pcfechafin"))
                                Dim cadena23 As Decimal = Convert.ToString(dtATeC.Rows(JI)("PCHORAS"))
                                c23 = Convert.ToString(dtATeC.Rows(JI)("PCNOMBRESUS"))
                                c24 = Convert.ToString(dtATeC.Rows(JI)("PCDNISUS"))
                                Dim c25 As String = Convert.ToString(dtATeC.Rows(JI)("PCSSSUS"))
                                Dim c26 As String = Convert.ToString(dtATeC.Rows(JI)("PCMOTIVOSUS"))
                                Dim c27 As String = Convert.ToString(dtATeC.Rows(JI)("PCIDPADRE2"))
                                Dim c28 As String
                                c28 = ""
                                Dim c29 As String
                                c29 = Convert.ToString(dtATeC.Rows(JI)("PCIMPREVISTO"))
                                Try
                                    c28 = Convert.ToString(dtATeC.Rows(JI)("PCIDEMP"))
                                Catch ex As Exception

                                End Try

                                For i2 = 1 To NumFilas
                                    Dim cmdIDmAx As New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
                                    Dim adtIDmAx As New SqlDataAdapter(cmdIDmAx)
                                    Dim dtIDmAx As New DataTable
                                    Try
                                        adtIDmAx.Fill(dtIDmAx)
                                    Catch ex As Exception
                                        MsgBox("No se ha podido crear la nueva ID", vbCritical)
                                        Me.Cursor = Cursors.Default
                                        Exit Sub
                                    End Try

                                    ID1 = Convert.ToString(dtIDmAx.Rows(0)("ID"))
                                    ID1 = ID1 + 1
                                    C1 = C1 + 1

                                    Dim cm As New SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
                                            IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, observaciones,CONFIRMADO,RESUELTA,
                                            MODIFICADA, CONTABILIZADA, TIPOCONTRATO, horas, EMPRESA, CENTRO,HORAENTRADA2, 
                                            HORASALIDA2,HORAS2, IDDPTO, PROYECTO,IDPETICIONCLIENTE,VERSION,pedidopor,idpadre2,SUSNOMBRE,SUSDNI,SUSSS,SUSMOTIVO,IMPREVISTO) 
                                            VALUES(@id,@fechainicio,@fechafin,@fecharecepcion,@horaentrada,
                                            @horasalida,@recibidopor,
                                            @idcliente,@idsubcliente,@idcategoria,@cliente,@subcliente,
                                            @categoria,@salon,@grupo,
                                            @observaciones,'N' ,'N','N','N','PRESENCIA SIN',
                                            @param1,@empresa,@centro,@horaentrada,
                                            @horasalida, @param1, @iddpto,
                                            @proyecto,@idpeticioncliente,@version,
                                            @pedidopor,@idpadre2,@susnombre,@susdni,@susss,@susmotivo,@imprevisto)", ConexionPrivavia)
                                    Dim adtCT As New SqlDataAdapter(cm)
                                    Dim dtCT As New DataTable
                                    cm.Parameters.AddWithValue("@param1", DT6Ele)
                                    cm.Parameters.AddWithValue("@id", ID1)
                                    cm.Parameters.AddWithValue("@fechainicio", DT4)
                                    cm.Parameters.AddWithValue("@fechafin", DT4URL)
                                    cm.Parameters.AddWithValue("@fecharecepcion", Trim(Now.Date))
                                    cm.Parameters.AddWithValue("@horaentrada", DT4Ele)
                                    cm.Parameters.AddWithValue("@horasalida", DT5Ele)
                                    cm.Parameters.AddWithValue("@recibidopor", Trim(NOMBREACCESO))
                                    cm.Parameters.AddWithValue("@idcliente", ID2)
                                    cm.Parameters.AddWithValue("@idsubcliente", DT4Electores)
                                    cm.Parameters.AddWithValue("@idcategoria", DT6Electores)
                                    cm.Parameters.AddWithValue("@cliente", DT9Electores)
                                    cm.Parameters.AddWithValue("@subcliente", DT10Electores)
                                    cm.Parameters.AddWithValue("@categoria", DT3Electores)
                                    cm.Parameters.AddWithValue("@salon", DT7Ele)
                                    cm.Parameters.AddWithValue("@grupo", DT8Ele)
                                    cm.Parameters.AddWithValue("@observaciones", DT8Electores)
                                    cm.Parameters.AddWithValue("@empresa", DT5Electores)
                                    cm.Parameters.AddWithValue("@centro", DT7Electores)
                                    cm.Parameters.AddWithValue("@iddpto", DT10Ele)
                                    cm.Parameters.AddWithValue("@proyecto", DT9Ele)
                                    cm.Parameters.AddWithValue("@idpeticioncliente", ID1Electores)
                                    cm.Parameters.AddWithValue("@version", VERSIONsgt)
                                    cm.Parameters.AddWithValue("@pedidopor", c28)
                                    cm.Parameters.AddWithValue("@idpadre2", c27)
                                    cm.Parameters.AddWithValue("@susnombre", TextBox2sus.Text)
                                    cm.Parameters.AddWithValue("@susdni", TextBox1sus.Text)
                                    cm.Parameters.AddWithValue("@susss", TextBox3sus.Text)
                                    cm.Parameters.AddWithValue("@susmotivo", TextBox4sus.Text)
                                    cm.Parameters.AddWithValue("@imprevisto", c29)
                                    Try
                                        adtCT.Fill(dtCT)
                                    Catch ex As Exception
                                        MsgBox("No se ha podido crear las presencias sin contrato" & ex.Message, vbCritical)
                                        Me.Cursor = Cursors.Default
                                        Exit Sub
                                    End Try

                                    'MARCAR LA PETICION DEL CLIENTE PORQ SI NO PUEDE HABER OTRAS PETICIONES DEL CLIENTE EN LA MISMA SEMANA QUE SE CUELAN AL SER ESSTA NO COMPLETADA
                                    Dim cmdUpdate As New SqlCommand("UPDATE PETICIONESCLIENTES SET PCCOMPLETADA = 'S',
                            PCIDRESTA = @idresta FROM [PETICIONESCLIENTES] where IDPETCLI = @idpetcli", ConexionPrivavia)
                                    cmdUpdate.Parameters.AddWithValue("@idresta", ID1)
                                    cmdUpdate.Parameters.AddWithValue("@idpetcli", ID1Electores)
                                    Dim adtCTUpdate As New SqlDataAdapter(cmdUpdate)
                                    Dim dtCTupdate As New DataTable
                                    Try
                                        adtCTUpdate.Fill(dtCTupdate)
                                    Catch ex As Exception
                                        MsgBox("No se ha podido procesar la peticion del cliente", vbCritical)
                                        Me.Cursor = Cursors.Default
                                        Exit Sub
                                    End Try
                                Next i2
                                'procesamos contratos dependientes ya que poniendo contrato dependiente se ha procesado de manera correcta
                                Dim cmdUpdateCD As New SqlCommand("UPDATE PETICIONESCLIENTES SET PCCOMPLETADA = 'S'
                            where PCIDPADRE2 = @idpadre2 and PCTIPOCONTRATO = 'C'", ConexionPrivavia)
                                cmdUpdateCD.Parameters.AddWithValue("@idpadre2", c27)
                                Dim adtCTUpdateCD As New SqlDataAdapter(cmdUpdateCD)
                                Dim dtCTupdateCD As New DataTable
                                Try
                                    adtCTUpdateCD.Fill(dtCTupdateCD)
                                Catch ex As Exception
                                    MsgBox("No se ha podido procesar la peticion del cliente", vbCritical)
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End Try
                            Next JI
                        Else
                            'OJO QUE SI VAMOS A DEJAR 10 E IR DE UNO EN UNO HAY QUE PERMITIR QUE ACTUALICE ESTOS CON LAS PETICIONES DE CLIENTE NO CUBIERTAS.
                            NumFilas = Trim(DataGridViewPetCli.Rows(I).Cells("PCCANTIDAD").Value)
                            ' All fields are read once from the grid row and reused for every unit
                            ' and day below. Trim turns each cell into text, so a NULL in a column
                            ' read without a guard raises an exception before any record for this
                            ' row is written.
                            ID1Electores = Trim(DataGridViewPetCli.Rows(I).Cells("IDPETCLI").Value)
                            textcont = Trim(DataGridViewPetCli.Rows(I).Cells("PCTIPOCONTRATOSG").Value)
                            ID2 = Trim(DataGridViewPetCli.Rows(I).Cells("PCIDCLIENTE").Value)
                            DT4Electores = Trim(DataGridViewPetCli.Rows(I).Cells("PCIDSUBCLIENTE").Value)
                            ' PCEMPRESA, PCCENTRO and the other id columns sit in hidden grid
                            ' columns, but they are read by name. The names in the reload SELECT
                            ' must keep matching these strings.
                            DT5Electores = Trim(DataGridViewPetCli.Rows(I).Cells("PCEMPRESA").Value)
                            DT6Electores = Trim(DataGridViewPetCli.Rows(I).Cells("PCIDCATEGORIA").Value)
                            DT7Electores = Trim(DataGridViewPetCli.Rows(I).Cells("PCCENTRO").Value)
                            DT8Electores = ""
                            ' Observaciones may be NULL, and is then written as an empty string.
                            If DataGridViewPetCli.Rows(I).Cells("PCOBSERVACIONES").Value Is System.DBNull.Value Then
                            Else
                                DT8Electores = Trim(DataGridViewPetCli.Rows(I).Cells("PCOBSERVACIONES").Value)
                            End If
                            DT9Electores = Trim(DataGridViewPetCli.Rows(I).Cells("PCLIENTE").Value)
                            DT10Electores = Trim(DataGridViewPetCli.Rows(I).Cells("PCSUBCLIENTE").Value)
                            DT3Electores = Trim(DataGridViewPetCli.Rows(I).Cells("PCCATEGORIA").Value)
                            DT4Ele = Trim(DataGridViewPetCli.Rows(I).Cells("PCHORAENTRADA").Value)
                            DT5Ele = Trim(DataGridViewPetCli.Rows(I).Cells("PCHORASALIDA").Value)
                            ' A PCHORAS value that the current culture cannot read as a number
                            ' throws here, before this request writes anything.
                            DT6Ele = Trim(DataGridViewPetCli.Rows(I).Cells("PCHORAS").Value)
                            DT7Ele = Trim(DataGridViewPetCli.Rows(I).Cells("PCUBICACION").Value)
                            DT8Ele2 = ""
                            DT9Ele = ""
                            If DataGridViewPetCli.Rows(I).Cells("PCGRUPO") Is System.DBNull.Value Then
                            Else
                                ' Converting a NULL cell value to String throws. The exception is
                                ' swallowed and the empty group set above is kept; the project
                                ' field below is handled the same way.
                                Try
                                    DT8Ele2 = Trim(DataGridViewPetCli.Rows(I).Cells("PCGRUPO").Value)
                                Catch ex As Exception

                                End Try
                            End If
                            If DataGridViewPetCli.Rows(I).Cells("PCPROYECTO") Is System.DBNull.Value Then
                            Else
                                Try
                                    DT9Ele = Trim(DataGridViewPetCli.Rows(I).Cells("PCPROYECTO").Value)
                                Catch ex As Exception
                                End Try
                            End If
                            DT10Ele = Trim(DataGridViewPetCli.Rows(I).Cells("PCTIPOCAT").Value)
                            ' The start and end dates stay as trimmed text in Object variables.
                            ' DateDiff and Convert.ToDateTime below parse them with the current
                            ' culture, so "03/06/2024" means 3 June only when that culture reads
                            ' the day first.
                            DT4 = Trim(DataGridViewPetCli.Rows(I).Cells("pcfechainicio").Value)
                            DT4URL = Trim(DataGridViewPetCli.Rows(I).Cells("pcfechafin").Value)
                            Dim cadena22 As Decimal = Trim(DataGridViewPetCli.Rows(I).Cells("PCHORAS").Value)
                            Dim c27 As String = ""

                            ' Any failure reading PCIDEMP is swallowed, and pedidopor is then
                            ' written as an empty string.
                            Try
                                c27 = Trim(DataGridViewPetCli.Rows(I).Cells("PCIDEMP").Value)
                            Catch ex As Exception

                            End Try
                            Dim c28 As String = Trim(DataGridViewPetCli.Rows(I).Cells("PCIMPREVISTO").Value)

                            ' One pass per unit requested. The completed flag is only set inside
                            ' this loop, so a quantity of 0 skips it and leaves the request
                            ' pending.
                            For J = 0 To NumFilas - 1
                                ' Days are counted inclusively: DateDiff gives the gap in days and
                                ' the +1 adds the start day. A Monday to Friday request gives 4 +
                                ' 1 = 5 records per unit, and with PCCANTIDAD 2 that is 10
                                ' records, so C1 grows by 10. An end date before the start date
                                ' gives zero or fewer days, so nothing is inserted and the request
                                ' is never marked completed.
                                DiasSemanal = DateDiff("d", DT4, DT4URL) + 1
                                ' d4 is reset to the start date on every pass, so each unit gets
                                ' its own full run of days. Mid keeps the first ten characters of
                                ' the date's text form to drop the time part. This relies on the
                                ' current culture writing dates as dd/MM/yyyy, which is ten
                                ' characters before the time.
                                d4 = Mid(Convert.ToDateTime(DT4), 1, 10)
                                For I2 = 1 To DiasSemanal
                                    ' The next ID is read as MAX(ID) plus one right before each
                                    ' insert. Records of one run get consecutive IDs because each
                                    ' insert lands before the next read. ID1 is a String, and
                                    ' adding 1 converts it to a number under late binding, so "41"
                                    ' + 1 gives 42.
                                    Dim cmdIDmAx As New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
                                    Dim adtIDmAx As New SqlDataAdapter(cmdIDmAx)
                                    Dim dtIDmAx As New DataTable
                                    Try
                                        adtIDmAx.Fill(dtIDmAx)
                                    Catch ex As Exception
                                        MsgBox("No se ha podido crear la nueva ID", vbCritical)
                                        Me.Cursor = Cursors.Default
                                        Exit Sub
                                    End Try
                                    ID1 = Convert.ToString(dtIDmAx.Rows(0)("ID"))
                                    ID1 = ID1 + 1
                                    ' C1 is incremented before the insert runs. If the insert
                                    ' fails, the method exits before the count is shown.
                                    C1 = C1 + 1
                                    ' New records start with CONFIRMADO, RESUELTA, MODIFICADA and
                                    ' CONTABILIZADA set to 'N', and TIPOCONTRATO fixed to
                                    ' 'PRESENCIA SIN'. HORAENTRADA2, HORASALIDA2 and HORAS2 reuse
                                    ' the @horaentrada, @horasalida and @param1 parameters, so the
                                    ' second set of times always equals the first. This insert
                                    ' writes no idpadre2 column.
                                    Dim cm As New SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
                                            IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, observaciones,CONFIRMADO,RESUELTA,
                                            MODIFICADA, CONTABILIZADA, TIPOCONTRATO, horas, EMPRESA, CENTRO,HORAENTRADA2, 
                                            HORASALIDA2,HORAS2, IDDPTO, PROYECTO,IDPETICIONCLIENTE,VERSION,pedidopor,SUSNOMBRE,SUSDNI,SUSSS,SUSMOTIVO,IMPREVISTO) 
                                            VALUES(@id,@fechainicio,@fechafin,@fecharecepcion,@horaentrada,
                                            @horasalida,@recibidopor,
                                            @idcliente,@idsubcliente,@idcategoria,@cliente,@subcliente,
                                            @categoria,@salon,@grupo,
                                            @observaciones,'N' ,'N','N','N','PRESENCIA SIN',
                                            @param1,@empresa,@centro,@horaentrada,
                                            @horasalida, @param1, @iddpto,@proyecto,
                                            @idpeticioncliente,@version,@pedidopor,@susnombre,@susdni,@susss,@susmotivo,@imprevisto)", ConexionPrivavia)
                                    ' Fill runs the INSERT and leaves dtCT empty. The adapter is
                                    ' used only to execute the statement.
                                    Dim adtCT As New SqlDataAdapter(cm)
                                    Dim dtCT As New DataTable
                                    cm.Parameters.AddWithValue("@param1", DT6Ele)
                                    cm.Parameters.AddWithValue("@id", ID1)
                                    ' Start and end are both the current day, so each record
                                    ' covers a single day of the request's range.
                                    cm.Parameters.AddWithValue("@fechainicio", CStr(d4))
                                    cm.Parameters.AddWithValue("@fechafin", CStr(d4))
                                    ' Now.Date has no time part, so VB's conversion inside Trim
                                    ' writes today's date alone, as text in the current culture's
                                    ' short date form.
                                    cm.Parameters.AddWithValue("@fecharecepcion", Trim(Now.Date))
                                    cm.Parameters.AddWithValue("@horaentrada", DT4Ele)
                                    cm.Parameters.AddWithValue("@horasalida", DT5Ele)
                                    ' Every record records NOMBREACCESO as the receiver, the same
                                    ' name the guard checkbox shows.
                                    cm.Parameters.AddWithValue("@recibidopor", Trim(NOMBREACCESO))
                                    cm.Parameters.AddWithValue("@idcliente", ID2)
                                    cm.Parameters.AddWithValue("@idsubcliente", DT4Electores)
                                    cm.Parameters.AddWithValue("@idcategoria", DT6Electores)
                                    cm.Parameters.AddWithValue("@cliente", DT9Electores)
                                    cm.Parameters.AddWithValue("@subcliente", DT10Electores)
                                    cm.Parameters.AddWithValue("@categoria", DT3Electores)
                                    cm.Parameters.AddWithValue("@salon", DT7Ele)
                                    cm.Parameters.AddWithValue("@grupo", DT8Ele2)
                                    cm.Parameters.AddWithValue("@observaciones", DT8Electores)
                                    cm.Parameters.AddWithValue("@empresa", DT5Electores)
                                    cm.Parameters.AddWithValue("@centro", DT7Electores)
                                    ' IDDPTO receives DT10Ele, which is the request's PCTIPOCAT.
                                    ' The reload filter below tests that same PCTIPOCAT column.
                                    cm.Parameters.AddWithValue("@iddpto", DT10Ele)
                                    cm.Parameters.AddWithValue("@proyecto", DT9Ele)
                                    ' IDPETICIONCLIENTE links each record back to its request by
                                    ' IDPETCLI, so all records created from one request share this
                                    ' value.
                                    cm.Parameters.AddWithValue("@idpeticioncliente", ID1Electores)
                                    cm.Parameters.AddWithValue("@version", VERSIONsgt)
                                    cm.Parameters.AddWithValue("@pedidopor", c27)
                                    ' The substitution fields come from the form's text boxes, not
                                    ' from the request row. Every record created in this click
                                    ' gets the same values, whichever request it belongs to.
                                    cm.Parameters.AddWithValue("@susnombre", TextBox2sus.Text)
                                    cm.Parameters.AddWithValue("@susdni", TextBox1sus.Text)
                                    cm.Parameters.AddWithValue("@susss", TextBox3sus.Text)
                                    cm.Parameters.AddWithValue("@susmotivo", TextBox4sus.Text)
                                    cm.Parameters.AddWithValue("@imprevisto", c28)
                                    Try
                                        adtCT.Fill(dtCT)
                                    Catch ex As Exception
                                        MsgBox("No se ha podido crear las presencias sin contrato" & ex.Message, vbCritical)
                                        Me.Cursor = Cursors.Default
                                        Exit Sub
                                    End Try

                                    'MARCAR LA PETICION DEL CLIENTE PORQ SI NO PUEDE HABER OTRAS PETICIONES DEL CLIENTE EN LA MISMA SEMANA QUE SE CUELAN AL SER ESSTA NO COMPLETADA
                                    Dim cmdUpdate As New SqlCommand("UPDATE PETICIONESCLIENTES SET PCCOMPLETADA = 'S',PCIDRESTA = @idresta FROM [PETICIONESCLIENTES] where IDPETCLI = @idpetcli", ConexionPrivavia)
                                    ' Each pass overwrites PCIDRESTA, so when the loops end it
                                    ' holds the ID of the last record created for the request.
                                    ' With PCCANTIDAD 2 over Monday to Friday and MAX(ID) at 41,
                                    ' the IDs are 42 to 51, and PCIDRESTA ends as 51.
                                    cmdUpdate.Parameters.AddWithValue("@idresta", ID1)
                                    cmdUpdate.Parameters.AddWithValue("@idpetcli", ID1Electores)
                                    Dim adtCTUpdate As New SqlDataAdapter(cmdUpdate)
                                    Dim dtCTupdate As New DataTable
                                    Try
                                        ' The request is flagged completed after its first record,
                                        ' but the loops keep running on values already read. The
                                        ' request therefore keeps receiving records until all its
                                        ' units and days are written.
                                        adtCTUpdate.Fill(dtCTupdate)
                                    Catch ex As Exception
                                        MsgBox("No se ha podido procesar la peticion del cliente", vbCritical)
                                        Me.Cursor = Cursors.Default
                                        Exit Sub
                                    End Try
                                    ' Advances one day through a dd/MM/yyyy string that is parsed
                                    ' back into the Date. The parse reads the day and month in the
                                    ' right order only when the current culture is day-first. The
                                    ' next line then strips the time again.
                                    d4 = d4.AddDays(1).ToString("dd/MM/yyyy")
                                    d4 = Mid(Convert.ToDateTime(d4), 1, 10)
                                Next I2
                            Next J
                        End If
                    End If
                Next I
                ' C1 is the total number of records inserted for all selected requests in this
                ' click.
                MsgBox("Se han creado " & C1 & "", MsgBoxStyle.Information)
                ' VarAcceso picks the PCTIPOCAT filter. "8" sees categories '1' and '2', "10" sees
                ' '1' and above, and any other value sees above '2'. Exactly one of the three
                ' conditions holds, so one clause is appended, built only from these fixed
                ' literals.
                If VarAcceso = "8" Then
                    ' C2Electores is still empty at this point, so each of the three checks takes
                    ' its first branch and sets the clause directly.
                    If C2Electores = "" Then
                        C2Electores = " and (PCTIPOCAT = '1' or PCTIPOCAT = '2')"
                    Else
                        C2Electores = C2Electores & " and (PCTIPOCAT = '1' or PCTIPOCAT = '2')"
                    End If
                End If
                If VarAcceso <> "8" And VarAcceso <> "10" Then
                    If C2Electores = "" Then
                        C2Electores = " and (PCTIPOCAT > '2')"
                    Else
                        C2Electores = C2Electores & " and (PCTIPOCAT > '2')"
                    End If
                End If
                If VarAcceso = "10" Then
                    If C2Electores = "" Then
                        C2Electores = " and (PCTIPOCAT >= '1')"
                    Else
                        C2Electores = C2Electores & " and (PCTIPOCAT >= '1')"
                    End If
                End If
                ' Reloads only validated, still pending 'C' requests, so the ones completed above
                ' drop out of the grid. The inner join on PCIDEMP also hides requests whose
                ' PCIDEMP matches no EMPLEADO row.
                Dim dt14 As New SqlCommand("SELECT 
            [IDPETCLI]
            ,[PCLIENTE]
            ,[PCSUBCLIENTE]
            ,[PCCATEGORIA]
            ,[PCFECHAINICIO]
            ,[PCFECHAFIN],[PCHORAENTRADA]
            ,[PCHORASALIDA]
            ,[PCHORAS],PCCANTIDAD
            ,[PCFECHA],[PCOBSERVACIONES],[PCCOMPLETADA],PCPROYECTO,[PCUBICACION]
            ,[PCGRUPO],[PCIDCLIENTE]
      ,[PCIDSUBCLIENTE]
      ,[PCCANTIDAD]
      ,[PCIDCATEGORIA],[PCEMPRESA]
      ,[PCCENTRO],NombreCompleto,[PCPAXRESUELTAS],PCTIPOCAT,NombreCompleto ,PCTIPOCONTRATOSG,PCNOMBRESUS,PCDNISUS,PCSSSUS,PCMOTIVOSUS,pcidpadre2,PCIMPREVISTO
        FROM EMPLEADO INNER JOIN
                         PETICIONESCLIENTES ON EMPLEADO.Id = PETICIONESCLIENTES.PCIDEMP where PCCOMPLETADA = 'N' 
        and PCVALIDADO = 'S' and PCTIPOCONTRATO = 'C'  " & C2Electores & "  
        ORDER BY PCFECHAINICIO ", ConexionPrivavia)
                Dim dt24 As New SqlDataAdapter(dt14)
                ' dt4Rp is the form-level table the grid shows. Clearing its rows first means Fill
                ' loads only the new result instead of adding it to the previous rows.
                dt4Rp.Rows.Clear()
                Try
                    dt24.Fill(dt4Rp)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                Dim total123 As Integer
                total123 = dt4Rp.Rows.Count
                ' Rebinding shows the reloaded rows. The FIJO/DISCONTINUO text written into the
                ' cells earlier is replaced by the stored PCTIPOCONTRATOSG of each row still
                ' pending.
                DataGridViewPetCli.DataSource = dt4Rp

                ' These indexes follow the order of the SELECT list above, where PCCANTIDAD and
                ' NombreCompleto each appear twice. For example, 22 is the first NombreCompleto
                ' shown as "Pedido por", 31 is pcidpadre2 and 32 is PCIMPREVISTO. Adding or moving
                ' a column in the query shifts every index here.
                DataGridViewPetCli.Columns(0).HeaderText = "Nº"
                DataGridViewPetCli.Columns(0).Width = 70
                DataGridViewPetCli.Columns(1).HeaderText = "Cliente"
                DataGridViewPetCli.Columns(1).Width = 180
                DataGridViewPetCli.Columns(2).HeaderText = "Subcliente"
                DataGridViewPetCli.Columns(2).Width = 180
                DataGridViewPetCli.Columns(3).HeaderText = "Categoria"
                DataGridViewPetCli.Columns(3).Width = 160
                DataGridViewPetCli.Columns(4).HeaderText = "Inicio"
                DataGridViewPetCli.Columns(4).Width = 80
                DataGridViewPetCli.Columns(5).HeaderText = "Fin"
                DataGridViewPetCli.Columns(5).Width = 80
                DataGridViewPetCli.Columns(6).HeaderText = "Entrada"
                DataGridViewPetCli.Columns(6).Width = 50
                DataGridViewPetCli.Columns(7).HeaderText = "Salida"
                DataGridViewPetCli.Columns(7).Width = 50
                DataGridViewPetCli.Columns(8).HeaderText = "Horas"
                DataGridViewPetCli.Columns(8).Width = 50
                ' Fill renames the second PCCANTIDAD in the SELECT to PCCANTIDAD1, so
                ' Cells("PCCANTIDAD") in the processing loops reads this column 9.
                DataGridViewPetCli.Columns(9).HeaderText = "Cant"
                DataGridViewPetCli.Columns(9).Width = 35
                DataGridViewPetCli.Columns(10).HeaderText = "Fecha Pet."
                DataGridViewPetCli.Columns(10).Width = 100
                DataGridViewPetCli.Columns(11).HeaderText = "Observaciones"
                DataGridViewPetCli.Columns(11).Width = 150
                DataGridViewPetCli.Columns(12).Visible = False
                DataGridViewPetCli.Columns(13).Visible = False
                DataGridViewPetCli.Columns(14).HeaderText = "Ubicación"
                DataGridViewPetCli.Columns(14).Width = 150
                DataGridViewPetCli.Columns(15).HeaderText = "Grupo"
                DataGridViewPetCli.Columns(15).Width = 150

                ' Columns 16 to 21 hold PCIDCLIENTE, PCIDSUBCLIENTE, the repeated quantity,
                ' PCIDCATEGORIA, PCEMPRESA and PCCENTRO. They are hidden, but the processing code
                ' reads several of them by name, so they must stay in the SELECT even though they
                ' are not shown.
                DataGridViewPetCli.Columns(16).Visible = False
                DataGridViewPetCli.Columns(17).Visible = False
                DataGridViewPetCli.Columns(18).Visible = False
                DataGridViewPetCli.Columns(19).Visible = False
                DataGridViewPetCli.Columns(20).Visible = False

                DataGridViewPetCli.Columns(21).Visible = False
                ' "Pedido por" is the NombreCompleto of the EMPLEADO row whose Id equals the
                ' request's PCIDEMP, taken from the inner join.
                DataGridViewPetCli.Columns(22).HeaderText = "Pedido por"
                DataGridViewPetCli.Columns(22).Width = 150

                DataGridViewPetCli.Columns(23).Visible = False
                DataGridViewPetCli.Columns(24).Visible = False
                DataGridViewPetCli.Columns(25).Visible = False
                DataGridViewPetCli.Columns(26).HeaderText = "Tipo petición"
                DataGridViewPetCli.Columns(26).Width = 100
                ' Columns 27 to 30 show the substitution data stored on each request. The records
                ' created above take theirs from the form's text boxes, so what the grid shows can
                ' differ from what was written.
                DataGridViewPetCli.Columns(27).HeaderText = "Nombre sustitución"
                DataGridViewPetCli.Columns(27).Width = 150
                DataGridViewPetCli.Columns(28).HeaderText = "DNI/NIE"
                DataGridViewPetCli.Columns(28).Width = 90
                DataGridViewPetCli.Columns(29).HeaderText = "SS"
                DataGridViewPetCli.Columns(29).Width = 100
                DataGridViewPetCli.Columns(30).HeaderText = "Motivo"
                DataGridViewPetCli.Columns(30).Width = 200

                DataGridViewPetCli.Columns(31).Visible = False
                DataGridViewPetCli.Columns(32).Visible = False
                ' Only columns 0 to 30 get the orange header; 31 and 32 are hidden.
                For I = 0 To 30
                    DataGridViewPetCli.Columns.Item(I).HeaderCell.Style.BackColor = Color.Orange
                Next
                Me.Cursor = Cursors.Default
                Total = 0
                Total3 = 0
                Total2 = 0
                C111 = 0
            Else
                ' Reached when the confirmation is declined; nothing has been written at this
                ' point.
                MsgBox("No se procesado nunguna peticion", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        Else
            'PODIS ELEGIR UNA A UNA LAS PETICIONES Y SE PROCESAR DIRECTAMENTE SIN MIRAR EL TIPO DE CONTRATO.


            For tota = 0 To DataGridViewPetCli.Rows.Count - 1
                If DataGridViewPetCli.Rows(tota).Selected = True Then
                    idpeticion = Trim(DataGridViewPetCli.Rows(tota).Cells("IDPETCLI").Value)

                    Dim cmdprNtCh As New SqlCommand(" SELECT * FROM PETICIONESCLIENTES where PCCOMPLETADA = 'S'
                    and IDPETCLI = @idpetcli", ConexionPrivavia)
                    cmdprNtCh.Parameters.AddWithValue("@idpetcli", idpeticion)
                    Dim adtprNtCh As New SqlDataAdapter(cmdprNtCh)
                    Dim dtprNtCh As New DataTable
                    Try
                        adtprNtCh.Fill(dtprNtCh)
                    Catch ex As Exception
                        MsgBox("No se ha podido obtener las presencias de la petición del cliente", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    If dtprNtCh.Rows.Count > 0 Then
                        MsgBox("Petición cancelada o anulada por el cliente", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
            Next

            ' Same quantity sum as the first branch. Afterwards Total3 holds the PCCANTIDAD of the
            ' selected row, and the loop over 'P' rows below uses it as its record count.
            For conta = 0 To DataGridViewPetCli.Rows.Count - 1
                If DataGridViewPetCli.Rows(conta).Selected = True Then
                    Total3 = Trim(DataGridViewPetCli.Rows(conta).Cells("PCCANTIDAD").Value)
                    Total2 = Total2 + 1
                    Total = Total + Total3
                End If
            Next
            If Total2 = 0 Then
                MsgBox("Ninguna petición seleccionada", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' More than one selected row ends the click, so this branch handles one request at a
            ' time.
            If Total2 > 1 Then
                MsgBox("Solo de una en una", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' This scan runs before the confirmation, so a request whose PCTIPOCONTRATOSG is
            ' SUSTITUCION is refused without any prompt.
            For conta = 0 To DataGridViewPetCli.Rows.Count - 1
                If DataGridViewPetCli.Rows(conta).Selected = True Then
                    Dim fffec2 As String
                    fffec2 = Trim(DataGridViewPetCli.Rows(conta).Cells("PCTIPOCONTRATOSG").Value)
                    If fffec2 = "SUSTITUCION" Then
                        C111 = C111 + 1
                    End If
                End If
            Next

            If C111 > 0 Then
                MsgBox("Se ha detectado que hay contrato de sistitución, estos hay que hacerlos directamente como contrato independiente", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' In this branch, declining skips only the inserts. The count message and the reload
            ' after this block still run, and they report 0 records.
            dt = MsgBox("Se van a generar las presencias y se va a comunicar al cliente que se estan procesando", MsgBoxStyle.YesNo, "¿Es correcto?")
            If dt = MsgBoxResult.Yes Then
                Me.Cursor = Cursors.WaitCursor

                For I = 0 To DataGridViewPetCli.Rows.Count - 1
                    If DataGridViewPetCli.Rows(I).Selected = True Then
                        ' ID2 first holds the row's PCIDPADRE2 and selects which 'P' requests are
                        ' looked up.
                        ID2 = Trim(DataGridViewPetCli.Rows(I).Cells("PCIDPADRE2").Value)

                        'COMPROBAR CONTRATOS DEPENDIENTES DEL PADRE 2 SI SON DEL PADRE 2 QUE NO ESTEN SIN PROCESAR
                        Dim cmdPc As New SqlCommand(" SELECT * FROM PETICIONESCLIENTES  where PCTIPOCONTRATO = 'P'
                    and PCIDPADRE2 = @idpadre2 order by pcfechainicio", ConexionPrivavia)
                        ' Here the lookup takes 'P' requests under the same PCIDPADRE2, ordered by
                        ' start date, so their records are created earliest first.
                        cmdPc.Parameters.AddWithValue("@idpadre2", ID2)
                        Dim adt As New SqlDataAdapter(cmdPc)
                        Dim dtATeC As New DataTable
                        Try
                            adt.Fill(dtATeC)
                        Catch ex As Exception
                            MsgBox("No se ha podido obtener las presencias de la petición del cliente", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' When 'P' rows exist, the records are built from their fields and not
                        ' from the selected grid row. When none exist, the Else part expands the
                        ' selected row day by day.
                        If dtATeC.Rows.Count > 0 Then
                            For JI = 0 To dtATeC.Rows.Count - 1
                                Dim h14 As Integer = Convert.ToInt32(dtATeC.Rows(JI)("PCCANTIDAD"))
                                Dim h15 As String = Convert.ToString(dtATeC.Rows(JI)("PCTIPOCONTRATOSG"))
                                Dim h16 As String = Convert.ToString(dtATeC.Rows(JI)("IDPETCLI"))
                                Dim h17 As String = Convert.ToString(dtATeC.Rows(JI)("PCIDCLIENTE"))
                                Dim h18 As String = Convert.ToString(dtATeC.Rows(JI)("PCIDSUBCLIENTE"))
                                Dim h19 As String = Convert.ToString(dtATeC.Rows(JI)("PCEMPRESA"))
                                Dim h20 As String = Convert.ToString(dtATeC.Rows(JI)("PCIDCATEGORIA"))
                                Dim h21 As String = Convert.ToString(dtATeC.Rows(JI)("PCCENTRO"))
                                Dim h22 As String = Convert.ToString(dtATeC.Rows(JI)("PCOBSERVACIONES"))
                                Dim h23 As String = Convert.ToString(dtATeC.Rows(JI)("PCLIENTE"))
                                Dim h24 As String = Convert.ToString(dtATeC.Rows(JI)("PCSUBCLIENTE"))
                                Dim h25 As String = Convert.ToString(dtATeC.Rows(JI)("PCCATEGORIA"))
                                Dim h26 As String = Convert.ToString(dtATeC.Rows(JI)("PCHORAENTRADA"))
                                Dim h27 As String = Convert.ToString(dtATeC.Rows(JI)("PCHORASALIDA"))
                                Dim h28 As Decimal = Convert.ToString(dtATeC.Rows(JI)("PCHORAS"))
                                Dim h29 As String = Convert.ToString(dtATeC.Rows(JI)("PCUBICACION"))
                                Dim h30 As String = Convert.ToString(dtATeC.Rows(JI)("PCGRUPO"))
                                Dim h31 As String = Convert.ToString(dtATeC.Rows(JI)("PCPROYECTO"))
                                Dim h32 As String = Convert.ToString(dtATeC.Rows(JI)("PCTIPOCAT"))
                                ' DT4 and DT4URL hold this 'P' row's own dates and are written
                                ' unchanged as the record's start and end. On this path one record
                                ' spans the whole range instead of one day.
                                DT4 = Convert.ToString(dtATeC.Rows(JI)("pcfechainicio"))
                                DT4URL = Convert.ToString(dtATeC.Rows(JI)("pcfechafin"))
                                Dim h33 As Decimal = Convert.ToString(dtATeC.Rows(JI)("PCHORAS"))

                                Dim c42 As String = Convert.ToString(dtATeC.Rows(JI)("PCNOMBRESUS"))
                                Dim c43 As String = Convert.ToString(dtATeC.Rows(JI)("PCDNISUS"))
                                Dim c44 As String = Convert.ToString(dtATeC.Rows(JI)("PCSSSUS"))
                                Dim c45 As String = Convert.ToString(dtATeC.Rows(JI)("PCMOTIVOSUS"))
                                Dim c46 As String = Convert.ToString(dtATeC.Rows(JI)("PCIDPADRE2"))
                                Dim c47 As String
                                c47 = ""
                                Dim c48 As String
                                c48 = Convert.ToString(dtATeC.Rows(JI)("PCIMPREVISTO"))

                                Try
                                    c47 = Convert.ToString(dtATeC.Rows(JI)("PCIDEMP"))
                                Catch ex As Exception

                                End Try
                                ' Each 'P' row gets Total3 records, where Total3 is the PCCANTIDAD
                                ' of the selected grid row. With a quantity of 3 and two 'P' rows,
                                ' six records are inserted and C1 grows by 6.
                                For i2 = 1 To Total3
                                    Dim cmdIDmAx As New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
                                    Dim adtIDmAx As New SqlDataAdapter(cmdIDmAx)
                                    Dim dtIDmAx As New DataTable
                                    Try
                                        adtIDmAx.Fill(dtIDmAx)
                                    Catch ex As Exception
                                        MsgBox("No se ha podido crear la nueva ID", vbCritical)
                                        Me.Cursor = Cursors.Default
                                        Exit Sub
                                    End Try

                                    ID1 = Convert.ToString(dtIDmAx.Rows(0)("ID"))
                                    ID1 = ID1 + 1
                                    C1 = C1 + 1

                                    Dim cm As New SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
                                            IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, observaciones,CONFIRMADO,RESUELTA,
                                            MODIFICADA, CONTABILIZADA, TIPOCONTRATO, horas, EMPRESA, CENTRO,HORAENTRADA2, 
                                            HORASALIDA2,HORAS2, IDDPTO, PROYECTO,IDPETICIONCLIENTE,VERSION,pedidopor,idpadre2,SUSNOMBRE,SUSDNI,SUSSS,SUSMOTIVO,IMPREVISTO) 
                                            VALUES(@id,@fechainicio,@fechafin,@fecharecepcion,@horaentrada,
                                            @horasalida,@recibidopor,
                                            @idcliente,@idsubcliente,@idcategoria,@cliente,@subcliente,
                                            @categoria,@salon,@grupo,
                                            @observaciones,'N' ,'N','N','N','PRESENCIA SIN',
                                            @param1,@empresa,@centro,@horaentrada,
                                            @horasalida, @param1, @iddpto,
                                            @proyecto,@idpeticioncliente,@version,
                                            @pedidopor,@idpadre2,@susnombre,@susdni,@susss,@susmotivo,@imprevisto)", ConexionPrivavia)
                                    Dim adtCT As New SqlDataAdapter(cm)
                                    Dim dtCT As New DataTable
                                    cm.Parameters.AddWithValue("@param1", h28)
                                    cm.Parameters.AddWithValue("@id", ID1)
                                    cm.Parameters.AddWithValue("@fechainicio", DT4)
                                    cm.Parameters.AddWithValue("@fechafin", DT4URL)
                                    cm.Parameters.AddWithValue("@fecharecepcion", Trim(Now.Date))
                                    cm.Parameters.AddWithValue("@horaentrada", h26)
                                    cm.Parameters.AddWithValue("@horasalida", h27)
                                    cm.Parameters.AddWithValue("@recibidopor", Trim(NOMBREACCESO))
                                    cm.Parameters.AddWithValue("@idcliente", h17)
                                    cm.Parameters.AddWithValue("@idsubcliente", h18)
                                    cm.Parameters.AddWithValue("@idcategoria", h20)
                                    cm.Parameters.AddWithValue("@cliente", h23)
                                    cm.Parameters.AddWithValue("@subcliente", h24)
                                    cm.Parameters.AddWithValue("@categoria", h25)
                                    cm.Parameters.AddWithValue("@salon", h29)
                                    cm.Parameters.AddWithValue("@grupo", h30)
                                    cm.Parameters.AddWithValue("@observaciones", h22)
                                    cm.Parameters.AddWithValue("@empresa", h19)
                                    cm.Parameters.AddWithValue("@centro", h21)
                                    cm.Parameters.AddWithValue("@iddpto", h32)
                                    cm.Parameters.AddWithValue("@proyecto", h31)
                                    ' IDPETICIONCLIENTE here is the IDPETCLI of the 'P' row, so
                                    ' these records point to that request, not to the selected 'C'
                                    ' row.
                                    cm.Parameters.AddWithValue("@idpeticioncliente", h16)
                                    cm.Parameters.AddWithValue("@version", VERSIONsgt)
                                    cm.Parameters.AddWithValue("@pedidopor", c47)
                                    ' This insert also writes idpadre2, the parent the rows share.
                                    ' The day-by-day inserts in the Else part do not.
                                    cm.Parameters.AddWithValue("@idpadre2", c46)
                                    cm.Parameters.AddWithValue("@susnombre", TextBox2sus.Text)
                                    cm.Parameters.AddWithValue("@susdni", TextBox1sus.Text)
                                    cm.Parameters.AddWithValue("@susss", TextBox3sus.Text)
                                    cm.Parameters.AddWithValue("@susmotivo", TextBox4sus.Text)
                                    cm.Parameters.AddWithValue("@imprevisto", c48)
                                    Try
                                        adtCT.Fill(dtCT)
                                    Catch ex As Exception
                                        MsgBox("No se ha podido crear las presencias sin contrato" & ex.Message, vbCritical)
                                        Me.Cursor = Cursors.Default
                                        Exit Sub
                                    End Try

                                    'MARCAR LA PETICION DEL CLIENTE PORQ SI NO PUEDE HABER OTRAS PETICIONES DEL CLIENTE EN LA MISMA SEMANA QUE SE CUELAN AL SER ESSTA NO COMPLETADA
                                    Dim cmdUpdate As New SqlCommand("UPDATE PETICIONESCLIENTES SET PCCOMPLETADA = 'S',
                                    PCIDRESTA = @idresta FROM [PETICIONESCLIENTES] where IDPETCLI = @idpetcli", ConexionPrivavia)
                                    cmdUpdate.Parameters.AddWithValue("@idresta", ID1)
                                    ' PCIDRESTA on the 'P' row ends as the ID of the last record
                                    ' created for it, and PCCOMPLETADA becomes 'S' at the first
                                    ' record.
                                    cmdUpdate.Parameters.AddWithValue("@idpetcli", h16)
                                    Dim adtCTUpdate As New SqlDataAdapter(cmdUpdate)
                                    Dim dtCTupdate As New DataTable
                                    Try
                                        adtCTUpdate.Fill(dtCTupdate)
                                    Catch ex As Exception
                                        MsgBox("No se ha podido procesar la peticion del cliente", vbCritical)
                                        Me.Cursor = Cursors.Default
                                        Exit Sub
                                    End Try
                                Next i2
                                'procesamos contratos dependientes ya que poniendo contrato dependiente se ha procesado de manera correcta
                                Dim cmdUpdateCD As New SqlCommand("UPDATE PETICIONESCLIENTES SET PCCOMPLETADA = 'S'
                                where PCIDPADRE2 = @idpadre2 and PCTIPOCONTRATO = 'C'", ConexionPrivavia)
                                ' After each 'P' row, every 'C' request with this PCIDPADRE2 is
                                ' flagged completed. The selected request is closed together with
                                ' the others that share the parent, even though no record created
                                ' here carries its IDPETCLI.
                                cmdUpdateCD.Parameters.AddWithValue("@idpadre2", c46)
                                Dim adtCTUpdateCD As New SqlDataAdapter(cmdUpdateCD)
                                Dim dtCTupdateCD As New DataTable
                                Try
                                    adtCTUpdateCD.Fill(dtCTupdateCD)
                                Catch ex As Exception
                                    MsgBox("No se ha podido procesar la peticion del cliente", vbCritical)
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End Try

                            Next JI
                        Else
                            'OJO QUE SI VAMOS A DEJAR 10 E IR DE UNO EN UNO HAY QUE PERMITIR QUE ACTUALICE ESTOS CON LAS PETICIONES DE CLIENTE NO CUBIERTAS.
                            NumFilas = Trim(DataGridViewPetCli.Rows(I).Cells("PCCANTIDAD").Value)
                            ' With no 'P' row for this parent, the selected row is expanded per
                            ' unit and per day, reading the same grid columns as the multi-row
                            ' branch.
                            ID1Electores = Trim(DataGridViewPetCli.Rows(I).Cells("IDPETCLI").Value)
                            textcont = Trim(DataGridViewPetCli.Rows(I).Cells("PCTIPOCONTRATOSG").Value)
                            ID2 = Trim(DataGridViewPetCli.Rows(I).Cells("PCIDCLIENTE").Value)
                            DT4Electores = Trim(DataGridViewPetCli.Rows(I).Cells("PCIDSUBCLIENTE").Value)
                            DT5Electores = Trim(DataGridViewPetCli.Rows(I).Cells("PCEMPRESA").Value)
                            DT6Electores = Trim(DataGridViewPetCli.Rows(I).Cells("PCIDCATEGORIA").Value)
                            DT7Electores = Trim(DataGridViewPetCli.Rows(I).Cells("PCCENTRO").Value)
                            If DataGridViewPetCli.Rows(I).Cells("PCOBSERVACIONES").Value Is System.DBNull.Value Then
                                DT8Electores = ""
                            Else
                                DT8Electores = Trim(DataGridViewPetCli.Rows(I).Cells("PCOBSERVACIONES").Value)
                            End If
                            DT9Electores = Trim(DataGridViewPetCli.Rows(I).Cells("PCLIENTE").Value)
                            DT10Electores = Trim(DataGridViewPetCli.Rows(I).Cells("PCSUBCLIENTE").Value)
                            DT3Electores = Trim(DataGridViewPetCli.Rows(I).Cells("PCCATEGORIA").Value)
                            DT4Ele = Trim(DataGridViewPetCli.Rows(I).Cells("PCHORAENTRADA").Value)
                            DT5Ele = Trim(DataGridViewPetCli.Rows(I).Cells("PCHORASALIDA").Value)
                            DT6Ele = Trim(DataGridViewPetCli.Rows(I).Cells("PCHORAS").Value)
                            DT7Ele = Trim(DataGridViewPetCli.Rows(I).Cells("PCUBICACION").Value)
                            DT8Ele2 = ""
                            DT9Ele = ""
                            If DataGridViewPetCli.Rows(I).Cells("PCGRUPO") Is System.DBNull.Value Then
                            Else
                                Try
                                    DT8Ele2 = Trim(DataGridViewPetCli.Rows(I).Cells("PCGRUPO").Value)
                                Catch ex As Exception

                                End Try
                            End If
                            If DataGridViewPetCli.Rows(I).Cells("PCPROYECTO") Is System.DBNull.Value Then
                            Else
                                Try
                                    DT9Ele = Trim(DataGridViewPetCli.Rows(I).Cells("PCPROYECTO").Value)
                                Catch ex As Exception

                                End Try
                            End If
                            DT10Ele = Trim(DataGridViewPetCli.Rows(I).Cells("PCTIPOCAT").Value)
                            DT4 = Trim(DataGridViewPetCli.Rows(I).Cells("pcfechainicio").Value)
                            DT4URL = Trim(DataGridViewPetCli.Rows(I).Cells("pcfechafin").Value)
                            Dim cadena12 As Decimal = Trim(DataGridViewPetCli.Rows(I).Cells("PCHORAS").Value)

                            Dim c42 As String
                            Dim c43 As String = Trim(DataGridViewPetCli.Rows(I).Cells("PCIMPREVISTO").Value)
                            c42 = ""
                            Try
                                c42 = Trim(DataGridViewPetCli.Rows(I).Cells("PCIDEMP").Value)
                            Catch ex As Exception

                            End Try

                            For J = 0 To NumFilas - 1
                                ' Same inclusive day count as above: DateDiff gives the gap and +1
                                ' adds the start day. d4 restarts at the start date for each unit,
                                ' and each record covers a single day.
                                DiasSemanal = DateDiff("d", DT4, DT4URL) + 1
                                d4 = Mid(Convert.ToDateTime(DT4), 1, 10)
                                For I2 = 1 To DiasSemanal
                                    Dim cmdIDmAx As New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
                                    Dim adtIDmAx As New SqlDataAdapter(cmdIDmAx)
                                    Dim dtIDmAx As New DataTable
                                    Try
                                        adtIDmAx.Fill(dtIDmAx)
                                    Catch ex As Exception
                                        MsgBox("No se ha podido crear la nueva ID", vbCritical)
                                        Me.Cursor = Cursors.Default
                                        Exit Sub
                                    End Try

                                    ID1 = Convert.ToString(dtIDmAx.Rows(0)("ID"))
                                    ID1 = ID1 + 1
                                    C1 = C1 + 1
                                    Dim cm As New SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
                                            IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, observaciones,CONFIRMADO,RESUELTA,
                                            MODIFICADA, CONTABILIZADA, TIPOCONTRATO, horas, EMPRESA, CENTRO,HORAENTRADA2, 
                                            HORASALIDA2,HORAS2, IDDPTO, PROYECTO,IDPETICIONCLIENTE,VERSION,pedidopor,SUSNOMBRE,SUSDNI,SUSSS,SUSMOTIVO,IMPREVISTO) 
                                            VALUES(@id,@fechainicio,@fechafin,@fecharecepcion,@horaentrada,
                                            @horasalida,@recibidopor,
                                            @idcliente,@idsubcliente,@idcategoria,@cliente,@subcliente,
                                            @categoria,@salon,@grupo,
                                            @observaciones,'N' ,'N','N','N','PRESENCIA SIN',
                                            @param1,@empresa,@centro,@horaentrada,
                                            @horasalida, @param1, @iddpto,@proyecto,
                                            @idpeticioncliente,@version,@pedidopor,@susnombre,@susdni,@susss,@susmotivo,@imprevisto)", ConexionPrivavia)
                                    Dim adtCT As New SqlDataAdapter(cm)
                                    Dim dtCT As New DataTable
                                    cm.Parameters.AddWithValue("@param1", DT6Ele)
                                    cm.Parameters.AddWithValue("@id", ID1)
                                    cm.Parameters.AddWithValue("@fechainicio", CStr(d4))
                                    cm.Parameters.AddWithValue("@fechafin", CStr(d4))
                                    cm.Parameters.AddWithValue("@fecharecepcion", Trim(Now.Date))
                                    cm.Parameters.AddWithValue("@horaentrada", DT4Ele)
                                    cm.Parameters.AddWithValue("@horasalida", DT5Ele)
                                    cm.Parameters.AddWithValue("@recibidopor", Trim(NOMBREACCESO))
                                    cm.Parameters.AddWithValue("@idcliente", ID2)
                                    cm.Parameters.AddWithValue("@idsubcliente", DT4Electores)
                                    cm.Parameters.AddWithValue("@idcategoria", DT6Electores)
                                    cm.Parameters.AddWithValue("@cliente", DT9Electores)
                                    cm.Parameters.AddWithValue("@subcliente", DT10Electores)
                                    cm.Parameters.AddWithValue("@categoria", DT3Electores)
                                    cm.Parameters.AddWithValue("@salon", DT7Ele)
                                    cm.Parameters.AddWithValue("@grupo", DT8Ele2)
                                    cm.Parameters.AddWithValue("@observaciones", DT8Electores)
                                    cm.Parameters.AddWithValue("@empresa", DT5Electores)
                                    cm.Parameters.AddWithValue("@centro", DT7Electores)
                                    cm.Parameters.AddWithValue("@iddpto", DT10Ele)
                                    cm.Parameters.AddWithValue("@proyecto", DT9Ele)
                                    cm.Parameters.AddWithValue("@idpeticioncliente", ID1Electores)
                                    cm.Parameters.AddWithValue("@version", VERSIONsgt)
                                    cm.Parameters.AddWithValue("@pedidopor", c42)
                                    cm.Parameters.AddWithValue("@susnombre", TextBox2sus.Text)
                                    cm.Parameters.AddWithValue("@susdni", TextBox1sus.Text)
                                    cm.Parameters.AddWithValue("@susss", TextBox3sus.Text)
                                    cm.Parameters.AddWithValue("@susmotivo", TextBox4sus.Text)
                                    cm.Parameters.AddWithValue("@imprevisto", c43)
                                    Try
                                        adtCT.Fill(dtCT)
                                    Catch ex As Exception
                                        MsgBox("No se ha podido crear las presencias sin contrato" & ex.Message, vbCritical)
                                        Me.Cursor = Cursors.Default
                                        Exit Sub
                                    End Try

                                    'MARCAR LA PETICION DEL CLIENTE PORQ SI NO PUEDE HABER OTRAS PETICIONES DEL CLIENTE EN LA MISMA SEMANA QUE SE CUELAN AL SER ESSTA NO COMPLETADA
                                    Dim cmdUpdate As New SqlCommand("UPDATE PETICIONESCLIENTES SET PCCOMPLETADA = 'S',PCIDRESTA = @idresta FROM [PETICIONESCLIENTES] where IDPETCLI = @idpetcli", ConexionPrivavia)
                                    cmdUpdate.Parameters.AddWithValue("@idresta", ID1)
                                    cmdUpdate.Parameters.AddWithValue("@idpetcli", ID1Electores)
                                    Dim adtCTUpdate As New SqlDataAdapter(cmdUpdate)
                                    Dim dtCTupdate As New DataTable
                                    Try
                                        adtCTUpdate.Fill(dtCTupdate)
                                    Catch ex As Exception
                                        MsgBox("No se ha podido procesar la peticion del cliente", vbCritical)
                                        Me.Cursor = Cursors.Default
                                        Exit Sub
                                    End Try

                                    d4 = d4.AddDays(1).ToString("dd/MM/yyyy")
                                    d4 = Mid(Convert.ToDateTime(d4), 1, 10)
                                Next I2
                            Next J
                        End If
                    End If
                Next I
            End If
            ' This is reached after either path and also after a declined confirmation. C1 counts
            ' only the INSERTs attempted in this click.
            MsgBox("Se han creado " & C1 & "", MsgBoxStyle.Information)
            ' The clause is rebuilt from empty, so exactly one PCTIPOCAT condition is appended, as
            ' in the first branch.
            C2Electores = ""
            If VarAcceso = "8" Then
                If C2Electores = "" Then
                    C2Electores = " and (PCTIPOCAT = '1' or PCTIPOCAT = '2')"
                Else
                    C2Electores = C2Electores & " and (PCTIPOCAT = '1' or PCTIPOCAT = '2')"
                End If
            End If
            If VarAcceso <> "8" And VarAcceso <> "10" Then
                If C2Electores = "" Then
                    C2Electores = " and (PCTIPOCAT > '2')"
                Else
                    C2Electores = C2Electores & " and (PCTIPOCAT > '2')"
                End If
            End If
            If VarAcceso = "10" Then
                If C2Electores = "" Then
                    C2Electores = " and (PCTIPOCAT >= '1')"
                Else
                    C2Electores = C2Electores & " and (PCTIPOCAT >= '1')"
                End If
            End If
            ' Same SELECT as the reload in the first branch. The column indexes below depend on
            ' its order, so the two query texts and both column layouts must change together.
            Dim dt14 As New SqlCommand("SELECT 
            [IDPETCLI]
            ,[PCLIENTE]
            ,[PCSUBCLIENTE]
            ,[PCCATEGORIA]
            ,[PCFECHAINICIO]
            ,[PCFECHAFIN],[PCHORAENTRADA]
            ,[PCHORASALIDA]
            ,[PCHORAS],PCCANTIDAD
            ,[PCFECHA],[PCOBSERVACIONES],[PCCOMPLETADA],PCPROYECTO,[PCUBICACION]
            ,[PCGRUPO],[PCIDCLIENTE]
      ,[PCIDSUBCLIENTE]
      ,[PCCANTIDAD]
      ,[PCIDCATEGORIA],[PCEMPRESA]
      ,[PCCENTRO],NombreCompleto,[PCPAXRESUELTAS],PCTIPOCAT,NombreCompleto ,PCTIPOCONTRATOSG,PCNOMBRESUS,PCDNISUS,PCSSSUS,PCMOTIVOSUS,pcidpadre2,PCIMPREVISTO
        FROM EMPLEADO INNER JOIN
                         PETICIONESCLIENTES ON EMPLEADO.Id = PETICIONESCLIENTES.PCIDEMP where PCCOMPLETADA = 'N' 
        and PCVALIDADO = 'S' and PCTIPOCONTRATO = 'C'  " & C2Electores & "  
        ORDER BY PCFECHAINICIO ", ConexionPrivavia)
            Dim dt24 As New SqlDataAdapter(dt14)
            Try
                dt24.Fill(dt4Rp)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            Dim total123 As Integer
            total123 = dt4Rp.Rows.Count
            ' Rebinding to dt4Rp shows the reloaded pending requests. The processed request drops
            ' out once it carries PCCOMPLETADA = 'S'.
            DataGridViewPetCli.DataSource = dt4Rp

            ' Same header, width and visibility layout as after the first branch's reload, applied
            ' to the same 33 columns.
            DataGridViewPetCli.Columns(0).HeaderText = "Nº"
            DataGridViewPetCli.Columns(0).Width = 70
            DataGridViewPetCli.Columns(1).HeaderText = "Cliente"
            DataGridViewPetCli.Columns(1).Width = 180
            DataGridViewPetCli.Columns(2).HeaderText = "Subcliente"
            DataGridViewPetCli.Columns(2).Width = 180
            DataGridViewPetCli.Columns(3).HeaderText = "Categoria"
            DataGridViewPetCli.Columns(3).Width = 160
            DataGridViewPetCli.Columns(4).HeaderText = "Inicio"
            DataGridViewPetCli.Columns(4).Width = 80
            DataGridViewPetCli.Columns(5).HeaderText = "Fin"
            DataGridViewPetCli.Columns(5).Width = 80
            DataGridViewPetCli.Columns(6).HeaderText = "Entrada"
            DataGridViewPetCli.Columns(6).Width = 50
            DataGridViewPetCli.Columns(7).HeaderText = "Salida"
            DataGridViewPetCli.Columns(7).Width = 50
            DataGridViewPetCli.Columns(8).HeaderText = "Horas"
            DataGridViewPetCli.Columns(8).Width = 50
            DataGridViewPetCli.Columns(9).HeaderText = "Cant"
            DataGridViewPetCli.Columns(9).Width = 35
            DataGridViewPetCli.Columns(10).HeaderText = "Fecha Pet."
            DataGridViewPetCli.Columns(10).Width = 100
            DataGridViewPetCli.Columns(11).HeaderText = "Observaciones"
            DataGridViewPetCli.Columns(11).Width = 150
            DataGridViewPetCli.Columns(12).Visible = False
            DataGridViewPetCli.Columns(13).Visible = False
            DataGridViewPetCli.Columns(14).HeaderText = "Ubicación"
            DataGridViewPetCli.Columns(14).Width = 150
            DataGridViewPetCli.Columns(15).HeaderText = "Grupo"
            DataGridViewPetCli.Columns(15).Width = 150

            DataGridViewPetCli.Columns(16).Visible = False
            DataGridViewPetCli.Columns(17).Visible = False
            DataGridViewPetCli.Columns(18).Visible = False
            DataGridViewPetCli.Columns(19).Visible = False
            DataGridViewPetCli.Columns(20).Visible = False

            DataGridViewPetCli.Columns(21).Visible = False
            DataGridViewPetCli.Columns(22).HeaderText = "Pedido por"
            DataGridViewPetCli.Columns(22).Width = 150

            DataGridViewPetCli.Columns(23).Visible = False
            DataGridViewPetCli.Columns(24).Visible = False
            DataGridViewPetCli.Columns(25).Visible = False
            DataGridViewPetCli.Columns(26).HeaderText = "Tipo petición"
            DataGridViewPetCli.Columns(26).Width = 100
            DataGridViewPetCli.Columns(27).HeaderText = "Nombre sustitución"
            DataGridViewPetCli.Columns(27).Width = 150
            DataGridViewPetCli.Columns(28).HeaderText = "DNI/NIE"
            DataGridViewPetCli.Columns(28).Width = 90
            DataGridViewPetCli.Columns(29).HeaderText = "SS"
            DataGridViewPetCli.Columns(29).Width = 100
            DataGridViewPetCli.Columns(30).HeaderText = "Motivo"
            DataGridViewPetCli.Columns(30).Width = 200

            DataGridViewPetCli.Columns(31).Visible = False
            DataGridViewPetCli.Columns(32).Visible = False
            For I = 0 To 30
                DataGridViewPetCli.Columns.Item(I).HeaderCell.Style.BackColor = Color.Orange
            Next
            Me.Cursor = Cursors.Default
            Total = 0
            Total3 = 0
            Total2 = 0
            C111 = 0
        End If
    End Sub

End Class
