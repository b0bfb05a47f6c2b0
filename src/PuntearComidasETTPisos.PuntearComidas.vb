' Runs the monthly punch-in of meal-discount entries (concepts 814 and 816) for the sites ticked
' in a grid, then rebuilds the lists of open and closed sites. A single click handler does the
' whole job. It reads the ticked rows of DataGridView199 and turns the month and year combo boxes
' into SQL filter fragments. For each ticked client and subclient it counts earlier entries and,
' on confirmation, deletes them through ConexionSYDANIA, writes a lock row through
' ConexionPrivavia, reads reconciled assignments through ConexionPrivavia and inserts one presen
' row per assignment through ConexionSYDANIA. It shares state with the rest of the class through
' fields such as MES, Cli, CLI2, valorEmpresptti, valorCentrptt, Cadena1, CadenaSP and the two
' connections. The list rebuild at the end reads the lock rows written earlier, so a handled site
' only moves from the open list to the closed one after its lock row exists.
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports System.Deployment
Imports System.Runtime.InteropServices
Imports Microsoft.Reporting.WinForms
Partial Public Class PuntearComidasETTPisos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This runs for the ticked sites and the month and year chosen in ComboBox2 and ComboBox1. It
    ''' counts earlier 814/816 entries and deletes them after confirmation. It then writes lock rows
    ''' and inserts one entry per reconciled assignment. Finally it rebuilds the open and closed
    ''' site lists.
    ''' </summary>
    Private Sub PictureBox3PREP_Click(sender As Object, e As EventArgs) Handles PictureBox3PREP.Click
        ' The wait cursor is set before any work, and the later exit paths and the end of the
        ' handler put Cursors.Default back.
        Me.Cursor = Cursors.WaitCursor
        ' EndEdit commits a checkbox the user has just clicked. Without it, the cell still in edit
        ' mode would report its old value when the loops below read Sel.
        DataGridView199.EndEdit()
        ' Moving focus to a picture box also takes the grid out of edit mode before the rows are
        ' read.
        PictureBox3.Select()
        ' Only zero versus non-zero matters for this count. It is used for the empty-selection
        ' check below and nowhere else.
        Dim Selecionados As Integer = 0
        Dim Sel As Boolean
        Dim nombreCliente As Object
        For Each row As DataGridViewRow In DataGridView199.Rows
            ' An unticked cell with no value converts to False.
            Sel = row.Cells("Sel").Value
            nombreCliente = row.Cells("clnombre").Value
            If Sel = True Then
                Selecionados = Selecionados + 1
            End If
        Next row

        ' With nothing ticked, the run stops before any connection is opened.
        If Selecionados = 0 Then
            MsgBox("Selecciona algun cliente")
            Exit Sub
        End If

        ' This connection only probes the server: it is opened, its state is checked and it is
        ' closed again before any work starts. Every real command uses ConexionPrivavia or
        ' ConexionSYDANIA instead.
        Dim ConexcionBucle As New SqlConnection(CadenaConexionPrivavia)
        ConexcionBucle.Open()

        ' The Else branch covers a connection that opened but is not in the Open state. Its
        ' message asks the user to check the server before anything has been changed.
        If ConexcionBucle.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            ' Both shared connections are closed on this path, as on the other early exits that
            ' follow.
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            ConexionSYDANIA.Close()
            Exit Sub
        End If
        ' The probe is closed right away, so it holds no connection while the batch runs.
        ConexcionBucle.Close()

        ' The first ticked row starts the whole batch. The inner loop over rowins walks every row
        ' again and handles each ticked one, and the Exit For after it ends this outer loop. As a
        ' result, each ticked site is processed once per click.
        For Each row As DataGridViewRow In DataGridView199.Rows
            Sel = row.Cells("Sel").Value
            If Sel = True Then
                Me.Cursor = Cursors.WaitCursor

                ' DataGridView5 is emptied at the start of the batch, before any site is
                ' processed.
                DataGridView5.Rows.Clear()
                Dim CadenaSG As String = ""
                Dim CadenaSP As String = ""
                Dim Cadena814COMIDAS As String = ""
                Dim CadenaSIN As String = ""
                Dim CadenaYearA2 As String = ""
                Dim AñoMes As String = ""
                Dim AñoMesAnterior As String = ""
                Dim AñoMesSiguiente As String = ""

                Dim MesAnterior As String = ""
                Dim MesSiguiente As String = ""

                Dim fecha3 As String

                Dim doc As String = ""
                Dim Empre As String = ""
                ' For January and December the neighbouring month falls in another year. With
                ' 2024, ENERO gives AñoMesAnterior = 2023 and DICIEMBRE gives AñoMesSiguiente = 2025.
                ' Other months keep all three at the chosen year. The year text is converted to a
                ' number for the plus or minus 1.
                Select Case ComboBox2.Text
                    Case "DICIEMBRE"
                        AñoMes = ComboBox1.Text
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

                ' CadenaSP and CadenaSIN here are locals declared just above. They hide the class
                ' fields of the same names, which are only touched after the loop. Because the
                ' local starts empty, the first branch always runs, and the fragment begins with
                ' the year test.
                If CadenaSP = "" Then
                    CadenaSP = " AND YEAR(fechainicio) = @anio "
                Else
                    CadenaSP = CadenaSP + " AND YEAR(fechainicio) = @anio"
                End If

                ' Cadena814COMIDAS filters presen on prfecha for the count and the delete, and
                ' CadenaSP filters the source assignments on fechainicio. Both get the same @anio
                ' and the same month, so the entries removed and the entries reinserted fall in
                ' the same month.
                If Cadena814COMIDAS = "" Then
                    Cadena814COMIDAS = " AND YEAR(prfecha) = @anio "
                Else
                    Cadena814COMIDAS = Cadena814COMIDAS + " AND YEAR(prfecha) = @anio"
                End If

                CadenaSIN = " AND YEAR(r1.fechainicio) = @anio "

                ' MES is set zero-padded here ("03"), and the lock rows below store it as CCMES.
                ' MesAnterior is the previous month and MesSiguiente the next, wrapping at the ends of the year:
                ' ENERO gives 12 and 2, DICIEMBRE gives 11 and 1. fecha3 is year, month and "01", so
                ' 2024 with MARZO gives "20240301".
                Select Case ComboBox2.Text
                    Case "ENERO"
                        ' MES is a class field, not a local. The padded value written here stays
                        ' visible to the rest of the class until the Select after the loop
                        ' overwrites it.
                        MES = "01"
                        MesAnterior = "12"
                        MesSiguiente = "2"
                        ' Day 0 of the following month is the last day of MES. For 2024 with MES
                        ' "02" this is DateSerial(2024, 3, 0), which is 29 February 2024. For
                        ' DICIEMBRE, month 13 rolls into January of the next year, so day 0 is
                        ' still 31 December.
                        Dim fecha As Date = DateSerial(ComboBox1.Text, MES + 1, 0)

                        Dim fecha2 As String = "1/" & MES & "/" & Trim(ComboBox1.Text)

                        fecha3 = Trim(ComboBox1.Text) & MES & "01"

                        If CadenaSP = "" Then
                            ' The month goes into the SQL text as a quoted literal. SQL Server
                            ' converts '1' to an int to compare it with MONTH(), so it matches
                            ' January. A ComboBox2 text that matches none of the twelve cases adds
                            ' no month test, and the queries then cover the whole year.
                            CadenaSP = " AND MONTH(fechainicio) = '1'"
                        Else
                            CadenaSP = CadenaSP + " AND MONTH(fechainicio) = '1'"
                        End If

                        If Cadena814COMIDAS = "" Then
                            Cadena814COMIDAS = " AND MONTH(prfecha) = '1'"
                        Else
                            Cadena814COMIDAS = Cadena814COMIDAS + " AND MONTH(prfecha) = '1'"
                        End If

                        CadenaSIN = CadenaSIN + " AND MONTH(r1.fechainicio) = '1'"

                    ' Every month case repeats the January pattern with its own number. Only MES,
                    ' the two neighbouring months and the literal in the three MONTH tests change.
                    Case "FEBRERO"
                        MES = "02"
                        MesAnterior = "1"
                        MesSiguiente = "3"

                        Dim fecha As Date = DateSerial(ComboBox1.Text, MES + 1, 0)
                        Dim fecha2 As String = "1/" & MES & "/" & Trim(ComboBox1.Text)

                        fecha3 = Trim(ComboBox1.Text) & MES & "01"

                        If CadenaSP = "" Then
                            CadenaSP = " AND MONTH(fechainicio) = '2'"
                        Else
                            CadenaSP = CadenaSP + " AND MONTH(fechainicio) = '2'"
                        End If
                        If Cadena814COMIDAS = "" Then
                            Cadena814COMIDAS = " AND MONTH(prfecha) = '2'"
                        Else
                            Cadena814COMIDAS = Cadena814COMIDAS + " AND MONTH(prfecha) = '2'"
                        End If

                        CadenaSIN = CadenaSIN + " AND MONTH(r1.fechainicio) = '2'"

                    Case "MARZO"
                        MES = "03"
                        MesAnterior = "2"
                        MesSiguiente = "4"
                        Dim fecha As Date = DateSerial(ComboBox1.Text, MES + 1, 0)
                        Dim fecha2 As String = "1/" & MES & "/" & Trim(ComboBox1.Text)

                        fecha3 = Trim(ComboBox1.Text) & MES & "01"

                        If CadenaSP = "" Then
                            CadenaSP = " AND MONTH(fechainicio) = '3'"
                        Else
                            CadenaSP = CadenaSP + " AND MONTH(fechainicio) = '3'"
                        End If
                        If Cadena814COMIDAS = "" Then
                            Cadena814COMIDAS = " AND MONTH(prfecha) = '3'"
                        Else
                            Cadena814COMIDAS = Cadena814COMIDAS + " AND MONTH(prfecha) = '3'"
                        End If
                        CadenaSIN = CadenaSIN + " AND MONTH(r1.fechainicio) = '3'"
                    Case "ABRIL"
                        MES = "04"
                        MesAnterior = "3"
                        MesSiguiente = "5"
                        Dim fecha As Date = DateSerial(ComboBox1.Text, MES + 1, 0)
                        Dim fecha2 As String = "1/" & MES & "/" & Trim(ComboBox1.Text)

                        fecha3 = Trim(ComboBox1.Text) & MES & "01"

                        If CadenaSP = "" Then
                            CadenaSP = " AND MONTH(fechainicio) = '4'"
                        Else
                            CadenaSP = CadenaSP + " AND MONTH(fechainicio) = '4'"
                        End If
                        If Cadena814COMIDAS = "" Then
                            Cadena814COMIDAS = " AND MONTH(prfecha) = '4'"
                        Else
                            Cadena814COMIDAS = Cadena814COMIDAS + " AND MONTH(prfecha) = '4'"
                        End If
                        CadenaSIN = CadenaSIN + " AND MONTH(r1.fechainicio) = '4'"

                    Case "MAYO"
                        MES = "05"
                        MesAnterior = "4"
                        MesSiguiente = "6"

                        Dim fecha As Date = DateSerial(ComboBox1.Text, MES + 1, 0)
                        Dim fecha2 As String = "1/" & MES & "/" & Trim(ComboBox1.Text)

                        fecha3 = Trim(ComboBox1.Text) & MES & "01"
                        If CadenaSP = "" Then
                            CadenaSP = " AND MONTH(fechainicio) = '5'"
                        Else
                            CadenaSP = CadenaSP + " AND MONTH(fechainicio) = '5'"
                        End If
                        If Cadena814COMIDAS = "" Then
                            Cadena814COMIDAS = " AND MONTH(prfecha) = '5'"
                        Else
                            Cadena814COMIDAS = Cadena814COMIDAS + " AND MONTH(prfecha) = '5'"
                        End If
                        CadenaSIN = CadenaSIN + " AND MONTH(r1.fechainicio) = '5'"

                    Case "JUNIO"
                        MES = "06"
                        MesAnterior = "5"
                        MesSiguiente = "7"

                        Dim fecha As Date = DateSerial(ComboBox1.Text, MES + 1, 0)
                        Dim fecha2 As String = "1/" & MES & "/" & Trim(ComboBox1.Text)

                        fecha3 = Trim(ComboBox1.Text) & MES & "01"

                        If CadenaSP = "" Then
                            CadenaSP = " AND MONTH(fechainicio) = '6'"
                        Else
                            CadenaSP = CadenaSP + " AND MONTH(fechainicio) = '6'"
                        End If
                        If Cadena814COMIDAS = "" Then
                            Cadena814COMIDAS = " AND MONTH(prfecha) = '6'"
                        Else
                            Cadena814COMIDAS = Cadena814COMIDAS + " AND MONTH(prfecha) = '6'"
                        End If
                        CadenaSIN = CadenaSIN + " AND MONTH(r1.fechainicio) = '6'"
                    Case "JULIO"
                        MES = "07"
                        MesAnterior = "6"
                        MesSiguiente = "8"

                        Dim fecha As Date = DateSerial(ComboBox1.Text, MES + 1, 0)
                        Dim fecha2 As String = "1/" & MES & "/" & Trim(ComboBox1.Text)

                        fecha3 = Trim(ComboBox1.Text) & MES & "01"
                        If CadenaSP = "" Then
                            CadenaSP = " AND MONTH(fechainicio) = '7'"
                        Else
                            CadenaSP = CadenaSP + " AND MONTH(fechainicio) = '7'"
                        End If
                        If Cadena814COMIDAS = "" Then
                            Cadena814COMIDAS = " AND MONTH(prfecha) = '7'"
                        Else
                            Cadena814COMIDAS = Cadena814COMIDAS + " AND MONTH(prfecha) = '7'"
                        End If
                        CadenaSIN = CadenaSIN + " AND MONTH(r1.fechainicio) = '7'"

                    Case "AGOSTO"
                        MES = "08"
                        MesAnterior = "7"
                        MesSiguiente = "9"

                        Dim fecha As Date = DateSerial(ComboBox1.Text, MES + 1, 0)
                        Dim fecha2 As String = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"

                        If CadenaSP = "" Then
                            CadenaSP = " AND MONTH(fechainicio) = '8'"
                        Else
                            CadenaSP = CadenaSP + " AND MONTH(fechainicio) = '8'"
                        End If
                        If Cadena814COMIDAS = "" Then
                            Cadena814COMIDAS = " AND MONTH(prfecha) = '8'"
                        Else
                            Cadena814COMIDAS = Cadena814COMIDAS + " AND MONTH(prfecha) = '8'"
                        End If
                        CadenaSIN = CadenaSIN + " AND MONTH(r1.fechainicio) = '8'"

                    Case "SEPTIEMBRE"
                        MES = "09"
                        MesAnterior = "8"
                        MesSiguiente = "10"

                        Dim fecha As Date = DateSerial(ComboBox1.Text, MES + 1, 0)
                        Dim fecha2 As String = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"

                        If CadenaSP = "" Then
                            CadenaSP = " AND MONTH(fechainicio) = '9'"
                        Else
                            CadenaSP = CadenaSP + " AND MONTH(fechainicio) = '9'"
                        End If
                        If Cadena814COMIDAS = "" Then
                            Cadena814COMIDAS = " AND MONTH(prfecha) = '9'"
                        Else
                            Cadena814COMIDAS = Cadena814COMIDAS + " AND MONTH(prfecha) = '9'"
                        End If
                        CadenaSIN = CadenaSIN + " AND MONTH(r1.fechainicio) = '9'"

                    Case "OCTUBRE"
                        MES = "10"
                        MesAnterior = "9"
                        MesSiguiente = "11"

                        Dim fecha As Date = DateSerial(ComboBox1.Text, MES + 1, 0)
                        Dim fecha2 As String = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"
                        If CadenaSP = "" Then
                            CadenaSP = " AND MONTH(fechainicio) = '10'"
                        Else
                            CadenaSP = CadenaSP + " AND MONTH(fechainicio) = '10'"
                        End If
                        If Cadena814COMIDAS = "" Then
                            Cadena814COMIDAS = " AND MONTH(prfecha) = '10'"
                        Else
                            Cadena814COMIDAS = Cadena814COMIDAS + " AND MONTH(prfecha) = '10'"
                        End If
                        CadenaSIN = CadenaSIN + " AND MONTH(r1.fechainicio) = '10'"

                    Case "NOVIEMBRE"
                        MES = "11"
                        MesAnterior = "10"
                        MesSiguiente = "12"
                        Dim fecha As Date = DateSerial(ComboBox1.Text, MES + 1, 0)
                        Dim fecha2 As String = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"

                        If CadenaSP = "" Then
                            CadenaSP = " AND MONTH(fechainicio) = '11'"
                        Else
                            CadenaSP = CadenaSP + " AND MONTH(fechainicio) = '11'"
                        End If
                        If Cadena814COMIDAS = "" Then
                            Cadena814COMIDAS = " AND MONTH(prfecha) = '11'"
                        Else
                            Cadena814COMIDAS = Cadena814COMIDAS + " AND MONTH(prfecha) = '11'"
                        End If
                        CadenaSIN = CadenaSIN + " AND MONTH(r1.fechainicio) = '11'"

                    Case "DICIEMBRE"
                        MES = "12"
                        MesAnterior = "11"
                        ' MesSiguiente wraps to 1 here, which matches AñoMesSiguiente being moved
                        ' to the next year in the first Select for DICIEMBRE.
                        MesSiguiente = "1"
                        Dim fecha As Date = DateSerial(ComboBox1.Text, MES + 1, 0)
                        Dim fecha2 As String = "1/" & MES & "/" & Trim(ComboBox1.Text)
                        fecha3 = Trim(ComboBox1.Text) & MES & "01"

                        If CadenaSP = "" Then
                            CadenaSP = " AND MONTH(fechainicio) = '12'"
                        Else
                            CadenaSP = CadenaSP + " AND MONTH(fechainicio) = '12'"
                        End If
                        If Cadena814COMIDAS = "" Then
                            Cadena814COMIDAS = " AND MONTH(prfecha) = '12'"
                        Else
                            Cadena814COMIDAS = Cadena814COMIDAS + " AND MONTH(prfecha) = '12'"
                        End If
                        CadenaSIN = CadenaSIN + " AND MONTH(r1.fechainicio) = '12'"
                End Select

                PictureBox3.Select()
                Dim fechacontrat As String = Format("dd/MM/yyyy", DateSerial(ComboBox1.Text, MES + 1, 0))

                Dim CadenaCLIE As String = ""

                PictureBox3PREP.Select()

                ' Each ticked row is one client and subclient pair. It goes through the full
                ' sequence of count, optional delete, lock row, source read and inserts before the
                ' next row is examined.
                For Each rowins As DataGridViewRow In DataGridView199.Rows
                    Dim SelINS As Boolean = rowins.Cells("Sel").Value
                    If SelINS = True Then
                        ' Cli and CLI2 are class fields, and every command for this site binds
                        ' them, so they must be set before the count below. Cells("idcliente")
                        ' finds the IDCLIENTE column because a DataGridView looks up column names
                        ' without regard to case.
                        Cli = rowins.Cells("idcliente").Value
                        CLI2 = rowins.Cells("idsubcliente").Value


                        ' The labels show the client and subclient being processed while the
                        ' confirmation prompt for this site is open.
                        Label9cli.Text = rowins.Cells("clnombre").Value
                        Label8sub.Text = rowins.Cells("cclnombre").Value

                        Dim CadenaTodosClientesPTTI As String = ""
                        ' When unchecked, the count and delete are limited to this subclient. When
                        ' checked, they cover every subclient of the client. @cli2 is still added
                        ' below, and the server accepts a parameter the text does not use.
                        If CheckBoxtodoelcliente.Checked = False Then
                            CadenaTodosClientesPTTI = " and cpd.cpdcencli = @cli2 "
                        Else
                            CadenaTodosClientesPTTI = ""
                        End If

                        ' Counts the client's presen rows of concept 814/816, punched, in the
                        ' period.
                        Dim sqlErasePresen814 As SqlCommand = New SqlCommand("select count(*) as cantidad FROM presen INNER JOIN
                      cpd ON presen.prempresa = cpd.cpdempresa AND presen.prcentro = cpd.cpdcentro AND presen.prcpd = cpd.cpdcodigo INNER JOIN
                      clientes ON cpd.cpdcliente = clientes.clcodigo and cpd.cpdempresa = clientes.clempresa and cpd.cpdcentro =clientes.clcentro
                      WHERE clientes.clcodigo = @cli " + CadenaTodosClientesPTTI + "  and clientes.clempresa = @empresa and prconcepto in (814,816) AND
                      clientes.clcentro = @centro AND prpunteada = 'S' " & Cadena814COMIDAS & " ", ConexionSYDANIA)
                        ' If(..., "") replaces Nothing with an empty string. AddWithValue with
                        ' Nothing leaves the parameter without a value, and the command then fails
                        ' with a missing-parameter error.
                        sqlErasePresen814.Parameters.AddWithValue("@cli", If(Cli, ""))
                        sqlErasePresen814.Parameters.AddWithValue("@cli2", If(CLI2, ""))
                        sqlErasePresen814.Parameters.AddWithValue("@empresa", If(CStr(valorEmpresptti), ""))
                        sqlErasePresen814.Parameters.AddWithValue("@centro", If(CStr(valorCentrptt), ""))
                        ' The year is sent as text. SQL Server converts it to an int to compare it
                        ' with YEAR(prfecha) in Cadena814COMIDAS.
                        sqlErasePresen814.Parameters.AddWithValue("@anio", ComboBox1.Text)
                        Dim sdasErasepresen814 As SqlDataAdapter = New SqlDataAdapter(sqlErasePresen814)
                        Dim dtErasePresen814 As DataTable = New DataTable
                        sqlErasePresen814.CommandTimeout = 1000
                        ' Fill opens ConexionSYDANIA if it is closed, runs the command and closes
                        ' the connection again. Each command below therefore connects on its own
                        ' unless the connection is already open.
                        sdasErasepresen814.Fill(dtErasePresen814)
                        ' count(*) always returns exactly one row, so Rows(0) exists even when
                        ' nothing matches, and in that case the value is 0.
                        Dim cantidadARestar As Object = dtErasePresen814.Rows(0).Item("cantidad")

                        ' When no entries match there is no prompt and nothing is deleted.
                        If cantidadARestar > 0 Then
                            ' DefaultButton2 makes Cancel the default, so pressing Enter does not
                            ' confirm the deletion.
                            Dim aviso As MsgBoxResult = MsgBox("Se han detectado " & cantidadARestar & " presencias en este cliente ¿Seguro que quieres eliminarlas y volver a puntear", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, "CONFIRMACION")
                            If aviso = MsgBoxResult.Ok Then
                                ' This has the same joins as the count, but it also
                                ' requires company '1', no invoice number, not transferred
                                ' and prfacturada 'N'. The number shown in the prompt can
                                ' therefore be higher than the rows this removes, and invoiced or
                                ' transferred entries stay.
                                Dim sqlErasePresen814B As SqlCommand = New SqlCommand("DELETE presen FROM presen INNER JOIN
                      cpd ON presen.prempresa = cpd.cpdempresa AND presen.prcentro = cpd.cpdcentro AND presen.prcpd = cpd.cpdcodigo INNER JOIN
                      clientes ON cpd.cpdcliente = clientes.clcodigo and cpd.cpdempresa = clientes.clempresa and cpd.cpdcentro =clientes.clcentro
                      WHERE clientes.clcodigo = @cli " + CadenaTodosClientesPTTI + "   and clientes.clempresa = @empresa and [clempresa] = '1' and
                      clientes.clcentro = @valorcentro AND (prnumerofac IS NULL ) and (prtraspasada is null or prtraspasada = 'N') and prconcepto in (814,816) and 
                      [prfacturada] ='N' " & Cadena814COMIDAS, ConexionSYDANIA)
                                ' The delete names the centre @valorcentro instead of @centro.
                                ' Each parameter name must match its placeholder in this
                                ' statement's own text.
                                sqlErasePresen814B.Parameters.AddWithValue("@cli", If(Cli, ""))
                                sqlErasePresen814B.Parameters.AddWithValue("@cli2", If(CLI2, ""))
                                ' @empresa is bound, but the text also requires [clempresa] = '1'.
                                ' With a company code other than "1" the delete therefore matches
                                ' no rows.
                                sqlErasePresen814B.Parameters.AddWithValue("@empresa", If(CStr(valorEmpresptti), ""))
                                sqlErasePresen814B.Parameters.AddWithValue("@valorcentro", If(CStr(valorCentrptt), ""))
                                sqlErasePresen814B.Parameters.AddWithValue("@anio", ComboBox1.Text)
                                Dim sdasErasepresen814B As SqlDataAdapter = New SqlDataAdapter(sqlErasePresen814B)
                                Dim dtErasePresen814B As DataTable = New DataTable
                                sqlErasePresen814B.CommandTimeout = 1000
                                ' A failed delete ends the run after closing both shared
                                ' connections. Sites already handled in this click keep their
                                ' changes.
                                Try
                                    ' Fill only executes the DELETE here. The statement returns no
                                    ' rows, so the table stays empty.
                                    sdasErasepresen814B.Fill(dtErasePresen814B)
                                    Dim filas As Integer = dtErasePresen814B.Rows.Count
                                Catch ex As Exception
                                    MsgBox("algo ha fallado eliminando presencias en SYDANIA" + vbCrLf + ex.Message)
                                    Me.Cursor = Cursors.Default
                                    ConexionPrivavia.Close()
                                    ConexionSYDANIA.Close()
                                    Exit Sub
                                End Try
                            Else
                                ' Cancel ends the whole run. None of these statements run in a
                                ' transaction, so sites handled before this one keep their
                                ' deletions, lock rows and inserted entries.
                                MsgBox("OPERACION CANCELADA", MsgBoxStyle.Information)
                                Me.Cursor = Cursors.Default
                                ConexionPrivavia.Close()
                                ConexionSYDANIA.Close()
                                Exit Sub
                            End If

                        End If

                        If CheckBoxtodoelcliente.Checked = False Then
                            CadenaCLIE = " and IDsubCLIENTE = '" & CLI2 & "' "
                        Else
                            CadenaCLIE = ""
                        End If

                        ' This writes the lock row of this site for the chosen month and year.
                        ' A site with a lock row drops out of the open list built at the end and
                        ' shows up in the closed list.
                        Dim CadenaInsert As String = "insert into CLIENTESCERRADOSCOMIDAS ([CCEMPRESA],[CCCENTRO],[CCIDCLIENTE],[CCIDSUBCLIENTE],[CCMES],[CCYEAR])  
                                values (@empresa,@centro,@cli,@cli2,@mes,@anio)"
                        ' The lock row is written right after the delete step, before the source
                        ' query and the inserts, so the site stays locked even if those later
                        ' steps fail. Nothing here checks for an existing lock row, so running the
                        ' same site and month again adds another one.
                        Dim sqlInsertCerrados As SqlCommand = New SqlCommand(CadenaInsert, ConexionPrivavia)
                        ' Company and centre come from valorEmpresptti and valorCentrptt as they
                        ' stood at the click. With the whole-client box ticked, the lock row still
                        ' names only this subclient.
                        sqlInsertCerrados.Parameters.AddWithValue("@empresa", If(CStr(valorEmpresptti), ""))
                        sqlInsertCerrados.Parameters.AddWithValue("@centro", If(CStr(valorCentrptt), ""))
                        sqlInsertCerrados.Parameters.AddWithValue("@cli", If(Cli, ""))
                        sqlInsertCerrados.Parameters.AddWithValue("@cli2", If(CLI2, ""))
                        sqlInsertCerrados.Parameters.AddWithValue("@mes", If(CStr(MES), ""))
                        sqlInsertCerrados.Parameters.AddWithValue("@anio", ComboBox1.Text)
                        Dim sdasInsertCerrados As SqlDataAdapter = New SqlDataAdapter(sqlInsertCerrados)
                        Dim dtInsertCerrados As DataTable = New DataTable
                        sqlInsertCerrados.CommandTimeout = 1000
                        Try
                            ' Fill executes the INSERT, and the table is not read afterwards.
                            sdasInsertCerrados.Fill(dtInsertCerrados)
                        Catch ex As Exception
                            ' The run stops here, but any deletion already done for this
                            ' site is not undone.
                            MsgBox("ERROR AL BLOQUEAR LOS CLIENTES PUNTEADOS" + vbCrLf + ex.Message)
                            ' A failed lock row ends the run with the cursor reset. The source
                            ' query and inserts for this site do not run.
                            Me.Cursor = Cursors.Default
                            Exit Sub

                        End Try

                        ''''''''''''''''''''''''''''''''''''''''PTTI PUNTEO COMIDAS PISOS 814 Y 816
                        ''limpiar dtg
                        dtLimpia = DataGridView4.DataSource
                        ' The previous site's table, still bound to DataGridView4, is emptied
                        ' before the new result replaces it. The Nothing test covers a grid that
                        ' has no source yet, as on the first site.
                        If dtLimpia IsNot Nothing Then
                            dtLimpia.Rows.Clear()
                        End If

                        Dim fechaNueva As String = "/ 30"

                        If MES = "02" Then
                            fechaNueva = "/ 28"
                        End If
                        ' Only daily contracts with labor 814 or 816 that are reconciled ('S')
                        ' feed the inserts. ESTADO IS NULL is tested separately because ESTADO <>
                        ' 'C' is not true for NULL, so those rows would otherwise drop out.
                        ' Contracts in state C, F or P are excluded.
                        Dim cadenalista3 As Object = "SELECT CONTRATO, IDTRABAJADOR, TRABAJADOR, " +
                                    " FECHAINICIO, FECHAFIN, CPD, ctcatepuesto,empresa,centro,contrato,pisos.idlabor as prconcepto
	                    from Restauracion as rel left join no3001.dbo.contra as rel1 on CONTRATO = ctcontrato  and centro = ctcentro and EMPRESA = ctempresa inner join pisos on id = IDPETICION
	                     where  (TIPOCONTRATO = 'DIARIO DE CONTRATO' ) AND CONTRATO IS NOT NULL and ((PISOS.IDLABOR = '814' or PISOS.IDLABOR = '816' )) AND pisos.CONCILIADO = 'S'    
	                    and IDCLIENTE = @cli and (EMPRESA = @empresa AND CENTRO = @centro)  AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' and  estado <> 'P'))  
	                    and IDsubCLIENTE = @cli2 " & CadenaSP & " 
                        order by trabajador,idcategoria,FECHAINICIO"
                        ' The subclient test on @cli2 is always in this query. So even with the
                        ' whole-client box ticked, which widens the count and delete, only this
                        ' subclient's assignments are inserted for this row.
                        Dim sql5 As New SqlCommand(cadenalista3, ConexionPrivavia)
                        sql5.Parameters.AddWithValue("@cli", If(Cli, ""))
                        sql5.Parameters.AddWithValue("@empresa", If(CStr(valorEmpresptti), ""))
                        sql5.Parameters.AddWithValue("@centro", If(CStr(valorCentrptt), ""))
                        sql5.Parameters.AddWithValue("@cli2", If(CLI2, ""))
                        ' @anio feeds the YEAR(fechainicio) test that the local CadenaSP appended
                        ' to the query.
                        sql5.Parameters.AddWithValue("@anio", ComboBox1.Text)

                        Dim sdas5 As New SqlDataAdapter(sql5)
                        Dim dataTable5aa As New DataTable

                        ' CommandTimeout is in seconds. The source query gets 10000, while the
                        ' count, delete and lock commands get 1000.
                        sql5.CommandTimeout = 10000
                        Try
                            ' On success the result is also shown in DataGridView4. The insert
                            ' loop below reads the DataTable directly, not the grid.
                            sdas5.Fill(dataTable5aa)
                            DataGridView4.DataSource = dataTable5aa
                        Catch ex As Exception
                            MsgBox("ERROR AL EJECUTAR LA CONSULTA" + vbCrLf + ex.Message)
                            Me.Cursor = Cursors.Default
                            ConexionPrivavia.Close()
                            ConexionSYDANIA.Close()
                            Exit Sub

                        End Try

                        ' The progress bar is sized to this site's row count and reset, so it
                        ' starts again for each site.
                        ProgressBar1.Maximum = dataTable5aa.Rows.Count
                        ProgressBar1.Value = 0
                        ' ContRelados is declared inside the per-site block, so it starts at 0 for
                        ' every site.
                        Dim ContRelados As Integer = 0
                        ' Rows are inserted in the query's order: by worker, category and start
                        ' date. An empty result inserts nothing, but the lock row written above
                        ' stays.
                        For fila As Integer = 0 To dataTable5aa.Rows.Count - 1

                            ' Each source row becomes one presen row with quantity 1, type 'P',
                            ' punched 'S', not transferred and not invoiced. The count and delete
                            ' above match on these flags, so running the same site and month again
                            ' finds and replaces these rows.
                            Dim Cadenainsert5 As String = "INSERT INTO PRESEN (prempresa,prcentro,prcpd,prcontrato,prfecha,prconcepto,prtipo,prasociado,prtrabajador,prcantidad,
                            prpunteada,prtraspasada,prfacturada)
                            values (@empresa,@centro,
                            @cpd,@contrato,
                            @fecha,@concepto,'P',
                            @asociado,@trabajador,'1','S','N','N')"
                            ' Source rows come through ConexionPrivavia and the inserts go through
                            ' ConexionSYDANIA, the same connection used by the count and the
                            ' delete. That makes the new rows the ones a later run of this site
                            ' counts and replaces.
                            Dim sql67 As New SqlCommand(Cadenainsert5, ConexionSYDANIA)
                            ' Convert.ToString turns DBNull into an empty string, so a NULL column
                            ' is sent as an empty trimmed string rather than as SQL NULL.
                            sql67.Parameters.AddWithValue("@empresa", Trim(Convert.ToString(dataTable5aa.Rows(fila)("empresa"))))
                            sql67.Parameters.AddWithValue("@centro", Trim(Convert.ToString(dataTable5aa.Rows(fila)("CENTRO"))))
                            sql67.Parameters.AddWithValue("@cpd", Trim(Convert.ToString(dataTable5aa.Rows(fila)("CPD"))))
                            sql67.Parameters.AddWithValue("@contrato", Trim(Convert.ToString(dataTable5aa.Rows(fila)("CONTRATO"))))
                            ' The date part of FECHAINICIO goes as a date, so neither the culture nor
                            ' the server's date format settings change it.
                            sql67.Parameters.AddWithValue("@fecha", Convert.ToDateTime(dataTable5aa.Rows(fila)("FECHAINICIO")).Date)
                            ' prconcepto here is pisos.idlabor renamed by the query, so the WHERE
                            ' clause restricts it to 814 or 816.
                            sql67.Parameters.AddWithValue("@concepto", Trim(Convert.ToString(dataTable5aa.Rows(fila)("prconcepto"))))
                            ' The associated code is "1" followed by the concept, so 814 gives
                            ' "1814".
                            sql67.Parameters.AddWithValue("@asociado", "1" & Trim(Convert.ToString(dataTable5aa.Rows(fila)("prconcepto"))))
                            sql67.Parameters.AddWithValue("@trabajador", Trim(Convert.ToString(dataTable5aa.Rows(fila)("IDTRABAJADOR"))))

                            Dim sdas67 As New SqlDataAdapter(sql67)
                            Dim dataTable67 As New DataTable

                            ' A failed insert is reported and skipped. ContRelados counts only the
                            ' rows that went in, and the remaining rows for this site are still
                            ' processed.
                            Try
                                ' Only this Fill call is inside the Try. An exception while
                                ' building the parameters above is not caught here.
                                sdas67.Fill(dataTable67)
                                ContRelados = ContRelados + 1
                            Catch ex As Exception
                                MsgBox("No puedo añadir la presencia de descuento de comida. Seguimos con el siguiente" + vbCrLf + ex.Message)
                            End Try


                        Next

                    End If

                Next rowins
                ' The inner loop has already handled every ticked row, so this leaves the outer
                ' loop after its first ticked row.
                Exit For

            End If

        Next row


        ' The progress display is hidden and the completion message is shown before the site lists
        ' are rebuilt. An error in the rebuild can still appear after this message.
        ProgressBar1.Visible = False
        Label7.Visible = False
        Label3.Visible = False
        Labelprogres.Visible = True
        Labelprogres.Text = "¡¡Completado!!"
        MsgBox("¡¡Completado!!")

        ' These codes are set only after the inserts, so the loop above used whatever
        ' valorEmpresptti and valorCentrptt held before this point. A name not listed here leaves
        ' the previous value in place.
        Select Case ComboBox4.Text
            Case "ETT"
                valorEmpresptti = "1"
        End Select
        Select Case ComboBox3.Text
            ' Each city name maps to a fixed centre code, and Malaga and Sevilla both give "3".
            Case "Madrid"
                valorCentrptt = "1"
            Case "Guadalajara"
                valorCentrptt = "19"
            Case "Barcelona"
                valorCentrptt = "8"
            Case "Valencia"
                valorCentrptt = "46"
            Case "Bilbao"
                valorCentrptt = "48"
            Case "Malaga"
                valorCentrptt = "3"
            Case "Sevilla"
                valorCentrptt = "3"
        End Select

        ' These shared filter strings are reset so values from earlier runs do not carry over.
        ' Because they were just emptied, the first branch of each test below always applies.
        Cadena1 = ""
        ' These are the class fields, not the locals of the loop, which went out of scope when the
        ' loop ended.
        CadenaSP = ""
        CadenaSIN = ""
        CadenaCliPTTI = ""

        If Cadena1 = "" Then
            ' Cadena1 is the only filter fragment that the two list queries below append. Its
            ' @anio is bound from ComboBox1.Text.
            Cadena1 = " AND YEAR(fechainicio) = @anio "
        Else
            Cadena1 = Cadena1 + " AND YEAR(fechainicio) = @anio"
        End If
        If CadenaSP = "" Then
            ' CInt throws on year text that is not numeric, and this line is outside any Try.
            CadenaSP = " AND YEAR([prfecha]) = '" & CInt(ComboBox1.Text) & "' "
        Else
            CadenaSP = CadenaSP & " AND YEAR([prfecha]) = '" & CInt(ComboBox1.Text) & "'"
        End If

        ' Unlike Cadena1, CadenaSP and CadenaSIN put the year into the text as an integer literal
        ' instead of a parameter.
        CadenaSIN = " AND YEAR(r.fechainicio) = '" & CInt(ComboBox1.Text) & "' "

        ' MES is reassigned here without a leading zero ("3", not "03"). Both list queries below
        ' bind this value as @mes.
        Select Case ComboBox2.Text
            Case "ENERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '1'"
                    ' In ENERO and FEBRERO, MES is set inside both branches of the test. In the
                    ' other months it is set before the test. Either way, each case assigns it
                    ' exactly once.
                    MES = "1"
                Else
                    Cadena1 = Cadena1 + " AND MONTH(fechainicio) = '1'"
                    MES = "1"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '1'"
                Else
                    CadenaSP = CadenaSP & " AND MONTH(prfecha) = '1'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '1'"


            Case "FEBRERO"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '2'"
                    MES = "2"
                Else
                    Cadena1 = Cadena1 + " AND MONTH(fechainicio) = '2'"
                    MES = "2"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '2'"
                Else
                    CadenaSP = CadenaSP & " AND MONTH(prfecha) = '2'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '2'"

            Case "MARZO"

                MES = "3"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '3'"
                Else
                    Cadena1 = Cadena1 + " AND MONTH(fechainicio) = '3'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '3'"
                Else
                    CadenaSP = CadenaSP & " AND MONTH(prfecha) = '3'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '3'"
            Case "ABRIL"
                MES = "4"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '4'"
                Else
                    Cadena1 = Cadena1 + " AND MONTH(fechainicio) = '4'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '4'"
                Else
                    CadenaSP = CadenaSP & " AND MONTH(prfecha) = '4'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '4'"

            Case "MAYO"
                MES = "5"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '5'"
                Else
                    Cadena1 = Cadena1 + " AND MONTH(fechainicio) = '5'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '5'"
                Else
                    CadenaSP = CadenaSP & " AND MONTH(prfecha) = '5'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '5'"

            Case "JUNIO"
                MES = "6"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '6'"
                Else
                    Cadena1 = Cadena1 + " AND MONTH(fechainicio) = '6'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '6'"
                Else
                    CadenaSP = CadenaSP & " AND MONTH(prfecha) = '6'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '6'"

            Case "JULIO"
                MES = "7"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '7'"
                Else
                    Cadena1 = Cadena1 + " AND MONTH(fechainicio) = '7'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '7'"
                Else
                    CadenaSP = CadenaSP & " AND MONTH(prfecha) = '7'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '7'"

            Case "AGOSTO"
                MES = "8"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '8'"
                Else
                    Cadena1 = Cadena1 + " AND MONTH(fechainicio) = '8'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '8'"
                Else
                    CadenaSP = CadenaSP & " AND MONTH(prfecha) = '8'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '8'"

            Case "SEPTIEMBRE"
                MES = "9"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '9'"
                Else
                    Cadena1 = Cadena1 + " AND MONTH(fechainicio) = '9'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '9'"
                Else
                    CadenaSP = CadenaSP & " AND MONTH(prfecha) = '9'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '9'"

            Case "OCTUBRE"
                MES = "10"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '10'"
                Else
                    Cadena1 = Cadena1 + " AND MONTH(fechainicio) = '10'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '10'"
                Else
                    CadenaSP = CadenaSP & " AND MONTH(prfecha) = '10'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '10'"

            Case "NOVIEMBRE"
                MES = "11"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '11'"
                Else
                    Cadena1 = Cadena1 + " AND MONTH(fechainicio) = '11'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '11'"
                Else
                    CadenaSP = CadenaSP & " AND MONTH(prfecha) = '11'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '11'"

            Case "DICIEMBRE"
                MES = "12"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '12'"
                Else
                    Cadena1 = Cadena1 + " AND MONTH(fechainicio) = '12'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(prfecha) = '12'"
                Else
                    CadenaSP = CadenaSP & " AND MONTH(prfecha) = '12'"
                End If

                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '12'"

        End Select

        ' CadenaCliPTTI was emptied above, so this assignment only keeps it empty when the company
        ' code is "1".
        If valorEmpresptti = "1" Then
            CadenaCliPTTI = ""
        End If


        ' This builds the open-site list. It counts reconciled 814/816 assignments per client and
        ' subclient for company '1', the chosen centre and the period. Any site with a lock row
        ' for @mes and @anio is left out.
        Dim Cadena2 As Object = "SELECT    distinct     can.IDCLIENTE, can.clnombre, can.IDsubCLIENTE, can.cclnombre,  
can.presenciasSG        
 FROM  (select           RESTAURACION.IDCLIENTE, clnombre, 
 cclnombre, RESTAURACION.idsubCLIENTE,COUNT(*) AS PresenciasSG , RESTAURACION.empresa,RESTAURACION.CENTRO     
 FROM  RESTAURACION INNER JOIN                           PISOS ON RESTAURACION.ID = PISOS.IDPETICION inner join no3" & ModoSG & ".dbo.clientes on IDCLIENTE = clcodigo and clcentro = centro and clempresa = EMPRESA     
        inner join no3" & ModoSG & ".dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE            
 WHERE   ((PISOS.IDLABOR = '814' or PISOS.IDLABOR = '816')) and PISOS.conciliado = 'S'        
 and RESTAURACION.EMPRESA = '1' AND (RESTAURACION.CENTRO = @centro) " & Cadena1 & "  
 and  not EXISTS (select * from CLIENTESCERRADOSCOMIDAS where CCEMPRESA = '1' and CCCENTRO = @centro and IDCLIENTE = CCIDCLIENTE and
CCIDSUBCLIENTE = IDSUBCLIENTE and ccmes = @mes and ccyear = @anio)
 GROUP BY RESTAURACION.IDCLIENTE, clnombre,  cclnombre ,IDsubCLIENTE,
 RESTAURACION.empresa,RESTAURACION.CENTRO) as can       
 order by can.clnombre,can.cclnombre   "


        ' Both list queries run on ConexionPrivavia. They fix the company as '1' in the SQL text
        ' and join ModoSG into the names of the clientes and cencli databases. Centre, month and
        ' year are parameters.
        Dim sql6 As New SqlCommand(Cadena2, ConexionPrivavia)
        sql6.Parameters.AddWithValue("@centro", If(CStr(valorCentrptt), ""))
        ' MES now holds the unpadded month set by the Select above, so @mes is sent as text such
        ' as "3".
        sql6.Parameters.AddWithValue("@mes", If(CStr(MES), ""))
        sql6.Parameters.AddWithValue("@anio", ComboBox1.Text)

        Dim sdas6 As New SqlDataAdapter(sql6)
        Dim dataTable7 As New DataTable
        Try
            ' Fill opens ConexionPrivavia if it is closed and closes it again afterwards. A
            ' connection that is already open is left open.
            sdas6.Fill(dataTable7)

            ' Clearing the columns first stops the inserted checkbox column from piling up on each
            ' refresh. After Insert(0, ...) the query columns sit at indexes 1 to 5, so the header
            ' settings below depend on the SELECT column order.
            DataGridView199.Columns.Clear()

            ' The query returns IDCLIENTE, clnombre, IDsubCLIENTE, cclnombre and presenciasSG. The
            ' loops at the top read these back by name, so renaming a column in the SELECT breaks
            ' those reads.
            DataGridView199.DataSource = dataTable7

            ' The loops at the top read the tick from a column named Sel, which the query does not
            ' return, so it comes from the column inserted here. The same column object can be
            ' inserted again because Columns.Clear removed it from the grid.
            DataGridView199.Columns.Insert(0, celda)

            DataGridView199.Columns(1).HeaderText = "IDC"
            DataGridView199.Columns(1).Width = 40
            DataGridView199.Columns(2).HeaderText = "Cliente"
            DataGridView199.Columns(2).Width = 180
            DataGridView199.Columns(3).HeaderText = "ISDC"
            DataGridView199.Columns(3).Width = 40
            DataGridView199.Columns(4).HeaderText = "Subliente"
            DataGridView199.Columns(4).Width = 230
            DataGridView199.Columns(5).HeaderText = "PSG"
            DataGridView199.Columns(5).Width = 60
            ' The range 0 to 5 also colours the header of the inserted column at index 0.
            For i As Integer = 0 To 5
                DataGridView199.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next i
        Catch ex As Exception
            ' If the open list cannot be loaded, the run stops before the closed list is
            ' refreshed, after clearing Cadena1 and CadenaSP.
            MsgBox("No se ha podido obtener los clientes disponibles", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            CadenaSP = ""
            Exit Sub
        End Try


        ' This builds the closed-site list. The inner join on CLIENTESCERRADOSCOMIDAS brings in
        ' ccid, so a site with more than one lock row for the same month and year appears once per
        ' ccid despite DISTINCT.
        Dim Cadena23 As Object = "SELECT    distinct     can.IDCLIENTE, can.clnombre, can.IDsubCLIENTE, can.cclnombre,  
can.presenciasSG , ccid       
 FROM  (select           RESTAURACION.IDCLIENTE, clnombre, 
 cclnombre, RESTAURACION.idsubCLIENTE,COUNT(*) AS PresenciasSG , RESTAURACION.empresa,RESTAURACION.CENTRO , ccid    
 FROM  RESTAURACION INNER JOIN                           PISOS ON RESTAURACION.ID = PISOS.IDPETICION inner join no3" & ModoSG & ".dbo.clientes on IDCLIENTE = clcodigo and clcentro = centro and clempresa = EMPRESA     
        inner join no3" & ModoSG & ".dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE 
inner join CLIENTESCERRADOSCOMIDAS on CCEMPRESA = '1' and CCCENTRO = CENTRO and IDCLIENTE = CCIDCLIENTE and
CCIDSUBCLIENTE = IDSUBCLIENTE and ccmes = @mes and ccyear = @anio
 WHERE   ((PISOS.IDLABOR = '814' or PISOS.IDLABOR = '816')) and PISOS.conciliado = 'S'        
 and RESTAURACION.EMPRESA = '1' AND (RESTAURACION.CENTRO = @centro) " & Cadena1 & "  
 and  EXISTS (select * from CLIENTESCERRADOSCOMIDAS where CCEMPRESA = '1' and CCCENTRO = @centro and IDCLIENTE = CCIDCLIENTE and
CCIDSUBCLIENTE = IDSUBCLIENTE and ccmes = @mes and ccyear = @anio)
 GROUP BY RESTAURACION.IDCLIENTE, clnombre,  cclnombre ,IDsubCLIENTE,
 RESTAURACION.empresa,RESTAURACION.CENTRO, ccid) as can       
 order by can.clnombre,can.cclnombre   "

        ' This binds the same centre, month and year as the open list. The two lists therefore
        ' split the same set of sites according to whether a lock row exists.
        Dim sql61 As New SqlCommand(Cadena23, ConexionPrivavia)
        sql61.Parameters.AddWithValue("@centro", If(CStr(valorCentrptt), ""))
        sql61.Parameters.AddWithValue("@mes", If(CStr(MES), ""))
        sql61.Parameters.AddWithValue("@anio", ComboBox1.Text)

        Dim sdas61 As New SqlDataAdapter(sql61)
        Dim dataTable71 As New DataTable
        Try
            sdas61.Fill(dataTable71)

            DataGridView1fac.Columns.Clear()

            DataGridView1fac.DataSource = dataTable71

            ' celdaf is a separate column object from celda, because a DataGridViewColumn can
            ' belong to only one grid at a time.
            DataGridView1fac.Columns.Insert(0, celdaf)

            DataGridView1fac.Columns(1).HeaderText = "IDC"
            DataGridView1fac.Columns(1).Width = 40
            DataGridView1fac.Columns(2).HeaderText = "Cliente"
            DataGridView1fac.Columns(2).Width = 180
            DataGridView1fac.Columns(3).HeaderText = "ISDC"
            DataGridView1fac.Columns(3).Width = 40
            DataGridView1fac.Columns(4).HeaderText = "Subliente"
            DataGridView1fac.Columns(4).Width = 230
            DataGridView1fac.Columns(5).HeaderText = "PSG"
            DataGridView1fac.Columns(5).Width = 60
            ' Column 6 is ccid. It stays in the table but is hidden.
            DataGridView1fac.Columns(6).Visible = False

            ' The header loop stops at index 5, so the hidden ccid column keeps its default header
            ' style.
            For i As Integer = 0 To 5
                DataGridView1fac.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next i
        Catch ex As Exception
            ' A failure here leaves the open list already rebuilt, with the closed grid cleared or
            ' partly set up.
            MsgBox("No se ha podido obtener los clientes facturados", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            CadenaSP = ""
            Exit Sub
        End Try

        ' Both shared connections are closed at the end. The adapters above open a closed
        ' connection themselves, so the next click works with them closed.
        Me.Cursor = Cursors.Default
        ConexionPrivavia.Close()
        ConexionSYDANIA.Close()


    End Sub



End Class
