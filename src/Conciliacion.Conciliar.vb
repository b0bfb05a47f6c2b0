' Sets and clears the conciliation mark (CONCILIADO) on PISOS rows for one client, company, centre
' and day. The undo handler runs only after passing a closed-month check and getting a Yes answer.
' It then deletes the conciliation's detail and header rows and resets CONCILIADO to 'N' in one
' transaction, and appends a MODIFPETICIONES log row. The conciliate handler sets CONCILIADO to
' 'S' with the same filter and logs the same way. Both read form-level state: valorEmpresaVCOn and
' valorcentrovcon, set by the load and ComboBox2 handlers, USUARIOTXT as the day matched against
' FECHAinicio, and varidconciliacion as the id that is deleted and logged.
Imports System.Data.SqlClient

Partial Public Class Conciliacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Undoes a conciliation. Each guard exits without touching data, and nothing is written unless
    ''' the month check passes and the user answers Yes.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1conci.Click
        If TextBox11con.Text = "" Then
            MsgBox("Falta el cliente")
        Else
            ' A blank subclient passes only when CheckBox4 is checked, and in that case the
            ' filters below leave IDSUBCLIENTE out.
            If ComboBox1.Text = "" And CheckBox4.Checked = False Then
                MsgBox("Falta el subcliente")
            Else

                Dim Mes, Aho As String
                ' Month and year are cut by position from the picker's value converted to text, so
                ' this expects a day/month/year text form: "15/03/2024 0:00:00" gives Mes "03" and
                ' Aho "2024".
                Mes = Mid(DateTimePickerconcilia.Value, 4, 2)
                Aho = Mid(DateTimePickerconcilia.Value, 7, 4)

                Dim Comando As New SqlCommand("SELECT * FROM CLIENTESCERRADOS
         WHERE  ccEMPRESA = @empresa AND ccCENTRO = @centro and 
         CCIDCLIENTE = @idcliente and ccmes = @mes AND 
         ccyear = @year", ConexionPrivavia)
                Comando.Parameters.AddWithValue("@empresa", valorEmpresaVCOn)
                Comando.Parameters.AddWithValue("@centro", Convert.ToString(valorcentrovcon))
                Comando.Parameters.AddWithValue("@idcliente", TextBox11con.Text)
                Comando.Parameters.AddWithValue("@mes", Mes)
                Comando.Parameters.AddWithValue("@year", Aho)
                Dim Adaptador1 As New SqlDataAdapter(Comando)
                Dim Tabla1 As New DataTable
                Adaptador1.Fill(Tabla1)
                Dim Numerouno = Tabla1.Rows.Count
                ' A CLIENTESCERRADOS row for this company, centre, client, month and year blocks
                ' the undo only for DIARIO DE CONTRATO contracts and only for access levels other
                ' than "10". Level 10 passes even when the month is closed.
                If Numerouno > 0 And VarAcceso <> "10" And ResTipoContrato = "DIARIO DE CONTRATO" Then
                    MsgBox("Ya esta facturada, para cualquier cambio habla con Marta")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                Dim texto As String

                texto = "¿Quieres rehacer la conciliación" & vbLf & "Esto conlleva la eliminacion de los detalle de la conciliación (se recomienda apuntarlas o hacer un pantallazo), no se tocan la productividad"
                Dim answer As MsgBoxResult = MsgBox(texto, MsgBoxStyle.YesNo)
                ' Any answer other than Yes leaves through the Else branch with no changes.
                If answer = MsgBoxResult.Yes Then


                    Dim comando1 As New SqlCommand("delete FROM DETALLECONCILIACION WHERE IDCONCILIACION = @idconciliacion", ConexionPrivavia)
                    ' If() substitutes an empty string when varidconciliacion is Nothing.
                    comando1.Parameters.AddWithValue("@idconciliacion", If(varidconciliacion, ""))
                    Dim TablaDetalle As New DataTable
                    Dim AdaptadorDetalle As New SqlDataAdapter(comando1)
                    ' Both deletes and the floors' reset are one transaction: an exit before the commit
                    ' closes the connection, which takes the deletes back.
                    Dim trRehacer As SqlTransaction = Nothing
                    Try
                        ' The connection is opened explicitly because the transaction needs it
                        ' open across all three commands.
                        ConexionPrivavia.Open()
                        trRehacer = ConexionPrivavia.BeginTransaction()
                        comando1.Transaction = trRehacer
                        ' Fill is used only to execute the DELETE. Because the connection is
                        ' already open, Fill leaves it open for the next commands.
                        AdaptadorDetalle.Fill(TablaDetalle)
                    Catch ex As Exception
                        ConexionPrivavia.Close()
                        MsgBox("Error al eliminar los detalles de conciliación", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    Dim comando2 As New SqlCommand("delete FROM CONCILIACIONES WHERE IDCONCILIACION = @idconciliacion", ConexionPrivavia)
                    comando2.Parameters.AddWithValue("@idconciliacion", If(varidconciliacion, ""))
                    Dim Tabla2 As New DataTable
                    Dim Adaptador2 As New SqlDataAdapter(comando2)
                    ' Each command on a connection with a pending transaction must carry that
                    ' transaction, or SqlCommand refuses to run it.
                    comando2.Transaction = trRehacer

                    Try
                        Adaptador2.Fill(Tabla2)
                    Catch ex As Exception
                        ConexionPrivavia.Close()
                        MsgBox("Error al eliminar la conciliacion", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    ' Pads the client code to three characters for the ZONA match: "7" becomes
                    ' "007" and "42" becomes "042". A code longer than three characters leaves
                    ' VarIdcli with whatever it held before.
                    If Len(TextBox11con.Text) > 0 Then
                        If Len(TextBox11con.Text) = 2 Then
                            VarIdcli = "0" & TextBox11con.Text
                        End If
                        If Len(TextBox11con.Text) = 1 Then
                            VarIdcli = "00" & TextBox11con.Text
                        End If
                        If Len(TextBox11con.Text) = 3 Then
                            VarIdcli = TextBox11con.Text
                        End If
                    End If

                    ' All three company branches build the same filter. The first OR branch
                    ' matches requests by client, company and centre. The second matches by ZONA,
                    ' whose first character is the company and next three the padded client, so
                    ' company 5 with client 7 matches a ZONA starting "5007".
                    If valorEmpresaVCOn = "6" Then
                        Cadena1 = " and ((restauracion.IDCLIENTE = @idcliente AND EMPRESA = @empresa and centro = @centro) OR (SUBSTRING(ZONA,2,3) = @varidcli AND SUBSTRING(ZONA,1,1) = @empresa  and centro = @centro))"

                        Cadenacostes = " and ((IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "')) "

                        Cli = TextBox11con.Text

                        ' With a subclient picked and CheckBox4 unchecked, only the client branch
                        ' is narrowed by IDSUBCLIENTE. The ZONA branch still matches the whole
                        ' client.
                        If ComboBox1.SelectedIndex >= 0 And ComboBox1.Text <> "" And CheckBox4.Checked = False Then
                            CLI2 = ComboBox1.SelectedValue.ToString
                            Cadena1 = ""
                            Cadena1 = " and ((restauracion.IDCLIENTE = @idcliente AND EMPRESA = @empresa and centro = @centro AND RESTAURACION.IDSUBCLIENTE = @idsubcliente) OR (SUBSTRING(ZONA,2,3) = @varidcli AND SUBSTRING(ZONA,1,1) = @empresa and centro = @centro)) "
                            Cadenacostes = " and ((IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "' AND IDSUBCLIENTE = '" & CLI2 & "')) "
                        End If

                    End If

                    If valorEmpresaVCOn = "3" Then
                        Cadena1 = " and ((restauracion.IDCLIENTE = @idcliente AND EMPRESA = @empresa and centro = @centro) OR (SUBSTRING(ZONA,2,3) = @varidcli AND SUBSTRING(ZONA,1,1) = @empresa and centro = @centro))  "
                        Cadenacostes = " and ((IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "')) "
                        Cli = TextBox11con.Text
                        If ComboBox1.SelectedIndex >= 0 And ComboBox1.Text <> "" And CheckBox4.Checked = False Then
                            CLI2 = ComboBox1.SelectedValue.ToString
                            Cadena1 = ""
                            Cadena1 = " and ((restauracion.IDCLIENTE = @idcliente AND EMPRESA = @empresa and centro = @centro AND RESTAURACION.IDSUBCLIENTE = @idsubcliente) OR (SUBSTRING(ZONA,2,3) = @varidcli AND SUBSTRING(ZONA,1,1) = @empresa and centro = @centro)) "
                            Cadenacostes = " and ((IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "' AND IDSUBCLIENTE = '" & CLI2 & "') )"
                        End If

                    End If

                    If valorEmpresaVCOn = "5" Then
                        Cadena1 = " and ((restauracion.IDCLIENTE = @idcliente AND EMPRESA = @empresa and centro = @centro)  OR (SUBSTRING(ZONA,2,3) = @varidcli AND SUBSTRING(ZONA,1,1) = @empresa  and centro = @centro)) "
                        Cadenacostes = " and ((IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "') ) "
                        Cli = TextBox11con.Text
                        If ComboBox1.SelectedIndex >= 0 And ComboBox1.Text <> "" And CheckBox4.Checked = False Then
                            CLI2 = ComboBox1.SelectedValue.ToString
                            Cadena1 = ""
                            Cadena1 = " and ((restauracion.IDCLIENTE = @idcliente AND EMPRESA = @empresa and centro = @centro AND RESTAURACION.IDSUBCLIENTE = @idsubcliente)  OR (SUBSTRING(ZONA,2,3) = @varidcli AND SUBSTRING(ZONA,1,1) = @empresa and centro = @centro) )"
                            Cadenacostes = " and ((IDCLIENTE = '" & TextBox11con.Text & "' AND EMPRESA = '" & valorEmpresaVCOn & "' and centro = '" & valorcentrovcon & "' AND IDSUBCLIENTE = '" & CLI2 & "') )"
                        End If
                    End If

                    ' Cadena1 is assigned above only for companies 3, 5 and 6, so an empty value
                    ' stops here before the update.
                    If Cadena1 = "" Then
                        ConexionPrivavia.Close()
                        MsgBox("No hay cliente seleccionado", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

                    ' The WHERE tests on RESTAURACION discard PISOS rows without a matching
                    ' request, so the left join acts as an inner join. The inner join to valuni
                    ' also drops rows whose IDLABOR has no vucodigo.
                    Dim comando3 As New SqlCommand("update pisos set CONCILIADO = 'N'
                        FROM PISOS left JOIN RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN
                        no3001.dbo.valuni ON PISOS.IDLABOR = no3001.dbo.valuni.vucodigo
						where RESTAURACION.FECHAinicio = @fechainicio 
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO'  " & Cadena1 & "", ConexionPrivavia)
                    ' USUARIOTXT is the day compared with FECHAinicio, and the same text goes into
                    ' the log message.
                    comando3.Parameters.AddWithValue("@fechainicio", If(USUARIOTXT, ""))
                    comando3.Parameters.AddWithValue("@idcliente", TextBox11con.Text)
                    comando3.Parameters.AddWithValue("@empresa", valorEmpresaVCOn)
                    comando3.Parameters.AddWithValue("@centro", Convert.ToString(valorcentrovcon))
                    comando3.Parameters.AddWithValue("@varidcli", Convert.ToString(VarIdcli))
                    ' The SQL reads @idsubcliente only when the subclient filter was chosen, and
                    ' in that case CLI2 has just been set from ComboBox1.
                    comando3.Parameters.AddWithValue("@idsubcliente", CLI2)
                    Dim Adaptador3 As New SqlDataAdapter(comando3)
                    Dim Tabla3 As New DataTable
                    comando3.Transaction = trRehacer
                    Try
                        Adaptador3.Fill(Tabla3)
                    Catch ex As Exception
                        ConexionPrivavia.Close()
                        MsgBox("No se ha podido actualizar la conciliación", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    ' Commit makes both deletes and the reset permanent together. The log insert
                    ' below runs after it, outside the transaction.
                    trRehacer.Commit()
                    ConexionPrivavia.Close()

                    ' ISNULL turns an empty MODIFPETICIONES into 0, so the first id is 1.
                    ' Otherwise the new id is the largest existing one plus one: 41 gives 42.
                    Dim comandox As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", ConexionPrivavia)
                    Dim Adaptadorx As New SqlDataAdapter(comandox)
                    Dim Tablax As New DataTable
                    Adaptadorx.Fill(Tablax)
                    Dim varid As Integer = Convert.ToString(Tablax.Rows(0).Item("IDMODIFICACION"))
                    varid = varid + 1
                    Dim comandox1 As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,IDPADRE,MODIFICACION) 
                    VALUES(@idmodificacion,@idpeticion,@usuario,@fechamod,
                    @idpadre,@modificacion)", ConexionPrivavia)
                    comandox1.Parameters.AddWithValue("@idmodificacion", CStr(varid))
                    comandox1.Parameters.AddWithValue("@idpeticion", If(varidconciliacion, ""))
                    comandox1.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
                    ' FECHAMOD is stored as the text form of the current local time.
                    comandox1.Parameters.AddWithValue("@fechamod", CStr(Date.Now))
                    comandox1.Parameters.AddWithValue("@idpadre", If(ResIDPadre, ""))
                    comandox1.Parameters.AddWithValue("@modificacion", "Conciliacion desconciliada del cliente: " & Trim(TextBox11con.Text) & " del dia " & USUARIOTXT & " y de la empresa: " & valorEmpresaVCOn)
                    Dim Adaptadorx1 As New SqlDataAdapter(comandox1)
                    Dim Tablax1 As New DataTable
                    Adaptadorx1.Fill(Tablax1)

                Else
                    Exit Sub
                End If

                ' Only reached on the Yes path, once the marks are back to 'N' and the undo is
                ' logged.
                MsgBox("Conciliacion restaurada, acuerdate de volver a conciliar", MsgBoxStyle.Information)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Conciliar: marks the day's PISOS rows of the client (and of the subclient unless CheckBox4 joins
    ''' them) as conciliated, the mark the punteo screens read, and logs it in MODIFPETICIONES.
    ''' Button1conci undoes it.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        ' Same client and subclient checks as the undo, written as early exits.
        If TextBox11con.Text = "" Then
            MsgBox("Falta el cliente")
            Exit Sub
        End If
        If ComboBox1.Text = "" And CheckBox4.Checked = False Then
            MsgBox("Falta el subcliente")
            Exit Sub
        End If
        ' Only companies 3, 5 and 6 get a filter, matching the three branches of the undo.
        If valorEmpresaVCOn <> "3" And valorEmpresaVCOn <> "5" And valorEmpresaVCOn <> "6" Then
            MsgBox("No hay cliente seleccionado", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' VarIdcli is cleared first, so a client code longer than three characters leaves it empty
        ' rather than carrying an earlier value.
        VarIdcli = ""
        If Len(TextBox11con.Text) = 2 Then VarIdcli = "0" & TextBox11con.Text
        If Len(TextBox11con.Text) = 1 Then VarIdcli = "00" & TextBox11con.Text
        If Len(TextBox11con.Text) = 3 Then VarIdcli = TextBox11con.Text

        ' The same filter text the undo builds, chosen here in one place for all three companies.
        Dim filtro As String = " and ((restauracion.IDCLIENTE = @idcliente AND EMPRESA = @empresa and centro = @centro) OR (SUBSTRING(ZONA,2,3) = @varidcli AND SUBSTRING(ZONA,1,1) = @empresa and centro = @centro))"
        If ComboBox1.SelectedIndex >= 0 And ComboBox1.Text <> "" And CheckBox4.Checked = False Then
            CLI2 = ComboBox1.SelectedValue.ToString
            filtro = " and ((restauracion.IDCLIENTE = @idcliente AND EMPRESA = @empresa and centro = @centro AND RESTAURACION.IDSUBCLIENTE = @idsubcliente) OR (SUBSTRING(ZONA,2,3) = @varidcli AND SUBSTRING(ZONA,1,1) = @empresa and centro = @centro))"
        End If

        Me.Cursor = Cursors.WaitCursor
        ' No transaction is used here, so the update stands even if the log insert below fails.
        Dim comando As New SqlCommand("update pisos set CONCILIADO = 'S'
                        FROM PISOS left JOIN RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN
                        no3001.dbo.valuni ON PISOS.IDLABOR = no3001.dbo.valuni.vucodigo
						where RESTAURACION.FECHAinicio = @fechainicio 
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO'  " & filtro & "", ConexionPrivavia)
        comando.Parameters.AddWithValue("@fechainicio", If(USUARIOTXT, ""))
        comando.Parameters.AddWithValue("@idcliente", TextBox11con.Text)
        comando.Parameters.AddWithValue("@empresa", valorEmpresaVCOn)
        comando.Parameters.AddWithValue("@centro", Convert.ToString(valorcentrovcon))
        comando.Parameters.AddWithValue("@varidcli", Convert.ToString(VarIdcli))
        comando.Parameters.AddWithValue("@idsubcliente", CLI2)
        Dim Adaptador As New SqlDataAdapter(comando)
        Dim Tabla As New DataTable
        Try
            Adaptador.Fill(Tabla)
        Catch ex As Exception
            MsgBox("No se ha podido actualizar la conciliación", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Dim comandox As New SqlCommand(" SELECT MAX(IDMODIFICACION) IDMODIFICACION FROM MODIFPETICIONES", ConexionPrivavia)
        Dim Adaptadorx As New SqlDataAdapter(comandox)
        Dim Tablax As New DataTable
        Adaptadorx.Fill(Tablax)
        ' MAX is not wrapped in ISNULL here. An empty table gives DBNull, which Convert.ToString
        ' turns into "" and Val into 0, so the first id is still 1.
        Dim varid As Integer = Val(Convert.ToString(Tablax.Rows(0).Item("IDMODIFICACION"))) + 1
        Dim comandox1 As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,IDPADRE,MODIFICACION) 
                    VALUES(@idmodificacion,@idpeticion,@usuario,@fechamod,
                    @idpadre,@modificacion)", ConexionPrivavia)
        comandox1.Parameters.AddWithValue("@idmodificacion", CStr(varid))
        comandox1.Parameters.AddWithValue("@idpeticion", If(varidconciliacion, ""))
        comandox1.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
        comandox1.Parameters.AddWithValue("@fechamod", CStr(Date.Now))
        comandox1.Parameters.AddWithValue("@idpadre", If(ResIDPadre, ""))
        ' The log row carries the same fields as the undo's, and only the message text differs.
        comandox1.Parameters.AddWithValue("@modificacion", "Conciliacion conciliada del cliente: " & Trim(TextBox11con.Text) & " del dia " & USUARIOTXT & " y de la empresa: " & valorEmpresaVCOn)
        Dim Adaptadorx1 As New SqlDataAdapter(comandox1)
        Dim Tablax1 As New DataTable
        Adaptadorx1.Fill(Tablax1)

        Me.Cursor = Cursors.Default
        MsgBox("Conciliacion realizada", MsgBoxStyle.Information)
    End Sub

End Class
