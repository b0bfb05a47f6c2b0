' Works out the yearly cost quote for the cleaner role, adds it to the all-roles total, and
' derives room figures and per-role costs from staff ratios. Changes flow one way through shared
' form fields. Salary with vacation cover (sunmvacsuslimp) drives the 56-hour extra and the
' absence amount, which feed the total salary and the indirect cost. Complements and materials are
' summed on their own paths. All four meet in conceptostotaleslimpiadora, which applies the margin
' and refreshes the totals for every role. Each step reads fields written by the one before it, so
' the call order matters, and most steps refresh what follows them in a Finally block so labels
' update even after an error.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Net.Http
Imports Newtonsoft.Json
Imports BelteLio.Presupuestos

Partial Public Class Presupuestos
    Inherits System.Windows.Forms.Form

    '#######################################################################################################################
    '########################################### limpiadora ################################################################
    '#######################################################################################################################
    Private Sub vacacionessustitucion()
        'Limpiadora
        Try
            ' vacaclislimp stays 0 when the box is unchecked, so the sum stored after the If falls
            ' back to the bare salary.
            Dim vacaclislimp As Decimal = 0
            If CheckBVacSusLimp.Checked Then
                vacaclislimp = vacaclislimp + (totalsalariolimp / DIV_VACACIONES)
                LblVacSustLimp.Text = FormatearMoneda(vacaclislimp)
                sunmvacsuslimp = totalsalariolimp + vacaclislimp
                LblSumSalarioVacaLimp.Text = FormatearMoneda(sunmvacsuslimp)
            Else
                LblVacSustLimp.Text = FormatearMoneda(0)
                LblSumSalarioVacaLimp.Text = FormatearMoneda(0)
            End If
            ' This is set again outside the If so the unchecked case also stores salary + 0,
            ' keeping the base for the 56-hour and absence figures current. vacasustlimp keeps
            ' only the vacation part, for the vacation insurance in costeindlimpiadora.
            sunmvacsuslimp = totalsalariolimp + vacaclislimp
            vacasustlimp = vacaclislimp
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo Vacaciones Sustitucion, Limpieza: " + ex.Message)
        Finally
            ' This Finally writes both labels from the field, so when unchecked the summed-salary
            ' label shows the bare salary, not the 0 set above. LblSumTotLimp is then overwritten
            ' by the 56-hour handler and again by sumasalariototallimp.
            LblSumTotLimp.Text = FormatearMoneda(sunmvacsuslimp)
            LblSumSalarioVacaLimp.Text = FormatearMoneda(sunmvacsuslimp)
            ' The 56-hour extra and the absence rest on this total, so both are worked out again.
            CheckB56Horaslim_CheckedChanged(CheckB56Horaslim, EventArgs.Empty)
            ' Both handlers end by rebuilding the salary total and the indirect cost, so that
            ' chain runs twice. The second pass sees both the new 56-hour extra and the new
            ' absence amount.
            TBAusentbajasLimp_TextChanged(TBAusentbajasLimp, EventArgs.Empty)
        End Try
    End Sub

    'Cal de 56 Horas.
    Private Sub CheckB56Horaslim_CheckedChanged(sender As Object, e As EventArgs) Handles CheckB56Horaslim.CheckedChanged
        Try
            'Cauculo de 56 horas, Limpiadora
            Dim sumcal56hrslimp As Decimal = 0
            If CheckB56Horaslim.Checked Then
                ' Working 56 hours instead of 40 adds 16/40 of the base, that is 40%. For example,
                ' 1,200 × 56 / 40 − 1,200 = 480. The base is sunmvacsuslimp, so vacation cover
                ' must be settled first; vacacionessustitucion runs this again when it changes.
                sumcal56hrslimp = sumcal56hrslimp + ((sunmvacsuslimp * C56horas) / 40 - sunmvacsuslimp)
                Lbl56HSemLimp.Text = FormatearMoneda(sumcal56hrslimp)
            Else
                Lbl56HSemLimp.Text = FormatearMoneda(0)
            End If
            ' The local shadows the field of the same name, so Me. is needed to publish the extra
            ' for sumasalariototallimp and costeindlimpiadora.
            Me.sumcal56hrslimp = sumcal56hrslimp
            ' sumsalvac56h leaves out absence. It only feeds the interim LblSumTotLimp text below,
            ' which sumasalariototallimp then replaces with the full total.
            sumsalvac56h = sunmvacsuslimp + Me.sumcal56hrslimp
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo 56 horas, Limpiadora: " + ex.Message)
        Finally
            ' Written in Finally from the local, so both 56-hour labels show 0 when the box is
            ' unchecked.
            Lbl56HSemLimp.Text = FormatearMoneda(sumcal56hrslimp)
            Lbl56HorSemLimp.Text = FormatearMoneda(sumcal56hrslimp)
            LblSumTotLimp.Text = FormatearMoneda(sumsalvac56h)
            ' The salary total must be stored before the indirect-cost chain reaches
            ' conceptostotaleslimpiadora, because that reads salatotallimp.
            sumasalariototallimp()
            costeindlimpiadora()
        End Try
    End Sub

    Private Sub TBAusentbajasLimp_TextChanged(sender As Object, e As EventArgs) Handles TBAusentbajasLimp.TextChanged
        Try
            'Catculo de Ausentismo, Limpiadora
            Dim ausentismobajaslimp As Decimal = 0
            Dim sumausbsallimpia As Decimal = 0

            ausentismobajaslimp = ausentismobajaslimp + ObtenerValorDecimal(TBAusentbajasLimp, LblAbsentBajasLimp)
            ' Absence is a percentage of the salary-with-vacation base, scaled by DIV_porcentaje.
            ' The 56-hour extra is not part of that base.
            sumausbsallimpia = (sunmvacsuslimp * ausentismobajaslimp) / DIV_porcentaje

            ' LblAbsentBajasLimp ends up holding the money amount, not the rate that was typed.
            LblAbsentBajasLimp.Text = FormatearMoneda(sumausbsallimpia)
            LblASumAbsBajLimp.Text = FormatearMoneda(sumausbsallimpia)
            Me.sumausbsallimpia = sumausbsallimpia
        Catch ex As Exception
            MessageBox.Show("Error al calcular Ausentismo Limpiadora: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The refresh runs even when reading the box throws. In that case sumausbsallimpia
            ' keeps its earlier value.
            sumasalariototallimp()
            costeindlimpiadora()
        End Try
    End Sub

    ''' <summary>
    ''' Keystrokes go through the shared HandleKeyPress filter, as in every KeyPress handler here.
    ''' </summary>
    Private Sub TBAusentbajasLimp_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBAusentbajasLimp.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub sumasalariototallimp()
        Try
            Dim salariototallimp As Decimal = 0
            ' Salary total is salary with vacation plus 56-hour extra plus absence, e.g. 1,300 +
            ' 520 + 65 = 1,885. Only fields are read, so all three must already be stored.
            salariototallimp = sunmvacsuslimp + sumcal56hrslimp + sumausbsallimpia
            LblSumTotLimp.Text = FormatearMoneda(salariototallimp)
            Me.salatotallimp = salariototallimp
        Catch ex As Exception
            MessageBox.Show("Error al calcular el salario total de limpieza: " + ex.Message)
        End Try
    End Sub

    Private Sub costeindlimpiadora()
        Dim sumseglimp As Decimal = 0
        Dim sumsegurovac As Decimal = 0
        Dim sumcalabsbaj As Decimal = 0
        ' Three rates apply to different bases. Social security applies to salary with vacation
        ' plus the 56-hour extra, without absence. Vacation insurance applies to the vacation
        ' cover alone, and Bajas_Absentismo to the absence amount.
        Try
            'Calcular coste seguridad social, Limpiadora
            sumseglimp = (sunmvacsuslimp + sumcal56hrslimp) * Seguridad_Social
            LblCISegSocialLimp.Text = FormatearMoneda(sumseglimp)

            'Calcular seguro vacaciones, Limpiadora
            sumsegurovac = vacasustlimp * Seguridad_social_vacaciones
            LblCISegSocVacLimp.Text = FormatearMoneda(sumsegurovac)

            'Calcular absentimo y bajas, Limpiadora
            sumcalabsbaj = sumausbsallimpia * Bajas_Absentismo
            LblCIAbsentBajasLimp.Text = FormatearMoneda(sumcalabsbaj)
            ' The three parts add up to the indirect cost read by conceptostotaleslimpiadora, e.g.
            ' 546 + 30 + 10 = 586.
            cilimptotal = sumseglimp + sumsegurovac + sumcalabsbaj

            LblSumTotCI.Text = FormatearMoneda(cilimptotal)
        Catch ex As Exception
            MessageBox.Show("Error en el Procedimiento de Coste Indirecto Limpiadora: " + ex.Message)
        Finally
            conceptostotaleslimpiadora()
        End Try
    End Sub

    ''' <summary>
    ''' The three complement boxes and the free field share one recompute. Toggling any of them
    ''' rebuilds the whole sum rather than adding or removing a single item.
    ''' </summary>
    Private Sub CheckBComVSLimp_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBComVSLimp.CheckedChanged
        Try
            sumacomplimp()
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo VS Limpiadora: " + ex.Message)
        End Try
    End Sub
    Private Sub CheckBComPRLLimp_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBComPRLLimp.CheckedChanged
        Try
            sumacomplimp()
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo PRL  Limpiadora: " + ex.Message)
        End Try
    End Sub
    Private Sub CheckBComUnifLimp_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBComUnifLimp.CheckedChanged
        Try
            sumacomplimp()
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo Uniformidad Limpiadora: " + ex.Message)
        End Try
    End Sub

    Private Sub TBComLibLim_TextChanged(sender As Object, e As EventArgs) Handles TBComLibLim.TextChanged
        Try
            sumacomplimp()
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo Libre Limpiadora: " + ex.Message)
        End Try
    End Sub

    Private Sub TBComLibLim_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBComLibLim.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub sumacomplimp()
        ' The sum starts at 0 on each call, so unchecked items simply drop out.
        Dim calccomplimp As Decimal = 0
        Try
            'Visitas Supervisoras, Limpiadora
            If CheckBComVSLimp.Checked Then
                ' Each fixed amount is one constant, used both in the sum and in its label.
                ' All three boxes plus a free 10 give 208.
                calccomplimp += compvs
                LblCompVSLim.Text = FormatearMoneda(compvs)
            Else
                LblCompVSLim.Text = FormatearMoneda(0)
            End If

            'PRL, Limpiadora
            If CheckBComPRLLimp.Checked Then
                calccomplimp += compprl
                LblCompPRLLimp.Text = FormatearMoneda(compprl)
            Else
                LblCompPRLLimp.Text = FormatearMoneda(0)
            End If
            'Uniformidad, Limpiadora
            If CheckBComUnifLimp.Checked Then
                calccomplimp += compuniformidad
                LblCompUnifLimp.Text = FormatearMoneda(compuniformidad)
            Else
                LblCompUnifLimp.Text = FormatearMoneda(0)
            End If
            Dim totalcomp As Decimal = 0
            'Libre, Limpiadora
            If Decimal.TryParse(TBComLibLim.Text, totalcomp) Then
                calccomplimp += totalcomp
                LblCompLibreLimp.Text = FormatearMoneda(totalcomp)
            End If
            ' Stored for conceptostotaleslimpiadora, which runs in Finally even if a step above
            ' failed.
            totalcompLimp = calccomplimp
            LblSumTotComp.Text = FormatearMoneda(totalcompLimp)
        Catch ex As Exception
            MessageBox.Show("Error en el Procedimiento de Complementos Limpiadora: " + ex.Message)
        Finally
            conceptostotaleslimpiadora()
        End Try
    End Sub

    ''' <summary>
    ''' Each material box and the free-cost field rerun the same full material sum.
    ''' </summary>
    Private Sub CheckBMOCarrosLim_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBMOCarrosLim.CheckedChanged
        Try
            calcmaterialimpi()
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo Carros, Limpiadora: " + ex.Message)
        End Try
    End Sub
    Private Sub CheckBMOUtensLim_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBMOUtensLim.CheckedChanged
        Try
            calcmaterialimpi()
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo Utensilios, Limpiadora: " + ex.Message)
        End Try
    End Sub

    Private Sub CheckBMOProdLimp_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBMOProdLimp.CheckedChanged
        Try
            calcmaterialimpi()
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo Producto, Limpiadora: " + ex.Message)
        End Try
    End Sub

    Private Sub CheckBMOAspLimp_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBMOAspLimp.CheckedChanged
        Try
            calcmaterialimpi()
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo Aspiradora, Limpiadora: " + ex.Message)
        End Try
    End Sub

    Private Sub TBMOCosteLibreLimp1_TextChanged(sender As Object, e As EventArgs) Handles TBMOCosteLibreLimp1.TextChanged
        Try
            calcmaterialimpi()
        Catch ex As Exception
            MessageBox.Show("Error en el Calculo Libre, Limpiadora: " + ex.Message)
        End Try
    End Sub

    Private Sub TBMOCosteLibreLimp1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBMOCosteLibreLimp1.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub calcmaterialimpi()
        ' The sum starts at 0 on each call, so the material total always reflects the current
        ' state of all four boxes plus the free cost.
        Dim sumcostmateriallimp As Decimal = 0
        Try
            'Calculo para costes carrito, Limpiadora
            If CheckBMOCarrosLim.Checked Then
                sumcostmateriallimp += Carros
                LblMOCarrosLimp.Text = FormatearMoneda(Carros)
            Else
                LblMOCarrosLimp.Text = FormatearMoneda(0)
            End If

            'Calculo para costes utensillos, Limpiadora
            If CheckBMOUtensLim.Checked Then
                sumcostmateriallimp += Utensilios
                LblMOUtenLimp.Text = (FormatearMoneda(Utensilios))
            Else
                LblMOUtenLimp.Text = FormatearMoneda(0)
            End If

            'Calculo coste producto, Limpiadora
            If CheckBMOProdLimp.Checked Then
                sumcostmateriallimp += Producto
                LblMOProdLimp.Text = FormatearMoneda(Producto)
            Else
                LblMOProdLimp.Text = FormatearMoneda(0)
            End If

            'Calculo Coste aspiradora, Limpiadora
            If CheckBMOAspLimp.Checked Then
                sumcostmateriallimp += Aspiradora
                LblMOAspLimp.Text = FormatearMoneda(Aspiradora)
            Else
                LblMOAspLimp.Text = FormatearMoneda(0)
            End If

            'Coste libre, Limpiadora 1
            Dim sumcostelibrelimp As Decimal = 0
            ' A free cost that does not parse adds nothing and leaves LblMOCosLibre1Limp
            ' unchanged.
            If Decimal.TryParse(TBMOCosteLibreLimp1.Text, sumcostelibrelimp) Then
                sumcostmateriallimp += sumcostelibrelimp
                LblMOCosLibre1Limp.Text = FormatearMoneda(sumcostelibrelimp)
            End If
            totalmateriaLimp = sumcostmateriallimp
            LblSumTotCostOfc.Text = FormatearMoneda(totalmateriaLimp)

        Catch ex As Exception
            MessageBox.Show("Error en el Calculo Materiales, Limpiadora: " + ex.Message)
        Finally
            conceptostotaleslimpiadora()
        End Try
    End Sub

    ''' <summary>
    ''' Brings the four cleaner blocks together, e.g. salary 1,885 + indirect 586 + complements 208
    ''' + materials 120 = 2,799. This method has no Try, so an exception here reaches the Catch of
    ''' the handler that started the chain.
    ''' </summary>
    Private Sub conceptostotaleslimpiadora()
        LblCTSalTotLimp.Text = FormatearMoneda(salatotallimp)
        LblCTCostIndLimp.Text = FormatearMoneda(cilimptotal)
        LblCTCompleLimp.Text = FormatearMoneda(totalcompLimp)
        LblCTMatLimp.Text = FormatearMoneda(totalmateriaLimp)
        ' The margin and sumatotaleslimpiadorar are set in TBMargLimp_TextChanged, which is run
        ' after this sum so the grand total follows it.
        sumactlimpiadora = salatotallimp + cilimptotal + totalcompLimp + totalmateriaLimp
        LblCTtotalesLimp.Text = FormatearMoneda(sumactlimpiadora)
        ' Calling the margin handler directly reapplies the margin to the new base without waiting
        ' for the margin box to be edited.
        TBMargLimp_TextChanged(TBMargLimp, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Runs both when the margin box is edited and whenever conceptostotaleslimpiadora refreshes
    ''' the base.
    ''' </summary>
    Private Sub TBMargLimp_TextChanged(sender As Object, e As EventArgs) Handles TBMargLimp.TextChanged
        Try
            Dim margenporclimp As Decimal = 0
            ' On a failed parse TryParse sets margenporclimp to 0, so an empty or non-numeric
            ' margin means no margin.
            If Decimal.TryParse(TBMargLimp.Text, margenporclimp) Then
                ' The same variable first holds the rate and then the amount: a rate r gives
                ' sumactlimpiadora × r / DIV_porcentaje.
                margenporclimp = (sumactlimpiadora * margenporclimp) / DIV_porcentaje
                LblMargLimp.Text = FormatearMoneda(margenporclimp)
            Else
                LblMargLimp.Text = FormatearMoneda(0)
            End If
            Me.margenelimpiadora = margenporclimp
        Catch ex As Exception
            MessageBox.Show("Error al calcular el margen de la Limpiadora: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Placed in Finally so the cleaner grand total and the all-roles total refresh even if
            ' the margin step failed, using the last stored margin.
            sumatotaleslimpiadorar = sumactlimpiadora + margenelimpiadora
            LblTotalGenLimp.Text = FormatearMoneda(sumatotaleslimpiadorar)
            totalesconmargenes()
        End Try
    End Sub

    Private Sub TBMargLimp_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBMargLimp.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' Only the cleaner figure is recomputed on this path. The responsable, supervisora and mozo
    ''' totals are read from fields as they were last stored.
    ''' </summary>
    Private Sub totalesconmargenes()
        Try
            LblMargTotalResponsable.Text = FormatearMoneda(CTRIResponsable)
            LblMargTotalSupervisora.Text = FormatearMoneda(totalessup)
            LblMargTotalMozo.Text = FormatearMoneda(totalmargemozo)
            LblMargTotalLimpiadora.Text = FormatearMoneda(sumatotaleslimpiadorar)

            ' For example, 3,000 + 2,500 + 1,800 + 3,200 = 10,500.
            sumatotalesmargenes = CTRIResponsable + totalessup + totalmargemozo + sumatotaleslimpiadorar
            Lbltotalestodosmargenes.Text = FormatearMoneda(sumatotalesmargenes)
        Catch ex As Exception
            MessageBox.Show("Error en el calculo de los totales: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Both the room-count box and the occupancy box rerun datoshotel.
    ''' </summary>
    Private Sub TBHabExternealizadas_TextChanged(sender As Object, e As EventArgs) Handles TBHabExternealizadas.TextChanged
        Try
            datoshotel()
        Catch ex As Exception
            MessageBox.Show("Error en el calculo datos hoteles: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TBHabExternealizadas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBHabExternealizadas.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub TBdeOcupacion_TextChanged(sender As Object, e As EventArgs) Handles TBdeOcupacion.TextChanged
        Try
            datoshotel()
        Catch ex As Exception
            MessageBox.Show("Error en el calculo de los totales: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TBdeOcupacion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBdeOcupacion.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' Turns room count and occupancy into occupied rooms per day and per year. The ratio methods
    ''' divide by these fields. Nothing here reruns those methods, so per-role figures keep their
    ''' old values until a ratio box changes.
    ''' </summary>
    Private Sub datoshotel()
        Try
            dathotelhabano = ObtenerValorDecimal(TBHabExternealizadas, LblhabExt)
            datoocupacion = ObtenerValorDecimal(TBdeOcupacion, LblOcupac)
            ' The occupied rooms are the room count times the occupancy percentage, scaled by
            ' DIV_porcentaje.
            porcenttotalhabano = (dathotelhabano * datoocupacion) / DIV_porcentaje
            Lblporhabitaano.Text = FormatearMoneda(porcenttotalhabano)
            ' Scales the daily figure to a year of 365 days, e.g. 160 occupied rooms a day gives
            ' 58,400.
            totalhabitano = porcenttotalhabano * 365
            Lbltothabano.Text = FormatearMoneda(totalhabitano)
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el calculo de los datos del hotel : " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TBRratioRespImput_TextChanged(sender As Object, e As EventArgs) Handles TBRratioRespImput.TextChanged
        Try
            ratiopaxrespcimputada()
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el calculo de los Ratio Resp. Imputada: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TBRratioRespImput_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBRratioRespImput.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub TBRratioSupervisora_TextChanged(sender As Object, e As EventArgs) Handles TBRratioSupervisora.TextChanged
        Try
            ratiopaxsupervisora()
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el calculo del Ratio Supervisora: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TBRratioSupervisora_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBRratioSupervisora.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub TBRratioMozo_TextChanged(sender As Object, e As EventArgs) Handles TBRratioMozo.TextChanged
        Try
            ratiopaxMozo()
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el calculo del Ratio Mozo: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TBRratioMozo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBRratioMozo.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub TBRratioLimpiadora_TextChanged(sender As Object, e As EventArgs) Handles TBRratioLimpiadora.TextChanged
        Try
            ratiopaxlimpiadora()
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el calculo del Ratio Limpiadora: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TBRratioLimpiadora_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBRratioLimpiadora.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' The responsable ratio divides the raw room count dathotelhabano, unlike the supervisora and
    ''' mozo ratios, which divide the occupied rooms per day. Nothing is passed as the label
    ''' argument.
    ''' </summary>
    Private Sub ratiopaxrespcimputada()
        Try
            Dim ratio As Decimal = 0
            Dim costeresponsable As Decimal = 0
            ratio = ObtenerValorDecimal(TBRratioRespImput, Nothing)

            ' A zero ratio would make the Decimal division throw, so the guard warns, resets the
            ' box and returns. Finally still runs, so the totals that follow refresh with the
            ' previous per-room cost.
            If ratio = 0 Then
                MessageBox.Show("Por favor, ingrese valores mayores a cero en el campos.", "Error de cálculo", MessageBoxButtons.OK, MessageBoxIcon.Error)
                TBRratioRespImput.Focus()
                ' Assigning Text raises TextChanged again when the box held anything other than
                ' "0", which re-enters this method.
                TBRratioRespImput.Text = 0
                Return
            End If
            ' For example, 200 rooms at a ratio of 20 gives 10.
            costeresponsable = dathotelhabano / ratio
            LblRatResImput.Text = FormatearMoneda(costeresponsable)

            ' The responsable total is multiplied by that quotient, e.g. 3,000 × 10 = 30,000.
            costeperaresponsb = CTRIResponsable * costeresponsable
            LblCPARespon.Text = FormatearMoneda(costeperaresponsb)
        Catch ex As FormatException
            MessageBox.Show("Por favor, ingrese solo valores numéricos.", "Error de formato", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el cálculo del ratio: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Exceptions thrown by these two calls escape this method and are shown by the
            ' TextChanged handler's Catch.
            Costepersonalanototal()
            precioporconceptoresp()
        End Try
    End Sub

    Private Sub ratiopaxsupervisora()
        Try
            Dim ratio As Decimal = 0
            Dim totalcostesupervisora As Decimal = 0
            ratio = ObtenerValorDecimal(TBRratioSupervisora, LblRatioPaxcSuper)

            If ratio = 0 Then
                MessageBox.Show("Por favor, ingrese valores mayores a cero en el campos.", "Error de cálculo", MessageBoxButtons.OK, MessageBoxIcon.Error)
                TBRratioSupervisora.Focus()
                TBRratioSupervisora.Text = 0
                Return
            End If
            ' Divides the occupied rooms per day, so occupancy changes affect it, e.g. 160 / 16 =
            ' 10.
            totalcostesupervisora = porcenttotalhabano / ratio
            LblRatioPaxcSuper.Text = FormatearMoneda(totalcostesupervisora)

            ' totalessup is the same supervisora total that totalesconmargenes shows.
            costeperasupervisora = totalessup * totalcostesupervisora
            LblCPASupervisora.Text = FormatearMoneda(costeperasupervisora)
        Catch ex As FormatException
            MessageBox.Show("Por favor, ingrese solo valores numéricos.", "Error de formato", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el cálculo del ratio: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Costepersonalanototal()
            precioporconceptosuper()
        End Try
    End Sub

    Private Sub ratiopaxMozo()
        Try
            Dim ratio As Decimal = 0
            Dim totalcostemozo As Decimal = 0
            ratio = ObtenerValorDecimal(TBRratioMozo, LblRatioMozo)

            If ratio = 0 Then
                MessageBox.Show("Por favor, ingrese valores mayores a cero en el campos.", "Error de cálculo", MessageBoxButtons.OK, MessageBoxIcon.Error)
                TBRratioMozo.Focus()
                TBRratioMozo.Text = 0
                Return
            End If
            ' Uses the same occupied-rooms base as the supervisora ratio, e.g. 160 / 32 = 5.
            totalcostemozo = porcenttotalhabano / ratio
            LblRatioMozo.Text = FormatearMoneda(totalcostemozo)

            ' Multiplies the mozo total, which totalesconmargenes also shows, e.g. 1,800 × 5 =
            ' 9,000.
            costeperamozo = totalmargemozo * totalcostemozo
            LblCPAMozo.Text = FormatearMoneda(costeperamozo)
        Catch ex As FormatException
            MessageBox.Show("Por favor, ingrese solo valores numéricos.", "Error de formato", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error en el cálculo del ratio: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' As in the other ratio methods, these calls run after the zero-ratio Return as well.
            Costepersonalanototal()
            precioporconceptomozo()
        End Try
    End Sub

End Class
