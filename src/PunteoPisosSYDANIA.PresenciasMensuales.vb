' Records one monthly presence line per worker from reconciled floor-work records: a click runs a
' grouped query over PISOS and RESTAURACION for the selected company and centre, and then inserts
' one servpresencias row per result row. Each worker's summed rooms or hours are divided by 176
' and rounded to four decimals to give the inserted quantity. The form-level values
' valorEmpresptti, valorCentrptt, MES, ANNO, Cadena1 and ConexionSYDANIA must be set before the
' click.
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class PunteoPisosSYDANIA
    Inherits System.Windows.Forms.Form


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim contadorempleados As Integer
        Cursor = Cursors.WaitCursor

        ' Only company "3" is processed; for any other value the handler just restores the cursor.
        If valorEmpresptti = "3" Then
            ' Rows are grouped per worker within company and centre, so CONTRASERV, LINEA and
            ' CONTRATO are the maximum values among that worker's records. Cadena1 is pasted in
            ' verbatim just before GROUP BY, so it must be empty or text that continues the WHERE
            ' clause.
            Dim Elcomando As New SqlCommand("SELECT PRIVAVIA.DBO.RESTAURACION.EMPRESA, PRIVAVIA.DBO.RESTAURACION.CENTRO,   PRIVAVIA.DBO.RESTAURACION.IDTRABAJADOR,  
                max(PRIVAVIA.DBO.RESTAURACION.CONTRASERV) as CONTRASERV,
                CASE 
                WHEN SUM(PRIVAVIA.DBO.PISOS.HABITACIONES) = '0' THEN SUM(PRIVAVIA.DBO.PISOS.HORASPISOS) 
                WHEN SUM(PRIVAVIA.DBO.PISOS.HABITACIONES) > '0' THEN SUM(PRIVAVIA.DBO.PISOS.HABITACIONES) 
                END AS Cantidad ,max(PRIVAVIA.DBO.RESTAURACION.LINEA) as linea,max(PRIVAVIA.DBO.RESTAURACION.CONTRATO) as contrato
                
                FROM            PRIVAVIA.DBO.PISOS INNER JOIN
                         PRIVAVIA.DBO.RESTAURACION ON PRIVAVIA.DBO.PISOS.IDPETICION = PRIVAVIA.DBO.RESTAURACION.ID LEFT OUTER JOIN
                         ucentr ON PRIVAVIA.DBO.PISOS.IDLABOR = ucentr.utunitario AND PRIVAVIA.DBO.RESTAURACION.EMPRESA = ucentr.utempresa AND PRIVAVIA.DBO.RESTAURACION.CENTRO = ucentr.utcentro AND 
                         PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = ucentr.utcliente AND PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE = ucentr.utcencli 
                        WHERE  ((PRIVAVIA.DBO.PISOS.IDLABOR >= '600' AND PRIVAVIA.DBO.PISOS.IDLABOR < '800') OR 
                        ((PRIVAVIA.DBO.PISOS.IDLABOR = '804' or PRIVAVIA.DBO.PISOS.IDLABOR = '800' or PRIVAVIA.DBO.PISOS.IDLABOR = '814') AND 
                        PRIVAVIA.DBO.PISOS.HABITACIONES >= '1')) AND PRIVAVIA.DBO.pisos.CONCILIADO = 'S'  
                        and PRIVAVIA.DBO.RESTAURACION.EMPRESA = @empresa AND 
                        (PRIVAVIA.DBO.RESTAURACION.CENTRO = @centro) 
                        AND PRIVAVIA.DBO.RESTAURACION.CONTRATO IS NOT NULL  and (ESTADO is null or  (ESTADO <> 'C' and ESTADO <> 'F'))
                        " & Cadena1 & "
                        GROUP BY PRIVAVIA.DBO.RESTAURACION.IDTRABAJADOR,  
                         PRIVAVIA.DBO.RESTAURACION.EMPRESA, PRIVAVIA.DBO.RESTAURACION.CENTRO", ConexionSYDANIA)
            Elcomando.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresptti))
            Elcomando.Parameters.AddWithValue("@centro", Convert.ToString(valorCentrptt))


            Dim adaptador As New SqlDataAdapter(Elcomando)
            Dim Eltabla As New DataTable
            Try
                ' A failed query shows the error and leaves before any insert, so nothing is
                ' written in that case.
                adaptador.Fill(Eltabla)
            Catch ex As Exception
                MsgBox("ERROR AL EJECUTAR LA CONSULTA PARA BUSCAR A LOS QUE LE CORRESPONDE 9 ctms" & vbCrLf & ex.Message)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            ' The date is always the first day of the month, built as text in day/month/year order
            ' from MES and ANNO.
            Dim fecha = "01/" & MES & "/" & ANNO

            ' The button stays disabled during the loop because Application.DoEvents below lets
            ' further clicks be handled, which could otherwise start a second insert run.
            Button1.Enabled = False
            For contadorempleados = 0 To Eltabla.Rows.Count - 1


                ' Concept and associate are fixed at 1932 and type at P; every row is inserted as
                ' punteada S, not transferred and not invoiced.
                Dim Elcomando3 As New SqlCommand("insert into [servpresencias] ([sprempresa],[sprcentroservcontra],[sprservcontra],[sprlinea],[sprcentrocontrato],[sprcontrato],[sprfecha],[sprconcepto],[sprtipo],[sprtrabajador]
                    ,[sprcantidad] ,[sprpunteada],[sprtraspasada],[sprfacturada],[sprlineattc],[sprasociado])
                    values (@empresa,@centro,@contraserv,
                    @linea,
                    @centro,@contrato,@fecha,'1932',
                    'P',@trabajador,@param1,'S','N','N','0','1932')", ConexionSYDANIA)
                Elcomando3.Parameters.AddWithValue("@empresa", Trim(Convert.ToString(Eltabla.Rows(contadorempleados).Item("empresa"))))
                ' The @centro value is used twice in the insert, so both sprcentroservcontra and
                ' sprcentrocontrato receive the row's CENTRO.
                Elcomando3.Parameters.AddWithValue("@centro", Trim(Convert.ToString(Eltabla.Rows(contadorempleados).Item("CENTRO"))))
                Elcomando3.Parameters.AddWithValue("@contraserv", Trim(Convert.ToString(Eltabla.Rows(contadorempleados).Item("CONTRASERV"))))
                Elcomando3.Parameters.AddWithValue("@linea", Trim(Convert.ToString(Eltabla.Rows(contadorempleados).Item("LINEA"))))
                Elcomando3.Parameters.AddWithValue("@contrato", Trim(Convert.ToString(Eltabla.Rows(contadorempleados).Item("CONTRATO"))))
                Elcomando3.Parameters.AddWithValue("@fecha", Convert.ToString(fecha))
                Elcomando3.Parameters.AddWithValue("@trabajador", Trim(Convert.ToString(Eltabla.Rows(contadorempleados).Item("IDTRABAJADOR"))))
                ' Fill is used only to execute the INSERT, so Eltabla3 stays without rows.
                Dim Eladaptador3 As New SqlDataAdapter(Elcomando3)
                Dim Eltabla3 As New DataTable


                ' Cantidad is the room count when the summed rooms are above zero, the summed
                ' HORASPISOS when they are zero, and null otherwise: a worker without it is left out.
                If IsDBNull(Eltabla.Rows(contadorempleados).Item("Cantidad")) Then Continue For
                Dim Ladecimal As Decimal = Trim(Convert.ToDecimal(Eltabla.Rows(contadorempleados).Item("Cantidad")))


                ' A total of 88 gives 88 / 176 = 0.5, and a total of 100 gives 0.568181….
                Dim Horatti As Decimal = Ladecimal / 176

                ' Formatting and converting back rounds to four decimals, so 0.568181… becomes
                ' 0.5682.
                Dim Horastti As Decimal = (Format(Horatti, "0.0000"))


                Elcomando3.Parameters.AddWithValue("@param1", Horastti)


                Try
                    Eladaptador3.Fill(Eltabla3)
                    Application.DoEvents()
                Catch ex As Exception
                    ' The loop stops at the first failed insert, and rows already inserted for
                    ' earlier workers are kept, since no transaction wraps them.
                    MsgBox("No se ha podido añadir las presencias de los 9 cts" & Label9.Text & vbCrLf & ex.Message)
                    Cursor = Cursors.Default
                    Button1.Enabled = True
                    Exit Sub
                End Try
            Next
            Button1.Enabled = True
        End If


        Cursor = Cursors.Default


    End Sub
End Class
