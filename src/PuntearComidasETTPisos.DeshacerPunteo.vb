' Removes meal presences and month-closure marks for the clients ticked in DataGridView1fac, for
' the year in ComboBox1 and the Spanish month name in ComboBox2. The click handler first checks
' that at least one row is ticked and that the CadenaConexionPrivavia server answers. It then
' builds SQL year and month filters and sets MES. For each ticked row it counts matching presen
' rows with concepts 814 and 816, asks for confirmation, deletes them on ConexionSYDANIA and
' deletes the client's CLIENTESCERRADOSCOMIDAS row on ConexionPrivavia. It relies on shared state:
' Cli, CLI2, MES, valorEmpresptti, valorCentrptt and both connections.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports iTextSharp.text
Imports iTextSharp.text.exceptions
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports Microsoft.Reporting.WinForms

Partial Public Class PuntearComidasETTPisos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole undo in one pass. It makes no transaction around the commands, so clients
    ''' handled before a cancel or an error keep their deletions.
    ''' </summary>
    Private Sub PictureBox4PREP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4PREP.Click
        Me.Cursor = Cursors.WaitCursor
        ' Ending the grid's edit commits a pending checkbox change. Without it, the last ticked
        ' cell may still report its old Value.
        DataGridView1fac.EndEdit()
        ' Moves focus off DataGridView1fac after EndEdit, so no cell is left in edit mode while
        ' the rows are read.
        PictureBox3.Select()
        ' Counts the ticked rows only to refuse an empty selection. A "Self" cell whose Value is
        ' Nothing converts to False and is not counted.
        Dim cuenta As Integer = 0
        For Each ee As DataGridViewRow In DataGridView1fac.Rows
            Dim selec As Boolean = ee.Cells("Self").Value
            Dim elnom = ee.Cells("clnombre").Value
            If selec = True Then
                cuenta += 1
            End If
        Next
        If cuenta = 0 Then
            MsgBox("Selecciona algun cliente")
            Exit Sub
        Else
        End If

        ' The commands below run on ConexionSYDANIA and ConexionPrivavia. SqlDataAdapter.Fill opens a
        ' closed connection itself and closes it again afterwards.
        Dim CONEXIO2 As New SqlConnection(CadenaConexionPrivavia)


        ' Opens and closes a separate connection built from CadenaConexionPrivavia, only to check
        ' that the server answers before anything is deleted. The commands later in this method
        ' use ConexionSYDANIA and ConexionPrivavia, not this object.
        CONEXIO2.Open()
        If CONEXIO2.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            ConexionSYDANIA.Close()
            Exit Sub
        End If
        CONEXIO2.Close()
        ' The body of this loop runs only for the first ticked row. The Exit For at its end leaves
        ' the loop, and the inner loop below already visits every ticked row.
        For Each rw2 As DataGridViewRow In DataGridView1fac.Rows
            Dim EstaSeleccionado2 As Boolean = rw2.Cells("Self").Value
            If EstaSeleccionado2 = True Then
                Me.Cursor = Cursors.WaitCursor
                ' DataGridView5 is emptied before each run.
                DataGridView5.Rows.Clear()
                Dim QUERY As String = ""
                Dim where30001 As String = ""
                Dim wherepres As String = ""
                Dim wherepres31002 As String = ""
                Dim WHERE As String = ""
                Dim AñoMes As String = ""
                Dim AñoMesAnterior As String = ""
                Dim AñoMesSiguiente As String = ""
                Dim MesAnterior As String = ""
                Dim MesSiguiente As String = ""
                Dim fecha As Date
                Dim fecha2 As String
                Dim fecha3 As String
                Dim WHERE2 As String = ""
                Dim WHERE3 As String = ""
                ' For DICIEMBRE, AñoMesSiguiente is the following year. For ENERO, AñoMesAnterior is the previous
                ' year, for example ENERO 2024 gives AñoMesAnterior "2023". Other months keep the chosen
                ' year in all three.
                Select Case ComboBox2.Text
                    Case "DICIEMBRE"
                        AñoMes = ComboBox1.Text
                        ' "+" with a numeric operand makes VB convert the text to a number, so
                        ' "2024" + 1 gives 2025 and not "20241". The result is stored back as the
                        ' string "2025".
                        AñoMesSiguiente = ComboBox1.Text + 1
                        AñoMesAnterior = ComboBox1.Text
                    Case "ENERO"
                        AñoMes = ComboBox1.Text
                        AñoMesAnterior = ComboBox1.Text - 1
                        AñoMesSiguiente = ComboBox1.Text
                    Case Else
                        AñoMes = ComboBox1.Text
                        AñoMesAnterior = ComboBox1.Text
                        AñoMesSiguiente = ComboBox1.Text
                End Select
                ' where30001 and wherepres31002 embed the year as a quoted literal taken from
                ' ComboBox1. wherepres instead refers to the @anio parameter, so every command
                ' that appends wherepres must add @anio itself.
                If where30001 = "" Then
                    where30001 = " AND YEAR(fechainicio) = '" + ComboBox1.Text + "' "
                Else
                    where30001 = where30001 + " AND YEAR(fechainicio) = '" + ComboBox1.Text + "'"
                End If
                If wherepres = "" Then
                    wherepres = " AND YEAR(prfecha) = @anio "
                Else
                    wherepres = wherepres + " AND YEAR(prfecha) = @anio"
                End If
                ' wherepres31002 uses the alias r1, so it only fits a query that names its table
                ' r1.
                wherepres31002 = " AND YEAR(r1.fechainicio) = '" + ComboBox1.Text + "' "
                ' Each month case sets MES as two digits, MesAnterior and MesSiguiente unpadded,
                ' and the three dates. It also appends an unpadded MONTH filter to each where
                ' string. SQL Server converts the quoted '1' to a number when comparing it with
                ' MONTH(), so the quotes do not block the match. An unlisted month text leaves MES
                ' and the month filters unchanged.
                Select Case ComboBox2.Text
                    Case "ENERO"
                        MES = "01"
                        MesAnterior = "12"
                        MesSiguiente = "2"
                        ' Day 0 of the following month is the last day of MES. For example,
                        ' FEBRERO 2024 gives DateSerial(2024, 3, 0), which is 29 February 2024.
                        ' MES + 1 turns the string "01" into the number 2.
                        fecha = DateSerial(ComboBox1.Text, MES + 1, 0)
                        ' fecha2 is the first day as day/month/year text, for example "1/01/2024".
                        ' fecha3 is the compact yyyyMMdd form, for example "20240101".
                        fecha2 = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"
                        If where30001 = "" Then
                            where30001 = " AND MONTH(fechainicio) = '1'"
                        Else
                            where30001 = where30001 + " AND MONTH(fechainicio) = '1'"
                        End If
                        If wherepres = "" Then
                            wherepres = " AND MONTH(prfecha) = '1'"
                        Else
                            wherepres = wherepres + " AND MONTH(prfecha) = '1'"
                        End If
                        wherepres31002 = wherepres31002 + " AND MONTH(r1.fechainicio) = '1'"
                    Case "FEBRERO"
                        MES = "02"
                        MesAnterior = "1"
                        MesSiguiente = "3"
                        fecha = DateSerial(ComboBox1.Text, MES + 1, 0)
                        fecha2 = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"
                        If where30001 = "" Then
                            where30001 = " AND MONTH(fechainicio) = '2'"
                        Else
                            where30001 = where30001 + " AND MONTH(fechainicio) = '2'"
                        End If
                        If wherepres = "" Then
                            wherepres = " AND MONTH(prfecha) = '2'"
                        Else
                            wherepres = wherepres + " AND MONTH(prfecha) = '2'"
                        End If
                        wherepres31002 = wherepres31002 + " AND MONTH(r1.fechainicio) = '2'"
                    Case "MARZO"
                        MES = "03"
                        MesAnterior = "2"
                        MesSiguiente = "4"
                        fecha = DateSerial(ComboBox1.Text, MES + 1, 0)
                        fecha2 = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"
                        If where30001 = "" Then
                            where30001 = " AND MONTH(fechainicio) = '3'"
                        Else
                            where30001 = where30001 + " AND MONTH(fechainicio) = '3'"
                        End If
                        If wherepres = "" Then
                            wherepres = " AND MONTH(prfecha) = '3'"
                        Else
                            wherepres = wherepres + " AND MONTH(prfecha) = '3'"
                        End If
                        wherepres31002 = wherepres31002 + " AND MONTH(r1.fechainicio) = '3'"
                    Case "ABRIL"
                        MES = "04"
                        MesAnterior = "3"
                        MesSiguiente = "5"
                        fecha = DateSerial(ComboBox1.Text, MES + 1, 0)
                        fecha2 = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"
                        If where30001 = "" Then
                            where30001 = " AND MONTH(fechainicio) = '4'"
                        Else
                            where30001 = where30001 + " AND MONTH(fechainicio) = '4'"
                        End If
                        If wherepres = "" Then
                            wherepres = " AND MONTH(prfecha) = '4'"
                        Else
                            wherepres = wherepres + " AND MONTH(prfecha) = '4'"
                        End If
                        wherepres31002 = wherepres31002 + " AND MONTH(r1.fechainicio) = '4'"
                    Case "MAYO"
                        MES = "05"
                        MesAnterior = "4"
                        MesSiguiente = "6"
                        fecha = DateSerial(ComboBox1.Text, MES + 1, 0)
                        fecha2 = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"
                        If where30001 = "" Then
                            where30001 = " AND MONTH(fechainicio) = '5'"
                        Else
                            where30001 = where30001 + " AND MONTH(fechainicio) = '5'"
                        End If
                        If wherepres = "" Then
                            wherepres = " AND MONTH(prfecha) = '5'"
                        Else
                            wherepres = wherepres + " AND MONTH(prfecha) = '5'"
                        End If
                        wherepres31002 = wherepres31002 + " AND MONTH(r1.fechainicio) = '5'"
                    Case "JUNIO"
                        MES = "06"
                        MesAnterior = "5"
                        MesSiguiente = "7"
                        fecha = DateSerial(ComboBox1.Text, MES + 1, 0)
                        fecha2 = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"
                        If where30001 = "" Then
                            where30001 = " AND MONTH(fechainicio) = '6'"
                        Else
                            where30001 = where30001 + " AND MONTH(fechainicio) = '6'"
                        End If
                        If wherepres = "" Then
                            wherepres = " AND MONTH(prfecha) = '6'"
                        Else
                            wherepres = wherepres + " AND MONTH(prfecha) = '6'"
                        End If
                        wherepres31002 = wherepres31002 + " AND MONTH(r1.fechainicio) = '6'"
                    Case "JULIO"
                        MES = "07"
                        MesAnterior = "6"
                        MesSiguiente = "8"
                        fecha = DateSerial(ComboBox1.Text, MES + 1, 0)
                        fecha2 = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"
                        If where30001 = "" Then
                            where30001 = " AND MONTH(fechainicio) = '7'"
                        Else
                            where30001 = where30001 + " AND MONTH(fechainicio) = '7'"
                        End If
                        If wherepres = "" Then
                            wherepres = " AND MONTH(prfecha) = '7'"
                        Else
                            wherepres = wherepres + " AND MONTH(prfecha) = '7'"
                        End If
                        wherepres31002 = wherepres31002 + " AND MONTH(r1.fechainicio) = '7'"
                    Case "AGOSTO"
                        MES = "08"
                        MesAnterior = "7"
                        MesSiguiente = "9"
                        fecha = DateSerial(ComboBox1.Text, MES + 1, 0)
                        fecha2 = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"
                        If where30001 = "" Then
                            where30001 = " AND MONTH(fechainicio) = '8'"
                        Else
                            where30001 = where30001 + " AND MONTH(fechainicio) = '8'"
                        End If
                        If wherepres = "" Then
                            wherepres = " AND MONTH(prfecha) = '8'"
                        Else
                            wherepres = wherepres + " AND MONTH(prfecha) = '8'"
                        End If
                        wherepres31002 = wherepres31002 + " AND MONTH(r1.fechainicio) = '8'"
                    Case "SEPTIEMBRE"
                        MES = "09"
                        MesAnterior = "8"
                        MesSiguiente = "10"
                        fecha = DateSerial(ComboBox1.Text, MES + 1, 0)
                        fecha2 = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"

                        If where30001 = "" Then

                            where30001 = " AND MONTH(fechainicio) = '9'"
                        Else
                            where30001 = where30001 + " AND MONTH(fechainicio) = '9'"
                        End If
                        If wherepres = "" Then
                            wherepres = " AND MONTH(prfecha) = '9'"
                        Else
                            wherepres = wherepres + " AND MONTH(prfecha) = '9'"
                        End If
                        wherepres31002 = wherepres31002 + " AND MONTH(r1.fechainicio) = '9'"
                    Case "OCTUBRE"
                        MES = "10"
                        MesAnterior = "9"
                        MesSiguiente = "11"
                        fecha = DateSerial(ComboBox1.Text, MES + 1, 0)
                        fecha2 = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"
                        If where30001 = "" Then
                            where30001 = " AND MONTH(fechainicio) = '10'"
                        Else
                            where30001 = where30001 + " AND MONTH(fechainicio) = '10'"
                        End If
                        If wherepres = "" Then
                            wherepres = " AND MONTH(prfecha) = '10'"
                        Else
                            wherepres = wherepres + " AND MONTH(prfecha) = '10'"
                        End If
                        wherepres31002 = wherepres31002 + " AND MONTH(r1.fechainicio) = '10'"
                    Case "NOVIEMBRE"
                        MES = "11"
                        MesAnterior = "10"
                        MesSiguiente = "12"
                        fecha = DateSerial(ComboBox1.Text, MES + 1, 0)
                        fecha2 = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"
                        If where30001 = "" Then
                            where30001 = " AND MONTH(fechainicio) = '11'"
                        Else
                            where30001 = where30001 + " AND MONTH(fechainicio) = '11'"
                        End If
                        If wherepres = "" Then
                            wherepres = " AND MONTH(prfecha) = '11'"
                        Else
                            wherepres = wherepres + " AND MONTH(prfecha) = '11'"
                        End If
                        wherepres31002 = wherepres31002 + " AND MONTH(r1.fechainicio) = '11'"
                    Case "DICIEMBRE"
                        MES = "12"
                        MesAnterior = "11"
                        MesSiguiente = "1"
                        ' For DICIEMBRE, MES + 1 is 13. DateSerial rolls month 13 into January of
                        ' the next year, and day 0 of that month is 31 December of the chosen
                        ' year, so no special case is needed here.
                        fecha = DateSerial(ComboBox1.Text, MES + 1, 0)
                        fecha2 = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"
                        If where30001 = "" Then
                            where30001 = " AND MONTH(fechainicio) = '12'"
                        Else
                            where30001 = where30001 + " AND MONTH(fechainicio) = '12'"
                        End If
                        If wherepres = "" Then
                            wherepres = " AND MONTH(prfecha) = '12'"
                        Else
                            wherepres = wherepres + " AND MONTH(prfecha) = '12'"
                        End If
                        wherepres31002 = wherepres31002 + " AND MONTH(r1.fechainicio) = '12'"
                End Select
                PictureBox3.Select()
                ' fech2a is built from the same last-day DateSerial as fecha in the month cases
                ' above.
                Dim fech2a As String = Format("dd/MM/yyyy", DateSerial(ComboBox1.Text, MES + 1, 0))
                Dim wherecli As String = ""
                PictureBox3PREP.Select()
                ' For each closed client row ticked in "Self", Cli and CLI2 are set and its names
                ' are shown in the labels while it is processed.
                For Each rw2av As DataGridViewRow In DataGridView1fac.Rows
                    ' Each ticked row is handled in grid order. Cli and CLI2 are overwritten on
                    ' every pass, so they hold the values of the row being processed.
                    Dim EstaSeleccionado2av As Boolean = rw2av.Cells("Self").Value
                    If EstaSeleccionado2av = True Then
                        Cli = rw2av.Cells("idcliente").Value
                        CLI2 = rw2av.Cells("idsubcliente").Value
                        Label9cli.Text = rw2av.Cells("clnombre").Value
                        Label8sub.Text = rw2av.Cells("cclnombre").Value

                        Dim quecliente As String = ""
                        ' When CheckBoxtodoelcliente is unchecked, both the count and the delete
                        ' are limited to the subclient in CLI2 through cpd.cpdcencli. When it is
                        ' checked, every subclient of the client is included.
                        If CheckBoxtodoelcliente.Checked = False Then
                            quecliente = " and cpd.cpdcencli = @cli2 "
                        Else
                            quecliente = ""
                        End If
                        ' The count joins presen to cpd and clientes on company and centre as well
                        ' as code. It counts only concepts 814 and 816 with prpunteada 'S' in the
                        ' chosen year and month. Its result only decides whether to ask for
                        ' confirmation and what number to show.
                        Dim sqlErasePresen814 As New SqlCommand("select count(*) as cantidad FROM presen INNER JOIN
                      cpd ON presen.prempresa = cpd.cpdempresa AND presen.prcentro = cpd.cpdcentro AND presen.prcpd = cpd.cpdcodigo INNER JOIN
                      clientes ON cpd.cpdcliente = clientes.clcodigo and cpd.cpdempresa = clientes.clempresa and cpd.cpdcentro =clientes.clcentro
                      WHERE clientes.clcodigo = @cli " & quecliente & "  and clientes.clempresa = @empresa and prconcepto in (814,816) AND
                      clientes.clcentro = @centro AND prpunteada = 'S' " & wherepres & " ", ConexionSYDANIA)
                        ' Appending "" turns a Nothing value into an empty string, so every
                        ' parameter gets a value. @cli2 is always added, even when quecliente is
                        ' empty and the SQL text never refers to it.
                        sqlErasePresen814.Parameters.AddWithValue("@cli", Cli & "")
                        sqlErasePresen814.Parameters.AddWithValue("@cli2", CLI2 & "")
                        sqlErasePresen814.Parameters.AddWithValue("@empresa", valorEmpresptti & "")
                        sqlErasePresen814.Parameters.AddWithValue("@centro", valorCentrptt & "")
                        ' @anio is required here because wherepres refers to it. The value is the
                        ' raw ComboBox1 text.
                        sqlErasePresen814.Parameters.AddWithValue("@anio", ComboBox1.Text)
                        Dim sdasErasepresen814 As New SqlDataAdapter(sqlErasePresen814)
                        Dim dtErasePresen814 As New DataTable
                        sqlErasePresen814.CommandTimeout = 1000
                        sdasErasepresen814.Fill(dtErasePresen814)
                        ' COUNT(*) always returns exactly one row, so Rows(0) exists even when
                        ' nothing matches. If the count is zero, the delete is skipped without
                        ' asking, and the closure mark below is still removed.
                        Dim cantidadARestar = dtErasePresen814.Rows(0).Item("cantidad")
                        If cantidadARestar > 0 Then
                            ' DefaultButton2 makes Cancel the default button, so pressing Enter
                            ' cancels. Only an OK answer leads to the delete.
                            Dim aviso = MsgBox("Se han detectado " & cantidadARestar & " presencias en este cliente ¿Seguro que quieres eliminarlas", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, "CONFIRMACION")
                            If aviso = vbOK Then
                                ' This uses the same joins and concept and date filters as the
                                ' count, and adds further conditions. It deletes only rows with no
                                ' prnumerofac, prtraspasada null or 'N', prfacturada 'N' and
                                ' clempresa '1'. It does not filter on prpunteada, so the rows
                                ' removed need not match the number shown in the prompt.
                                Dim sqlErasePresen814B As New SqlCommand("DELETE presen FROM presen INNER JOIN
                      cpd ON presen.prempresa = cpd.cpdempresa AND presen.prcentro = cpd.cpdcentro AND presen.prcpd = cpd.cpdcodigo INNER JOIN
                      clientes ON cpd.cpdcliente = clientes.clcodigo and cpd.cpdempresa = clientes.clempresa and cpd.cpdcentro =clientes.clcentro
                      WHERE clientes.clcodigo = @cli " & quecliente & "   and clientes.clempresa = @empresa and [clempresa] = '1' and
                      clientes.clcentro = @centro AND (prnumerofac IS NULL ) and (prtraspasada is null or prtraspasada = 'N') and prconcepto in (814,816) and 
                      [prfacturada] ='N' " & wherepres, ConexionSYDANIA)
                                sqlErasePresen814B.Parameters.AddWithValue("@cli", Cli & "")
                                sqlErasePresen814B.Parameters.AddWithValue("@cli2", CLI2 & "")
                                sqlErasePresen814B.Parameters.AddWithValue("@empresa", valorEmpresptti & "")
                                sqlErasePresen814B.Parameters.AddWithValue("@centro", valorCentrptt & "")
                                sqlErasePresen814B.Parameters.AddWithValue("@anio", ComboBox1.Text)
                                Dim sdasErasepresen814B As New SqlDataAdapter(sqlErasePresen814B)
                                Dim dtErasePresen814B As New DataTable
                                sqlErasePresen814B.CommandTimeout = 1000
                                Try
                                    ' Fill executes the DELETE. The DELETE returns no result set,
                                    ' so the DataTable stays empty.
                                    sdasErasepresen814B.Fill(dtErasePresen814B)
                                    Dim filas As Integer = dtErasePresen814B.Rows.Count
                                Catch ex As Exception
                                    ' A failure here stops the whole handler. Clients handled
                                    ' earlier keep their changes, and the closure mark of the
                                    ' current client is left in place.
                                    MsgBox("algo ha fallado eliminando presencias de comidas en SYDANIA" & vbCrLf & ex.Message)
                                    Me.Cursor = Cursors.Default
                                    ConexionPrivavia.Close()
                                    ConexionSYDANIA.Close()
                                    Exit Sub
                                End Try
                            Else
                                ' Cancelling on any client ends the handler, so later ticked
                                ' clients are not processed, and earlier ones stay changed.
                                MsgBox("OPERACION CANCELADA", MsgBoxStyle.Information)
                                Me.Cursor = Cursors.Default
                                ConexionPrivavia.Close()
                                ConexionSYDANIA.Close()
                                Exit Sub
                            End If
                        End If

                        ' wherecli mirrors quecliente as a literal filter on IDsubCLIENTE, with
                        ' CLI2 placed in quotes inside the text.
                        If CheckBoxtodoelcliente.Checked = False Then
                            wherecli = " and IDsubCLIENTE = '" & CLI2 & "' "
                        Else
                            wherecli = ""
                        End If
                        ' This runs only after the user confirmed the deletion, or when the count
                        ' was zero. This client loses its closure mark for this month and year,
                        ' so that month can be ticked again.
                        ' The mark is matched on company, centre, client, subclient, month
                        ' and year. @mes is the two-digit MES, for example "03", not the
                        ' unpadded month used in the record filters.
                        Dim sqlEraseCerrados As New SqlCommand("delete from CLIENTESCERRADOSCOMIDAS where [CCEMPRESA] = @empresa and [CCCENTRO] = @centro and
                                [CCIDCLIENTE] = @cli and [CCIDSUBCLIENTE] = @cli2 and [CCMES] = @mes and [CCYEAR] = @anio", ConexionPrivavia)
                        ' Unlike the presence delete, this always matches @cli2. With
                        ' CheckBoxtodoelcliente checked, presences of every subclient are deleted,
                        ' but only the mark of this row's subclient is removed.
                        sqlEraseCerrados.Parameters.AddWithValue("@empresa", valorEmpresptti & "")
                        sqlEraseCerrados.Parameters.AddWithValue("@centro", valorCentrptt & "")
                        sqlEraseCerrados.Parameters.AddWithValue("@cli", Cli & "")
                        sqlEraseCerrados.Parameters.AddWithValue("@cli2", CLI2 & "")
                        ' MES comes from the month cases above. If ComboBox2 held no listed month,
                        ' MES keeps whatever value it had before.
                        sqlEraseCerrados.Parameters.AddWithValue("@mes", MES & "")
                        sqlEraseCerrados.Parameters.AddWithValue("@anio", ComboBox1.Text)
                        Dim sdasEraseCerrados As New SqlDataAdapter(sqlEraseCerrados)
                        Dim dtEraseCerrados As New DataTable
                        sqlEraseCerrados.CommandTimeout = 1000
                        Try
                            sdasEraseCerrados.Fill(dtEraseCerrados)
                        Catch ex As Exception
                            ' Exits without resetting the cursor or closing the connections, and
                            ' leaves the remaining ticked clients untouched.
                            MsgBox("ERROR AL BLOQUEAR LOS CLIENTES PUNTEADOS" & vbCrLf & ex.Message)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                    End If
                Next
                ' Leaves the outer loop once every ticked row has been handled by the inner loop.
                Exit For
            End If
        Next

    End Sub

End Class
