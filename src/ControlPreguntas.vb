' Builds a grouped count of answers per question from the detail and question tables, where
' checkboxes on the form choose extra grouping columns. The click handler first turns each checked
' box into matching SELECT, GROUP BY and JOIN fragments, and then runs the query into a new
' DataTable bound to the grid. Headers are then set by column position, so the order of the SELECT
' fragments and the order of the header blocks must stay the same. Last, it fills label columns
' from the numeric code columns.
Imports System.Data.SqlClient
Imports System.Windows.Forms


Public Class controlpreguntas

    ''' <summary>
    ''' Points at whatever table the grid showed last, so the next query can empty it before the
    ''' grid is rebound.
    ''' </summary>
    Dim dtLimpia3 As New DataTable
    ''' <summary>
    ''' One connection per form instance. SqlDataAdapter.Fill opens and closes it around each query
    ''' when it is closed.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)

    Private Sub Buttonagact_Click(sender As Object, e As EventArgs) Handles Buttonagact.Click

        Dim resstmt As String
        Dim resstmtc As String
        Dim resstmte As String
        Dim resstmtv As String
        Dim resstmtu As String
        Dim resstmtr As String

        Dim resstmtt As String

        Dim resstmta As String
        Dim resstmtd As String

        Dim resstmtco As String

        Dim harowaafec As Integer = 0


        Dim resstmtrc As String

        Dim resstmtca As String
        Dim resstmti As String
        Dim resstmte2 As String
        Dim resstmtc2 As String
        Dim resstmtv2 As String
        Dim resstmtco2 As String
        Dim resstmtd2 As String
        Dim resstmtc3 As String

        Dim resstmtco3 As String

        ' Each option produces up to three fragments: columns for the SELECT list, columns for
        ' GROUP BY, and sometimes a JOIN. Unchecked options get empty strings, so string
        ' concatenation leaves them out.
        If CheckBoxClientep.Checked = True Then
            resstmtc = " ,clnombre"
            resstmtc2 = ",clnombre  "
            resstmtc3 = " inner join no3001.dbo.clientes on clempresa = DETPREEMPRESA and clcodigo = DETPREIDCLIENTE "
        Else
            resstmtc = ""
            resstmtc2 = ""
        End If

        Dim resstmtcp As String

        If CheckBoXusuariop.Checked = True Then
            resstmtd = " ,Nombre"
            resstmtd2 = ",Nombre"
            resstmtcp = " inner join EMPLEADO on Id = DETPREIDUSUARIO "
        Else
            resstmtd = ""
            resstmtd2 = ""

        End If

        ' The empty literal aliased Val becomes a writable display column beside the raw code.
        ' Empresa and centro do the same with EMP and CENT.
        If CheckBoxvaloracionp.Checked = True Then
            resstmtv = " ,'' as Val,DETPREVALORACION"
            resstmtv2 = " ,DETPREVALORACION "
        Else
            resstmtv = ""
            resstmtv2 = ""
        End If

        If CheckBoxempresap.Checked = True Then
            resstmte = " ,'' as EMP,DETPREEMPRESA"
            resstmte2 = ",DETPREEMPRESA"
        Else
            resstmte = ""
            resstmte2 = ""
        End If

        If CheckBoxdelegacionp.Checked = True Then
            resstmtr = " ,'' as CENT,DETPRECENTRO"
            resstmtrc = ",DETPRECENTRO"
        Else
            resstmtr = ""
            resstmtrc = ""
        End If

        If CheckBoxcomentariop.Checked = True Then
            resstmtco = " ,DETPREPORQUE"
            resstmtco2 = " ,DETPREPORQUE "
        Else
            resstmtco = ""
            resstmtco2 = ""
        End If

        ' Appends the chosen SELECT fragments in a fixed order: empresa, centro, cliente,
        ' valoración, comentario, usuario. The header code below walks the same order, so
        ' reordering either one mislabels columns.
        Dim resstmtgp As String = Nothing

        If resstmte <> "" Then
            resstmtgp = resstmte
        End If

        If resstmtr <> "" Then
            If resstmtgp <> "" Then
                resstmtgp = resstmtgp + resstmtr
            Else
                resstmtgp = resstmtr
            End If

        End If


        If resstmtc <> "" Then
            If resstmtgp <> "" Then
                resstmtgp = resstmtgp + resstmtc
            Else
                resstmtgp = resstmtc
            End If

        End If


        If resstmtv <> "" Then
            If resstmtgp <> "" Then
                resstmtgp = resstmtgp + resstmtv
            Else
                resstmtgp = resstmtv
            End If

        End If

        If resstmtco <> "" Then
            If resstmtgp <> "" Then
                resstmtgp = resstmtgp + resstmtco
            Else
                resstmtgp = resstmtco
            End If

        End If

        If resstmtd <> "" Then
            If resstmtgp <> "" Then
                resstmtgp = resstmtgp + resstmtd
            Else
                resstmtgp = resstmtd
            End If

        End If


        ' Joins are added only for the client and user options. Those are the only fragments that
        ' read columns from other tables.
        Dim resstmtw As String = Nothing

        If resstmtcp <> "" Then
            resstmtw = resstmtcp
        End If

        If resstmtc3 <> "" Then
            If resstmtw <> "" Then
                resstmtw = resstmtw + " " + resstmtc3
            Else
                resstmtw = resstmtc3
            End If

        End If

        ' Emptying the old table and removing the grid columns keeps a previous layout from mixing
        ' with the new column set when the result is rebound.
        dtLimpia3 = DataGridViewcpre.DataSource
        If Not dtLimpia3 Is Nothing Then
            dtLimpia3.Rows.Clear()
            DataGridViewcpre.Columns.Clear()


        End If


        ' Every non-aggregate column in the SELECT appears in GROUP BY, except the constant ''
        ' aliases. Each row is therefore one distinct combination of the question and the chosen
        ' fields, with its count in cantidad.
        resstmt = "SELECT  PREGUNTA,COUNT(*) as cantidad " + resstmtgp + " FROM PRIVAVIA.dbo.DETALLEPREGUNTAS 
        inner join PREGUNTAS on DETALLEPREGUNTAS.IDPREGUNTA = PREGUNTAS.IDPREGUNTA " + resstmtw + "
        group by PREGUNTA " + resstmtco2 + " " + resstmtd2 + " " + resstmtv2 + " " + resstmtc2 + " " + resstmte2 + " " + resstmtrc + "
        order by PREGUNTA"

        Dim cmdt As New SqlCommand(resstmt, ConexionPrivavia)
        Dim dadt As New SqlDataAdapter(cmdt)
        Dim dtt As New DataTable
        ' The timeout is in seconds, allowing 100 seconds for large groupings.
        cmdt.CommandTimeout = 100

        Dim usa As Integer
        Dim usa2 As Integer

        ' On failure the message is shown and the handler exits before any column formatting runs.
        Try
            dadt.Fill(dtt)
            DataGridViewcpre.DataSource = dtt

        Catch ex As Exception
            MsgBox("ERROR AL EJECUTAR LA CONSULTA" + vbNewLine + ex.Message)
            Cursor = System.Windows.Forms.Cursors.Default
            resstmtgp = ""
            resstmt = ""
            resstmtd = ""
            resstmtc = ""
            resstmtv = ""
            resstmtco = ""
            resstmtca = ""
            resstmtc2 = ""
            resstmtv2 = ""
            resstmtd2 = ""
            resstmtco2 = ""
            resstmti = ""
            resstmte2 = ""
            resstmtrc = ""
            resstmte = ""
            resstmtr = ""
            resstmtco3 = ""
            resstmtw = ""

            Exit Sub

        End Try

        ' Positions 0 and 1 are always PREGUNTA and cantidad. Each chosen option then adds one
        ' column, or two for empresa, centro and valoración, which carry a label plus a raw code.
        DataGridViewcpre.Columns(0).HeaderText = "Pregunta"
        DataGridViewcpre.Columns(0).Width = 400

        DataGridViewcpre.Columns(1).HeaderText = "Total"
        DataGridViewcpre.Columns(1).Width = 60

        ' usa tracks the last column handled. Example with empresa and cliente checked: 2 is EMP,
        ' named Empresa; 3 is DETPREEMPRESA, hidden; 4 is clnombre, named Cliente.
        usa = 1
        usa2 = 0

        ' The label column comes first and the raw code right after it, matching " ,'' as
        ' EMP,DETPREEMPRESA". The code is hidden, but it stays readable for the label loop below.
        If resstmte <> "" Then
            usa = usa + 1
            DataGridViewcpre.Columns(usa).HeaderText = "Empresa"
            DataGridViewcpre.Columns(usa).Width = 90
            usa = usa + 1
            DataGridViewcpre.Columns(usa).Visible = False
            usa2 = usa2 + 1
        End If

        If resstmtr <> "" Then
            usa = usa + 1
            DataGridViewcpre.Columns(usa).HeaderText = "Centro"
            DataGridViewcpre.Columns(usa).Width = 60
            usa = usa + 1
            DataGridViewcpre.Columns(usa).Visible = False
            usa2 = usa2 + 1
        End If

        If resstmtc <> "" Then
            usa = usa + 1
            DataGridViewcpre.Columns(usa).HeaderText = "Cliente"
            DataGridViewcpre.Columns(usa).Width = 150
            usa2 = usa2 + 1
        End If


        ' Valoración follows the same pattern: visible Val label, then the hidden DETPREVALORACION
        ' code.
        If resstmtv <> "" Then
            usa = usa + 1
            DataGridViewcpre.Columns(usa).HeaderText = "Respuesta"
            DataGridViewcpre.Columns(usa).Width = 80
            usa = usa + 1
            DataGridViewcpre.Columns(usa).Visible = False
            usa2 = usa2 + 1
        End If

        If resstmtco <> "" Then
            usa = usa + 1
            DataGridViewcpre.Columns(usa).HeaderText = "Comentario"
            DataGridViewcpre.Columns(usa).Width = 300
            usa2 = usa2 + 1
        End If

        If resstmtd <> "" Then
            usa = usa + 1
            DataGridViewcpre.Columns(usa).HeaderText = "Usuario"
            DataGridViewcpre.Columns(usa).Width = 100
            usa2 = usa2 + 1
        End If


        ' Writes a text label into the empty EMP cell for codes 1, 3, 4, 5 and 6. Rows with any
        ' other code keep the empty string from the query.
        If CheckBoxempresap.Checked = True Or resstmte <> "" Then
            Dim row As DataGridViewRow
            For Each row In DataGridViewcpre.Rows
                If row.Cells("DETPREEMPRESA").Value = 1 Then
                    row.Cells("emp").Value = "ETT"
                End If
                If row.Cells("DETPREEMPRESA").Value = 5 Then
                    row.Cells("emp").Value = "ALDETALLE"
                End If
                If row.Cells("DETPREEMPRESA").Value = 3 Then
                    row.Cells("emp").Value = "OUTSOURCING"
                End If
                If row.Cells("DETPREEMPRESA").Value = 4 Then
                    row.Cells("emp").Value = "EDUCA"
                End If

                If row.Cells("DETPREEMPRESA").Value = 6 Then
                    row.Cells("emp").Value = "RIARYS"
                End If

            Next
        End If


        ' Only codes 1, 2, 3 and 19 get a label in CENT. Other centre codes are left blank.
        If CheckBoxdelegacionp.Checked = True Or resstmtr <> "" Then
            Dim row As DataGridViewRow
            For Each row In DataGridViewcpre.Rows
                If row.Cells("DETPRECENTRO").Value = 1 Then
                    row.Cells("CENT").Value = "Madrid"
                End If
                If row.Cells("DETPRECENTRO").Value = 2 Then
                    row.Cells("CENT").Value = "Malaga"
                End If
                If row.Cells("DETPRECENTRO").Value = 3 Then
                    row.Cells("CENT").Value = "Sevilla"
                End If

                If row.Cells("DETPRECENTRO").Value = 19 Then
                    row.Cells("CENT").Value = "Guadalajara"
                End If
            Next
        End If


        ' Codes 0, 1 and 2 become the three answer labels in Val. Any other value leaves the cell
        ' empty.
        If CheckBoxvaloracionp.Checked = True Or resstmtv <> "" Then
            For Each row As DataGridViewRow In DataGridViewcpre.Rows
                If row.Cells("DETPREVALORACION").Value = 0 Then
                    row.Cells("Val").Value = "Si"
                End If
                If row.Cells("DETPREVALORACION").Value = 1 Then
                    row.Cells("Val").Value = "No"
                End If
                If row.Cells("DETPREVALORACION").Value = 2 Then
                    row.Cells("Val").Value = "A veces"
                End If

            Next
        End If

    End Sub

End Class
