' Loads pending client requests into a grid and drives keyboard entry of a request, including
' split shifts. The reload handler builds a category filter from VarAcceso, fills dt4Rp and labels
' the grid's columns by their position. The KeyPress handlers move focus on Enter along a fixed
' field order, and some of them branch on which boxes are currently visible. PartesDeJornada shows
' extra start, end and hours rows for a split-shift count, and the start-box handlers check each
' time's length before moving on to the matching end box. The end-box handlers work out each
' slot's hours, enforce an eight-hour limit and keep slot totals in the CONTAA fields, whose sum
' is shown in Label33.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Web
Imports System.Data.OleDb
Partial Public Class RecepcionNuevaPeticion
    Inherits Form

    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6RNPE.Click
        ' The wait cursor is reset on both exits, after a failed Fill and at the end, so a new
        ' exit path must also reset it.
        Cursor = Cursors.WaitCursor
        ' dt8 takes whatever table the grid shows. After an earlier click that table is dt4Rp, so
        ' clearing it here stops Fill from adding the new rows after the old ones, since Fill
        ' appends to a table rather than replacing it.
        dt8 = DataGridViewPetCli.DataSource
        If dt8 IsNot Nothing Then
            dt8.Rows.Clear()
        End If
        ' Cadena ends up holding one extra WHERE clause on PCTIPOCAT. The three VarAcceso tests
        ' below cover every value with no overlap, so exactly one of them applies.
        Dim Cadena As String = ""
        ' Access level "8" sees only categories 1 and 2. For example, VarAcceso "8" appends " and
        ' (PCTIPOCAT = '1' or PCTIPOCAT = '2')".
        If VarAcceso = "8" Then
            If Cadena = "" Then
                Cadena = " and (PCTIPOCAT = '1' or PCTIPOCAT = '2')"
            Else
                Cadena = Cadena + " and (PCTIPOCAT = '1' or PCTIPOCAT = '2')"
            End If
        End If
        ' Any level other than "8" and "10" sees only categories above 2.
        If VarAcceso <> "8" And VarAcceso <> "10" Then
            If Cadena = "" Then
                Cadena = " and (PCTIPOCAT > '2')"
            Else
                Cadena = Cadena + " and (PCTIPOCAT > '2')"
            End If
        End If
        ' Level "10" sees every category from 1 up, the widest of the three filters.
        If VarAcceso = "10" Then
            If Cadena = "" Then
                Cadena = " and (PCTIPOCAT >= '1')"
            Else
                Cadena = Cadena + " and (PCTIPOCAT >= '1')"
            End If
        End If
        ' Returns only requests that are not completed, are validated and have contract type 'C',
        ' joined to EMPLEADO for the requester's name and sorted by start date. The column order
        ' fixes the index of each column in the grid, and the header code below relies on it.
        Dim sqlCmd7 As SqlCommand = New SqlCommand("SELECT 
            [IDPETCLI]
            ,[PCLIENTE]
            ,[PCSUBCLIENTE]
            ,[PCCATEGORIA]
            ,[PCFECHAINICIO]
            ,[PCFECHAFIN],[PCHORAENTRADA]
            ,[PCHORASALIDA]
            ,[PCHORAS],PCcantidad
            ,[PCFECHA],[PCOBSERVACIONES],[PCCOMPLETADA],PCPROYECTO,[PCUBICACION]
            ,[PCGRUPO],[PCIDCLIENTE]
      ,[PCIDSUBCLIENTE]
      ,[PCCANTIDAD]
      ,[PCIDCATEGORIA],[PCEMPRESA]
      ,[PCCENTRO],NombreCompleto,[PCPAXRESUELTAS],PCTIPOCAT,NombreCompleto,PCTIPOCONTRATOSG,PCNOMBRESUS,PCDNISUS,PCSSSUS,PCMOTIVOSUS,pcidpadre2,PCIMPREVISTO
        FROM EMPLEADO INNER JOIN
                         PETICIONESCLIENTES ON EMPLEADO.Id = PETICIONESCLIENTES.PCIDEMP where PCCOMPLETADA = 'N' 
        and PCVALIDADO = 'S' and PCTIPOCONTRATO = 'C' " + Cadena + "
        ORDER BY PCFECHAINICIO ", ConexionPrivavia)


        ' The adapter opens and closes the connection ConexionPrivavia by itself during Fill.
        Dim da7 As SqlDataAdapter = New SqlDataAdapter(sqlCmd7)

        Try
            ' Any failure here, whether connection or SQL, ends in the same message. The grid
            ' stays as it was just before, with its rows already cleared.
            da7.Fill(dt4Rp)
        Catch ex As Exception

            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim Contador As Integer = dt4Rp.Rows.Count
        ' The columns below are addressed by position 0 to 32, matching the SELECT list.
        ' NombreCompleto and the quantity column are each selected twice and each copy takes its
        ' own position, so adding, removing or reordering a selected column shifts every label
        ' after it.
        DataGridViewPetCli.DataSource = dt4Rp
        ' Positions 0 to 11 follow the SELECT in order: id, client, subclient, category, start and
        ' end dates, entry and exit times, hours, quantity, request date and notes.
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
        ' Position 12 is PCCOMPLETADA, always 'N' under this query, and 13 is PCPROYECTO; both are
        ' hidden.
        DataGridViewPetCli.Columns(12).Visible = False
        DataGridViewPetCli.Columns(13).Visible = False
        DataGridViewPetCli.Columns(14).HeaderText = "Ubicación"
        DataGridViewPetCli.Columns(14).Width = 150
        DataGridViewPetCli.Columns(15).HeaderText = "Grupo"
        DataGridViewPetCli.Columns(15).Width = 150
        ' Positions 16 to 21 hold the id columns, the second quantity column, the company and the
        ' centre, all kept in the table but hidden.
        DataGridViewPetCli.Columns(16).Visible = False
        DataGridViewPetCli.Columns(17).Visible = False
        DataGridViewPetCli.Columns(18).Visible = False
        DataGridViewPetCli.Columns(19).Visible = False
        DataGridViewPetCli.Columns(20).Visible = False
        DataGridViewPetCli.Columns(21).Visible = False
        ' Position 22 is the first NombreCompleto from EMPLEADO, shown as the requester.
        DataGridViewPetCli.Columns(22).HeaderText = "Pedido por"
        DataGridViewPetCli.Columns(22).Width = 150
        ' Positions 23 to 25 are resolved count, PCTIPOCAT and the second NombreCompleto, all
        ' hidden.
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
        ' Positions 31 and 32 are pcidpadre2 and PCIMPREVISTO. They are hidden, and the colour
        ' loop below stops before them.
        DataGridViewPetCli.Columns(31).Visible = False
        DataGridViewPetCli.Columns(32).Visible = False
        ' Colours headers 0 to 30, hidden ones included.
        For w = 0 To 30
            DataGridViewPetCli.Columns(w).HeaderCell.Style.BackColor = Color.Orange
        Next

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each handler below moves focus on Enter along the entry order. Setting e.Handled keeps the
    ''' Enter key from reaching the control itself.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Me.ActiveControl = ComboBox2RNPEx
            ComboBox2RNPEx.Select()

        End If
    End Sub

    Private Sub ComboBox2_KeyPress(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Me.ActiveControl = ComboBox3RNPE
            ComboBox3RNPE.Select()
        End If
    End Sub
    Private Sub ComboBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox3RNPE.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Me.ActiveControl = ComboBox6RNPE
            ComboBox6RNPE.Select()

        End If
    End Sub



    Private Sub ComboBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox6RNPE.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Me.ActiveControl = TextBox11RNPE
            TextBox11RNPE.Select()
        End If
    End Sub

    ''' <summary>
    ''' The next field depends on whether ComboBox5RNPE is visible. When it is hidden, focus skips
    ''' it and goes to TextBox6RNPE.
    ''' </summary>
    Private Sub TextBox8_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox8RNPE.KeyPress
        If ComboBox5RNPE.Visible = True Then
            If e.KeyChar = ChrW(Keys.Enter) Then

                e.Handled = True
                Me.ActiveControl = ComboBox5RNPE
                ComboBox5RNPE.Select()
            End If
        Else
            If e.KeyChar = ChrW(Keys.Enter) Then

                e.Handled = True
                Me.ActiveControl = TextBox6RNPE
                TextBox6RNPE.Select()
            End If

        End If
    End Sub
    Private Sub ListBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox5RNPE.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Me.ActiveControl = TextBox6RNPE
            TextBox6RNPE.Select()

        End If
    End Sub

    ''' <summary>
    ''' TextBox13RNPE gets focus only when it is visible; otherwise entry jumps to TextBox5RNPE.
    ''' </summary>
    Private Sub TextBoxproy_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxproyRNPE.KeyPress
        If TextBox13RNPE.Visible = True Then
            If e.KeyChar = ChrW(Keys.Enter) Then

                e.Handled = True
                Me.ActiveControl = TextBox13RNPE
                TextBox13RNPE.Select()
            End If
        Else
            If e.KeyChar = ChrW(Keys.Enter) Then

                e.Handled = True
                Me.ActiveControl = TextBox5RNPE
                TextBox5RNPE.Select()
            End If
        End If
    End Sub
    Private Sub ComboBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox4RNPE.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Me.ActiveControl = CantidadRNPE
            CantidadRNPE.Select()
        End If
    End Sub
    Private Sub Cantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CantidadRNPE.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Me.ActiveControl = DateTimePicker1RNPE
            DateTimePicker1RNPE.Select()
        End If
    End Sub
    Private Sub DateTimePicker1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker1RNPE.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Me.ActiveControl = DateTimePicker2RNPE
            DateTimePicker2RNPE.Select()
        End If
    End Sub

    Private Sub DateTimePicker2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker2RNPE.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Me.ActiveControl = MaskedTextBox1RNPE
            MaskedTextBox1RNPE.Select()

        End If
    End Sub

    ''' <summary>
    ''' Ends this part of the order on PictureBox2RNPE.
    ''' </summary>
    Private Sub ListBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox1RNPE.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = PictureBox2RNPE
            PictureBox2RNPE.Select()

        End If
    End Sub

    Private Sub TextBox17_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox17.KeyPress
        ' Passes this form's own controls to the shared routine, so the same split-shift logic can
        ' drive another screen's controls.
        PartesDeJornada(Me, e, TextBox17, MaskedTextBox1RNPE, MaskedTextBox3, MaskedTextBox4, MaskedTextBox5, MaskedTextBox6,
            MaskedTextBox7, MaskedTextBox8, MaskedTextBox9, MaskedTextBox10, TextBox18, TextBox19, TextBox20, TextBox21)
    End Sub

    ''' <summary>
    ''' The split-shift count of TextBox17 on Enter, here and in NuevaPeticion (each screen hands over
    ''' its own controls).
    ''' </summary>
    Friend Shared Sub PartesDeJornada(pantalla As Form, e As KeyPressEventArgs, TextBox17 As TextBox,
            MaskedTextBox1RNPE As MaskedTextBox, MaskedTextBox3 As MaskedTextBox, MaskedTextBox4 As MaskedTextBox,
            MaskedTextBox5 As MaskedTextBox, MaskedTextBox6 As MaskedTextBox, MaskedTextBox7 As MaskedTextBox,
            MaskedTextBox8 As MaskedTextBox, MaskedTextBox9 As MaskedTextBox, MaskedTextBox10 As MaskedTextBox,
            TextBox18 As TextBox, TextBox19 As TextBox, TextBox20 As TextBox, TextBox21 As TextBox)
        ' Any key other than Enter is left alone, so typing in TextBox17 works as usual.
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True

            If TextBox17.Text <> "" Then
                ' These are text comparisons, so single characters "2" to "5" pass. Empty text
                ' skips the check, matches no Case below and leaves visibility as it is, but focus
                ' still moves on.
                If TextBox17.Text < "2" Or TextBox17.Text > "5" Then
                    MsgBox("Las jornadas partidas solo pueden ser de 2 a 5", vbCritical)
                    pantalla.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
            ' A count of n shows n − 1 rows of start box, end box and hours box, and hides the
            ' rest. For example, "3" shows 3/4/18 and 5/6/19 and hides 7/8/20 and 9/10/21. Later
            ' handlers check this visibility to decide where focus goes after each slot.
            Select Case TextBox17.Text
                Case "2"
                    MaskedTextBox3.Visible = True
                    MaskedTextBox4.Visible = True
                    TextBox18.Visible = True
                    MaskedTextBox5.Visible = False
                    MaskedTextBox6.Visible = False
                    TextBox19.Visible = False
                    MaskedTextBox7.Visible = False
                    MaskedTextBox8.Visible = False
                    TextBox20.Visible = False
                    MaskedTextBox9.Visible = False
                    MaskedTextBox10.Visible = False
                    TextBox21.Visible = False
                Case "3"
                    MaskedTextBox3.Visible = True
                    MaskedTextBox4.Visible = True
                    TextBox18.Visible = True
                    MaskedTextBox5.Visible = True
                    MaskedTextBox6.Visible = True
                    TextBox19.Visible = True
                    MaskedTextBox7.Visible = False
                    MaskedTextBox8.Visible = False
                    TextBox20.Visible = False
                    MaskedTextBox9.Visible = False
                    MaskedTextBox10.Visible = False
                    TextBox21.Visible = False
                Case "4"
                    MaskedTextBox3.Visible = True
                    MaskedTextBox4.Visible = True
                    TextBox18.Visible = True
                    MaskedTextBox5.Visible = True
                    MaskedTextBox6.Visible = True
                    TextBox19.Visible = True
                    MaskedTextBox7.Visible = True
                    MaskedTextBox8.Visible = True
                    TextBox20.Visible = True
                    MaskedTextBox9.Visible = False
                    MaskedTextBox10.Visible = False
                    TextBox21.Visible = False
                Case "5"
                    MaskedTextBox3.Visible = True
                    MaskedTextBox4.Visible = True
                    TextBox18.Visible = True
                    MaskedTextBox5.Visible = True
                    MaskedTextBox6.Visible = True
                    TextBox19.Visible = True
                    MaskedTextBox7.Visible = True
                    MaskedTextBox8.Visible = True
                    TextBox20.Visible = True
                    MaskedTextBox9.Visible = True
                    MaskedTextBox10.Visible = True
                    TextBox21.Visible = True
            End Select
            ' Whatever the count, entry continues at MaskedTextBox1RNPE.
            pantalla.ActiveControl = MaskedTextBox1RNPE
            MaskedTextBox1RNPE.Select()

        End If
    End Sub

    ''' <summary>
    ''' The start-time handlers for boxes 3, 5, 7 and 9 only check length and then pass focus to the
    ''' matching end box; the hours are worked out when Enter is pressed in the end box.
    ''' </summary>
    Private Sub MaskedTextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox3.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            ' The trimmed text must be at least 5 characters long, as in "08:30". Anything shorter
            ' shows the message and keeps focus on this box.
            Dim horanormal As String = Trim(MaskedTextBox3.Text)
            Dim long2 As Integer
            long2 = horanormal.Length
            If long2 < "5" Or long2 = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox3
                MaskedTextBox3.Select()

                Exit Sub
            End If
            Me.ActiveControl = MaskedTextBox4
            MaskedTextBox4.Select()
        End If
    End Sub

    Private Sub MaskedTextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox5.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Dim horanormal As String = Trim(MaskedTextBox5.Text)
            Dim long2 As Integer
            long2 = horanormal.Length
            If long2 < "5" Or long2 = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox5
                MaskedTextBox5.Select()


                Exit Sub
            End If

            Me.ActiveControl = MaskedTextBox6
            MaskedTextBox6.Select()

        End If
    End Sub

    Private Sub MaskedTextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox7.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Dim horanormal As String = Trim(MaskedTextBox7.Text)
            Dim long2 As Integer
            long2 = horanormal.Length
            If long2 < "5" Or long2 = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox7
                MaskedTextBox7.Select()


                Exit Sub
            End If
            Me.ActiveControl = MaskedTextBox8
            MaskedTextBox8.Select()


        End If
    End Sub

    Private Sub MaskedTextBox9_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox9.KeyPress


        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Dim horanormal As String = Trim(MaskedTextBox9.Text)
            Dim long2 As Integer
            long2 = horanormal.Length
            If long2 < "5" Or long2 = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox9
                MaskedTextBox9.Select()


                Exit Sub
            End If
            Me.ActiveControl = MaskedTextBox10
            MaskedTextBox10.Select()


        End If
    End Sub


    Private Sub MaskedTextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox4.KeyPress
        HorasPrimerTramo(Me, e, MaskedTextBox3, MaskedTextBox4, MaskedTextBox5, Label33, TextBox18,
            TextBox16RNPE, Cli)
    End Sub

    ''' <summary>
    ''' The first slot's hours on Enter, here and in NuevaPeticion (each screen hands over its own
    ''' controls and client).
    ''' </summary>
    Friend Shared Sub HorasPrimerTramo(pantalla As Form, e As KeyPressEventArgs,
            MaskedTextBox3 As MaskedTextBox, MaskedTextBox4 As MaskedTextBox,
            MaskedTextBox5 As MaskedTextBox, Label33 As Label, TextBox18 As TextBox,
            TextBox16RNPE As TextBox, ByRef Cli As String)
        ' Only Enter starts the check and calculation; the first slot runs from MaskedTextBox3 to
        ' MaskedTextBox4.
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True

            Dim horanormal As String = Trim(MaskedTextBox4.Text)
            Dim long2 As Integer
            long2 = horanormal.Length
            ' Same length rule as the start boxes, applied to the end time.
            If long2 < "5" Or long2 = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                pantalla.ActiveControl = MaskedTextBox4
                MaskedTextBox4.Select()


                Exit Sub
            End If
            Dim trabajadas As Integer
            Dim Result As Double
            ' Hours are calculated only when both masks are full. Otherwise Result stays 0, which
            ' passes the limit below and stores 0 for this slot.
            If MaskedTextBox4.MaskFull = True And MaskedTextBox3.MaskFull = True Then
                Dim ho As Integer
                Dim mi As Integer
                Dim ho2 As Integer
                Dim mi2 As Integer


                ' xsegundo is the start hour and xsegundo2 the start minutes, both read by
                ' position from the "HH:mm" text.
                Dim xsegundo As String = Mid(MaskedTextBox3.Text, 1, 2)
                Dim xsegundo1 As String = Mid(MaskedTextBox4.Text, 1, 2)
                Dim xsegundo2 As String = Mid(MaskedTextBox3.Text, 4, 2)
                ' Both times are converted to Date values with the same date part, so comparing
                ' them compares only the time of day.
                Dim Inicio As Date = Format(MaskedTextBox3.Text, "Short Time")
                Dim Final As Date = Format(MaskedTextBox4.Text, "Short Time")
                ' An end later than the start means the slot stays within one day.
                If Final > Inicio Then


                    ' Example: 08:00 to 12:30 is 270 minutes, so 4.5 is shown, and Result keeps
                    ' 4.5 for the eight-hour check and the total.
                    TextBox18.Text = DateDiff(DateInterval.Minute, Inicio, Final) / 60
                    Result = DateDiff(DateInterval.Minute, Inicio, Final) / 60
                Else

                    ' This is a text comparison of the two hour digits, so starts from 13 to 23
                    ' take this branch.
                    If xsegundo > "12" Then

                        ' This adds the whole hours left until midnight, then moves Inicio to
                        ' 00:mm so the rest is counted from midnight. Example: 22:30 to 06:00
                        ' gives 24 - 22 = 2, plus 00:30 to 06:00 = 5.5, for 7.5 in all.
                        Dim resultj As Double = 24 - Mid(MaskedTextBox3.Text, 1, 2)
                        ' Only the minutes of the start are kept, so the span is then measured
                        ' from just after midnight to the end.
                        Select Case xsegundo2
                            Case "00"
                                Inicio = "00:00"

                            Case "15"
                                Inicio = "00:15"

                            Case "30"
                                Inicio = "00:30"

                            Case "45"
                                Inicio = "00:45"
                            Case Else
                                Inicio = "00:" & xsegundo2
                        End Select


                        TextBox18.Text = DateDiff(DateInterval.Minute, Inicio, Final) / 60 + resultj
                        Result = DateDiff(DateInterval.Minute, Inicio, Final) / 60 + resultj
                    Else


                        ' Here the start hour is 12 or less and the end is not after it, so the
                        ' span crosses midnight: 10:00 to 08:00 gives 22.
                        TextBox18.Text = 24 - (DateDiff(DateInterval.Minute, Final, Inicio) / 60)
                        ' The same value shown in TextBox18 is kept in Result for the limit check
                        ' and the total.
                        Result = 24 - DateDiff(DateInterval.Minute, Final, Inicio) / 60
                    End If

                End If
            End If

            ' More than 8 hours is refused unless Cli is "531". On refusal, the hours box turns
            ' coral, focus goes back to the start time and CONTAA2 keeps its earlier value.
            If Result > 8 And Cli <> "531" Then
                TextBox18.BackColor = Color.Coral
                MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
                MaskedTextBox3.Select()
                pantalla.Cursor = Cursors.Default
                Exit Sub
            End If
            ' As this method is Shared, CONTAA2 and CONTAA are shared state rather than per-form
            ' fields, so both screens that call it write the same totals.
            CONTAA2 = Result
            Label33.Visible = True
            ' Shows the sum for the slots entered so far. For example, with CONTAA at 0, 4.5 hours
            ' here shows 4.5.
            Label33.Text = CONTAA2 + CONTAA

            ' Goes on to the second slot only if PartesDeJornada made it visible; otherwise entry
            ' moves to TextBox16RNPE.
            If MaskedTextBox5.Visible = True Then
                pantalla.ActiveControl = MaskedTextBox5
                MaskedTextBox5.Select()
            Else
                pantalla.ActiveControl = TextBox16RNPE
                TextBox16RNPE.Select()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Works the same way as HorasPrimerTramo, but for the second slot: boxes 5 and 6, hours shown
    ''' in TextBox19 and kept in CONTAA3.
    ''' </summary>
    Private Sub MaskedTextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox6.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Dim horanormal As String = Trim(MaskedTextBox6.Text)
            Dim long2 As Integer
            long2 = horanormal.Length
            If long2 < "5" Or long2 = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox6
                MaskedTextBox6.Select()

                Exit Sub
            End If
            Dim trabajadas As Integer
            Dim Result As Double
            ' If either box is not full, Result stays 0, so this slot adds nothing to the total.
            If MaskedTextBox6.MaskFull = True And MaskedTextBox5.MaskFull = True Then
                Dim ho As Integer
                Dim mi As Integer
                Dim ho2 As Integer
                Dim mi2 As Integer

                Dim xsegundo As String = Mid(MaskedTextBox5.Text, 1, 2)
                Dim xsegundo1 As String = Mid(MaskedTextBox6.Text, 1, 2)
                Dim xsegundo2 As String = Mid(MaskedTextBox5.Text, 4, 2)
                Dim Inicio As Date = Format(MaskedTextBox5.Text, "Short Time")
                Dim Final As Date = Format(MaskedTextBox6.Text, "Short Time")
                ' Same three cases as the first slot: a plain span, a start after 12 that crosses
                ' midnight, or 24 minus the reversed span.
                If Final > Inicio Then


                    TextBox19.Text = DateDiff(DateInterval.Minute, Inicio, Final) / 60
                    Result = DateDiff(DateInterval.Minute, Inicio, Final) / 60
                Else
                    If xsegundo > "12" Then

                        ' Whole hours left until midnight are counted from the start hour. For
                        ' example, a start of 21:15 gives 3, plus the minutes from 00:15 to the
                        ' end.
                        Dim resultj As Double = 24 - Mid(MaskedTextBox5.Text, 1, 2)
                        Select Case xsegundo2
                            Case "00"
                                Inicio = "00:00"
                            Case "15"
                                Inicio = "00:15"
                            Case "30"
                                Inicio = "00:30"
                            Case "45"
                                Inicio = "00:45"
                            Case Else
                                Inicio = "00:" & xsegundo2
                        End Select

                        TextBox19.Text = DateDiff(DateInterval.Minute, Inicio, Final) / 60 + resultj
                        Result = DateDiff(DateInterval.Minute, Inicio, Final) / 60 + resultj
                    Else

                        TextBox19.Text = 24 - (DateDiff(DateInterval.Minute, Final, Inicio) / 60)
                        Result = 24 - DateDiff(DateInterval.Minute, Final, Inicio) / 60
                    End If

                End If
            End If
            ' Same eight-hour limit and the same "531" exception; on refusal CONTAA3 keeps its
            ' earlier value.
            If Result > 8 And Cli <> "531" Then
                TextBox19.BackColor = Color.Coral
                MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
                MaskedTextBox5.Select()
                Cursor = Cursors.Default
                Exit Sub
            End If
            CONTAA3 = Result
            Label33.Visible = True
            ' Shows the running total of three slots. For example, CONTAA2 at 4.5 and CONTAA3 at 3
            ' shows 7.5 plus CONTAA.
            Label33.Text = CONTAA3 + CONTAA2 + CONTAA
            ' Goes on to the third slot only when the split-shift count shows it; otherwise entry
            ' moves to TextBox16RNPE.
            If MaskedTextBox7.Visible = True Then
                Me.ActiveControl = MaskedTextBox7
                MaskedTextBox7.Select()
            Else
                Me.ActiveControl = TextBox16RNPE
                TextBox16RNPE.Select()
            End If
        End If
    End Sub

End Class
