' Merges the selected grid rows into one contract. A first pass over the selected rows picks the
' target row, and a second pass reads its parent, client, subclient, category and worker ids. The
' user is then asked for an end date and monthly hours, and the Restauracion table is updated.
' Daily rows are repointed to the target, and other contract rows are marked 'F'. A
' MODIFPETICIONES log row is written, shared variables are loaded from the *VPE fields, and
' DatosContrato is opened modally.
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports Microsoft.Office.Interop
Imports Microsoft.ReportingServices.RdlExpressions.ExpressionHostObjectModel

Partial Public Class VerPeticionesETT
    Inherits System.Windows.Forms.Form


    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        TopMost = True
        Dim fila1 As Integer = 0
        Dim idpa, idcli, idsub, idcat, idad, idtr, codtr, ff, cw, sb As Object
        Dim fila As Integer = 0
        Dim f8, f9 As Date
        f8 = "1/1/2921"
        ' f9 keeps this default unless the user enters a date, and the fechafin update further
        ' down only runs when that input was non-empty.
        f9 = "1/1/2000"
        Dim cadena, cadenacadena As String
        Dim nexotr, nexotro As Object
        Dim linatra, fechamodifstring As String
        Dim nombmodif, apellmodif, emailmodif, nombtrabmodif, campo, datoantiguo, motivomodif As String
        nombmodif = ""
        apellmodif = ""
        emailmodif = ""
        nombtrabmodif = ""
        campo = ""
        datoantiguo = ""
        motivomodif = ""

        Dim Shno, Shhe, r, p, ShPEd, ShPNo, ShPHe As Decimal
        Dim ha, Cpd, fechainicio
        Dim a As Integer = 0
        DataGridView1VPETT.Select()

        Dim gh9 As Integer = 0
        Dim tot As Integer = 0
        ha = 0
        Cpd = 0
        Dim contrato, idfila, idregistro, nexo, idclienteFP, idsubclienteFP, idcategoriaFP, idpadreFP, idtrabajadorFP As Object
        Dim cad, stringam As String
        Dim com As SqlCommand
        Dim dav As SqlDataAdapter
        Dim dt As DataTable
        ' The target is the selected row with the largest numeric "contrato" value, skipping
        ' "DIARIO DE CONTRATO" rows and rows with a null contrato.
        For Each row As DataGridViewRow In DataGridView1VPETT.SelectedRows
            If Not row.Cells("contrato").Value Is DBNull.Value Then
                gh9 += 1
                ha = Trim(CStr(row.Cells("contrato").Value))
                ' Val compares numerically and the test is strict, so ties keep the first row. For
                ' contrato values "12", "30", "30", Cpd becomes "30" from the first of the two
                ' rows.
                If Val(Cpd) < Val(ha) And Trim(CStr(row.Cells("tipocontrato").Value)) <> "DIARIO DE CONTRATO" Then
                    Cpd = Trim(CStr(row.Cells("contrato").Value))
                    contrato = Trim(CStr(row.Cells("cpd").Value))
                    fechainicio = Trim(CStr(row.Cells("fechainicio").Value))
                    idregistro = Trim(CStr(row.Cells("id").Value))
                    nexo = Trim(CStr(row.Cells("nexo").Value))
                End If
            End If
        Next

        ' idregistro is only assigned inside the pass above, so it is still Nothing when no row
        ' qualified, and Nothing compares equal to "" here.
        If idregistro = "" Then
            MsgBox("No hay contrato al que agrupar", vbCritical)
            VarDeVuelta = 0
            Exit Sub
        Else
            ' Every row whose contrato equals Cpd overwrites these ids, so when several rows share
            ' that number the last one in SelectedRows wins.
            For Each row As DataGridViewRow In DataGridView1VPETT.SelectedRows
                If Not row.Cells("contrato").Value Is DBNull.Value Then
                    If Cpd = Trim(CStr(row.Cells("contrato").Value)) Then
                        idpadreFP = Trim(CStr(row.Cells("idpadre").Value))
                        idclienteFP = Trim(CStr(row.Cells("idcliente").Value))
                        idsubclienteFP = Trim(CStr(row.Cells("idsubcliente").Value))
                        idcategoriaFP = Trim(CStr(row.Cells("idcategoria").Value))
                        idtrabajadorFP = Trim(CStr(row.Cells("idtrabajador").Value))
                    End If
                End If
            Next

            ' This check covers every selected row, including those with a null contrato. A single
            ' mismatch aborts before any database write.
            For Each row As DataGridViewRow In DataGridView1VPETT.SelectedRows
                If idclienteFP <> Trim(CStr(row.Cells("idcliente").Value)) Or idsubclienteFP <> Trim(CStr(row.Cells("idsubcliente").Value)) Or idcategoriaFP <> Trim(CStr(row.Cells("idcategoria").Value)) Or idtrabajadorFP <> Trim(CStr(row.Cells("idtrabajador").Value)) Then
                    MsgBox("No son el mismo cliente, trabajador o categoria", vbCritical)
                    VarDeVuelta = 0
                    Exit Sub
                End If
            Next
            ' A blank answer skips both the date conversion and the full-month check, and later
            ' skips the fechafin update.
            cad = InputBox("Pon la fecha fin de contrato en el formato dd/mm/yyyy", "Nueva fecha")

            If cad <> "1/1/2000" And cad <> "" Then
                Try
                    ' Assigning a string to a Date converts it with the current culture, so
                    ' unparsable text lands in the Catch and aborts.
                    f9 = cad

                Catch
                    MsgBox("Fecha no valida", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' The day count is inclusive. A start of 1/3 and an end of 30/3 gives 29 + 1 = 30,
                ' which is not above 30, so confirmation is asked; 31 days passes silently.
                Dim fi As Long = DateDiff("d", fechainicio, f9) + 1
                If Not fi > 30 Then
                    Dim result As MsgBoxResult = MsgBox("No es un mes entero, ¿seguro que quieres seguir?" & f9, MsgBoxStyle.YesNo, "¿Lo creamos?")
                    If result = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
            End If
            stringam = InputBox("¿de cuantas horas mensuales es el contrato?", "Horas contrato")
            ' This is a string comparison, not a numeric one: "5" and "160" pass, while "" and
            ' "-5" fail because they sort at or below "0".
            If stringam > "0" Then

            Else
                MsgBox("Horas de contrato no validas", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End If

            If cad <> "" Then
            ' The UPDATE is run through SqlDataAdapter.Fill, which executes the statement and
            ' leaves dt empty.
            com = New SqlCommand("update Restauracion set fechafin = @fechafin
        where id = @id", ConexionPrivavia)
            com.Parameters.AddWithValue("@fechafin", f9)
            com.Parameters.AddWithValue("@id", idregistro)
            dav = New SqlDataAdapter(com)
            dt = New DataTable()
            Try
                dav.Fill(dt)
            Catch ex As Exception
                MsgBox("No se ha podido actualizar la fecha fin del contrato", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                VarDeVuelta = 0
                Exit Sub
            End Try
            End If

            For Each row As DataGridViewRow In DataGridView1VPETT.SelectedRows
                ' Only daily rows whose idpadre differs from the target's are moved. Rows already
                ' under idpadreFP are left as they are.
                If idpadrefp <> Trim(CStr(row.Cells("idpadre").Value)) And Trim(CStr(row.Cells("tipocontrato").Value)) = "DIARIO DE CONTRATO" Then
                    idfila = Trim(CStr(row.Cells("id").Value))


                    com = New SqlCommand("update Restauracion set idpadre = @idpadre,
                nexo = @nexo,contrato = @contrato, cpd = @cpd
                where id = @id", ConexionPrivavia)
                    com.Parameters.AddWithValue("@idpadre", idpadrefp)
                    com.Parameters.AddWithValue("@nexo", nexo)
                    ' The names cross over: the contrato column receives Cpd, read from the
                    ' "contrato" cell, and the cpd column receives the variable contrato, read
                    ' from the "cpd" cell.
                    com.Parameters.AddWithValue("@contrato", Cpd)
                    com.Parameters.AddWithValue("@cpd", contrato)
                    com.Parameters.AddWithValue("@id", idfila)
                    dav = New SqlDataAdapter(com)
                    dt = New DataTable()
                    Try
                        dav.Fill(dt)
                    Catch ex As Exception
                        MsgBox("No se ha podido actualizar los datos de las presencias", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        VarDeVuelta = 0
                        Exit Sub
                    End Try
                End If
            Next

            For Each row As DataGridViewRow In DataGridView1VPETT.SelectedRows
                ' Non-daily rows with a different idpadre are closed with estado 'F'. The target
                ' and any row already sharing its idpadre keep their state.
                If idpadrefp <> Trim(CStr(row.Cells("idpadre").Value)) And Trim(CStr(row.Cells("tipocontrato").Value)) <> "DIARIO DE CONTRATO" Then
                    idfila = Trim(CStr(row.Cells("id").Value))


                    com = New SqlCommand("update Restauracion set estado = 'F'
                where id = @id", ConexionPrivavia)
                    com.Parameters.AddWithValue("@id", idfila)
                    dav = New SqlDataAdapter(com)
                    dt = New DataTable()
                    Try
                        dav.Fill(dt)
                    Catch ex As Exception
                        MsgBox("No se ha podido actualizar los datos de las presencias", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        VarDeVuelta = 0
                        Exit Sub
                    End Try
                End If
            Next
            Try

                ' This local connection shadows ConexionPrivavia inside the Using block. It is
                ' opened here and disposed at End Using, independently of the connection used by
                ' the updates above.
                Using ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
                ConexionPrivavia.Open()
                Dim QueryAcceso As String
                QueryAcceso = " SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES"
                Dim comando As New SqlCommand(QueryAcceso, ConexionPrivavia)
                Dim Adaptadordatos As New SqlDataAdapter(comando)
                Dim Tabladatos As New DataTable
                Adaptadordatos.Fill(Tabladatos)

                ' The next id is MAX + 1; an empty table counts as 0.
                Dim mx As Integer = Convert.ToString(Tabladatos.Rows(0)("IDMODIFICACION"))
                mx = mx + 1

                Dim QAINS As String
                QAINS = "INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD, MODIFICACION) 
            VALUES(@idmodificacion,@idpeticion,@usuario,@fechamod, 'SOLICITAR MODIFICACION fecha fin de contrato')"
                Dim cmPrivaVia As New SqlCommand(QAINS, ConexionPrivavia)
                ' With a current maximum of 41 the new row gets 42; an empty table gives 1.
                ' Reading MAX and inserting are two separate statements.
                cmPrivaVia.Parameters.AddWithValue("@idmodificacion", CStr(mx))
                cmPrivaVia.Parameters.AddWithValue("@idpeticion", idregistro)
                cmPrivaVia.Parameters.AddWithValue("@usuario", NOMBREACCESO & "")
                ' The timestamp is sent as text formatted by the current culture, not as a
                ' DateTime parameter.
                cmPrivaVia.Parameters.AddWithValue("@fechamod", CStr(DateTime.Now))
                Dim adpr As New SqlDataAdapter(cmPrivaVia)
                Dim tbl As New DataTable
                adpr.Fill(tbl)
                End Using
            Catch ex As Exception
                ' A failure here only shows a message. The Restauracion updates already ran and
                ' stay in place, and execution continues to the dialog below.
                MsgBox("Algo falla al intentar alctualizar el registro")
            End Try

            ' idregistro is reset, and the values saved in the *VPE fields are copied into the
            ' shared variables before DatosContrato opens. ShowDialog blocks until that form
            ' closes.
            idregistro = "0"
            valorEmpresa = valorEmpresaVPE
            valorCentro = valorCentroVPE
            ResTrabajadorSYDANIA = ResTrabajadorTTIVPE
            ResTipoContrato = ResTipoContratoVPE
            NEXODC = NEXOVPE
            DatosContrato.ShowDialog()

        End If

    End Sub
End Class
