' Recomputes a budget form's cost breakdown whenever an input changes. It covers the supervisor's
' concept total, margin and total, and the limpiadora's salary sum. For the mozo, it builds
' salary, vacation, 56-hour, absenteeism, indirect-cost, complement and material amounts into a
' total with margin. Every amount lives in a form field shared by these methods; each method reads
' the fields it needs, stores its result and writes it to labels through FormatearMoneda. In the
' mozo chain, sumasalvacamozo must be current before the 56-hour, absenteeism and indirect-cost
' steps read it, and totals are recomputed several times per edit, so the labels show the last
' call's figures. Most steps catch their own exceptions and report them in a message box.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Net.Http
Imports Microsoft.Reporting.WinForms

Partial Public Class Presupuestos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Finally steps run even when the margin line throws, so LblMRSup and LabTotalesSuperv are
    ''' still refreshed from the figures ctcostetotalsuper computes.
    ''' </summary>
    Private Sub margsuper()

        Try
            ' The margin is taken from conctotcosttotal as it stands here, and ctcostetotalsuper in
            ' the Finally block recomputes both. For example, a total of 1000 with msupervisora
            ' 12 gives 120.
            margensupervisora = (conctotcosttotal * msupervisora / DIV_porcentaje)
            LblMRSup.Text = FormatearMoneda(margensupervisora)
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el la rutina del monto margen de la Supervisora: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ctcostetotalsuper()
            totalessupervisora()
        End Try

    End Sub

    ''' <summary>
    ''' Sums the four supervisor concept amounts, for example 600 + 200 + 150 + 50 = 1000, then
    ''' refreshes margin and role total. It calls totalesconmargenes last, after every supervisor
    ''' field holds its new value.
    ''' </summary>
    Private Sub ctcostetotalsuper()
        Try

            conctotcosttotal = totalsuper + cisuptotal + comptotalsup + montomatsup
            LblCostIndSupCT.Text = FormatearMoneda(conctotcosttotal)
            ' The margin and the role total follow the concept total.
            margensupervisora = (conctotcosttotal * msupervisora / DIV_porcentaje)
            LblMRSup.Text = FormatearMoneda(margensupervisora)
            totalessupervisora()
            totalesconmargenes()
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el coste total de la Supervisora: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads both fields as stored, so it must run after margensupervisora is updated; with the
    ''' 1000 and 120 of the example it gives 1120.
    ''' </summary>
    Private Sub totalessupervisora()
        Try
            Try
                totalessup = conctotcosttotal + margensupervisora
                LabTotalesSuperv.Text = FormatearMoneda(totalessup)
            Catch ex As Exception
                MessageBox.Show("Ha ocurrido un error monto total de la Supervisora: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Each of the three mozo salary boxes parses into its own field and then rebuilds the whole
    ''' mozo chain through salariosmozo and totalsalmozo.
    ''' </summary>
    Private Sub TBSalM_TextChanged(sender As Object, e As EventArgs) Handles TBSalM.TextChanged
        Try
            ' Decimal.TryParse sets SalMozo to 0 when the text does not parse, an empty box
            ' included, so the chain continues with a zero salary after the warning.
            If Decimal.TryParse(TBSalM.Text, SalMozo) Then
                LBSMozo.Text = FormatearMoneda(SalMozo)
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' In Finally, so totals are rebuilt after an invalid entry too; totalsalmozo runs once
            ' more with the 56-hour and absenteeism amounts salariosmozo just updated.
            salariosmozo()
            totalsalmozo()
        End Try
    End Sub

    ''' <summary>
    ''' Keystrokes go to HandleKeyPress, the handler every text box in this file uses.
    ''' </summary>
    Private Sub TBSalM_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBSalM.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub TBPMozo_TextChanged(sender As Object, e As EventArgs) Handles TBPMozo.TextChanged
        Try
            ' Same pattern as TBSalM: a failed parse leaves plusesmozo at 0, as it does vsmozo in
            ' the next handler.
            If Decimal.TryParse(TBPMozo.Text, plusesmozo) Then

                LblPlusesMozo.Text = FormatearMoneda(plusesmozo)
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            salariosmozo()
            totalsalmozo()
        End Try
    End Sub

    Private Sub TBPMozo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBPMozo.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub TBVrsSalM_TextChanged(sender As Object, e As EventArgs) Handles TBVrsSalM.TextChanged
        Try
            If Decimal.TryParse(TBVrsSalM.Text, vsmozo) Then

                LbVSMozo.Text = FormatearMoneda(vsmozo)
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
            End If

        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            salariosmozo()
            totalsalmozo()
        End Try
    End Sub

    Private Sub TBVrsSalM_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBVrsSalM.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' Rebuilds the mozo amounts in dependency order: salary sum, vacation (which sets
    ''' sumasalvacamozo), the 56-hour extra and absenteeism computed from sumasalvacamozo, then
    ''' indirect costs that read all of them. Moving a step earlier would make it read the previous
    ''' edit's values.
    ''' </summary>
    Private Sub salariosmozo()
        Try
            ' sumasalvacamozo is refreshed here from the vacation checkbox, so totalsalmozo and
            ' the indirect costs use the current salary sum.
            sumasalariomozo = SalMozo + plusesmozo + vsmozo
            LBSSMozo.Text = FormatearMoneda(sumasalariomozo)
            If CheckBVSMozo.Checked = True Then
                CalcularVacacionesMozo()
            Else
                RecalcularVacacionesMozo()
            End If
            ' When CB56HMozo is unticked, calc56horasmozo is not touched here and keeps its stored
            ' value.
            If CB56HMozo.Checked = True Then
                calculosmozo56horas()
            End If
            ausentismobajamozo()
            costeindmozo()
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the vacation-inclusive salary, the 56-hour extra and absenteeism, for example 1200 +
    ''' 480 + 60 = 1740. The Finally still runs montostotalesmozo if the sum throws, rebuilding the
    ''' concept total from whatever salariototalmozo holds.
    ''' </summary>
    Private Sub totalsalmozo()
        Try
            Try
                salariototalmozo = sumasalvacamozo + calc56horasmozo + calmozoausentismobajas
                LblTSalMozo.Text = FormatearMoneda(salariototalmozo)
                LblConcTotalSalario.Text = FormatearMoneda(salariototalmozo)
            Catch ex As Exception
                MessageBox.Show("Error en calculo de salarios del mozo: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            montostotalesmozo()
        End Try
    End Sub

    ''' <summary>
    ''' Switches vacmozo between its computed share and 0; the Finally reruns salariosmozo so the
    ''' 56-hour, absenteeism and indirect costs follow the new sumasalvacamozo.
    ''' </summary>
    Private Sub CheckBVSMozo_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBVSMozo.CheckedChanged
        Try
            If CheckBVSMozo.Checked = True Then
                CalcularVacacionesMozo()
            Else
                RecalcularVacacionesMozo()
            End If

        Catch ex As Exception
            MessageBox.Show("Error al calcular las vacaciones mozo: " & ex.Message)
        Finally
            ' totalsalmozo runs before salariosmozo, so its figure can be briefly out of date; the
            ' costeindmozo call at the end of salariosmozo recomputes it.
            totalsalmozo()
            salariosmozo()
        End Try
    End Sub

    Private Sub CalcularVacacionesMozo()
        Try
            ' vacmozo is the salary sum divided by DIV_VACACIONES, and sumasalvacamozo adds it
            ' back on top of that sum.
            vacmozo = sumasalariomozo / DIV_VACACIONES
            sumasalvacamozo = vacmozo + sumasalariomozo
            LBLVSMozo.Text = FormatearMoneda(vacmozo)
            LblSVMozo.Text = FormatearMoneda(sumasalvacamozo)
        Catch ex As Exception
            MessageBox.Show("Error al calcular las vacaciones: " & ex.Message)
        Finally
            ' When reached from salariosmozo, this call comes before the 56-hour and absenteeism
            ' amounts are updated, so it yields an intermediate total that later calls replace.
            totalsalmozo()
        End Try
    End Sub

    ''' <summary>
    ''' With the vacation share at 0, sumasalvacamozo equals the plain salary sum. Unlike
    ''' CalcularVacacionesMozo it calls no totals itself and leaves that to its callers.
    ''' </summary>
    Private Sub RecalcularVacacionesMozo()
        Try
            LBLVSMozo.Text = "Vacaciones"
            vacmozo = 0
            sumasalvacamozo = vacmozo + sumasalariomozo
            LBLVSMozo.Text = FormatearMoneda(vacmozo)
            LblSVMozo.Text = FormatearMoneda(sumasalvacamozo)
        Catch ex As Exception
            MessageBox.Show("Error al recalcular el monto sin vacaciones Mozo: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The Finally reruns costeindmozo because social security is charged on sumasalvacamozo plus
    ''' calc56horasmozo.
    ''' </summary>
    Private Sub CB56HMozo_CheckedChanged(sender As Object, e As EventArgs) Handles CB56HMozo.CheckedChanged
        Try
            If CB56HMozo.Checked = True Then
                calculosmozo56horas()
            Else
                ' Unticking clears Lbl56HMozo before the amount is reset to 0 below.
                Lbl56HMozo.Text = ""
                recalculo56hmozo()
            End If
        Catch ex As Exception
            MessageBox.Show("Error al calcular las 56 horas: " & ex.Message)
        Finally
            totalsalmozo()
            costeindmozo()
        End Try
    End Sub

    ''' <summary>
    ''' The Finally rewrites both labels and the totals even if the calculation throws, showing
    ''' whatever calc56horasmozo then holds.
    ''' </summary>
    Private Sub calculosmozo56horas()
        Try
            ' Scales the base by C56horas/40 and subtracts the base, keeping only the amount above
            ' it; for example, 1000 with C56horas of 50 gives 1250 - 1000 = 250, and a C56horas of
            ' 40 gives 0.
            calc56horasmozo = sumasalvacamozo * C56horas / 40 - sumasalvacamozo
            LBLHSMozo.Text = FormatearMoneda(calc56horasmozo)
            Lbl56HMozo.Text = FormatearMoneda(calc56horasmozo)
        Catch ex As Exception
            MessageBox.Show("Error al realizar el calculo de las 56 horas: " & ex.Message)
        Finally
            totalsalmozo()
            LBLHSMozo.Text = FormatearMoneda(calc56horasmozo)
            Lbl56HMozo.Text = FormatearMoneda(calc56horasmozo)
        End Try
    End Sub

    Private Sub recalculo56hmozo()
        Try
            Dim rec56hmozo As Decimal
            rec56hmozo = 0
            ' With rec56hmozo at 0 both terms are zero, so calc56horasmozo becomes 0 whatever
            ' C56horas holds.
            calc56horasmozo = rec56hmozo * C56horas / 40 - rec56hmozo
        Catch ex As Exception
            MessageBox.Show("Error al realizar el calculo de las 56 horas: " & ex.Message)
        Finally
            totalsalmozo()
            LBLHSMozo.Text = FormatearMoneda(calc56horasmozo)
            Lbl56HMozo.Text = FormatearMoneda(calc56horasmozo)
        End Try
    End Sub

    ''' <summary>
    ''' The Catch is empty, so an exception here is dropped without a message while the Finally
    ''' still recomputes.
    ''' </summary>
    Private Sub TBABMozo_TextChanged(sender As Object, e As EventArgs) Handles TBABMozo.TextChanged
        Try
            ' A failed parse sets mozoabbajas to 0 after the warning, so the absenteeism amount
            ' drops to 0.
            If Decimal.TryParse(TBABMozo.Text, mozoabbajas) Then
                mozoabbajas = CDec(TBABMozo.Text)
            Else
                MsgBox("Debe indicar un numero valido", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception

        Finally
            ' ausentismobajamozo refreshes no totals itself; the Finally of costeindmozo does,
            ' after the indirect cost on absenteeism is updated.
            ausentismobajamozo()
            costeindmozo()
        End Try
    End Sub

    Private Sub TBABMozo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBABMozo.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' Has no Finally and calls no totals, so every caller follows it with costeindmozo.
    ''' </summary>
    Private Sub ausentismobajamozo()
        Try
            ' The percentage applies to sumasalvacamozo as last stored. For example, 1200 at 5
            ' gives 60. This figure is recalculated when TBABMozo or the salary sum changes.
            calmozoausentismobajas = sumasalvacamozo * mozoabbajas / DIV_porcentaje
            LblABMozo.Text = FormatearMoneda(calmozoausentismobajas)
            LblAbBMozo.Text = FormatearMoneda(calmozoausentismobajas)
        Catch ex As Exception
            MessageBox.Show("Error al calcular el procedimiento de mozo ausentismo / bajas: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Charges each constant rate on its own base: social security on salary plus 56-hour extra, a
    ''' vacation rate on vacmozo, and an absenteeism rate on calmozoausentismobajas. The sum goes to
    ''' cimozototal, which montostotalesmozo reads.
    ''' </summary>
    Private Sub costeindmozo()
        Try
            ' The rates are the class's Decimal constants. For example, (1200 + 480) * 0.3408
            ' = 572.544, 100 * 0.3528 = 35.28 and 60 * 0.4691 = 28.146, which add up to 635.97.
            Dim CISSMOZO As Decimal = (sumasalvacamozo + calc56horasmozo) * Seguridad_Social

            LblCISSMozo.Text = FormatearMoneda(CISSMOZO)

            Dim segsocialm As Decimal = vacmozo * Seguridad_social_vacaciones

            LblSegSocMozo.Text = FormatearMoneda(segsocialm)

            Dim abtrantesimo As Decimal = calmozoausentismobajas * Bajas_Absentismo

            LblCIBaAbtesimo.Text = FormatearMoneda(abtrantesimo)

            cimozototal = CISSMOZO + segsocialm + abtrantesimo

            LblCITCompleto.Text = FormatearMoneda(cimozototal)
            LblConcTotalIndirectos.Text = FormatearMoneda(cimozototal)
        Catch ex As Exception
            MessageBox.Show("Error en el Procedimiento de Coste Indirecto: " & ex.Message)
        Finally
            ' totalsalmozo already ends in montostotalesmozo, so the second call recomputes the
            ' same figures from the same fields.
            totalsalmozo()
            montostotalesmozo()
        End Try
    End Sub

    ''' <summary>
    ''' The three complement checkboxes and the free-amount box each rebuild the complement total
    ''' through sumacomplementosmozo.
    ''' </summary>
    Private Sub CBVSMozo_CheckedChanged(sender As Object, e As EventArgs) Handles CBVSMozo.CheckedChanged
        Try
            sumacomplementosmozo()
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo VS Mozo: " & ex.Message)
        End Try
    End Sub

    Private Sub CBCompMozoPRL_CheckedChanged(sender As Object, e As EventArgs) Handles CBCompMozoPRL.CheckedChanged
        Try
            sumacomplementosmozo()
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo PRL Mozo: " & ex.Message)
        End Try
    End Sub

    Private Sub CBComMozoUnif_CheckedChanged(sender As Object, e As EventArgs) Handles CBComMozoUnif.CheckedChanged
        Try
            sumacomplementosmozo()
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo Uniformidad Mozo: " & ex.Message)
        End Try
    End Sub

    Private Sub TBComLibMozo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBComLibMozo.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub TBComLibMozo_TextChanged(sender As Object, e As EventArgs) Handles TBComLibMozo.TextChanged
        Try
            sumacomplementosmozo()
        Catch ex As Exception
            MessageBox.Show("Error en el Cálculo con Monto Extra: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Starts from 0 on every call, so toggling a box never counts a complement twice. With compvs
    ''' and compuniformidad ticked and 25 typed in the free box, the total is compvs +
    ''' compuniformidad + 25.
    ''' </summary>
    Private Sub sumacomplementosmozo()
        Try

            Dim sumtotcompmozo As Decimal = 0

            If CBVSMozo.Checked = True Then
                sumtotcompmozo = sumtotcompmozo + compvs
                LblcomVSMozo.Text = FormatearMoneda(compvs)
            Else
                LblcomVSMozo.Text = FormatearMoneda(0)
            End If

            If CBCompMozoPRL.Checked = True Then
                sumtotcompmozo = sumtotcompmozo + compprl
                LblCompMozoPRL.Text = FormatearMoneda(compprl)
            Else
                LblCompMozoPRL.Text = FormatearMoneda(0)
            End If

            If CBComMozoUnif.Checked = True Then
                sumtotcompmozo = sumtotcompmozo + compuniformidad
                LblCompMozoUnif.Text = FormatearMoneda(compuniformidad)
            Else
                LblCompMozoUnif.Text = FormatearMoneda(0)
            End If

            Dim TBComLibMozoValue As Decimal = 0
            ' An empty or unparsable free amount adds nothing and raises no warning, unlike the
            ' salary boxes.
            If Decimal.TryParse(TBComLibMozo.Text, TBComLibMozoValue) Then
                sumtotcompmozo = sumtotcompmozo + TBComLibMozoValue
            End If

            totcompmozo = sumtotcompmozo
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo VS Mozo: " & ex.Message)
        Finally
            ' In Finally, so if the sum throws before totcompmozo is assigned, the labels keep
            ' showing its previous value.
            LblCTComplem.Text = FormatearMoneda(totcompmozo)
            LblConcTotalComplem.Text = FormatearMoneda(totcompmozo)
            montostotalesmozo()
        End Try
    End Sub


    Private Sub CBMOfcCarros_CheckedChanged(sender As Object, e As EventArgs) Handles CBMOfcCarros.CheckedChanged
        Try
            sumamaterialesofcmozo()
        Catch ex As Exception
            MessageBox.Show("Error en el Cálculo Materiales Oficina Mozo(Carro): " & ex.Message)
        End Try
    End Sub

    Private Sub CBMOfcUtensilios_CheckedChanged(sender As Object, e As EventArgs) Handles CBMOfcUtensilios.CheckedChanged
        Try
            sumamaterialesofcmozo()
        Catch ex As Exception
            MessageBox.Show("Error en el Cálculo Materiales Oficina Mozo(Utencilios): " & ex.Message)
        End Try
    End Sub

    Private Sub CBMOfcProductos_CheckedChanged(sender As Object, e As EventArgs) Handles CBMOfcProductos.CheckedChanged
        Try
            sumamaterialesofcmozo()
        Catch ex As Exception
            MessageBox.Show("Error en el Cálculo Materiales Oficina Mozo(producto): " & ex.Message)
        End Try
    End Sub

    Private Sub CBMOfcAspiradoras_CheckedChanged(sender As Object, e As EventArgs) Handles CBMOfcAspiradoras.CheckedChanged
        Try
            sumamaterialesofcmozo()
        Catch ex As Exception
            MessageBox.Show("Error en el Cálculo Materiales Oficina Mozo(Aspiradoras): " & ex.Message)
        End Try
    End Sub

    Private Sub TBMOfcLibre1_TextChanged(sender As Object, e As EventArgs) Handles TBMOfcLibre1.TextChanged
        Try
            sumamaterialesofcmozo()
        Catch ex As Exception
            MessageBox.Show("Error en el Cálculo Materiales Oficina Mozo(Aspiradoras): " & ex.Message)
        End Try
    End Sub

    Private Sub TBMOfcLibre1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBMOfcLibre1.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' Same scheme as sumacomplementosmozo for materials: rebuilt from 0, adding Carros,
    ''' Utensilios, Producto and Aspiradora for each ticked box, plus TBMOfcLibre1 when it parses,
    ''' into totalmatmozo.
    ''' </summary>
    Private Sub sumamaterialesofcmozo()
        Try

            Dim switchmatofcm As Decimal = 0

            If CBMOfcCarros.Checked = True Then
                switchmatofcm = switchmatofcm + Carros
                LblMofccarros.Text = FormatearMoneda(Carros)
            Else
                LblMofccarros.Text = FormatearMoneda(0)
            End If

            If CBMOfcUtensilios.Checked = True Then
                switchmatofcm = switchmatofcm + Utensilios
                LblMofcUtensilio.Text = FormatearMoneda(Utensilios)
            Else
                LblMofcUtensilio.Text = FormatearMoneda(0)
            End If

            If CBMOfcProductos.Checked = True Then
                switchmatofcm = switchmatofcm + Producto
                LblMofcProducto.Text = FormatearMoneda(Producto)
            Else
                LblMofcProducto.Text = FormatearMoneda(0)
            End If

            If CBMOfcAspiradoras.Checked = True Then
                switchmatofcm = switchmatofcm + Aspiradora
                LblMofcAspiradora.Text = FormatearMoneda(Aspiradora)
            Else
                LblMofcAspiradora.Text = FormatearMoneda(0)
            End If

            Dim TBMOfcLibre1Mozovalue As Decimal = 0
            If Decimal.TryParse(TBMOfcLibre1.Text, TBMOfcLibre1Mozovalue) Then
                switchmatofcm = switchmatofcm + TBMOfcLibre1Mozovalue
            End If
            totalmatmozo = switchmatofcm
        Catch ex As Exception
            MessageBox.Show("Error en el Cálculo Materiales Mozo: " & ex.Message)
        Finally
            LblMTotalMOMozo.Text = FormatearMoneda(totalmatmozo)
            LblConcTotalMatOfic.Text = FormatearMoneda(totalmatmozo)
            montostotalesmozo()
        End Try
    End Sub

    ''' <summary>
    ''' Adds the four mozo concept totals, for example 1740 + 636 + 100 + 50 = 2526; with 10 in
    ''' TBMargenMozo the margin is 252.6 and the total 2778.6. Having no Try, it lets exceptions
    ''' reach the caller's handler.
    ''' </summary>
    Private Sub montostotalesmozo()
        ' This sum also recomputes the margin from the percentage in TBMargenMozo and refreshes
        ' LabTotalesMozo through totalmozo.
        sumaconceptosmozo = salariototalmozo + cimozototal + totcompmozo + totalmatmozo
        LblCTCTMozo.Text = FormatearMoneda(sumaconceptosmozo)
        Dim pctmozo As Decimal = 0
        ' An empty or unparsable margin box gives a margin of 0.
        Decimal.TryParse(TBMargenMozo.Text, pctmozo)
        marmozo = sumaconceptosmozo * pctmozo / DIV_porcentaje
        LblMargenMozo.Text = FormatearMoneda(marmozo)
        totalmozo()
    End Sub

    Private Sub TBMargenMozo_TextChanged(sender As Object, e As EventArgs) Handles TBMargenMozo.TextChanged
        Try
            ' marmozo first receives the typed percentage and is then overwritten with the amount,
            ' so 10 on 2526 becomes 252.6; a failed parse leaves it at 0.
            If Decimal.TryParse(TBMargenMozo.Text, marmozo) Then
                marmozo = sumaconceptosmozo * marmozo / DIV_porcentaje
                LblMargenMozo.Text = FormatearMoneda(marmozo)
            Else
                LblMargenMozo.Text = FormatearMoneda(0)
            End If
        Catch ex As Exception
            MessageBox.Show("Error al calcular el margen del mozo: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Among these methods, only this handler and ctcostetotalsuper call
            ' totalesconmargenes; the mozo cost steps stop at totalmozo.
            totalmozo()
            totalesconmargenes()
        End Try
    End Sub

    ''' <summary>
    ''' Reads marmozo and sumaconceptosmozo as stored, so it must run after both are set, as each
    ''' caller does.
    ''' </summary>
    Private Sub totalmozo()
        totalmargemozo = marmozo + sumaconceptosmozo
        LabTotalesMozo.Text = FormatearMoneda(totalmargemozo)
    End Sub

    Private Sub TBMargenMozo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBMargenMozo.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' Each of the three limpiadora boxes recomputes the whole salary sum, not just its own part.
    ''' </summary>
    Private Sub TBLimpSalBruto_TextChanged(sender As Object, e As EventArgs) Handles TBLimpSalBruto.TextChanged
        Try
            sumasueldolimp()
        Catch ex As Exception
            MessageBox.Show("Error al calcular el Sueldo Bruto de Limpiadora: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TBLimpSalBruto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBLimpSalBruto.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub TBLimpSalPluses_TextChanged(sender As Object, e As EventArgs) Handles TBLimpSalPluses.TextChanged
        Try
            sumasueldolimp()
        Catch ex As Exception
            MessageBox.Show("Error al calcular el Pluses de Limpiadora: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TBLimpSalPluses_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBLimpSalPluses.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub TBLimpVartSal_TextChanged(sender As Object, e As EventArgs) Handles TBLimpVartSal.TextChanged
        Try
            sumasueldolimp()
        Catch ex As Exception
            MessageBox.Show("Error al calcular el Varios Salarios de Limpiadora: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TBLimpVartSal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBLimpVartSal.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' Sums gross, pluses and variable salary through ObtenerValorDecimal, each box showing its
    ''' parsed value or 0; for example, 900 + 100 + 50 puts 1050 into totalsalariolimp.
    ''' </summary>
    Private Sub sumasueldolimp()
        Try
            Dim sumsalarioslimp As Decimal = 0

            sumsalarioslimp = sumsalarioslimp + ObtenerValorDecimal(TBLimpSalBruto, LblSalarioBrutoLimp1)
            ' The running sum here equals the gross value just parsed, so this shows the same
            ' amount ObtenerValorDecimal wrote.
            LblSalarioBrutoLimp1.Text = FormatearMoneda(sumsalarioslimp)
            sumsalarioslimp = sumsalarioslimp + ObtenerValorDecimal(TBLimpSalPluses, LblSalPlusesLimp)
            sumsalarioslimp = sumsalarioslimp + ObtenerValorDecimal(TBLimpVartSal, LblVarSalaLimp)

            totalsalariolimp = sumsalarioslimp
            LblSumaSalarLimp.Text = FormatearMoneda(totalsalariolimp)
            LblSumTotLimp.Text = FormatearMoneda(totalsalariolimp)
        Catch ex As Exception
            MessageBox.Show("Error al calcular Salario Limpiadora: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally calls vacacionessustitucion after totalsalariolimp is stored, and also
            ' when the sum fails.
            vacacionessustitucion()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the parsed value or 0 and never shows a message; a label of Nothing skips the
    ''' display update.
    ''' </summary>
    Private Function ObtenerValorDecimal(textBox As TextBox, label As Label) As Decimal
        Dim valorDecimal As Decimal = 0
        If Decimal.TryParse(textBox.Text, valorDecimal) Then
            If label IsNot Nothing Then
                label.Text = FormatearMoneda(valorDecimal)
            End If
            Return valorDecimal
        Else
            If label IsNot Nothing Then
                label.Text = FormatearMoneda(0)
            End If
            Return 0
        End If
    End Function


    ''' <summary>
    ''' Same logic as ObtenerValorDecimal, but it accepts any Control and reads its Text.
    ''' </summary>
    Private Function ObtenerValorDecimal2(control As Control, label As Label) As Decimal
        Dim suplimpiadora As Decimal = 0

        If Decimal.TryParse(control.Text, suplimpiadora) Then
            If label IsNot Nothing Then
                label.Text = FormatearMoneda(suplimpiadora)
            End If
            Return suplimpiadora
        Else
            If label IsNot Nothing Then
                label.Text = FormatearMoneda(0)
            End If
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Calls vacacionessustitucion only, reusing the stored totalsalariolimp without reading the
    ''' salary boxes again.
    ''' </summary>
    Private Sub CheckBVacSusLimp_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBVacSusLimp.CheckedChanged
        Try
            vacacionessustitucion()
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo Vacaciones, Limpieza: " & ex.Message)
        End Try
    End Sub

End Class
