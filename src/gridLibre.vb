' Shows, totals and saves a monthly roster grid built from textboxes, with its data held in SQL
' Server tables. Load reads the code legend through RellenaLY and lists the month's rosters in
' ComboBoxCuDisp, and Button4_Click lists them again for another month. Button3_Click reads the
' chosen roster's line count per group and draws two heading rows in FlowLayoutPanelcabcu and the
' group, worker and summary rows in FlowLayoutPanelcu, then calls Rellena to put back the saved
' texts. Every cell keeps its row number in AccessibleName and its column number in Name;
' Button1_Click writes that pair to CUADRANTEEXCEL, and Rellena and Buttonnuevalinea_Click read it
' back. Button2_Click walks the cells in creation order to colour legend codes and to fill each
' line's totals and the Asignadas and Diferencia rows. IDCUADRANTE, Mescu, añocu and FINLineas are
' set by Button3_Click, so saving, totalling and adding a line act on the last roster drawn.
Imports System.Data.SqlClient
Public Class gridlibre

    ''' <summary>
    ''' Column labels. A cell at column position tmp (counting from 0) gets Name letras(tmp), so
    ''' Name holds the column number counted from 1, as text. Rows have 38 cells, so Names run from
    ''' "1" to "38". Code elsewhere compares Name with numbers: Name 1 is the worker name, 2 is CAT,
    ''' 3 is Hor, and day d of the month sits in column d + 3.
    ''' </summary>
    Dim letras As String() = New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20",
        "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40"}

    ''' <summary>
    ''' One connection serves every query in the form. SqlDataAdapter.Fill opens a closed connection
    ''' and closes it again afterwards. Button1_Click is the only handler that opens and closes it
    ''' itself, because its transaction needs the connection to stay open.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)

    Dim ArrayParaGuardar(1, 1, 1) 'array de 3 dimensiones para asignarle valores
    ''' <summary>
    ''' Legend table filled by RellenaLY. Row i holds one code: column 1 is the code text, 2 its
    ''' description, 3 to 5 the red, green and blue of its colour, and 6 to 9 the CULYCONTHOR,
    ''' CULYCONTLIB, CULYCONTDIAS and CULYCONTHABITA values. Column 0 is not filled. Indexes 0 to
    ''' 100 leave room for 101 codes.
    ''' </summary>
    Dim ArrayParaGuardarly(100, 9)
    Dim ArrayParaLeer()() As Object

    Dim cuantasCeldas As Integer = 0

    Dim colNO1 = 0
    Dim colNO2 = 0
    Dim colNO3 = 0
    Dim colNO4 = 0

    ''' <summary>
    ''' CUID of the roster drawn by the last Button3_Click. Saving and adding a line use this value,
    ''' not the current selection in ComboBoxCuDisp. Picking another roster without drawing it again
    ''' therefore still saves to the roster on screen.
    ''' </summary>
    Dim IDCUADRANTE = 0

    ''' <summary>
    ''' Month and year of the roster on screen, held as text read from the database. Button2_Click
    ''' builds the month's last day from them. Button4_Click also overwrites Mescu with the month
    ''' chosen in ComboBoxmescu.
    ''' </summary>
    Dim Mescu
    Dim añocu

    ''' <summary>
    ''' Row boundary set by Button3_Click. Rows 3 to FINLineas - 2 hold group headers and worker
    ''' lines, FINLineas - 1 is Asignadas, FINLineas is Ocupación and FINLineas + 1 is Diferencia.
    ''' Example: 2 Responsables lines and 3 Pisos lines (5 lines and 2 headers) give FINLineas 11.
    ''' Workers then end at row 9, and Asignadas is row 10.
    ''' </summary>
    Dim FINLineas = 0

    Dim v1 = 68
    Dim v2 = 133
    Dim v3 = 166

    ''' <summary>
    ''' Number of legend codes read by RellenaLY. Button2_Click scans legend rows 0 to cuantasly.
    ''' </summary>
    Dim cuantasly = 0
    Dim asignadas = 0

    ''' <summary>
    ''' Per-column totals for Button2_Click, indexed by a cell's column number c. (c, 1) is set to c
    ''' once column c holds a number, and (c, 2) sums that column's numbers over all worker lines.
    ''' (c, 3) keeps the Ocupación value typed in that column, and (r, 0) records row r.
    ''' </summary>
    Dim ArrayParaGuardarasignadas(100, 3)


    ''' <summary>
    ''' Loads the legend, preselects the month and year held in ppturmesc and ppturañoc, and fills
    ''' ComboBoxCuDisp with the rosters of that month.
    ''' </summary>
    Private Sub gridlibre_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The legend must be in ArrayParaGuardarly before Button2_Click can colour and count
        ' codes. It is read only here, once per form load.
        RellenaLY()


        Dim valormesactual As Integer = ppturmesc
        Dim valoraño = ppturañoc

        ' The current year is set as text; the list offers it and the years either side.
        ComboBoxañocu.Text = valoraño

        ComboBoxañocu.Items.Add(valoraño - 1)
        ComboBoxañocu.Items.Add(valoraño)
        ComboBoxañocu.Items.Add(valoraño + 1)

        ' Until a roster is drawn, the labels show the client name from ppturnomclic and the year
        ' from ppturañoc. Button3_Click later replaces them with the roster's own values.
        Labelempcu.Text = ppturnomclic
        Labelcuaño.Text = ppturañoc

        ' Maps the month number to its Spanish name. The Integer is compared with the string
        ' cases, so 4 matches "4" and gives ABRIL. A number outside 1 to 12 leaves the combo text
        ' as it was.
        Select Case valormesactual
            Case "1"
                ComboBoxmescu.Text = "ENERO"
            Case "2"
                ComboBoxmescu.Text = "FEBRERO"
            Case "3"
                ComboBoxmescu.Text = "MARZO"
            Case "4"
                ComboBoxmescu.Text = "ABRIL"
            Case "5"
                ComboBoxmescu.Text = "MAYO"
            Case "6"
                ComboBoxmescu.Text = "JUNIO"
            Case "7"
                ComboBoxmescu.Text = "JULIO"
            Case "8"
                ComboBoxmescu.Text = "AGOSTO"
            Case "9"
                ComboBoxmescu.Text = "SEPTIEMBRE"
            Case "10"
                ComboBoxmescu.Text = "OCTUBRE"
            Case "11"
                ComboBoxmescu.Text = "NOVIEMBRE"
            Case "12"
                ComboBoxmescu.Text = "DICIEMBRE"
        End Select

        Labelcumes.Text = ComboBoxmescu.Text

        Dim consultacucdisp

        ' Access value "7" limits the list to the company, centre and client held in ppturempc,
        ' ppturcentc and ppturclic. Any other value lists every roster of the month. Both queries
        ' return the company code plus client name as "cliente" and CUID as the value.
        If VarAcceso <> "7" Then
            consultacucdisp = "SELECT cast(CUEMPRESA as NVARCHAR) + ' ' + clnombre as cliente,CUID
        FROM PRIVAVIA.dbo.CUADRANTESLIBRES inner join no3001.dbo.clientes on clcodigo = CUIDCLIENTE and clempresa = CUEMPRESA and clcentro = CUCENTRO 
        where CUMES = @mes and CUANO = @ano
        order by cliente"
        Else

            consultacucdisp = "SELECT cast(CUEMPRESA as NVARCHAR) + ' ' + clnombre as cliente,CUID
        FROM PRIVAVIA.dbo.CUADRANTESLIBRES inner join no3001.dbo.clientes on clcodigo = CUIDCLIENTE and clempresa = CUEMPRESA and clcentro = CUCENTRO 
        where CUEMPRESA = @empresa and CUCENTRO = @centro  and CUIDCLIENTE = @cliente 
        and CUMES = @mes and CUANO = @ano
        order by cliente"

        End If

        ' All five parameters are added whichever query was chosen; the first query simply does
        ' not reference @empresa, @centro or @cliente. Month and year are passed as text.
        Dim consultaprincipal As SqlCommand = New SqlCommand(consultacucdisp, ConexionPrivavia)
        consultaprincipal.Parameters.AddWithValue("@empresa", ppturempc)
        consultaprincipal.Parameters.AddWithValue("@centro", ppturcentc)
        consultaprincipal.Parameters.AddWithValue("@cliente", ppturclic)
        consultaprincipal.Parameters.AddWithValue("@mes", Convert.ToString(ppturmesc))
        consultaprincipal.Parameters.AddWithValue("@ano", Convert.ToString(ppturañoc))
        Dim sda As SqlDataAdapter = New SqlDataAdapter(consultaprincipal)
        Dim dtp As New DataTable()

        Try
            ' Fill opens and closes the connection itself. If it fails, the message is shown and
            ' the combo keeps its previous list.
            sda.Fill(dtp)

        Catch ex As Exception
            MsgBox("No se ha podido encontrar el cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' The DataSource is cleared before Items.Clear because a bound ComboBox does not allow its
        ' item list to be changed. The new table is then bound with the client text as display and
        ' CUID as SelectedValue, which Button3_Click reads.
        ComboBoxCuDisp.DataSource = Nothing
        ComboBoxCuDisp.Items.Clear()
        With ComboBoxCuDisp
            .DataSource = dtp
            .DisplayMember = "cliente"
            .ValueMember = "CUID"
            .Text = "Selecciona Cuadrante"
        End With


    End Sub

    ''' <summary>
    ''' Saves every non-empty cell of the grid body as one CUADRANTEEXCEL row under IDCUADRANTE,
    ''' replacing the cells stored before. The row number (AccessibleName) goes to EXCELDAIZQ and
    ''' the column number (Name) to EXCELDAARRIBA. Group headers, names, computed totals and summary
    ''' labels are all stored, because they are ordinary non-empty textboxes. Buttonnuevalinea_Click
    ''' relies on the stored header and Asignadas texts.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click


        Dim contdefilas As Integer = 0
        Dim datadiaasigna, datclisigna

        ' The delete and the inserts share one transaction. If an insert below fails, the loop
        ' stops and the stored cells are left as they were.
        Dim transaccion As SqlTransaction = Nothing
        ' The delete runs through SqlDataAdapter.Fill, which executes the command; the table it
        ' fills stays empty.
        Dim consulat As SqlCommand = New SqlCommand("delete FROM PRIVAVIA.dbo.CUADRANTEEXCEL where EXIDCUADRANTE = @idcuadrante ", ConexionPrivavia)
        consulat.Parameters.AddWithValue("@idcuadrante", Convert.ToString(IDCUADRANTE))

        Dim sda As SqlDataAdapter = New SqlDataAdapter(consulat)
        Dim dtp As New DataTable()

        Try
            ' The connection is opened explicitly so that the transaction started on it covers the
            ' delete and every insert. Fill leaves a connection that is already open as it is.
            ConexionPrivavia.Open()
            transaccion = ConexionPrivavia.BeginTransaction()
            consulat.Transaction = transaccion
            sda.Fill(dtp)

        Catch ex As Exception
            DeshacerGuardado(transaccion, ex)
            Exit Sub
        End Try


        ' Cells are visited in the order Button3_Click added them, row by row from column 1.
        For Each ctrl As Control In FlowLayoutPanelcu.Controls

            If TypeOf ctrl Is TextBox Then


                ' The row test excludes rows 1 and 2. Those rows are placed in
                ' FlowLayoutPanelcabcu, so in practice every non-empty cell of this panel is
                ' stored.
                If CType(ctrl, TextBox).Text <> "" And ctrl.AccessibleName <> "2" And ctrl.AccessibleName <> "1" Then

                    Dim texto = ctrl.Text
                    Dim posdeceldaleft = ctrl.AccessibleName
                    Dim posdeceldatop = ctrl.Name
                    Dim comentario = "nada"


                    Dim insrtcabcuadrante As SqlCommand = New SqlCommand("insert into PRIVAVIA.dbo.CUADRANTEEXCEL (EXTEXTO,EXIDCUADRANTE,EXCOMENTARIO,EXCELDAIZQ,EXCELDAARRIBA)
                    values (@texto,@idcuadrante,@comentario,@izq,@arriba) ", ConexionPrivavia)
                    insrtcabcuadrante.Parameters.AddWithValue("@texto", texto)
                    insrtcabcuadrante.Parameters.AddWithValue("@idcuadrante", Convert.ToString(IDCUADRANTE))
                    insrtcabcuadrante.Parameters.AddWithValue("@comentario", comentario)
                    ' The row number goes to @izq and the column number to @arriba, both taken as
                    ' strings from AccessibleName and Name.
                    insrtcabcuadrante.Parameters.AddWithValue("@izq", posdeceldaleft)
                    insrtcabcuadrante.Parameters.AddWithValue("@arriba", posdeceldatop)
                    ' While a local transaction is open on the connection, SqlClient refuses to
                    ' run a command that does not carry it. Each insert is therefore given the
                    ' transaction.
                    insrtcabcuadrante.Transaction = transaccion
                    Dim sdains As SqlDataAdapter = New SqlDataAdapter(insrtcabcuadrante)
                    Dim dtins As New DataTable()

                    Try
                        sdains.Fill(dtins)

                    Catch ex As Exception
                        DeshacerGuardado(transaccion, ex)
                        Exit Sub
                    End Try

                    datadiaasigna = datadiaasigna & "," & ctrl.Name
                    datclisigna = datclisigna & "," & ctrl.AccessibleName

                    contdefilas = contdefilas + 1

                End If


            End If
        Next

        Try
            ' A failed commit goes through DeshacerGuardado, which rolls back and closes the
            ' connection itself. Only a successful commit reaches the Close below.
            transaccion.Commit()
        Catch ex As Exception
            DeshacerGuardado(transaccion, ex)
            Exit Sub
        End Try
        ConexionPrivavia.Close()

        MsgBox("Guardado con exito")

    End Sub

    ''' <summary>Undoes a failed save of the roster's cells and says why.</summary>
    Private Sub DeshacerGuardado(transaccion As SqlTransaction, causa As Exception)
        ' Rollback errors are swallowed so that the connection still gets closed and the original
        ' cause is the one reported. transaccion is Nothing when Open or BeginTransaction failed,
        ' so there is nothing to roll back.
        Try
            If transaccion IsNot Nothing Then transaccion.Rollback()
        Catch ex As Exception
        End Try
        ' This leaves the shared connection closed again, the state Fill finds it in everywhere
        ' else.
        ConexionPrivavia.Close()
        MsgBox("No se ha podido guardar la información del cuadrante" & vbLf & causa.Message, MsgBoxStyle.Critical)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes roster X's stored texts back into the grid body. For each CUADRANTEEXCEL row it scans
    ''' every textbox in FlowLayoutPanelcu and sets the one whose row and column match EXCELDAIZQ
    ''' and EXCELDAARRIBA. It only works after Button3_Click has created the cells. A stored
    ''' position with no matching cell is skipped. The work grows with stored rows times cells.
    ''' </summary>
    Function Rellena(ByVal X As Integer) As Integer

        ''X es el ID del cuadrante 

        Dim consulat As SqlCommand = New SqlCommand("select * FROM PRIVAVIA.dbo.CUADRANTEEXCEL where EXIDCUADRANTE = @idcuadrante ", ConexionPrivavia)
        consulat.Parameters.AddWithValue("@idcuadrante", Convert.ToString(X))

        Dim sda As SqlDataAdapter = New SqlDataAdapter(consulat)
        Dim dtp As New DataTable()

        Try
            sda.Fill(dtp)

        Catch ex As Exception
            ' If the query fails, the grid keeps the empty cells Button3_Click created.
            MsgBox("No se ha podido guardar la información del cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Function
        End Try

        For fila = 0 To dtp.Rows.Count - 1

            ' The row comes back as an Integer and is compared with the AccessibleName text below.
            ' The column is compared as trimmed text with Name.
            Dim exceldaizqrecu = Convert.ToInt32(dtp.Rows(fila).Item("EXCELDAIZQ"))
            Dim exceldaarribarecu = Trim(Convert.ToString(dtp.Rows(fila).Item("EXCELDAARRIBA")))
            Dim extexto = Trim(Convert.ToString(dtp.Rows(fila).Item("EXTEXTO")))

            For Each ctrl As Control In FlowLayoutPanelcu.Controls

                If TypeOf ctrl Is TextBox Then

                    ' Only the text is restored. Legend colours and bold fonts come from
                    ' Button2_Click and are not stored, so they return only when Button2_Click
                    ' runs again.
                    If ctrl.AccessibleName = exceldaizqrecu And ctrl.Name = exceldaarribarecu Then

                        ctrl.Text = extexto

                    End If
                End If
            Next

        Next

    End Function


    ''' <summary>
    ''' Reads the whole CUADRANTELEYENDA table into ArrayParaGuardarly, one code per row starting at
    ''' 0, and sets cuantasly to the number of codes. If the query fails, the array and cuantasly
    ''' keep their previous contents, which at load time means an empty legend.
    ''' </summary>
    Function RellenaLY() As Integer

        Dim consulat As SqlCommand = New SqlCommand("SELECT CULYNOMBRE,CULYDESCRIPCION,CULYRGB1,CULYRGB2,CULYRGB3,CULYCONTHOR,CULYCONTHABITA,CULYCONTDIAS,CULYCONTLIB
        FROM PRIVAVIA.dbo.CUADRANTELEYENDA ", ConexionPrivavia)

        Dim sda As SqlDataAdapter = New SqlDataAdapter(consulat)
        Dim dtp As New DataTable()

        Try
            sda.Fill(dtp)

        Catch ex As Exception
            MsgBox("No se ha podido obtener la leyeda" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Function
        End Try

        ' Button2_Click loops from 0 To cuantasly, so it also reads the first row after the last
        ' code. That row holds no code, and the non-empty cell texts it is compared with never
        ' equal it.
        cuantasly = dtp.Rows.Count
        For i = 0 To dtp.Rows.Count - 1

            Dim nombre = Convert.ToString(dtp.Rows(i).Item("CULYNOMBRE"))
            Dim DESCRIPCION = Trim(Convert.ToString(dtp.Rows(i).Item("CULYDESCRIPCION")))
            'RGB1
            Dim rgb1 As Integer = Trim(Convert.ToInt32(dtp.Rows(i).Item("CULYRGB1")))
            'RGB2
            Dim rgb2 As Integer = Trim(Convert.ToInt32(dtp.Rows(i).Item("CULYRGB2")))
            'rgb3
            Dim rgb3 As Integer = Trim(Convert.ToInt32(dtp.Rows(i).Item("CULYRGB3")))
            'CULYCONTHOR
            Dim cultyhor As Integer = Trim(Convert.ToInt32(dtp.Rows(i).Item("CULYCONTHOR")))
            'CULYCONTLIB
            Dim cultylib As Integer = Trim(Convert.ToInt32(dtp.Rows(i).Item("CULYCONTLIB")))
            'CULYCONTDIAS
            Dim cultydias As Integer = Trim(Convert.ToInt32(dtp.Rows(i).Item("CULYCONTDIAS")))
            'CULYCONTHABITA
            Dim CULYCONTHABITA As Integer = Trim(Convert.ToInt32(dtp.Rows(i).Item("CULYCONTHABITA")))


            'array para guardar
            ArrayParaGuardarly(i, 1) = nombre
            ArrayParaGuardarly(i, 2) = DESCRIPCION
            ArrayParaGuardarly(i, 3) = rgb1
            ArrayParaGuardarly(i, 4) = rgb2
            ArrayParaGuardarly(i, 5) = rgb3
            ' Columns 6 to 8 are the values Button2_Click tests against 1. Column 6 adds the
            ' line's daily hours, column 7 counts toward the Lib column and column 8 counts toward
            ' the Dias column.
            ArrayParaGuardarly(i, 6) = cultyhor
            ArrayParaGuardarly(i, 7) = cultylib
            ArrayParaGuardarly(i, 8) = cultydias
            ArrayParaGuardarly(i, 9) = CULYCONTHABITA


        Next

    End Function

    ''' <summary>
    ''' Recalculates the grid on screen. It colours day cells that hold a legend code, totals each
    ''' worker line into its Lib, Hbs, Dias and Hor columns, and fills the Asignadas and Diferencia
    ''' rows for each day column. It relies on Mescu, añocu and FINLineas from the last
    ''' Button3_Click and on the legend from Load. It reads cells in creation order, so each line's
    ''' counters reset at that line's closing columns. Nothing is saved; Button1_Click stores the
    ''' new texts.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' Day 0 of the following month is the last day of month Mescu; for month 4 it is the 30th.
        ' Mescu is text, and adding 1 turns it into a number.
        Dim f12 As Date = DateSerial(añocu, Mescu + 1, 0)

        ' nDias is the first two characters of that last day as text. With a day-first date format
        ' the text starts with the day, so month 4 gives 30. Day columns then run from 4 to nDias
        ' + 3.
        Dim nDias As Integer = Mid(f12, 1, 2)

        Dim sumaporcolumaux = 0
        ' filaactual is the row being processed. It starts at 4 because the first group header, when
        ' there is one, always sits at row 3. Cells of rows below filaactual are skipped. Each
        ' finished line, each line with an empty name and each header moves it on by one.
        Dim filaactual = 4
        ' Per-line counters. ndiastrabajador is the Hor cell divided by 5. contdias collects the
        ' Lib count, sumalinea the sum of numbers and contdedias the day count. Each is written
        ' out and reset in that line's summary columns.
        Dim ndiastrabajador As Double = 0
        Dim conthoras As Double = 0
        Dim sumalinea = 0
        Dim contdias = 0
        Dim contdedias = 0

        ' Clears the column marks and sums from an earlier run. Column 3 is not cleared; the
        ' second pass writes it in the Ocupación row before the Diferencia row uses it.
        For xu = 0 To 100
            ArrayParaGuardarasignadas(xu, 0) = 0
            ArrayParaGuardarasignadas(xu, 1) = 0
            ArrayParaGuardarasignadas(xu, 2) = 0
        Next

        ' Cells arrive in creation order: a row's column 1, then its columns 2 to 38, then the
        ' next row. A header row is a single cell.
        For Each ctrl As Control In FlowLayoutPanelcu.Controls


            If TypeOf ctrl Is TextBox Then

                'comprobacion de que rellena todas las celeas
                If ctrl.Size.Width = 190 And ctrl.AccessibleName <= FINLineas - 2 Then

                    If ctrl.Text = "" Then
                        filaactual = filaactual + 1
                    End If
                End If

                'comrpbar que se ponen las hroas del trabajdor
                If ctrl.AccessibleName > 1 And ctrl.AccessibleName <= FINLineas - 2 And ctrl.Name = 3 And ctrl.Text = "" And filaactual = ctrl.AccessibleName Then
                    MsgBox("Falta poner las horas del trabajador")
                    Exit Sub
                End If

                ''AQUI ENTRAN LAS CELDAS DEL LINEAS DE DIFERENCIAS Y SALIDAS
                If ctrl.AccessibleName > 1 And ctrl.AccessibleName > FINLineas - 2 And ctrl.Name = 1 Then
                    Exit For
                End If
                If ctrl.AccessibleName > 1 And ctrl.AccessibleName > FINLineas And ctrl.Name = 1 And Len(ctrl.Text) >= 5 Then
                    Continue For
                End If

                ' Hor is column 3, and dividing it by 5 gives the hours per counted day; Hor 40
                ' gives 8. It comes before the same line's day cells in control order, so it is
                ' set before they are used.
                If ctrl.Name = 3 And filaactual = ctrl.AccessibleName Then
                    ndiastrabajador = ctrl.Text / 5
                End If


                ' Only group headers are wider than 1000; once filaactual has reached a header's row,
                ' it moves past it.
                If ctrl.Size.Width > 1000 Then

                    If filaactual <= ctrl.AccessibleName Then

                        filaactual = filaactual + 1

                    End If
                End If
                ' This also covers header rows, which the step above has just moved past.
                If filaactual > ctrl.AccessibleName Then
                    Continue For
                End If

                'columas para el calendario, que empiezan en la cuarta en adelante hasta el numero de dias del mes
                If ctrl.AccessibleName > 1 And ctrl.AccessibleName <= FINLineas - 2 And (ctrl.Name > 3 And ctrl.Name <= nDias + 3) Then

                    If filaactual = ctrl.AccessibleName Then

                        If ctrl.Name > 3 And ctrl.Name <= nDias + 3 Then

                            ' This is a text comparison: empty text and "0" fail, while letters
                            ' and digits above 0 pass. The uppercased text is written back into
                            ' the cell, so lower-case entries match upper-case legend codes.
                            If ctrl.Text > "0" Then
                                ctrl.Text = ctrl.Text.ToUpper

                                ' Legend lookup. The first code equal to the text colours the cell
                                ' with its RGB values and feeds the line counters according to its
                                ' flags. The jump then skips the number handling, so a legend code
                                ' is never also summed as a number.
                                For a = 0 To cuantasly

                                    If ctrl.Text = ArrayParaGuardarly(a, 1) Then

                                        ctrl.BackColor = Color.FromArgb(ArrayParaGuardarly(a, 3), ArrayParaGuardarly(a, 4), ArrayParaGuardarly(a, 5))

                                        ' A code with CULYCONTLIB 1 counts into Lib, CULYCONTDIAS
                                        ' 1 into Dias, and CULYCONTHOR 1 adds a day's hours to
                                        ' conthoras. A code may carry several of these.
                                        If ArrayParaGuardarly(a, 7) = 1 Then
                                            contdias = contdias + 1
                                        End If
                                        If ArrayParaGuardarly(a, 8) = 1 Then
                                            contdedias = contdedias + 1
                                        End If
                                        If ArrayParaGuardarly(a, 6) = 1 Then
                                            conthoras = conthoras + ndiastrabajador
                                        End If

                                        ' Bold marks a cell recognised as a legend code.
                                        ctrl.Font = New Font("Segoe UI", 10, FontStyle.Bold)
                                        GoTo siguientecelda

                                    End If

                                Next

                                ' Text that is not a legend code is treated as a number. If it is
                                ' not numeric, the first addition throws and the catch leaves
                                ' every total untouched. A cell holding 6 adds 6 to the line sum
                                ' shown as Hbs, counts one day toward Dias, and adds 6 to its
                                ' column's total for Asignadas.
                                Try
                                    sumaporcolumaux = sumaporcolumaux + ctrl.Text

                                    sumalinea = sumalinea + ctrl.Text

                                    contdedias = contdedias + 1
                                    ' The cell's row and column serve as array indexes. The mark
                                    ' (c, 1) = c is what lets the second pass pick out this
                                    ' column.
                                    ArrayParaGuardarasignadas(ctrl.AccessibleName, 0) = ctrl.AccessibleName
                                    ArrayParaGuardarasignadas(ctrl.Name, 1) = ctrl.Name
                                    ArrayParaGuardarasignadas(ctrl.Name, 2) = ArrayParaGuardarasignadas(ctrl.Name, 2) + ctrl.Text
                                Catch ex As Exception

                                End Try

siguientecelda:
                            End If
                        End If
                    End If
                End If

                ' The summary columns follow the last day: nDias + 4 is Lib, + 5 Hbs, + 6 Dias and
                ' + 7 Hor, the same positions Button3_Click labelled in row 2.
                If ctrl.AccessibleName > 1 And ctrl.AccessibleName <= FINLineas And ctrl.Name = nDias + 4 Then
                    ' Lib shows how many of the line's codes have CULYCONTLIB 1, and the counter
                    ' resets for the next line.
                    ctrl.Text = contdias
                    contdias = 0

                End If
                If ctrl.AccessibleName > 1 And ctrl.AccessibleName <= FINLineas And ctrl.Name = nDias + 5 Then
                    ctrl.Text = sumalinea
                    sumalinea = 0
                End If
                If ctrl.AccessibleName > 1 And ctrl.AccessibleName <= FINLineas And ctrl.Name = nDias + 6 Then
                    ' Dias is written but not reset, because the Hor column that follows needs it.
                    ctrl.Text = contdedias
                End If

                ' This is the line's closing column: hours = counted days × Hor / 5, then filaactual
                ' moves to the next row. Example for a 30-day month: Hor is 40, and 20 numeric
                ' cells total 240. Add 4 codes with CULYCONTLIB 1 and 2 with CULYCONTDIAS 1. The
                ' result is Lib 4, Hbs 240, Dias 22 and Hor 176.
                If ctrl.AccessibleName > 1 And ctrl.AccessibleName <= FINLineas And ctrl.Name = nDias + 7 Then

                    conthoras = contdedias * ndiastrabajador
                    ctrl.Text = conthoras
                    conthoras = 0
                    contdedias = 0
                    filaactual = filaactual + 1

                End If

            End If

        Next

        ' Second pass over the summary rows: filaactual is now the Asignadas row, + 1 is Ocupación
        ' and + 2 is Diferencia. Only day columns that held at least one number are touched. For
        ' any other column ArrayParaGuardarasignadas(Name, 1) stays 0, and no Name is "0".
        filaactual = FINLineas - 1

        ' Control order matters here too. The Ocupación row comes before the Diferencia row, so
        ' (c, 3) is filled before it is subtracted.
        For Each ctrl As Control In FlowLayoutPanelcu.Controls

            If TypeOf ctrl Is TextBox Then

                If ctrl.Name = ArrayParaGuardarasignadas(ctrl.Name, 1) And ctrl.AccessibleName = filaactual Then
                    ' Asignadas receives the column total. Three lines holding 8, 8 and 6 in one
                    ' day column give 22.
                    ctrl.Text = ArrayParaGuardarasignadas(ctrl.Name, 2)
                End If

                If ctrl.Name = ArrayParaGuardarasignadas(ctrl.Name, 1) And ctrl.AccessibleName = filaactual + 1 Then

                    ' Ocupación is typed by the user. A value that compares above "0" as text is
                    ' kept; otherwise 0 is used.
                    If ctrl.Text > "0" Then
                        ArrayParaGuardarasignadas(ctrl.Name, 3) = "0"
                    End If
                    If ctrl.Text > "0" Then
                        ArrayParaGuardarasignadas(ctrl.Name, 3) = ctrl.Text
                    Else
                        ArrayParaGuardarasignadas(ctrl.Name, 3) = "0"
                    End If

                End If

                If ctrl.Name = ArrayParaGuardarasignadas(ctrl.Name, 1) And ctrl.AccessibleName = filaactual + 2 Then
                    ' Diferencia is Asignadas minus Ocupación; with 22 assigned and 20 typed it
                    ' shows 2.
                    ctrl.Text = ArrayParaGuardarasignadas(ctrl.Name, 2) - ArrayParaGuardarasignadas(ctrl.Name, 3)
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds the grid for the roster selected in ComboBoxCuDisp. It reads the roster's line count
    ''' per group and lays out rows of 38 cells, with one wide cell for each group header, tracking
    ''' the row in tm and the column in tmp. It then calls Rellena to restore the saved texts. All
    ''' existing cells are disposed first, so anything typed since the last save is lost.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        ' Disposing a control removes it from its panel, so the loops run from the end to keep the
        ' remaining indexes valid.
        For i = FlowLayoutPanelcabcu.Controls.Count - 1 To 0 Step -1
            FlowLayoutPanelcabcu.Controls(i).Dispose()
        Next
        For i = FlowLayoutPanelcu.Controls.Count - 1 To 0 Step -1
            FlowLayoutPanelcu.Controls(i).Dispose()
        Next


        ' SelectedValue is the CUID bound in Load or Button4_Click. It becomes the id that every
        ' later save, fill and line addition uses.
        IDCUADRANTE = ComboBoxCuDisp.SelectedValue


        ''POENER CLIENTE MES Y AÑO

        Dim contgo = 0
        Dim conti = 0
        Dim contjs = 0
        Dim contk = 0
        Dim conto = 0
        Dim cantidadspisosex = 0
        Dim contcristal = 0
        Dim contconven = 0
        Dim contlenc = 0
        Dim contvarios = 0
        Dim nombrecliente
        Dim columnaLib = 0


        Dim consulat As SqlCommand = New SqlCommand("SELECT CUIDCLIENTE,CUEMPRESA,CUGOBER,CUPISOS,CUZONAS,CUVALET,CUMES,CUANO,CUCENTRO,clnombre
        ,CUPISOSEX,CUCRISTAL,CUCONVENCION,CULENCERIA,CUVARIOS,CUMINIBAR
        FROM PRIVAVIA.dbo.CUADRANTESLIBRES inner join no3001.dbo.clientes on clcodigo = CUIDCLIENTE and clempresa = CUEMPRESA and clcentro = CUCENTRO 
        where CUID = @idcuadrante ", ConexionPrivavia)
        consulat.Parameters.AddWithValue("@idcuadrante", Convert.ToString(IDCUADRANTE))

        Dim sda As SqlDataAdapter = New SqlDataAdapter(consulat)
        Dim dtp As New DataTable()

        Try
            sda.Fill(dtp)

        Catch ex As Exception
            MsgBox("No se ha podido encontrar el cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' When the roster row is not found, no grid is built.
        If dtp.Rows.Count = 1 Then
            ''Recuperar los datos de la columna que nos interecan y esta localizada en las columnas 
            contgo = Convert.ToString(dtp.Rows(0).Item("CUGOBER"))
            ' Each count is the number of worker lines in that group. It passes through
            ' Convert.ToString and back into the Integer local.
            conti = Convert.ToString(dtp.Rows(0).Item("CUPISOS"))
            contjs = Convert.ToString(dtp.Rows(0).Item("CUZONAS"))
            contk = Convert.ToString(dtp.Rows(0).Item("CUVALET"))
            ' Mescu and añocu are fields. They are set here for the date work below and for
            ' Button2_Click.
            Mescu = Convert.ToString(dtp.Rows(0).Item("CUMES"))
            añocu = Convert.ToString(dtp.Rows(0).Item("CUANO"))

            cantidadspisosex = Convert.ToString(dtp.Rows(0).Item("CUPISOSEX"))
            contcristal = Convert.ToString(dtp.Rows(0).Item("CUCRISTAL"))
            contconven = Convert.ToString(dtp.Rows(0).Item("CUCONVENCION"))
            contlenc = Convert.ToString(dtp.Rows(0).Item("CULENCERIA"))
            contvarios = Convert.ToString(dtp.Rows(0).Item("CUVARIOS"))
            conto = Convert.ToString(dtp.Rows(0).Item("CUMINIBAR"))


            nombrecliente = Convert.ToString(dtp.Rows(0).Item("clnombre"))

            Labelempcu.Text = nombrecliente
            Labelcuaño.Text = añocu

            ' The month label is set the same way as in Load, here from the roster's own month.
            Select Case Mescu
                Case "1"
                    Labelcumes.Text = "ENERO"
                Case "2"
                    Labelcumes.Text = "FEBRERO"
                Case "3"
                    Labelcumes.Text = "MARZO"
                Case "4"
                    Labelcumes.Text = "ABRIL"
                Case "5"
                    Labelcumes.Text = "MAYO"
                Case "6"
                    Labelcumes.Text = "JUNIO"
                Case "7"
                    Labelcumes.Text = "JULIO"
                Case "8"
                    Labelcumes.Text = "AGOSTO"
                Case "9"
                    Labelcumes.Text = "SEPTIEMBRE"
                Case "10"
                    Labelcumes.Text = "OCTUBRE"
                Case "11"
                    Labelcumes.Text = "NOVIEMBRE"
                Case "12"
                    Labelcumes.Text = "DICIEMBRE"

            End Select

        Else
            MsgBox("No se ha podido encontrar el cuadrante")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '-------------------------------- fin dar valor laberl mes ,año , cliente ----------

        Dim contcabeceras = 0
        Dim ptsy = 0
        Dim ptg = 0
        Dim contpx = 0
        Dim contzonas = 0
        Dim ptf = 0
        Dim contcristalero = 0
        Dim contlence = 0
        Dim contminibares = 0
        Dim contconvenciones = 0
        Dim contvalet = 0

        ' ComboBoxnuevalinea is rebuilt so that it offers only the groups of this roster.
        ComboBoxnuevalinea.Items.Clear()
        ComboBoxnuevalinea.Text = "Selecciona grupo"

        Dim mitad = 0
        Dim miti = 0
        ' Only groups with at least one line get a header and appear in the combo; miti counts
        ' those headers.
        If contgo > 0 Then
            miti = miti + 1
            ComboBoxnuevalinea.Items.Add("Responsables")
        End If
        If conti > 0 Then
            miti = miti + 1
            ComboBoxnuevalinea.Items.Add("Pisos")
        End If
        If contjs > 0 Then
            miti = miti + 1
            ComboBoxnuevalinea.Items.Add("Zonas")
        End If
        If contk > 0 Then
            miti = miti + 1
            ComboBoxnuevalinea.Items.Add("Valet")
        End If
        If contlenc > 0 Then
            miti = miti + 1
            ComboBoxnuevalinea.Items.Add("Lenceria")
        End If
        If cantidadspisosex > 0 Then
            miti = miti + 1
            ComboBoxnuevalinea.Items.Add("Pisos Extras")
        End If
        If contconven > 0 Then
            miti = miti + 1
            ComboBoxnuevalinea.Items.Add("Convenciones")
        End If
        If conto > 0 Then
            miti = miti + 1
            ComboBoxnuevalinea.Items.Add("Minibares")
        End If
        If contvarios > 0 Then
            miti = miti + 1
            ComboBoxnuevalinea.Items.Add("Varios")
        End If
        If contcristal > 0 Then
            miti = miti + 1
            ComboBoxnuevalinea.Items.Add("Cristalero")
        End If

        ' mitad first counts the rows of 38 cells that come before the summary block: all worker
        ' lines plus the two heading rows. With 2 Responsables and 3 Pisos lines it is 7.
        mitad = contgo + conti + cantidadspisosex + contjs + contk + contcristal + contlenc + contconven + conto + contvarios + 2

        ' Thirteen summary rows follow the workers, so (7 + 13) × 38 − 1 = 759 is the last index
        ' among the full-width cells. The loop adds miti more steps for the single-cell headers,
        ' giving 762 steps in the example.
        Dim totaldefilas = (mitad + 13) * 38 - 1
        ' From here on, mitad is used as a row number: 7 + 2 headers + 2 gives 11. Summary rows
        ' are found by comparing it with tm + 1.
        mitad = mitad + miti + 2

        FINLineas = mitad

        ''seccion

        Dim f12 As Date = DateSerial(añocu, Mescu + 1, 0)

        'determinar el primer dia para saber su inicial
        Dim f14 As Date = CDate("1" & "/" & Mescu & "/" & añocu)
        Dim fchnames3
        ' tm is the row, starting at 1, and tmp is the column position from 0 to 37. tmp starts at
        ' −1 so that the first step lands on row 1, column 0.
        Dim tm = 1
        Dim tmp = -1

        ' Each step creates one textbox. After column 37, tmp wraps to 0 and tm moves to the next
        ' row. A group header raises tm itself and resets tmp to −1, so the header takes a whole
        ' row as one cell.
        For s = 0 To totaldefilas + miti
            If tmp = 37 Then
                tm = tm + 1
                tmp = 0
            Else
                tmp = tmp + 1
            End If


            Dim textboxn As New TextBox
            textboxn.TextAlign = HorizontalAlignment.Center
            textboxn.Font = New Font("Segoe UI", 10)

            ' Row 1 goes to the heading panel. Column 0 says Trabajador@, columns 1 and 2 are
            ' blank, and from column 3 each cell shows the weekday initial of one day, with Sunday
            ' (D) and Saturday (S) shaded.
            If tm = 1 Then

                If tmp = 0 Then
                    textboxn.Text = "Trabajador@"
                    GoTo 30
                End If

                If tmp = 1 Then

                    textboxn.Text = ""

                    GoTo 30

                End If

                If tmp = 2 Then

                    textboxn.Text = ""

                    GoTo 30

                End If

                If tmp = 3 Then

                    ' Weekday counts Sunday as 1, so 1 is D, 2 is L and 7 is S.
                    fchnames3 = Weekday(f14, FirstDayOfWeek.Sunday)


                    Select Case fchnames3
                        Case "1"
                            textboxn.Text = "D"
                            textboxn.BackColor = Color.LightCoral
                        Case "2"
                            textboxn.Text = "L"
                        Case "3"
                            textboxn.Text = "M"
                        Case "4"
                            textboxn.Text = "X"
                        Case "5"
                            textboxn.Text = "J"
                        Case "6"
                            textboxn.Text = "V"
                        Case "7"
                            textboxn.Text = "S"
                            textboxn.BackColor = Color.LightCoral
                    End Select
                    GoTo 30
                End If
                If tmp > 3 And tmp < 35 Then

                    ' f14 moves on one day per column. Once it is past f12, the month's last day,
                    ' the cell stays blank.
                    f14 = f14.AddDays(1).ToString("dd/MM/yyyy")

                    If f14 <= f12 Then
                        fchnames3 = Weekday(f14, FirstDayOfWeek.Sunday)
                        Select Case fchnames3
                            Case "1"
                                textboxn.Text = "D"
                                textboxn.BackColor = Color.LightCoral
                            Case "2"
                                textboxn.Text = "L"
                            Case "3"
                                textboxn.Text = "M"
                            Case "4"
                                textboxn.Text = "X"
                            Case "5"
                                textboxn.Text = "J"
                            Case "6"
                                textboxn.Text = "V"
                            Case "7"
                                textboxn.Text = "S"
                                textboxn.BackColor = Color.LightCoral
                        End Select

                    Else
                        textboxn.Text = ""
                    End If
                    GoTo 30


                End If
                ' Columns 35 to 37 of row 1 are blank. They pass through the shared code below
                ' before reaching label 30.
                If tmp > 34 Then
                    textboxn.Text = ""

                End If


            End If

            ' Row 2: CAT and Hor head columns 1 and 2 and day numbers fill the month. The first
            ' column past the last day becomes Lib, followed by Hbs, Dias and Hor.
            If tm = 2 Then
                If tmp = 0 Then
                    textboxn.Text = ""
                    GoTo 30
                End If
                If tmp = 1 Then
                    textboxn.Text = "CAT"
                    textboxn.BackColor = Color.LightGray
                    GoTo 30
                End If

                If tmp = 2 Then
                    textboxn.Text = "Hor"
                    textboxn.BackColor = Color.LightGray
                    GoTo 30
                End If


                If tmp = 3 Then

                    ' f14 restarts at the 1st because row 1 left it past the end of the month.
                    f14 = CDate("1" & "/" & Mescu & "/" & añocu)
                    Dim diasmes = Mid(f14, 1, 2)

                    textboxn.Text = diasmes
                    GoTo 30
                End If

                If tmp > 3 And tmp < 38 Then

                    f14 = f14.AddDays(1).ToString("dd/MM/yyyy")

                    If f14 <= f12 Then

                        Dim diasmes = Mid(f14, 1, 2)

                        textboxn.Text = diasmes

                    Else

                        ' columnaLib keeps the first column position after the last day. In a
                        ' 30-day month, day 30 is at position 32, so Lib is at 33, Hbs 34, Dias 35
                        ' and Hor 36. As Names these are 34 to 37, the nDias + 4 to nDias + 7 that
                        ' Button2_Click fills.
                        If columnaLib = 0 Then

                            columnaLib = tmp

                        End If

                        If columnaLib = tmp Then

                            textboxn.Text = "Lib"

                            GoTo 30

                        End If

                        If columnaLib + 1 = tmp Then

                            textboxn.Text = "Hbs"

                            GoTo 30

                        End If

                        If columnaLib + 2 = tmp Then

                            textboxn.Text = "Dias"

                            GoTo 30

                        End If
                        If columnaLib + 3 = tmp Then

                            textboxn.Text = "Hor"
                            GoTo 30

                        End If

                    End If
                    GoTo 30

                End If
                If tmp > 34 Then
                    textboxn.Text = ""

                    GoTo 30

                End If

            End If
            ' Rows from 3 on belong to the grid body. Each group block below places its header
            ' when tm reaches 3 plus all earlier groups' line counts plus contcabeceras. With 2
            ' Responsables lines, the Pisos header lands on row 3 + 2 + 1 = 6.
            If tm > 2 Then

                ' Responsables, when present, always takes row 3, so it needs no flag: after its
                ' header tm is 4.
                If contgo > 0 And tm = 3 Then
                    textboxn.Name = letras(tmp)
                    textboxn.AccessibleName = tm
                    textboxn.BackColor = Color.LightSeaGreen
                    textboxn.Anchor = AnchorStyles.None
                    textboxn.Margin = New Padding(0, 0, 0, 0)
                    ' Each block is entered only at column 0 of a row, so the cell it adds is the
                    ' header. The 1374-wide box fills the panel's width, and the next cell starts
                    ' a new row.
                    If tmp = 0 Then
                        textboxn.Size = New Size(1374, 11)
                        textboxn.Text = "Responsables"
                        textboxn.TextAlign = HorizontalAlignment.Left
                        tm = tm + 1
                        tmp = -1
                        contcabeceras = contcabeceras + 1
                        ptg = 1
                    End If
                    textboxn.TabIndex = s
                    FlowLayoutPanelcu.Controls.Add(textboxn)
                    cuantasCeldas = cuantasCeldas + 1
                    Continue For
                End If

                ' The flag is needed here. Placing the header raises both tm and
                ' contcabeceras by one, so this equality still holds on the next step,
                ' and without ptsy the header would be added again. Every later group has its own
                ' flag for the same reason.
                If conti > 0 And tm = 3 + contgo + contcabeceras And ptsy = 0 Then
                    textboxn.Name = letras(tmp)
                    textboxn.AccessibleName = tm
                    textboxn.BackColor = Color.LightSeaGreen
                    textboxn.Anchor = AnchorStyles.None
                    textboxn.Margin = New Padding(0, 0, 0, 0)
                    If tmp = 0 Then
                        textboxn.Size = New Size(1374, 11)
                        textboxn.Text = "Pisos"
                        textboxn.TextAlign = HorizontalAlignment.Left
                        tm = tm + 1
                        tmp = -1
                        contcabeceras = contcabeceras + 1
                        ptsy = 1

                    End If
                    textboxn.TabIndex = s
                    FlowLayoutPanelcu.Controls.Add(textboxn)
                    cuantasCeldas = cuantasCeldas + 1
                    Continue For
                End If

                If cantidadspisosex > 0 And tm = 3 + contgo + conti + contcabeceras And ptf = 0 Then
                    textboxn.Name = letras(tmp)
                    textboxn.AccessibleName = tm
                    textboxn.BackColor = Color.LightSeaGreen
                    textboxn.Anchor = AnchorStyles.None
                    textboxn.Margin = New Padding(0, 0, 0, 0)
                    If tmp = 0 Then
                        textboxn.Size = New Size(1374, 11)
                        textboxn.Text = "Pisos Extras"

                        textboxn.TextAlign = HorizontalAlignment.Left
                        tm = tm + 1
                        tmp = -1
                        contcabeceras = contcabeceras + 1
                        ptf = 1
                    End If
                    textboxn.TabIndex = s
                    FlowLayoutPanelcu.Controls.Add(textboxn)
                    cuantasCeldas = cuantasCeldas + 1
                    Continue For
                End If

                If contjs > 0 And tm = 3 + contgo + conti + cantidadspisosex + contcabeceras And contpx = 0 Then
                    textboxn.Name = letras(tmp)
                    textboxn.AccessibleName = tm
                    textboxn.BackColor = Color.LightSeaGreen
                    textboxn.Anchor = AnchorStyles.None
                    textboxn.Margin = New Padding(0, 0, 0, 0)
                    If tmp = 0 Then
                        textboxn.Size = New Size(1374, 11)
                        textboxn.Text = "Zonas"

                        textboxn.TextAlign = HorizontalAlignment.Left
                        tm = tm + 1
                        tmp = -1
                        contcabeceras = contcabeceras + 1
                        contpx = 1
                    End If
                    textboxn.TabIndex = s
                    FlowLayoutPanelcu.Controls.Add(textboxn)
                    cuantasCeldas = cuantasCeldas + 1
                    Continue For
                End If

                If contk > 0 And tm = 3 + contgo + conti + cantidadspisosex + contjs + contcabeceras And contzonas = 0 Then
                    textboxn.Name = letras(tmp)
                    textboxn.AccessibleName = tm
                    textboxn.BackColor = Color.LightSeaGreen
                    textboxn.Anchor = AnchorStyles.None
                    textboxn.Margin = New Padding(0, 0, 0, 0)
                    If tmp = 0 Then
                        textboxn.Size = New Size(1374, 11)
                        textboxn.Text = "Valet"
                        contzonas = 1
                        textboxn.TextAlign = HorizontalAlignment.Left
                        tm = tm + 1
                        tmp = -1
                        contcabeceras = contcabeceras + 1
                    End If
                    textboxn.TabIndex = s
                    FlowLayoutPanelcu.Controls.Add(textboxn)
                    cuantasCeldas = cuantasCeldas + 1
                    Continue For
                End If

                If contcristal > 0 And tm = 3 + contgo + conti + cantidadspisosex + contjs + contk + contcabeceras And contvalet = 0 Then
                    textboxn.Name = letras(tmp)
                    textboxn.AccessibleName = tm
                    textboxn.BackColor = Color.LightSeaGreen
                    textboxn.Anchor = AnchorStyles.None
                    textboxn.Margin = New Padding(0, 0, 0, 0)
                    If tmp = 0 Then
                        textboxn.Size = New Size(1374, 11)
                        textboxn.Text = "Cristalero"
                        contvalet = 1
                        textboxn.TextAlign = HorizontalAlignment.Left
                        tm = tm + 1
                        tmp = -1
                        contcabeceras = contcabeceras + 1
                    End If
                    textboxn.TabIndex = s
                    FlowLayoutPanelcu.Controls.Add(textboxn)
                    cuantasCeldas = cuantasCeldas + 1
                    Continue For
                End If


                If contlenc > 0 And tm = 3 + contgo + conti + cantidadspisosex + contjs + contk + contcristal + contcabeceras And contcristalero = 0 Then
                    textboxn.Name = letras(tmp)
                    textboxn.AccessibleName = tm
                    textboxn.BackColor = Color.LightSeaGreen
                    textboxn.Anchor = AnchorStyles.None
                    textboxn.Margin = New Padding(0, 0, 0, 0)
                    If tmp = 0 Then
                        textboxn.Size = New Size(1374, 11)
                        textboxn.Text = "Lenceria"
                        contcristalero = 1
                        textboxn.TextAlign = HorizontalAlignment.Left
                        tm = tm + 1
                        tmp = -1
                        contcabeceras = contcabeceras + 1
                    End If
                    textboxn.TabIndex = s
                    FlowLayoutPanelcu.Controls.Add(textboxn)
                    cuantasCeldas = cuantasCeldas + 1
                    Continue For
                End If

                If contconven > 0 And tm = 3 + contgo + conti + cantidadspisosex + contjs + contk + contcristal + contlenc + contcabeceras And contlence = 0 Then
                    textboxn.Name = letras(tmp)
                    textboxn.AccessibleName = tm
                    textboxn.BackColor = Color.LightSeaGreen
                    textboxn.Anchor = AnchorStyles.None
                    textboxn.Margin = New Padding(0, 0, 0, 0)
                    If tmp = 0 Then
                        textboxn.Size = New Size(1374, 11)
                        textboxn.Text = "Convenciones"
                        contlence = 1
                        textboxn.TextAlign = HorizontalAlignment.Left
                        tm = tm + 1
                        tmp = -1
                        contcabeceras = contcabeceras + 1
                    End If
                    textboxn.TabIndex = s
                    FlowLayoutPanelcu.Controls.Add(textboxn)
                    cuantasCeldas = cuantasCeldas + 1
                    Continue For
                End If


                If conto > 0 And tm = 3 + contgo + conti + cantidadspisosex + contjs + contk + contcristal + contlenc + contconven + contcabeceras And contconvenciones = 0 Then
                    textboxn.Name = letras(tmp)
                    textboxn.AccessibleName = tm
                    textboxn.BackColor = Color.LightSeaGreen
                    textboxn.Anchor = AnchorStyles.None
                    textboxn.Margin = New Padding(0, 0, 0, 0)
                    If tmp = 0 Then
                        textboxn.Size = New Size(1374, 11)
                        textboxn.Text = "Minibares"
                        contconvenciones = 1
                        textboxn.TextAlign = HorizontalAlignment.Left
                        tm = tm + 1
                        tmp = -1
                        contcabeceras = contcabeceras + 1
                    End If
                    textboxn.TabIndex = s
                    FlowLayoutPanelcu.Controls.Add(textboxn)
                    cuantasCeldas = cuantasCeldas + 1
                    Continue For
                End If

                If contvarios > 0 And tm = 3 + contgo + conti + cantidadspisosex + contjs + contk + contcristal + contlenc + contconven + conto + contcabeceras And contminibares = 0 Then
                    textboxn.Name = letras(tmp)
                    textboxn.AccessibleName = tm
                    textboxn.BackColor = Color.LightSeaGreen
                    textboxn.Anchor = AnchorStyles.None
                    textboxn.Margin = New Padding(0, 0, 0, 0)
                    If tmp = 0 Then
                        textboxn.Size = New Size(1374, 11)
                        textboxn.Text = "Varios"
                        contminibares = 1
                        textboxn.TextAlign = HorizontalAlignment.Left
                        tm = tm + 1
                        tmp = -1
                        contcabeceras = contcabeceras + 1
                    End If
                    textboxn.TabIndex = s
                    FlowLayoutPanelcu.Controls.Add(textboxn)
                    cuantasCeldas = cuantasCeldas + 1
                    Continue For
                End If

                '--------------------------------------------------------------------------------

            End If


            ' Ordinary body cells get their position here. Columns 35 to 37 of row 1 also pass
            ' through on their way to label 30.
            textboxn.Name = letras(tmp)
            textboxn.AccessibleName = tm
            textboxn.Anchor = AnchorStyles.None
            textboxn.Margin = New Padding(0, 0, 0, 0)

            ' Column 0 is the 190-wide name cell, orange on worker lines.
            If tmp = 0 Then

                ''INICIALES

                textboxn.Size = New Size(190, 11)
                textboxn.TextAlign = HorizontalAlignment.Left
                textboxn.BackColor = Color.Orange

                ' Summary labels are picked by comparing mitad with tm + 1. With mitad 11, row 10
                ' is Asignadas, 11 is Ocupación and 12 is Diferencia, down to LET CHECK OUT on row
                ' 22.
                If mitad = tm + 1 Then
                    textboxn.Text = "Asignadas"
                    textboxn.BackColor = Color.LightCoral
                End If

                If mitad + 1 = tm + 1 Then
                    textboxn.Text = "Ocupación"
                    textboxn.BackColor = Color.Yellow
                End If

                If mitad + 2 = tm + 1 Then
                    textboxn.Text = "Diferencia"
                    textboxn.BackColor = Color.LightGray
                End If

                If mitad + 3 = tm + 1 Then
                    textboxn.Text = "Salidas"
                    textboxn.BackColor = Color.White
                End If

                If mitad + 4 = tm + 1 Then
                    textboxn.Text = "Ocupación real"
                    textboxn.BackColor = Color.White
                End If

                If mitad + 5 = tm + 1 Then
                    textboxn.Text = "LIBRE LIMPIA/ NO DURMIO"
                    textboxn.BackColor = Color.White
                End If

                If mitad + 6 = tm + 1 Then
                    textboxn.Text = "NO SHOW"
                    textboxn.BackColor = Color.White
                End If


                If mitad + 7 = tm + 1 Then
                    textboxn.Text = "USO DIARIO "
                    textboxn.BackColor = Color.White
                End If


                If mitad + 8 = tm + 1 Then
                    textboxn.Text = "CARTELES/NO QUIERE"
                    textboxn.BackColor = Color.White
                End If

                If mitad + 9 = tm + 1 Then
                    textboxn.Text = "ARRASTRADAS DIA ANTERIOR"
                    textboxn.BackColor = Color.White
                End If

                If mitad + 10 = tm + 1 Then
                    textboxn.Text = "OCUPACION + ARRASTRADAS"
                    textboxn.BackColor = Color.White
                End If

                If mitad + 11 = tm + 1 Then
                    textboxn.Text = "ARRASTRADA DIA SIGUIENTE"
                    textboxn.BackColor = Color.White
                End If

                If mitad + 12 = tm + 1 Then
                    textboxn.Text = "LET CHECK OUT"
                    textboxn.BackColor = Color.White
                End If

                If tm = 1 Or tm = 2 Then
                    textboxn.BackColor = Color.White

                End If


            Else


                ' Colours for cells outside column 0. On worker rows, the Lib, Dias and Hor
                ' columns are green, blue and sea green; Hbs keeps the default. The CAT and Hor
                ' columns are grey from row 4 through the Asignadas row.
                If tmp >= 3 Then

                    If columnaLib = tmp And (mitad - 2) >= tm Then
                        'forma del mes en horas 
                        textboxn.BackColor = Color.LawnGreen
                    End If

                    If columnaLib + 2 = tmp And (mitad - 2) >= tm Then
                        'forma del mes en horas 
                        textboxn.BackColor = Color.CadetBlue
                    End If

                    If columnaLib + 3 = tmp And (mitad - 2) >= tm Then
                        'forma del mes en horas 
                        textboxn.BackColor = Color.LightSeaGreen
                    End If

                End If

                If tmp = 2 Then

                    If mitad - 1 >= tm And tm > 3 Then
                        textboxn.BackColor = Color.LightGray
                    End If

                End If

                If tmp = 1 Then

                    If mitad - 1 >= tm And tm > 3 Then
                        textboxn.BackColor = Color.LightGray
                    End If

                End If

                ' In the summary rows, the cells from CAT up to the last day take the row's
                ' colour: coral for Asignadas, yellow for Ocupación, and grey for Diferencia and
                ' every second row after it.
                If mitad + 1 = tm + 1 And columnaLib >= tmp + 1 Then
                    textboxn.BackColor = Color.Yellow
                End If

                If mitad + 2 = tm + 1 And columnaLib >= tmp + 1 Then
                    textboxn.BackColor = Color.LightGray
                End If


                If mitad = tm + 1 And columnaLib >= tmp + 1 Then
                    textboxn.BackColor = Color.LightCoral
                End If

                If mitad + 4 = tm + 1 And columnaLib >= tmp + 1 Then
                    textboxn.BackColor = Color.LightGray
                End If

                If mitad + 6 = tm + 1 And columnaLib >= tmp + 1 Then
                    textboxn.BackColor = Color.LightGray
                End If

                If mitad + 8 = tm + 1 And columnaLib >= tmp + 1 Then
                    textboxn.BackColor = Color.LightGray
                End If

                If mitad + 10 = tm + 1 And columnaLib >= tmp + 1 Then
                    textboxn.BackColor = Color.LightGray
                End If

                If mitad + 12 = tm + 1 And columnaLib >= tmp + 1 Then
                    textboxn.BackColor = Color.LightGray
                End If

                textboxn.Size = New Size(32, 11)
            End If

            ' TabIndex follows the step number, so Tab moves through the cells in creation order.
            textboxn.TabIndex = s

            ' Rows 1 and 2 go on to label 30 and into the heading panel; all other cells are added
            ' to the body panel here.
            If tm = 1 Or tm = 2 Then

            Else
                FlowLayoutPanelcu.Controls.Add(textboxn)

                cuantasCeldas = cuantasCeldas + 1
                Continue For
            End If


30:

            ' Label 30 gives heading cells the same Name and AccessibleName scheme, so the
            ' headings line up with the body columns. In row 2, the Lib, Dias and Hor headings
            ' take the same colours as their columns below. The summary-row tests never match,
            ' because mitad is at least 4 and only rows 1 and 2 arrive here.
            textboxn.Name = letras(tmp)
            textboxn.AccessibleName = tm
            textboxn.Anchor = AnchorStyles.None
            textboxn.Margin = New Padding(0, 0, 0, 0)

            If tmp = 0 Then

                textboxn.Size = New Size(190, 11)
                textboxn.TextAlign = HorizontalAlignment.Left
                textboxn.BackColor = Color.Orange

                If tm = 1 Or tm = 2 Then

                    textboxn.BackColor = Color.White

                End If


            Else


                If tmp >= 3 Then

                    If columnaLib = tmp And (mitad - 1) >= tm Then
                        'forma del mes en horas
                        textboxn.BackColor = Color.LawnGreen
                    End If

                    If columnaLib + 2 = tmp And (mitad - 1) >= tm Then
                        'forma del mes en horas 
                        textboxn.BackColor = Color.CadetBlue
                    End If

                    If columnaLib + 3 = tmp And (mitad - 1) >= tm Then
                        'forma del mes en horas 
                        textboxn.BackColor = Color.LightSeaGreen
                    End If

                End If

                If tmp = 2 Then

                    If mitad - 1 >= tm And tm > 3 Then
                        textboxn.BackColor = Color.LightGray
                    End If

                End If

                If tmp = 1 Then

                    If mitad - 1 >= tm And tm > 3 Then
                        textboxn.BackColor = Color.LightGray
                    End If

                End If

                If mitad + 1 = tm And columnaLib >= tmp + 1 Then
                    textboxn.BackColor = Color.Yellow
                End If

                If mitad + 2 = tm And columnaLib >= tmp + 1 Then
                    textboxn.BackColor = Color.LightGray
                End If


                If mitad = tm And columnaLib >= tmp + 1 Then
                    textboxn.BackColor = Color.LightCoral
                End If

                If mitad + 4 = tm And columnaLib >= tmp + 1 Then
                    textboxn.BackColor = Color.LightGray
                End If


                If mitad + 6 = tm And columnaLib >= tmp + 1 Then
                    textboxn.BackColor = Color.LightGray
                End If

                If mitad + 8 = tm And columnaLib >= tmp + 1 Then
                    textboxn.BackColor = Color.LightGray
                End If

                If mitad + 10 = tm And columnaLib >= tmp + 1 Then
                    textboxn.BackColor = Color.LightGray
                End If

                If mitad + 12 = tm And columnaLib >= tmp + 1 Then
                    textboxn.BackColor = Color.LightGray
                End If

                textboxn.Size = New Size(32, 11)

            End If
            ' Heading cells go to FlowLayoutPanelcabcu, not the body panel.
            FlowLayoutPanelcabcu.Controls.Add(textboxn)
            cuantasCeldas = cuantasCeldas + 1


        Next

        'Rellena segun el id del cuadrante
        Rellena(IDCUADRANTE)


    End Sub

    ''' <summary>
    ''' Lists the rosters of the month and year chosen in ComboBoxmescu and ComboBoxañocu, using the
    ''' same access rule as Load. It sets the Mescu field, so Button2_Click works with this month
    ''' until Button3_Click draws a roster again.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        ' An unrecognised month name leaves Mescu as it was.
        Select Case ComboBoxmescu.Text
            Case "ENERO"
                Mescu = "1"
            Case "FEBRERO"
                Mescu = "2"
            Case "MARZO"
                Mescu = "3"
            Case "ABRIL"
                Mescu = "4"
            Case "MAYO"
                Mescu = "5"
            Case "JUNIO"
                Mescu = "6"
            Case "JULIO"
                Mescu = "7"
            Case "AGOSTO"
                Mescu = "8"
            Case "SEPTIEMBRE"
                Mescu = "9"
            Case "OCTUBRE"
                Mescu = "10"
            Case "NOVIEMBRE"
                Mescu = "11"
            Case "DICIEMBRE"
                Mescu = "12"
        End Select


        Dim consultacucdisp

        If VarAcceso <> "7" Then

            consultacucdisp = "SELECT cast(CUEMPRESA as NVARCHAR) + ' ' + clnombre as cliente,CUID
        FROM PRIVAVIA.dbo.CUADRANTESLIBRES inner join no3001.dbo.clientes on clcodigo = CUIDCLIENTE and clempresa = CUEMPRESA and clcentro = CUCENTRO 
        where CUMES = @mes and CUANO = @ano
        order by cliente"

        Else

            consultacucdisp = "SELECT cast(CUEMPRESA as NVARCHAR) + ' ' + clnombre as cliente,CUID
        FROM PRIVAVIA.dbo.CUADRANTESLIBRES inner join no3001.dbo.clientes on clcodigo = CUIDCLIENTE and clempresa = CUEMPRESA and clcentro = CUCENTRO 
        where CUEMPRESA = @empresa and CUCENTRO = @centro  and CUIDCLIENTE = @cliente 
        and CUMES = @mes and CUANO = @ano
        order by cliente"

        End If


        Dim consultaprincipal As SqlCommand = New SqlCommand(consultacucdisp, ConexionPrivavia)
        consultaprincipal.Parameters.AddWithValue("@empresa", ppturempc)
        consultaprincipal.Parameters.AddWithValue("@centro", ppturcentc)
        consultaprincipal.Parameters.AddWithValue("@cliente", ppturclic)
        consultaprincipal.Parameters.AddWithValue("@mes", Convert.ToString(Mescu))
        ' The year is taken as typed in the combo text; it is not checked against the three listed
        ' years.
        consultaprincipal.Parameters.AddWithValue("@ano", ComboBoxañocu.Text)
        Dim sda As SqlDataAdapter = New SqlDataAdapter(consultaprincipal)
        Dim dtp As New DataTable()

        Try
            sda.Fill(dtp)

        Catch ex As Exception
            MsgBox("No se ha podido encontrar el cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' The same unbind, clear and rebind sequence as in Load.
        ComboBoxCuDisp.DataSource = Nothing
        ComboBoxCuDisp.Items.Clear()
        With ComboBoxCuDisp
            .DataSource = dtp
            .DisplayMember = "cliente"
            .ValueMember = "CUID"
            .Text = "Selecciona Cuadrante"
        End With

    End Sub

    ''' <summary>
    ''' Adds one empty line to the group chosen in ComboBoxnuevalinea, working only on stored data.
    ''' It raises that group's count in CUADRANTESLIBRES. It then moves every saved cell from the
    ''' next group's header downwards one row, so the gap becomes the group's new last line. The
    ''' grid on screen is not redrawn until Button3_Click rebuilds it with the new count and Rellena
    ''' places the moved cells.
    ''' </summary>
    Private Sub Buttonnuevalinea_Click(sender As Object, e As EventArgs) Handles Buttonnuevalinea.Click

        ' The prompt set by Button3_Click is also treated as no choice.
        If ComboBoxnuevalinea.Text.Trim = "" Or ComboBoxnuevalinea.Text.Trim = "Selecciona grupo" Then

            MsgBox("No se ha podido encontrar el grupo donde quieres poner la linea nueva")
            Me.Cursor = Cursors.Default
            Exit Sub

        End If


        ''POENER CLIENTE MES Y AÑO

        Dim contgo = 0
        Dim conti = 0
        Dim contjs = 0
        Dim contk = 0
        Dim conto = 0
        Dim cantidadspisosex = 0
        Dim contcristal = 0
        Dim contconven = 0
        Dim contlenc = 0
        Dim contvarios = 0
        Dim nombrecliente


        Dim consulat As SqlCommand = New SqlCommand("SELECT CUIDCLIENTE,CUEMPRESA,CUGOBER,CUPISOS,CUZONAS,CUVALET,CUMES,CUANO,CUCENTRO,clnombre
        ,CUPISOSEX,CUCRISTAL,CUCONVENCION,CULENCERIA,CUVARIOS,CUMINIBAR
        FROM PRIVAVIA.dbo.CUADRANTESLIBRES inner join no3001.dbo.clientes on clcodigo = CUIDCLIENTE and clempresa = CUEMPRESA and clcentro = CUCENTRO 
        where CUID = @idcuadrante ", ConexionPrivavia)
        consulat.Parameters.AddWithValue("@idcuadrante", Convert.ToString(IDCUADRANTE))

        Dim sda As SqlDataAdapter = New SqlDataAdapter(consulat)
        Dim dtp As New DataTable()

        Try
            sda.Fill(dtp)

        Catch ex As Exception
            MsgBox("No se ha podido encontrar el cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        If dtp.Rows.Count = 1 Then
            ''Recuperar los datos de la columna que nos interecan y esta localizada en las columnas 
            contgo = Convert.ToString(dtp.Rows(0).Item("CUGOBER"))
            conti = Convert.ToString(dtp.Rows(0).Item("CUPISOS"))
            contjs = Convert.ToString(dtp.Rows(0).Item("CUZONAS"))
            contk = Convert.ToString(dtp.Rows(0).Item("CUVALET"))
            Mescu = Convert.ToString(dtp.Rows(0).Item("CUMES"))
            añocu = Convert.ToString(dtp.Rows(0).Item("CUANO"))

            cantidadspisosex = Convert.ToString(dtp.Rows(0).Item("CUPISOSEX"))
            contcristal = Convert.ToString(dtp.Rows(0).Item("CUCRISTAL"))
            contconven = Convert.ToString(dtp.Rows(0).Item("CUCONVENCION"))
            contlenc = Convert.ToString(dtp.Rows(0).Item("CULENCERIA"))
            contvarios = Convert.ToString(dtp.Rows(0).Item("CUVARIOS"))
            conto = Convert.ToString(dtp.Rows(0).Item("CUMINIBAR"))


            nombrecliente = Convert.ToString(dtp.Rows(0).Item("clnombre"))

        End If


        ''consulta de detalle 

        Dim consulat2 As SqlCommand = New SqlCommand("SELECT EXID,EXTEXTO,EXIDCUADRANTE,EXCOMENTARIO,EXCELDAIZQ,EXCELDAARRIBA
        FROM PRIVAVIA.dbo.CUADRANTEEXCEL where EXIDCUADRANTE = @idcuadrante order by EXID", ConexionPrivavia)
        ' Saved cells in EXID order. Group headers and the Asignadas label are found among them by
        ' their text.
        consulat2.Parameters.AddWithValue("@idcuadrante", Convert.ToString(IDCUADRANTE))

        Dim sda2 As SqlDataAdapter = New SqlDataAdapter(consulat2)
        Dim dtp2 As New DataTable()

        Try
            sda2.Fill(dtp2)

        Catch ex As Exception
            MsgBox("No se ha podido encontrar el detelle del cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        'por si esta vacio el detalle este no dara error
        Dim textoelegidobuscar As String
        Dim textoantes As Integer

        textoelegidobuscar = ""
        textoantes = 0

        ' Maps the chosen group to the header text of the group that follows it in grid order;
        ' that header's stored row is where the new line goes. textoantes is the index of that
        ' same text in todasop, where the fallback search starts. Varios and any other text look
        ' for Asignadas.
        Select Case ComboBoxnuevalinea.Text.Trim

            Case "Responsables"
                textoelegidobuscar = "Pisos"
                textoantes = 0
            Case "Pisos"
                textoelegidobuscar = "Pisos Extras"
                textoantes = 1
            Case "Pisos Extras"
                textoelegidobuscar = "Zonas"
                textoantes = 2
            Case "Zonas"
                textoelegidobuscar = "Valet"
                textoantes = 3
            Case "Valet"
                textoelegidobuscar = "Cristalero"
                textoantes = 4
            Case "Cristalero"
                textoelegidobuscar = "Lenceria"
                textoantes = 5
            Case "Lenceria"
                textoelegidobuscar = "Convenciones"
                textoantes = 6
            Case "Convenciones"
                textoelegidobuscar = "Minibares"
                textoantes = 7
            Case "Minibares"
                textoelegidobuscar = "Varios"
                textoantes = 8
            Case "Varios"

                textoelegidobuscar = "Asignadas"
            Case Else
                ''SI lobncuetra seria la linea eficiente parano mostrar el error
                textoelegidobuscar = "Asignadas"
        End Select

        Dim coentrador = 0
        Dim postextoelegido = 0
        For a = 0 To dtp2.Rows.Count - 1
            Dim textobuscado = Convert.ToString(dtp2.Rows(a).Item("EXTEXTO")).Trim()

            ' Only the first saved cell with exactly that text counts. Its EXCELDAIZQ is the row
            ' number.
            If textoelegidobuscar = textobuscado Then
                postextoelegido = Convert.ToInt32(dtp2.Rows(a).Item("EXCELDAIZQ"))
                coentrador = coentrador + 1
                Exit For
            End If
        Next

        ''si no existe se busca el siguiente grupo
        Dim todasop As String()
        ' Group header texts in grid order, ending with the Asignadas label.
        todasop = {"Pisos", "Pisos Extras", "Zonas", "Valet", "Cristalero", "Lenceria", "Convenciones", "Minibares", "Varios", "Asignadas"}

        ' When the next group has no stored header because it has no lines, the search tries each
        ' later group in turn, up to Asignadas at index 9. Adding to Pisos with no Pisos Extras or
        ' Zonas lines finds the Valet header if Valet has lines, and otherwise a later one.
        While coentrador = 0

            For a1 = 0 To dtp2.Rows.Count - 1
                Dim textobuscado11 = Convert.ToString(dtp2.Rows(a1).Item("EXTEXTO")).Trim()
                If todasop(textoantes) = textobuscado11 Then
                    postextoelegido = Convert.ToInt32(dtp2.Rows(a1).Item("EXCELDAIZQ"))
                    coentrador = coentrador + 1
                    textoelegidobuscar = textobuscado11
                    Exit For
                End If

            Next
            ' textoantes stops at 9, so the loop ends once Asignadas has been tried.
            If textoantes < 9 And coentrador = 0 Then
                textoantes = textoantes + 1
            Else
                Exit While
            End If
        End While

        ' Nothing is changed when no position is found, for example when the grid has never been
        ' saved.
        If coentrador = 0 Then
            MsgBox("No se ha podido encontrar el texto a buscar")
            Exit Sub
        End If

        ' Each case raises one count column of CUADRANTESLIBRES by one, from the value read above.
        ' The update runs through Fill, and an error stops the handler before any cell is moved.
        Select Case ComboBoxnuevalinea.Text.Trim

            Case "Responsables"
                'texto donde actualizar cantidades
                Dim cnr = contgo + 1

                Dim consulat5 As SqlCommand = New SqlCommand("update PRIVAVIA.dbo.CUADRANTESLIBRES set CUGOBER = @cantidad
                where CUID = @idcuadrante", ConexionPrivavia)
                consulat5.Parameters.AddWithValue("@cantidad", cnr)
                consulat5.Parameters.AddWithValue("@idcuadrante", Convert.ToString(IDCUADRANTE))

                Dim sda5 As SqlDataAdapter = New SqlDataAdapter(consulat5)
                Dim dtp5 As New DataTable()

                Try
                    sda5.Fill(dtp5)

                Catch ex As Exception
                    MsgBox("No se ha podido actualizar la cantidad de responsables del cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            Case "Pisos"
                'texto donde actualizar cantidades
                Dim cnr = conti + 1

                Dim consulat5 As SqlCommand = New SqlCommand("update PRIVAVIA.dbo.CUADRANTESLIBRES set CUPISOS = @cantidad
                where CUID = @idcuadrante", ConexionPrivavia)
                consulat5.Parameters.AddWithValue("@cantidad", cnr)
                consulat5.Parameters.AddWithValue("@idcuadrante", Convert.ToString(IDCUADRANTE))

                Dim sda5 As SqlDataAdapter = New SqlDataAdapter(consulat5)
                Dim dtp5 As New DataTable()

                Try
                    sda5.Fill(dtp5)

                Catch ex As Exception
                    MsgBox("No se ha podido actualizar la cantidad de pisos del cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            Case "Pisos Extras"
                'texto donde actualizar cantidades
                Dim cnr = cantidadspisosex + 1

                Dim consulat5 As SqlCommand = New SqlCommand("update PRIVAVIA.dbo.CUADRANTESLIBRES set CUPISOSEX = @cantidad
                where CUID = @idcuadrante", ConexionPrivavia)
                consulat5.Parameters.AddWithValue("@cantidad", cnr)
                consulat5.Parameters.AddWithValue("@idcuadrante", Convert.ToString(IDCUADRANTE))

                Dim sda5 As SqlDataAdapter = New SqlDataAdapter(consulat5)
                Dim dtp5 As New DataTable()

                Try
                    sda5.Fill(dtp5)

                Catch ex As Exception
                    MsgBox("No se ha podido actualizar la cantidad de pisos extra del cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            Case "Zonas"
                'texto donde actualizar cantidades
                Dim cnr = contjs + 1

                Dim consulat5 As SqlCommand = New SqlCommand("update PRIVAVIA.dbo.CUADRANTESLIBRES set CUZONAS = @cantidad
                where CUID = @idcuadrante", ConexionPrivavia)
                consulat5.Parameters.AddWithValue("@cantidad", cnr)
                consulat5.Parameters.AddWithValue("@idcuadrante", Convert.ToString(IDCUADRANTE))

                Dim sda5 As SqlDataAdapter = New SqlDataAdapter(consulat5)
                Dim dtp5 As New DataTable()

                Try
                    sda5.Fill(dtp5)

                Catch ex As Exception
                    MsgBox("No se ha podido actualizar la cantidad de zonas del cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            Case "Valet"
                'texto donde actualizar cantidades
                Dim cnr = contk + 1

                Dim consulat5 As SqlCommand = New SqlCommand("update PRIVAVIA.dbo.CUADRANTESLIBRES set CUVALET = @cantidad
                where CUID = @idcuadrante", ConexionPrivavia)
                consulat5.Parameters.AddWithValue("@cantidad", cnr)
                consulat5.Parameters.AddWithValue("@idcuadrante", Convert.ToString(IDCUADRANTE))

                Dim sda5 As SqlDataAdapter = New SqlDataAdapter(consulat5)
                Dim dtp5 As New DataTable()

                Try
                    sda5.Fill(dtp5)

                Catch ex As Exception
                    MsgBox("No se ha podido actualizar la cantidad de valet del cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            Case "Cristalero"
                'texto donde actualizar cantidades
                Dim cnr = contcristal + 1

                Dim consulat5 As SqlCommand = New SqlCommand("update PRIVAVIA.dbo.CUADRANTESLIBRES set CUCRISTAL = @cantidad
                where CUID = @idcuadrante", ConexionPrivavia)
                consulat5.Parameters.AddWithValue("@cantidad", cnr)
                consulat5.Parameters.AddWithValue("@idcuadrante", Convert.ToString(IDCUADRANTE))

                Dim sda5 As SqlDataAdapter = New SqlDataAdapter(consulat5)
                Dim dtp5 As New DataTable()

                Try
                    sda5.Fill(dtp5)

                Catch ex As Exception
                    MsgBox("No se ha podido actualizar la cantidad de cristalero del cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

            Case "Lenceria"
                'texto donde actualizar cantidades
                Dim cnr = contlenc + 1

                Dim consulat5 As SqlCommand = New SqlCommand("update PRIVAVIA.dbo.CUADRANTESLIBRES set CULENCERIA = @cantidad
                where CUID = @idcuadrante", ConexionPrivavia)
                consulat5.Parameters.AddWithValue("@cantidad", cnr)
                consulat5.Parameters.AddWithValue("@idcuadrante", Convert.ToString(IDCUADRANTE))

                Dim sda5 As SqlDataAdapter = New SqlDataAdapter(consulat5)
                Dim dtp5 As New DataTable()

                Try
                    sda5.Fill(dtp5)

                Catch ex As Exception
                    MsgBox("No se ha podido actualizar la cantidad de Lenceria del cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            Case "Convenciones"
                'texto donde actualizar cantidades
                Dim cnr = contconven + 1

                Dim consulat5 As SqlCommand = New SqlCommand("update PRIVAVIA.dbo.CUADRANTESLIBRES set CUCONVENCION = @cantidad
                where CUID = @idcuadrante", ConexionPrivavia)
                consulat5.Parameters.AddWithValue("@cantidad", cnr)
                consulat5.Parameters.AddWithValue("@idcuadrante", Convert.ToString(IDCUADRANTE))

                Dim sda5 As SqlDataAdapter = New SqlDataAdapter(consulat5)
                Dim dtp5 As New DataTable()

                Try
                    sda5.Fill(dtp5)

                Catch ex As Exception
                    MsgBox("No se ha podido actualizar la cantidad de convenciones del cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

            Case "Minibares"


                'texto donde actualizar cantidades
                Dim cnr = conto + 1

                Dim consulat5 As SqlCommand = New SqlCommand("update PRIVAVIA.dbo.CUADRANTESLIBRES set CUMINIBAR = @cantidad
                where CUID = @idcuadrante", ConexionPrivavia)
                consulat5.Parameters.AddWithValue("@cantidad", cnr)
                consulat5.Parameters.AddWithValue("@idcuadrante", Convert.ToString(IDCUADRANTE))

                Dim sda5 As SqlDataAdapter = New SqlDataAdapter(consulat5)
                Dim dtp5 As New DataTable()

                Try
                    sda5.Fill(dtp5)

                Catch ex As Exception
                    MsgBox("No se ha podido actualizar la cantidad de minibares del cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

            Case "Varios"

                'texto donde actualizar cantidades
                Dim cnr = contvarios + 1

                Dim consulat5 As SqlCommand = New SqlCommand("update PRIVAVIA.dbo.CUADRANTESLIBRES set CUVARIOS = @cantidad
                where CUID = @idcuadrante", ConexionPrivavia)
                consulat5.Parameters.AddWithValue("@cantidad", cnr)
                consulat5.Parameters.AddWithValue("@idcuadrante", Convert.ToString(IDCUADRANTE))

                Dim sda5 As SqlDataAdapter = New SqlDataAdapter(consulat5)
                Dim dtp5 As New DataTable()

                Try
                    sda5.Fill(dtp5)

                Catch ex As Exception
                    MsgBox("No se ha podido actualizar la cantidad de Varios del cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

            ' Text that names no group is rejected here, after the header search, with nothing
            ' written.
            Case Else
                MsgBox("No se ha podido actulizar la cantidad nueva del grupo")
                Exit Sub
        End Select

        ''postextoelegido posicion izq

        For a5 = 0 To dtp2.Rows.Count - 1
            ' EXCELDAIZQ is the stored row number; exid identifies the saved cell.
            Dim ccs = Convert.ToInt32(dtp2.Rows(a5).Item("EXCELDAIZQ"))
            Dim id = Convert.ToInt32(dtp2.Rows(a5).Item("exid"))

            ' Every saved cell at or below the found row moves down one row, each through its own
            ' update. If one fails, the loop stops with the count already raised and earlier cells
            ' already moved. With 2 Responsables lines, the Pisos header sits at row 6; adding a
            ' Responsables line sets CUGOBER to 3 and shifts rows 6 and below down one. That
            ' matches where Button3_Click now draws the Pisos header and leaves row 6 as the empty
            ' third line.
            If ccs >= postextoelegido Then
                Dim ccss = ccs + 1
                Dim consulat11 As SqlCommand = New SqlCommand("update PRIVAVIA.dbo.CUADRANTEEXCEL set EXCELDAIZQ = @izq
                where exid = @exid", ConexionPrivavia)
                consulat11.Parameters.AddWithValue("@izq", ccss)
                consulat11.Parameters.AddWithValue("@exid", id)
                Dim sda11 As SqlDataAdapter = New SqlDataAdapter(consulat11)
                Dim dtp11 As New DataTable()
                Try
                    sda11.Fill(dtp11)

                Catch ex As Exception
                    MsgBox("No se ha podido actualizar el detelle del cuadrante" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

            End If
        Next

        ' The grid on screen keeps the old layout until Button3_Click rebuilds it.
        MsgBox("linea añadida con exito, dale mostrar para ver los cambios")

    End Sub
End Class
