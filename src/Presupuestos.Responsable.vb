' Computes a budget for the responsible role on a Windows Forms screen, turning typed salary
' figures and checkbox choices into currency labels. Each input handler writes one form-level
' field and then calls a chain of calculation methods that read those fields in order. The salary
' sum feeds the holiday amount, their total feeds the 56-hour and absence amounts, those feed the
' responsible total and the social-security costs, and costotalresponsable runs last. Because the
' methods share fields instead of passing values, each must run after the methods that set its
' inputs. Closing the form zeroes the fields.
Partial Public Class Presupuestos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses the standard currency specifier, so the symbol, separators and decimal places follow
    ''' the current culture.
    ''' </summary>
    Private Function FormatearMoneda(valor As Decimal) As String
        Return valor.ToString("C")
    End Function

    ''' <summary>
    ''' Shared key filter for the numeric text boxes. Setting e.Handled drops the key before it
    ''' reaches the box, so only digits, one dot and control keys such as Backspace get through.
    ''' </summary>
    Private Sub HandleKeyPress(sender As Object, e As KeyPressEventArgs)
        ' Permitir solo dígitos y punto (decimal)
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "."c Then
            e.Handled = True
        End If

        ' Solo permitir un punto decimal
        Dim cuadroTexto As TextBox = DirectCast(sender, TextBox)
        ' A second dot is refused by checking the current text, not the caret position, so any dot
        ' already in the box blocks another.
        If e.KeyChar = "."c AndAlso cuadroTexto.Text.Contains(".") Then
            e.Handled = True
        End If

        ' A dot cannot start an empty box, and commas are refused, so the only decimal separator
        ' that can be typed is the dot.
        If (cuadroTexto.Text = "" And e.KeyChar = ".") Or e.KeyChar = ","c Then
            e.Handled = True
        End If

        'Si se pulsa intro manda al siguiente textbox
        If e.KeyChar = ChrW(Keys.Return) Then
            Me.SelectNextControl(cuadroTexto, True, True, True, True)
            e.Handled = True
        End If
    End Sub


