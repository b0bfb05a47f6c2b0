' Keeps a budget form's cost sheet current as the user types. Each input handler parses its text
' box into a shared Decimal field, shows it as currency in a label, and then reruns the chain of
' totals that depend on it. For the supervisor, the salary parts are summed and can be raised by
' vacations and by an extra-hours factor. An absence percentage, indirect social-security costs,
' complements and materials are then added, each step reading the fields the previous one wrote.
' For the responsible person, a cost total gets a percentage margin and a total with margin. Every
' step reads shared fields instead of parameters, so the order in which the helpers run decides
' which values are fresh.
Imports System.Drawing.Drawing2D
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Partial Public Class Presupuestos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses the text into molibre2. A failed Decimal.TryParse leaves molibre2 at zero. Exit Sub
    ''' inside the Try still runs Finally, so after the warning the office-materials and responsible
    ''' totals are recomputed with zero in its place.
    ''' </summary>
    Private Sub TextBoxMOlibre2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMOlibre2.TextChanged
        Try
            If Decimal.TryParse(TextBoxMOlibre2.Text, molibre2) Then
                LblCostLibre2.Text = FormatearMoneda(molibre2)
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            costomaterialesoficina()
            costotalresponsable()
        End Try

    End Sub

    ''' <summary>
    ''' Key filtering goes to the shared HandleKeyPress, which every box here uses except
    ''' TextBoxMOlibre3.
    ''' </summary>
    Private Sub TextBoxMOlibre2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxMOlibre2.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' Same pattern as TextBoxMOlibre2 with molibre3: bad text makes the field zero, the warning
    ''' shows, and Finally still refreshes both totals.
    ''' </summary>
    Private Sub TextBoxMOlibre3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMOlibre3.TextChanged
        Try
            If Decimal.TryParse(TextBoxMOlibre3.Text, molibre3) Then
                LblCostLibre3.Text = FormatearMoneda(molibre3)
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            costomaterialesoficina()
            costotalresponsable()
        End Try

    End Sub

    Private Sub TextBoxMOlibre3_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxMOlibre3.KeyPress
        ' This box filters keys inline. Enter moves focus to the next tab stop, wrapping past the
        ' last control, instead of adding a character.
        If e.KeyChar = ChrW(Keys.Return) Then
            Me.SelectNextControl(CType(sender, TextBox), True, True, True, True)
        Else
            ' Any key that is not a digit, a '.' or a control key such as Backspace is swallowed
            ' by setting Handled, so minus and comma cannot be typed here.
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then e.Handled = True
            ' A second dot is rejected once the box holds one. A lone '.' can still be typed; it
            ' fails to parse and raises the warning in the TextChanged handler.
            If e.KeyChar = "."c AndAlso CType(sender, TextBox).Text.Contains(".") Then e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Recomputes the responsible cost and everything that depends on it. margenrenpon must follow
    ''' the assignment because the margin is a percentage of ctresponsable, and costotal then adds
    ''' that margin.
    ''' </summary>
    Private Sub costotalresponsable()
        ' costomatofic must already reflect the office materials, which is why the molibre
        ' handlers call costomaterialesoficina before this method.
        ctresponsable = totalrespon + calculocosteindirecto + cccomplemento + costomatofic
        LblCTCResponsable.Text = (FormatearMoneda(ctresponsable))
        margenrenpon()
        costotal()
        totalesconmargenes()
    End Sub

    ''' <summary>
    ''' Runs SumarVariables and totalesresponsable before costotalresponsable, which only reads
    ''' shared fields and so uses whatever they hold at that moment.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        SumarVariables()
        totalesresponsable()
        costotalresponsable()
    End Sub

    ''' <summary>
    ''' mresponsable holds the margin percentage as typed. This handler reruns only the margin and
    ''' its totals, not costotalresponsable, so ctresponsable keeps its last value.
    ''' </summary>
    Private Sub TBMResponsable_TextChanged(sender As Object, e As EventArgs) Handles TBMResponsable.TextChanged
        Try
            If Decimal.TryParse(TBMResponsable.Text, mresponsable) Then
                ' This label shows the typed number only until margenrenpon, run in Finally,
                ' replaces it with the computed margin amount.
                LblMRespon.Text = FormatearMoneda(mresponsable)
            Else
                ' There is no Exit Sub here, but Finally runs either way. After a failed parse
                ' mresponsable is zero, so the margin becomes zero.
                MsgBox("Debe indicar margen de la responsable", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception

        Finally
            margenrenpon()
            costotal()
            totalesconmargenes()
        End Try
    End Sub

    Private Sub TBMResponsable_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TBMResponsable.KeyPress
        HandleKeyPress(sender, e)
    End Sub
    Private Sub margenrenpon()
        Try
            ' The margin is a percentage of ctresponsable, and costotalresponsable runs this after
            ' each change of it. For example, a cost of 2000 with 10 typed gives 200.
            margenesresponsable = (ctresponsable * mresponsable / DIV_porcentaje)
            LblMRespon.Text = (FormatearMoneda(margenesresponsable))
            LblMargTotalResponsable.Text = (FormatearMoneda(margenesresponsable))
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            totalesconmargenes()
        End Try

    End Sub

    ''' <summary>
    ''' Same four parts as ctresponsable plus margenesresponsable, so margenrenpon must run first. A
    ''' cost of 2000 with a 200 margin gives 2200.
    ''' </summary>
    Private Sub costotal()
        '----NUEVO CALCULO DE MARGENES Y COSTES COMPLETO------------
        CTRIResponsable = totalrespon + calculocosteindirecto + cccomplemento + costomatofic + margenesresponsable
        LblCTIRespon.Text = (FormatearMoneda(CTRIResponsable))
    End Sub


    ''' <summary>
    ''' SalSup is one of the three salary parts summed in supsumsalario. Each of the three salary
    ''' handlers reruns the supervisor chain from the sum onward, then the supervisor total.
    ''' </summary>
    Private Sub TBSBSup_TextChanged(sender As Object, e As EventArgs) Handles TBSBSup.TextChanged
        Try
            If Decimal.TryParse(TBSBSup.Text, SalSup) Then
                LblSalSup.Text = FormatearMoneda(SalSup)
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            supsumsalario()
            costotalsupervisor()
        End Try
    End Sub

    Private Sub TBSBSup_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TBSBSup.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub TBSPluses_TextChanged(sender As Object, e As EventArgs) Handles TBSPluses.TextChanged
        Try
            If Decimal.TryParse(TBSPluses.Text, Supplus) Then
                LblSupPluses.Text = FormatearMoneda(Supplus)
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            supsumsalario()
            costotalsupervisor()

        End Try
    End Sub

    Private Sub TBSPluses_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TBSPluses.KeyPress
        HandleKeyPress(sender, e)

    End Sub

    Private Sub TBSVSalar_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TBSVSalar.KeyPress
        HandleKeyPress(sender, e)

    End Sub

    Private Sub TBSVSalar_TextChanged(sender As Object, e As EventArgs) Handles TBSVSalar.TextChanged
        Try
            If Decimal.TryParse(TBSVSalar.Text, suvrssalarios) Then
                LblSVSalarios.Text = FormatearMoneda(suvrssalarios)
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            supsumsalario()
            costotalsupervisor()
        End Try
    End Sub
    ''' <summary>
    ''' Start of the supervisor chain. The vacation step sets sumavacsup, the extra-hours and
    ''' absence steps scale sumavacsup, and costeindsupervisora reads all of them, so this order
    ''' must be kept.
    ''' </summary>
    Private Sub supsumsalario()
        Try
            ' For example, 1500 of salary, 300 of pluses and 200 in the third box give 2000.
            sumasalariosup = SalSup + Supplus + suvrssalarios
            Lblsumasupsalario.Text = (FormatearMoneda(sumasalariosup))
            ' Either branch makes sumavacsup match the new sum. With vacations on it is the sum
            ' plus its vacation share; with them off, supvacaciones is zeroed and sumavacsup
            ' equals the sum.
            If Cbsupvac.Checked Then calculosupvacaciones() Else recalcularMontoSinVacaciones()
            ' Supcalc56horas is recomputed here only when the box is checked. Otherwise it keeps
            ' the value last set, for example by recalculo56 when the box was cleared.
            If CBSup56horas.Checked Then calculosup56horas()
            ' Absence is a percentage of the freshly set sumavacsup, so it must follow the
            ' vacation step.
            supcalausentismobajas()
            costeindsupervisora()
        Catch ex As Exception
            MessageBox.Show("Error al sumar saldos supervisora: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Toggling runs the vacation branch once here. Finally then reruns supsumsalario, which
    ''' repeats that branch on the current salary sum, and then the supervisor total.
    ''' </summary>
    Private Sub Cbsupvac_CheckedChanged(sender As Object, e As EventArgs) Handles Cbsupvac.CheckedChanged
        Try
            If Cbsupvac.Checked = True Then
                calculosupvacaciones()
            Else
                CalVacSup.Text = "Vacaciones"
                recalcularMontoSinVacaciones()
            End If
        Catch ex As Exception
            MessageBox.Show("Error al calcular las vacaciones: " & ex.Message)

        Finally
            salariosupvacaciones()
            supsumsalario()
            costotalsupervisor()
        End Try
    End Sub
    Private Sub calculosupvacaciones()
        Try
            ' Vacation share of the salary sum: if DIV_VACACIONES held 12, a sum of 2400 would
            ' give 200.
            supvacaciones = sumasalariosup / DIV_VACACIONES
            CalVacSup.Text = FormatearMoneda(supvacaciones)
            ' salariosupvacaciones, in Finally, writes LblSSVaca again with the updated
            ' sumavacsup.
            LblSSVaca.Text = (FormatearMoneda(sumavacsup))
        Catch ex As Exception
            MessageBox.Show("Error al calcular las vacaciones: " & ex.Message)
        Finally
            salariosupvacaciones()

        End Try

    End Sub
    Private Sub salariosupvacaciones()
        Try
            ' sumavacsup is the base for the extra-hours amount, the absence amount and the
            ' social-security cost, so it must be set before any of them.
            sumavacsup = supvacaciones + sumasalariosup
            LblSSVaca.Text = (FormatearMoneda(sumavacsup))
        Catch ex As Exception
            MessageBox.Show("Error al calcular las vacaciones sustitución: " & ex.Message)
        End Try
    End Sub
    Private Sub calculosup56horas()
        Try
            ' Only the excess is kept: sumavacsup is scaled by C56horas/40 and then reduced by
            ' itself. If C56horas held 50, 2000 would give 2000*50/40 - 2000 = 500.
            Supcalc56horas = (sumavacsup * C56horas / 40) - sumavacsup
            Lbl56hSup.Text = (FormatearMoneda(Supcalc56horas))
        Catch ex As Exception
            MessageBox.Show("Error al realizar el calculo de las 56 horas: " & ex.Message)
        Finally
            ' Refreshes the supervisor total and copies the amount to a second label, even if the
            ' calculation threw.
            costotalsupervisor()
            LblSup56h.Text = (FormatearMoneda(Supcalc56horas))
        End Try
    End Sub
    Private Sub recalculo56()
        Try
            ' Same formula as calculosup56horas, but based on salasupvacaciones instead of
            ' sumavacsup. CBSup56horas_CheckedChanged runs it when the box is cleared.
            Supcalc56horas = (salasupvacaciones * C56horas / 40) - salasupvacaciones
            Lbl56hSup.Text = (FormatearMoneda(Supcalc56horas))
        Catch ex As Exception
            MessageBox.Show("Error al realizar el calculo de las 56 horas: " & ex.Message)
        Finally
            costotalsupervisor()
            LblSup56h.Text = (FormatearMoneda(Supcalc56horas))

        End Try

    End Sub
    ''' <summary>
    ''' In both cases Finally refreshes the supervisor total and the indirect cost, whose
    ''' social-security base includes Supcalc56horas.
    ''' </summary>
    Private Sub CBSup56horas_CheckedChanged(sender As Object, e As EventArgs) Handles CBSup56horas.CheckedChanged
        Try
            If CBSup56horas.Checked = True Then
                calculosup56horas()
            Else
                Lbl56hSup.Text = ""
                recalculo56()
            End If
        Catch ex As Exception
            MessageBox.Show("Error al calcular las 56 horas: " & ex.Message)
        Finally
            costotalsupervisor()
            costeindsupervisora()
        End Try
    End Sub

    ''' <summary>
    ''' Puts the chain in its no-vacation state. supvacaciones goes to zero, so costeindsupervisora
    ''' adds no vacation social security, and sumavacsup falls back to the plain salary sum.
    ''' </summary>
    Private Sub recalcularMontoSinVacaciones()
        Try
            CalVacSup.Text = "Vacaciones"
            supvacaciones = 0
            sumavacsup = supvacaciones + sumasalariosup
            LblSSVaca.Text = (FormatearMoneda(sumasalariosup))
        Catch ex As Exception
            MessageBox.Show("Error al recalcular el monto sin vacaciones: " & ex.Message)
        End Try
    End Sub
    Private Sub costotalsupervisor()
        Try
            ' Salary with vacations, plus extra hours, plus absence: 2000 + 500 + 100 gives 2600.
            ' Finally writes the second label and calls ctcostetotalsuper even when this sum
            ' throws.
            totalsuper = Supcalc56horas + sumavacsup + calsupausentismobajas
            LblTSResp.Text = (FormatearMoneda(totalsuper))

        Catch ex As Exception
            MessageBox.Show("Error al calcular los totales: " & ex.Message)
        Finally
            LblCTSTSup.Text = (FormatearMoneda(totalsuper))
            ctcostetotalsuper()
        End Try
    End Sub

    ''' <summary>
    ''' supabbajas is the absence percentage. Its amount is computed before costotalsupervisor adds
    ''' it in and before costeindsupervisora applies Bajas_Absentismo to it.
    ''' </summary>
    Private Sub TBABSup_TextChanged(sender As Object, e As EventArgs) Handles TBABSup.TextChanged
        Try
            If Decimal.TryParse(TBABSup.Text, supabbajas) Then
                supabbajas = CDec(TBABSup.Text)
                supcalausentismobajas()
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Error al calcular el ausentismo / bajas: " & ex.Message)
        Finally
            costotalsupervisor()
            costeindsupervisora()
        End Try
    End Sub

    Private Sub TBABSup_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TBABSup.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub supcalausentismobajas()
        Try
            ' A percentage of sumavacsup with the same divisor as the responsible margin, so 2000
            ' with 5 typed gives 100.
            calsupausentismobajas = (sumavacsup * supabbajas) / DIV_porcentaje
            LblSupABTot.Text = (FormatearMoneda(calsupausentismobajas))
            LblABSup.Text = (FormatearMoneda(calsupausentismobajas))
        Catch ex As Exception
            MessageBox.Show("Error al calcular el procedimiento de ausentismo / bajas: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Indirect cost is the sum of three products: social security on salary plus extra hours,
    ''' vacation social security on supvacaciones, and Bajas_Absentismo on the absence amount.
    ''' ctcostetotalsuper sits after the Try, so it runs even when a step throws.
    ''' </summary>
    Private Sub costeindsupervisora()
        Dim sscisup, segsocivacsup, bajasausentismosup As Decimal
        cisuptotal = sscisup + segsocivacsup + bajasausentismosup
        Try
            ' The base is sumavacsup plus Supcalc56horas, so both must be current before this
            ' method runs.
            sscisup = (Supcalc56horas + sumavacsup) * Seguridad_Social
            LblSSCISup.Text = (FormatearMoneda(sscisup))
            segsocivacsup = supvacaciones * Seguridad_social_vacaciones
            LblSegSociVacSup.Text = (FormatearMoneda(segsocivacsup))
            bajasausentismosup = calsupausentismobajas * Bajas_Absentismo
            LblBASupCI.Text = (FormatearMoneda(bajasausentismosup))
            cisuptotal = sscisup + segsocivacsup + bajasausentismosup
            LblCISupTot.Text = FormatearMoneda(cisuptotal)
            LblCTCISup.Text = (FormatearMoneda(cisuptotal))
        Catch ex As Exception
            MessageBox.Show("Error en el Procedimiento de Coste Indirecto: " & ex.Message)
        End Try
        ctcostetotalsuper()
    End Sub
    'Complementos Supervisora 
    Private Sub complementossupervisora()
        ' Sums the four complement fields. compvssup, compprlsup and compunisup are zero while
        ' their boxes are cleared; complibresup is typed. ctcostetotalsuper then picks up the new
        ' sum.
        comptotalsup = compvssup + compprlsup + compunisup + complibresup
        LblComplSup.Text = FormatearMoneda(comptotalsup)
        LblCTCISSup.Text = FormatearMoneda(comptotalsup)
        ctcostetotalsuper()
    End Sub
    Private Sub ChcBPRLSup_CheckedChanged(sender As Object, e As EventArgs) Handles ChcBPRLSup.CheckedChanged
        Try
            If ChcBPRLSup.Checked = True Then
                ' Checking copies the shared compprl amount into the supervisor's complement, and
                ' clearing sets it to zero. Either way Finally re-sums the complements.
                compprlsup = compprl
                LblPRLSup.Text = (FormatearMoneda(compprlsup))
            Else
                compprlsup = 0
                LblPRLSup.Text = (FormatearMoneda(compprlsup))
            End If
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo PRL de la Supervisora: " & ex.Message)
        Finally
            complementossupervisora()

        End Try
    End Sub
    Private Sub ChcBVSSup_CheckedChanged(sender As Object, e As EventArgs) Handles ChcBVSSup.CheckedChanged

        Try
            If ChcBVSSup.Checked = True Then
                compvssup = compvs
                LblCVSSup.Text = (FormatearMoneda(compvssup))
            Else
                compvssup = 0
                LblCVSSup.Text = (FormatearMoneda(compvssup))
            End If
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo VS de la Supervisora: " & ex.Message)
        Finally
            complementossupervisora()
        End Try
    End Sub

    Private Sub CheckBUnifSup_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBUnifSup.CheckedChanged
        Try
            If CheckBUnifSup.Checked = True Then
                ' Same on/off pattern as the PRL box, applied to compunisup with compuniformidad.
                compunisup = compuniformidad
                LblUnifmSup.Text = (FormatearMoneda(compunisup))
            Else
                compunisup = 0
                LblUnifmSup.Text = (FormatearMoneda(compunisup))
            End If
        Catch ex As Exception

        Finally
            complementossupervisora()
        End Try
    End Sub

    Private Sub TBCompLibSup_TextChanged(sender As Object, e As EventArgs) Handles TBCompLibSup.TextChanged
        Try
            ' complibresup is typed rather than toggled. A failed parse leaves it at zero, and
            ' Finally still re-sums, which also rewrites LblCTCISSup with the full complement
            ' total.
            If Decimal.TryParse(TBCompLibSup.Text, complibresup) Then
                LblCompLibSup.Text = (FormatearMoneda(complibresup))
                LblCTCISSup.Text = (FormatearMoneda(complibresup))
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            complementossupervisora()
        End Try
    End Sub

    Private Sub TBCompLibSup_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TBCompLibSup.KeyPress
        HandleKeyPress(sender, e)

    End Sub

    Private Sub CheckBPbBsup_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBPbBsup.CheckedChanged
        Try
            If CheckBPbBsup.Checked = True Then
                ' Checking adds a fixed amount of 50 to the materials and clearing adds 0.
                ' montomaterialessupervisora, in Finally, folds it into the materials total.
                portablocybolis = 50
                LblPbBSup.Text = (FormatearMoneda(portablocybolis))
            Else
                portablocybolis = 0
                LblPbBSup.Text = (FormatearMoneda(portablocybolis))
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            montomaterialessupervisora()
            ctcostetotalsuper()
        End Try
    End Sub
    Private Sub montocomplementosup()
        Try
            montcomsup = portablocybolis + matlibre1sup + matlibre2sup + matlibre3sup + matlibre4sup
            LblComplSup.Text = (FormatearMoneda(montcomsup))
        Catch ex As Exception

        End Try

    End Sub
    Private Sub montomaterialessupervisora()
        Try
            ' Materials total, for example 50 + 10 + 0 + 0 + 20 = 80. Finally also writes
            ' LbCTMatOfic and reruns ctcostetotalsuper and totalessupervisora, so each material
            ' handler only needs to call this one method.
            montomatsup = portablocybolis + matlibre1sup + matlibre2sup + matlibre3sup + matlibre4sup
            LblCTOSup.Text = (FormatearMoneda(montomatsup))
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el monto de materiales Supervisora: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            LbCTMatOfic.Text = (FormatearMoneda(montomatsup))
            ctcostetotalsuper()
            totalessupervisora()
        End Try
    End Sub
    Private Sub TBCL1Sup_TextChanged(sender As Object, e As EventArgs) Handles TBCL1Sup.TextChanged
        Try
            ' Each of the four free material boxes parses into its own matlibre field. A failed
            ' parse zeroes that field, and Finally still re-sums the materials.
            If Decimal.TryParse(TBCL1Sup.Text, matlibre1sup) Then
                LblCT1Sup.Text = (FormatearMoneda(matlibre1sup))

            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el monto libre 1 de materiales Supervisora: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            montomaterialessupervisora()

        End Try
    End Sub

    Private Sub TBCL1Sup_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TBCL1Sup.KeyPress
        HandleKeyPress(sender, e)

    End Sub

    Private Sub TBCL2Sup_TextChanged(sender As Object, e As EventArgs) Handles TBCL2Sup.TextChanged
        Try
            If Decimal.TryParse(TBCL2Sup.Text, matlibre2sup) Then
                LblCT2Sup.Text = (FormatearMoneda(matlibre2sup))
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el monto libre 2 de materiales Supervisora: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            montomaterialessupervisora()
        End Try
    End Sub

    Private Sub TBCL2Sup_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TBCL2Sup.KeyPress
        HandleKeyPress(sender, e)

    End Sub

    Private Sub TBCL3Sup_TextChanged(sender As Object, e As EventArgs) Handles TBCL3Sup.TextChanged
        Try
            If Decimal.TryParse(TBCL3Sup.Text, matlibre3sup) Then
                LblCT3Sup.Text = (FormatearMoneda(matlibre3sup))
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el monto libre 2 de materiales Supervisora: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            montomaterialessupervisora()
        End Try
    End Sub

    Private Sub TBCL3Sup_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TBCL3Sup.KeyPress
        HandleKeyPress(sender, e)

    End Sub

    Private Sub TBCL4Sup_TextChanged(sender As Object, e As EventArgs) Handles TBCL4Sup.TextChanged
        Try
            If Decimal.TryParse(TBCL4Sup.Text, matlibre4sup) Then
                LblCT4Sup.Text = (FormatearMoneda(matlibre4sup))
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el monto libre 2 de materiales Supervisora: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            montomaterialessupervisora()
        End Try
    End Sub

    Private Sub TBCL4Sup_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TBCL4Sup.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub TBMRSup_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TBMRSup.KeyPress
        HandleKeyPress(sender, e)

    End Sub

    Private Sub TBMRSup_TextChanged(sender As Object, e As EventArgs) Handles TBMRSup.TextChanged
        Try
            ' msupervisora holds the supervisor margin as typed. margsuper and totalesconmargenes
            ' run in Finally even after a failed parse, which leaves msupervisora at zero.
            If Decimal.TryParse(TBMRSup.Text, msupervisora) Then
                LblMRSup.Text = (FormatearMoneda(msupervisora))
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el monto margen de la Supervisora: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            margsuper()
            totalesconmargenes()

        End Try
    End Sub
End Class
