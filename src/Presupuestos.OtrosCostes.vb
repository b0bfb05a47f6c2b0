' Computes the cost figures in the "other costs" and cleaning-staff part of a quote form, then
' rolls them up into a price per room. Edits to the text boxes drive the calculations. Each
' Finally block chains into the next step, so totals refresh even when a step fails or returns
' early. Annual staff costs (costeper*) are summed into the yearly total label. They are also
' divided by totalhabitano into per-concept prices (prexconcep*), and preciohabitacion adds those
' prices up. The per-concept fields are form-level state, so each label shows the latest value
' held by every field, not only the one just recalculated.
Partial Public Class Presupuestos
    Inherits System.Windows.Forms.Form

    Private Sub ratiopaxlimpiadora()
        Try
            Dim ratioLimpiadora As Decimal = 0

            ' Derives the cleaner figure as porcenttotalhabano / entered ratio, then scales
            ' sumatotaleslimpiadorar by it. With 30 / 15 = 2 and a base of 20000, costeperalimpiad
            ' becomes 40000.
            ratioLimpiadora = ObtenerValorDecimal(TBRratioLimpiadora, LblRatioLimp)
            ' Verificar que el ratio sea mayor que cero para evitar división por cero
            If ratioLimpiadora = 0 Then
                MessageBox.Show("Por favor, ingrese valores mayores a cero en el campos.", "Error de cálculo", MessageBoxButtons.OK, MessageBoxIcon.Error)
                TBRratioLimpiadora.Focus()
                TBRratioLimpiadora.Text = 0
                Return
            End If
            calratioLimpiadora = porcenttotalhabano / ratioLimpiadora
            LblRatioLimp.Text = FormatearMoneda(calratioLimpiadora)
            costeperalimpiad = sumatotaleslimpiadorar * (calratioLimpiadora)
            LblCPALimpiadora.Text = FormatearMoneda(costeperalimpiad)
        Catch ex As FormatException
            ' Manejar error de formato (valores no numéricos)
            MessageBox.Show("Por favor, ingrese solo valores numéricos.", "Error de formato", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            ' Manejar otros errores inesperados
            MessageBox.Show("Ha ocurrido un error en el cálculo del ratio: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Order matters: the annual total is refreshed before the cleaner price, which in turn
            ' refreshes the room price.
            Costepersonalanototal()
            precioporconceptolimpiadora()
        End Try
    End Sub

    Private Sub MTBDiasTrab_Validated(sender As Object, e As EventArgs) Handles MTBDiasTrab.Validated
        ' Prices the cleaner only when both divisors used by precioporconceptolimpiadora are
        ' non-zero. This avoids its error dialog and a division failure.
        diasTrab2 = ObtenerValorDecimal2(MTBDiasTrab, LblDiasTrab2)
        If diasTrab2 <> 0 AndAlso calratioLimpiadora <> 0 Then precioporconceptolimpiadora()
    End Sub

    Private Sub MTBDiasTrab_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles MTBDiasTrab.MaskInputRejected
        Try
            ' diasTrab2 is assigned here and when the box is left. precioporconceptolimpiadora
            ' refuses to price while it is zero.
            diasTrab2 = ObtenerValorDecimal2(MTBDiasTrab, LblDiasTrab2)

            ' A zero day count is refused and the box is reset. Finally still recomputes the
            ' annual staff total, which does not depend on diasTrab2.
            If diasTrab2 = 0 Then
                MessageBox.Show("Por favor, ingrese valores mayores a cero en el campos.", "Error de cálculo", MessageBoxButtons.OK, MessageBoxIcon.Error)
                MTBDiasTrab.Focus()
                MTBDiasTrab.Text = 0
                Return
            End If
            LblDiasTrab2.Text = FormatearMoneda(diasTrab2)


        Catch ex As FormatException
            ' Manejar error de formato (valores no numéricos)
            MessageBox.Show("Por favor, ingrese solo valores numéricos.", "Error de formato", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            ' Manejar otros errores inesperados
            MessageBox.Show("Ha ocurrido un error en el cálculo del ratio: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Costepersonalanototal()
        End Try
    End Sub

    Private Sub TBOCRetraso_TextChanged(sender As Object, e As EventArgs) Handles TBOCRetraso.TextChanged
        ' Llamar a la función CalcularTotal cuando se cambie el texto
        CalcularTotal()
    End Sub
    Private Sub TBOCRetraso_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBOCRetraso.KeyPress
        ' Shared key filter for all four other-cost boxes.
        HandleKeyPress(sender, e)
    End Sub

    Private Sub TBOCBolPeque_TextChanged(sender As Object, e As EventArgs) Handles TBOCBolPeque.TextChanged
        ' Llamar a la función CalcularTotal cuando se cambie el texto
        CalcularTotal()
    End Sub
    Private Sub TBOCBolPeque_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBOCBolPeque.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub TBOCBolGrande_TextChanged(sender As Object, e As EventArgs) Handles TBOCBolGrande.TextChanged
        ' Llamar a la función CalcularTotal cuando se cambie el texto
        CalcularTotal()
    End Sub
    Private Sub TBOCBolGrande_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBOCBolGrande.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub TBOCDoble_TextChanged(sender As Object, e As EventArgs) Handles TBOCDoble.TextChanged
        ' Llamar a la función CalcularTotal cuando se cambie el texto
        CalcularTotal()
    End Sub
    Private Sub TBOCDoble_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TBOCDoble.KeyPress
        HandleKeyPress(sender, e)
    End Sub

    Private Sub CalcularTotal()
        Try

            ' Obtenemos los valores de los TextBox
            Dim valorRetraso As Decimal = ObtenerValorDecimal(TBOCRetraso, Nothing)
            Dim valorCajasBolPeque As Decimal = ObtenerValorDecimal(TBOCBolPeque, Nothing)
            Dim valorCajasBolGrande As Decimal = ObtenerValorDecimal(TBOCBolGrande, Nothing)
            Dim valorCajasDoble As Decimal = ObtenerValorDecimal(TBOCDoble, Nothing)

            ' Calculamos la suma total
            totalotroscoste = valorRetraso + valorCajasBolPeque + valorCajasBolGrande + valorCajasDoble

            ' Mostrar el resultado en LblOCTotal
            LblOCTotal.Text = FormatearMoneda(totalotroscoste)

        Catch ex As Exception
            MessageBox.Show("Error al calcular el total: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even after an error, so the per-room other-costs price is recalculated from
            ' whatever totalotroscoste holds.
            precioxconcepotroscostes()
        End Try
    End Sub

    Private Sub Costepersonalanototal()
        Try
            Dim costepersanualtotal As Decimal
            costepersanualtotal = 0

            ' Adds the four annual staff costs. A role not yet calculated contributes its current
            ' field value.
            costepersanualtotal = costeperaresponsb + costeperasupervisora + costeperamozo + costeperalimpiad
            LblCostPersAnTotales.Text = FormatearMoneda(costepersanualtotal)

        Catch ex As Exception
            MessageBox.Show("Error en el calulo de los totales: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub precioporconceptoresp()
        Try
            ' Spreads the annual cost over totalhabitano. If the division throws, the message is
            ' shown, prexconcepresponsb keeps its earlier value, and Finally still refreshes the
            ' room price.
            prexconcepresponsb = costeperaresponsb / totalhabitano
            LblPreXConcepResponsables.Text = FormatearMoneda(prexconcepresponsb)

        Catch ex As Exception
            MessageBox.Show("Error precio por concepto responsable: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            preciohabitacion()
        End Try
    End Sub

    Private Sub precioporconceptosuper()
        Try
            ' Same pattern as the responsible's price: annual supervisor cost over totalhabitano,
            ' then the room price is refreshed.
            prexconcepsuperv = costeperasupervisora / totalhabitano
            LblPreXConcepSupervisora.Text = FormatearMoneda(prexconcepsuperv)

        Catch ex As Exception
            MessageBox.Show("Error precio por concepto responsable: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            preciohabitacion()
        End Try
    End Sub

    Private Sub precioporconceptomozo()
        Try
            ' Same pattern for the porter cost divided by totalhabitano.
            prexconcepmozo = costeperamozo / totalhabitano
            LblPreXConcepMozo.Text = FormatearMoneda(prexconcepmozo)

        Catch ex As Exception
            MessageBox.Show("Error precio por concepto responsable: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            preciohabitacion()
        End Try
    End Sub

    Private Sub precioporconceptolimpiadora()
        Try
            ' Verificar que diasTrab2 no sea 0
            If diasTrab2 = 0 Then
                MessageBox.Show("Debe indicar primero los días trabajados.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            ' Monthly cost per worked day per ratio unit. For 40000 / 12 = 3333.33, / 22 days =
            ' 151.52, / ratio 2 = 75.76. A zero calratioLimpiadora is not guarded here and ends in
            ' the catch.
            prexconceplimpiad = costeperalimpiad / 12 / diasTrab2 / calratioLimpiadora
            LblPreXConcepLimpiadora.Text = FormatearMoneda(prexconceplimpiad)

        Catch ex As Exception
            MessageBox.Show("Error precio por concepto responsable: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            preciohabitacion()
        End Try
    End Sub

    Private Sub precioxconcepotroscostes()
        Try
            ' Other costs are spread over totalhabitano like the staff concepts, so all five
            ' prices share the same divisor.
            prexconcotrscots = totalotroscoste / totalhabitano
            LblPreXConcepOtrosCostes.Text = FormatearMoneda(prexconcotrscots)

        Catch ex As Exception
            MessageBox.Show("Error en el Precio por concepto otros coste: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            preciohabitacion()
        End Try
    End Sub

    Private Sub preciohabitacion()
        Try
            Dim sumatodosconcepto As Decimal
            sumatodosconcepto = 0

            ' The room price is the sum of the five per-concept prices as currently stored. It is
            ' recalculated after each individual concept changes.
            sumatodosconcepto = prexconcepresponsb + prexconcepsuperv + prexconcepmozo + prexconceplimpiad + prexconcotrscots
            LblPrecioHabitacion.Text = FormatearMoneda(sumatodosconcepto)

        Catch ex As Exception
            MessageBox.Show("Error en el Precio por concepto otros coste: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Fixed Decimal rates and amounts; the D suffix keeps them exact Decimal literals rather than
    ''' Double.
    ''' </summary>
    Private Const Seguridad_Social As Decimal = 0.3408D
    Private Const Seguridad_social_vacaciones As Decimal = 0.3528D
    Private Const Bajas_Absentismo As Decimal = 0.4691D
    Private Const compvs As Decimal = 68D
    Private Const compprl As Decimal = 58D
    Private Const compuniformidad As Decimal = 72D
    Private Const Carros As Decimal = 106.84D
    Private Const Utensilios As Decimal = 198.12D
    Private Const Producto As Decimal = 302.84D
    Private Const Aspiradora As Decimal = 101.23D
End Class