#Region "Calculo Salario Base"

    Private Sub TBSalario_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBSalario.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' Each salary input follows the same pattern: parse into the shared field, show it, then rerun
    ''' the whole chain in Finally so the totals refresh even when parsing fails.
    ''' </summary>
    Private Sub TBSalario_TextChanged(sender As Object, e As EventArgs) Handles TBSalario.TextChanged
        Try
            ' On a failed parse TryParse sets salario to 0. Clearing the box therefore shows the
            ' warning, and the totals are recalculated as if the salary were zero.
            If Decimal.TryParse(TBSalario.Text, salario) Then
                LblSalario.Text = FormatearMoneda(salario)
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Order matters here. SumarVariables rebuilds salavacaciones before totalesresponsable
            ' reads it, and costotalresponsable runs last.
            SumarVariables()
            totalesresponsable()
            costotalresponsable()
        End Try

    End Sub

    Private Sub TBpluses_TextChanged(sender As Object, e As EventArgs) Handles TBpluses.TextChanged
        Try
            If Decimal.TryParse(TBpluses.Text, pluses) Then
                LBLMPluses.Text = FormatearMoneda(pluses)
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            SumarVariables()
            totalesresponsable()
            costotalresponsable()
        End Try

    End Sub

    Private Sub TBVSalario_TextChanged(sender As Object, e As EventArgs) Handles TBVSalario.TextChanged
        Try
            If Decimal.TryParse(TBVSalario.Text, vsalarios) Then
                LBLVSMonto.Text = FormatearMoneda(vsalarios)
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            SumarVariables()
            totalesresponsable()
            costotalresponsable()
        End Try
    End Sub

    ''' <summary>
    ''' Example: salary 1000, pluses 200 and vsalarios 300 give sumasalario 1500. The holiday amount
    ''' is added on top only when its box is ticked.
    ''' </summary>
    Private Sub SumarVariables()
        Try
            sumasalario = salario + pluses + vsalarios
            LBLSumSalarios.Text = FormatearMoneda(sumasalario)
            If CheckBoxVacaciones.Checked Then
                calculovacaciones()
            Else
                ' Zeroing stops an unticked box from leaving an old holiday amount inside
                ' salavacaciones. The holiday label is left unchanged here, unlike in the checkbox
                ' handler.
                vacaciones = 0
            End If
            salariovacaciones()

        Catch ex As Exception
            MessageBox.Show("Error al sumar las variables: " & ex.Message)
        End Try
    End Sub

    Private Sub calculovacaciones()
        Try
            ' The result is sumasalario divided by DIV_VACACIONES, so callers must set sumasalario
            ' first.
            vacaciones = sumasalario / DIV_VACACIONES
            LblVacaciones.Text = FormatearMoneda(vacaciones)

        Catch ex As Exception
            MessageBox.Show("Error al calcular las vacaciones: " & ex.Message)
        End Try
    End Sub

    Private Sub salariovacaciones()
        Try
            ' salavacaciones is the base for the 56-hour, absence and social-security amounts, so
            ' those are recomputed from here whenever it changes.
            salavacaciones = sumasalario + vacaciones
            LblSalarioVacaciones.Text = FormatearMoneda(salavacaciones)
            ' When the box is unticked, calc56horas is not touched here, because the checkbox
            ' handler has already set it to 0.
            If CheckBox56horas.Checked Then calculo56horas()
            ' IsNumeric guards the direct String-to-Decimal conversion inside ausentismobajas.
            ' With a non-numeric absence box, the previous calausentismobajas is kept.
            If IsNumeric(TBAbsentbaja.Text) Then ausentismobajas()

        Catch ex As Exception
            MessageBox.Show("Error al calcular el salario y las vacaciones: " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Totales Responsable"

    Private Sub TBpluses_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBpluses.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub TBVSalario_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBVSalario.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub CheckBoxVacaciones_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxVacaciones.CheckedChanged

        ' Rebuilds from the holiday step down, reusing the current sumasalario. Any exception is
        ' caught and discarded without a message.
        Try
            If CheckBoxVacaciones.Checked = True Then
                calculovacaciones()
            Else
                vacaciones = 0
                LblVacaciones.Text = ""
            End If
            salariovacaciones()
            totalesresponsable()
            costotalresponsable()
        Catch ex As Exception

        Finally
        End Try

    End Sub

    Private Sub calculo56horas()
        Try
            ' Equals salavacaciones times (C56horas / 40 − 1), so the result is zero when C56horas
            ' is 40 and negative below 40. For example, salavacaciones 2000 with C56horas 60 gives
            ' 2000 × 60 / 40 − 2000 = 1000.
            calc56horas = ((salavacaciones * C56horas) / 40) - salavacaciones
            lbl56horas.Text = FormatearMoneda(calc56horas)

        Catch ex As Exception
            MessageBox.Show("Error al realizar el calculo de las 56 horas: " & ex.Message)
        Finally
            ' costotalresponsable is also called here, so when the salary handlers reach this
            ' method it runs more than once per edit.
            costotalresponsable()
        End Try
    End Sub
    Private Sub CheckBox56horas_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox56horas.CheckedChanged
        Try
            If CheckBox56horas.Checked = True Then
                calculo56horas()
            Else
                calc56horas = 0
                lbl56horas.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show("Error al calcular las 56 horas: " & ex.Message)
        Finally
            ' Lbl56HS always shows the amount, a formatted 0 when unticked, whereas lbl56horas is
            ' blanked.
            Lbl56HS.Text = FormatearMoneda(calc56horas)
            totalesresponsable()
            costotalresponsable()
        End Try
    End Sub

    Private Sub TBAbsentbaja_TextChanged(sender As Object, e As EventArgs) Handles TBAbsentbaja.TextChanged
        Try
            Dim totalabsentbaja As Decimal
            ' The parsed value is only displayed; ausentismobajas converts the text again on its
            ' own.
            If Decimal.TryParse(TBAbsentbaja.Text, totalabsentbaja) Then
                LblAbstBajas.Text = FormatearMoneda(totalabsentbaja)
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even when the text is empty or invalid. In that case the conversion in
            ' ausentismobajas throws, and its error message follows the warning.
            ausentismobajas()
            costotalresponsable()
        End Try
    End Sub
    Private Sub ausentismobajas()
        Try
            ' Implicit conversion of the text using the current culture. It throws on empty or
            ' non-numeric text, and the Catch reports that error.
            Dim porcentabsentbaja As Decimal = Me.TBAbsentbaja.Text
            ' The box holds a percentage of salavacaciones, scaled by DIV_porcentaje. For example,
            ' salavacaciones 2000 with 5 typed gives 2000 × 5 / DIV_porcentaje.
            calausentismobajas = (salavacaciones * porcentabsentbaja) / DIV_porcentaje
            LblAbtbaj.Text = FormatearMoneda(calausentismobajas)
            ' Totals are refreshed here because the absence box reaches this method without going
            ' through the salary handlers.
            totalesresponsable()
        Catch ex As Exception
            MessageBox.Show("Error al calcular el ausentismo / bajas: " & ex.Message)
        End Try

    End Sub

    Private Sub TBAbsentbaja_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBAbsentbaja.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub totalesresponsable()
        Try
            ' totalrespon is shown on this panel's label and on the summary label LblCTSalarios.
            ' The four cost methods after it read calc56horas, vacaciones and calausentismobajas,
            ' which earlier steps set. calcosind must come last because it sums the other three.
            totalrespon = salavacaciones + calc56horas + calausentismobajas
            LblTotalrespon.Text = FormatearMoneda(totalrespon)
            LblCTSalarios.Text = FormatearMoneda(totalrespon)
            ciseguridadsocial()
            cisegsocvacaciones()
            cibauten()
            calcosind()
        Catch ex As Exception
            MessageBox.Show("Error en el cálculo de totales: " & ex.Message)
        End Try
    End Sub
    Private Sub ciseguridadsocial()
        Try
            ' Applies the 34.08 rate, divided by DIV_porcentaje, to salavacaciones plus
            ' calc56horas. The absence amount is costed separately in cibauten.
            cifsegursocial = (((salavacaciones + calc56horas) * 34.08) / DIV_porcentaje)
            LblSegSocial.Text = FormatearMoneda(cifsegursocial)
        Catch ex As Exception
            MessageBox.Show("Error en el cálculo de costos interno seguridad social: " & ex.Message)
        End Try
    End Sub

    Private Sub cisegsocvacaciones()
        Try
            ' Holiday pay has its own 35.28 rate. With the holiday box unticked, vacaciones is 0,
            ' so this cost is 0 as well.
            cisegsovac = ((vacaciones * 35.28) / DIV_porcentaje)
            LblSegSocVac.Text = FormatearMoneda(cisegsovac)
        Catch ex As Exception
            MessageBox.Show("Error en el cálculo de costos interno seguridad social vacaciones: " & ex.Message)
        End Try
    End Sub

    Private Sub cibauten()
        Try
            ' Applies the 46.91 rate, divided by DIV_porcentaje, to the absence amount alone.
            cibajasautentismo = ((calausentismobajas * 46.91) / DIV_porcentaje)
            LblCIBajasAbsentismo.Text = FormatearMoneda(cibajasautentismo)
        Catch ex As Exception
            MessageBox.Show("Error en el cálculo de costos interno bajas autentismo: " & ex.Message)
        End Try
    End Sub

    Private Sub FrmPresupuestos_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' Zeroes every running amount the form uses, so a value kept beyond this form's life does
        ' not carry into its next use.
        salario = 0
        pluses = 0
        vsalarios = 0
        sumasalario = 0
        vacaciones = 0
        salavacaciones = 0
        calc56horas = 0
        calausentismobajas = 0
        totalrespon = 0
        cifsegursocial = 0
        cisegsovac = 0
        cibajasautentismo = 0
        cvs = 0
        cprl = 0
        uniformidad = 0
        cccomplemento = 0
        complibre = 0
        mopapel = 0
        moimptoner = 0
        costomatofic = 0
        molibre1 = 0
        molibre2 = 0
        molibre3 = 0
        calculocosteindirecto = 0

        ctresponsable = 0
        mresponsable = 0
        margenesresponsable = 0
        SalSup = 0
        Supplus = 0
        suvrssalarios = 0

    End Sub

    Private Sub calcosind()
        Try
            ' Reads the three cost fields directly, so their methods must run first;
            ' totalesresponsable calls them in that order.
            calculocosteindirecto = cifsegursocial + cisegsovac + cibajasautentismo
            LblCostIndirectos.Text = FormatearMoneda(calculocosteindirecto)
            LblCTIndirecto.Text = FormatearMoneda(calculocosteindirecto)

        Catch ex As Exception
            MessageBox.Show("Error en el cálculo de costos interno: " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Costo Imputable Complemento"

    Private Sub CheckBoxVS_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxVS.CheckedChanged
        Try
            ' Ticking copies the preset compvs amount and unticking zeroes it. Both branches
            ' recompute the complement sum before costotalresponsable runs in Finally, and
            ' exceptions are dropped silently.
            If CheckBoxVS.Checked = True Then
                cvs = compvs
                LblCVS.Text = FormatearMoneda(cvs)
                calcoscomplemento()
            Else
                cvs = 0
                LblCVS.Text = FormatearMoneda(cvs)
                calcoscomplemento()
            End If
        Catch ex As Exception

        Finally
            costotalresponsable()
        End Try

    End Sub

    Private Sub CheckBoxPRL_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPRL.CheckedChanged
        Try
            If CheckBoxPRL.Checked = True Then
                cprl = compprl
                LblCPRL.Text = FormatearMoneda(cprl)
                calcoscomplemento()
            Else
                cprl = 0
                LblCPRL.Text = FormatearMoneda(cprl)
                calcoscomplemento()
            End If
        Catch ex As Exception

        Finally
            costotalresponsable()
        End Try

    End Sub

    Private Sub CheckBoxUniformidad_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUniformidad.CheckedChanged
        Try
            If CheckBoxUniformidad.Checked = True Then
                uniformidad = compuniformidad
                LblCUniformidad.Text = FormatearMoneda(uniformidad)
                calcoscomplemento()
            Else
                uniformidad = 0
                LblCUniformidad.Text = FormatearMoneda(uniformidad)
                calcoscomplemento()
            End If
        Catch ex As Exception

        Finally
            costotalresponsable()
        End Try
    End Sub

    Private Sub TBClibre_TextChanged(sender As Object, e As EventArgs) Handles TBClibre.TextChanged
        Try
            Dim calibre As Decimal = 0
            ' A failed parse leaves calibre at 0, so an empty or invalid box counts as no free
            ' complement instead of raising a warning.
            If Decimal.TryParse(TBClibre.Text, calibre) Then
                ' El valor de TBClibre se convierte exitosamente a decimal y se asigna a `calibre`.
            Else
                Lblcomlibre.Text = FormatearMoneda(0)
            End If
            ' Convierte el valor de TBClibre a decimal y lo asigna a complibre.
            complibre = calibre
        Catch ex As Exception
            MessageBox.Show("Error al calcular Complemento Libre: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The label is written after calcoscomplemento, so it matches the complibre value just
            ' summed.
            calcoscomplemento()
            Lblcomlibre.Text = FormatearMoneda(complibre)
            costotalresponsable()

        End Try

    End Sub

    Private Sub TBClibre_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBClibre.KeyPress
        ' This box has its own filter. A leading dot is allowed here, and Enter does not move
        ' focus as it does in HandleKeyPress.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then
            e.Handled = True
        End If

        ' Solo permitir un punto decimal
        If e.KeyChar = "."c AndAlso DirectCast(sender, TextBox).Text.Contains(".") Then
            e.Handled = True
        End If
    End Sub

    Private Sub calcoscomplemento()
        Try
            ' Sum of the ticked complements and the free amount, shown on both the section label
            ' and the cost summary.
            cccomplemento = cvs + cprl + uniformidad + complibre
            LblCostoComplemento.Text = FormatearMoneda(cccomplemento)
            LblCTComplemento.Text = FormatearMoneda(cccomplemento)

        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el calculo total del complemento: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "Costo materiales de oficina"

    Private Sub CheckBoxCostoPapel_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCostoPapel.CheckedChanged
        Try
            If CheckBoxCostoPapel.Checked = True Then
                ' Ticking adds a fixed paper cost of 500; unticking removes it.
                mopapel = 500
                LblCostPapel.Text = FormatearMoneda(mopapel)
            Else
                mopapel = 0
                LblCostPapel.Text = FormatearMoneda(mopapel)
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el costo del papel: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            costomaterialesoficina()
            costotalresponsable()

        End Try
    End Sub

    Private Sub costomaterialesoficina()
        Try
            ' Sums the five office-material amounts. Each handler that changes one must call this
            ' before costotalresponsable so the summary label is current.
            costomatofic = mopapel + moimptoner + molibre1 + molibre2 + molibre3
            LblCosOfic.Text = FormatearMoneda(costomatofic)
            LblCTMatOfi.Text = FormatearMoneda(costomatofic)
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el calculo total de los materiales de oficina: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub CheckBoxImpreToner_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxImpreToner.CheckedChanged
        Try
            If CheckBoxImpreToner.Checked = True Then
                ' Ticking adds a fixed printer and toner cost of 1034.12.
                moimptoner = 1034.12D
                LblCostoImpresora.Text = FormatearMoneda(moimptoner)
            Else
                moimptoner = 0
                LblCostoImpresora.Text = FormatearMoneda(moimptoner)
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en la impresora y toner: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            costomaterialesoficina()
            costotalresponsable()
        End Try

    End Sub

    Private Sub TextBoxMOlibre1_TextChanged(sender As Object, e As EventArgs) Handles TextBoxMOlibre1.TextChanged
        Try
            ' As with the salary boxes, a failed parse sets molibre1 to 0, and that 0 flows into
            ' the office-material sum.
            If Decimal.TryParse(TextBoxMOlibre1.Text, molibre1) Then
                LblCostLibre1.Text = FormatearMoneda(molibre1)
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            costomaterialesoficina()
            costotalresponsable()
        End Try

    End Sub

    Private Sub TextBoxMOlibre1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxMOlibre1.KeyPress
        HandleKeyPress(sender, e)
    End Sub

#End Region

End Class
