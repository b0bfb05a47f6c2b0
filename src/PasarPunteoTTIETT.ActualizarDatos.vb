' Runs a fixed sequence of UPDATE statements on the Restauracion table when the picture box is
' clicked, and offers a helper that snaps a decimal's first two fractional digits to quarter
' steps. The click handler runs three statements in order on one connection, then closes the
' connection and restores the cursor in the Finally block whether or not they fail.
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class PasarPunteoTTIETT
    Inherits System.Windows.Forms.Form



    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click


        Me.Cursor = Cursors.WaitCursor

        Dim cnx As New SqlConnection(CadenaConexionPrivavia)
        cnx.Open()
        If cnx.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)

            Exit Sub

        End If


        Try
        ' Blank or single-space estado values become NULL first, so later code sees only one form
        ' of empty.
        Dim sql2 As String = "UPDATE Restauracion
        SET estado = null 
        FROM Restauracion 
        WHERE estado = '' or estado = ' '"

        Dim command2 As New SqlCommand(sql2, cnx)
        Dim AdapterF2 As New SqlDataAdapter(command2)
        Dim TablaF2 As New DataTable
        ' Fill is used only to execute the UPDATE; an UPDATE returns no rows, so the table stays
        ' empty.
        AdapterF2.Fill(TablaF2)

        ' This is a self-join on NEXO. Each row that shares a NEXO with a contracted row,
        ' excluding daily contracts, takes that row's contract, CPD and start/end dates as its
        ' punteo dates.
        Dim sql3 As String = "UPDATE Restauracion
        SET Restauracion.CONTRATO = RES1.CONTRATO,Restauracion.CPD = RES1.CPD,
        Restauracion.FECHAINICIOPUNTEO = RES1.FECHAINICIO, Restauracion.FECHAFINPUNTEO = RES1.FECHAFIN
        FROM Restauracion INNER JOIN Restauracion AS RES1 ON Restauracion.NEXO = RES1.NEXO
        WHERE RES1.CONTRATO IS NOT NULL and (RES1.TIPOCONTRATO <> 'DIARIO DE CONTRATO' ) "

        Dim command3 As New SqlCommand(sql3, cnx)
        Dim AdapterF3 As New SqlDataAdapter(command3)
        Dim TablaF3 As New DataTable
        AdapterF3.Fill(TablaF3)

        ' The database names are built from ModoSG2 and ModoSG. CONTRASERV is filled only where it
        ' is still NULL, for daily contracts starting on or after the fixed date, matched on
        ' company, centre, client and subclient, with contract type 'cse'.
        Dim sqlactuacontrase As String = "UPDATE privavia" & ModoSG2 & ".[dbo].[RESTAURACION]
	    SET CONTRASERV = [cxcodigoxcontra]
	    FROM [no3" & ModoSG & "].[dbo].[contraxref] INNER JOIN privavia" & ModoSG2 & ".[dbo].[RESTAURACION] on cxempresa = EMPRESA AND 
        cxcentrocontrato = Restauracion.CENTRO AND
        cxcliente = IDCLIENTE AND IDSUBCLIENTE = [cxcencli]
        where Restauracion.FECHAINICIO >= '1/6/2020' and cxtipoxcontra = 'cse' AND  Restauracion.TIPOCONTRATO = 'DIARIO DE CONTRATO'
        AND CONTRASERV IS NULL "

        Dim commandcontora As New SqlCommand(sqlactuacontrase, cnx)
        Dim Adapterconta As New SqlDataAdapter(commandcontora)
        Dim Tablaconta As New DataTable
        Adapterconta.Fill(Tablaconta)
        Finally
            cnx.Close()

            Me.Cursor = Cursors.Default
        End Try

        MsgBox("ACTUALIZACION COMPLETA")

    End Sub


    Public Function Redondeamelo(elque As Decimal)
        Dim sps As String()
        Dim uniinter As String()
        Dim decafterup
        Dim spsresult As String


        Dim lvalstr As String = CStr(elque)

        ' The text is split on a comma. The first two fractional digits, padded with zeros, become
        ' decafterup, so 12,3 gives 30. With no comma, sps(1) fails and the exception is
        ' swallowed.
        sps = Split(lvalstr, ",")
        spsresult = sps(0)
        Try
            decafterup = CInt(sps(1).PadRight(2, "0"c).Substring(0, 2))
        Catch ex As Exception

        End Try

        ' The bands are 0–20 → 0, 21–45 → 25, 46–70 → 50, 71–91 → 75, and 92–99 carry one into the
        ' integer part. For example, 12,34 gives "12,25" and 12,95 gives "13,0".
        If decafterup >= 0 And decafterup < 21 Then

            decafterup = 0
        End If
        If decafterup >= 21 And decafterup < 46 Then

            decafterup = 25
        End If
        If decafterup >= 46 And decafterup < 71 Then

            decafterup = 50
        End If
        If decafterup >= 71 And decafterup <= 91 Then

            decafterup = 75
        End If
        If decafterup >= 91 And decafterup <= 99 Then

            decafterup = 0
            spsresult = spsresult + 1
        End If

        redonfin = spsresult & "," & decafterup


    End Function

End Class
