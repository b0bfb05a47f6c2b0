' Flags tramo history rows for merging, based on the company, centre, year and month chosen in the
' combo boxes. The button handler builds a year/month SQL filter and runs one grouped query for
' contract and tramo-number pairs. For each pair it looks up the earliest start date, then sets
' htunir = 'S' on every other row with that number, updating a progress bar and labels as it goes.
Imports System.Data.SqlClient
Public Class unirtramossiltra
    ''' <summary>
    ''' Both are set only by the button handler; if the month text matches no case, MES keeps its
    ''' value from the previous click.
    ''' </summary>
    Dim ANNO As Object = ""
    Dim MES As Object = ""
    ''' <summary>
    ''' No explicit Open is needed: SqlDataAdapter.Fill opens a closed connection for each call and
    ''' closes it again.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Private Sub Button1VPETT_Click(sender As Object, e As EventArgs) Handles Button1VPETT.Click

        ' Combo text matching no case leaves valorEmpresa with whatever value it already had; the
        ' same applies to valorCentro below.
        Select Case ComboBox3CUPIS.Text
            Case "ETT"
                valorEmpresa = "1"
            Case "OUTSOURCING"
                valorEmpresa = "3"
            Case "EVVOMEX"
                valorEmpresa = "5"
            Case "GALVONOR"
                valorEmpresa = "6"
        End Select
        Select Case ComboBox2CUPIS.Text
            Case "Madrid"
                valorCentro = "1"
            Case "Guadalajara"
                valorCentro = "19"
            Case "Malaga"
                valorCentro = "2"
            Case "Sevilla"
                valorCentro = "3"
            Case "Servicios internos"
                valorCentro = "99"
        End Select
        ANNO = ComboBox5CUPIS.Text
        Cadena1 = ""
        ' Cadena1 was just cleared, so the year clause always starts the filter, e.g. 2023 gives "
        ' AND YEAR(htfechadesde)='2023' ", with any quote in the text doubled.
        If Cadena1 = "" Then
            Cadena1 = " AND YEAR(htfechadesde)='" & Replace(ComboBox5CUPIS.Text, "'", "''") & "' "
        Else
            Cadena1 = Cadena1 & " AND YEAR(htfechadesde)='" & Replace(ComboBox5CUPIS.Text, "'", "''") & "'"
        End If

        ' A month name appends its number as a clause and sets MES, e.g. "MARZO" adds " AND
        ' MONTH(htfechadesde)='3'" and sets MES to "3"; any other text adds no month clause, so
        ' the whole year is covered.
        Select Case ComboBox7CUPIS.Text
            Case "ENERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(htfechadesde)='1'"
                    MES = "1"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(htfechadesde)='1'"
                    MES = "1"
                End If
            Case "FEBRERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(htfechadesde)='2'"
                    MES = "2"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(htfechadesde)='2'"
                    MES = "2"
                End If
            Case "MARZO"
                MES = "3"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(htfechadesde)='3'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(htfechadesde)='3'"
                End If
            Case "ABRIL"
                MES = "4"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(htfechadesde)='4'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(htfechadesde)='4'"
                End If
            Case "MAYO"
                MES = "5"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(htfechadesde)='5'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(htfechadesde)='5'"
                End If
            Case "JUNIO"
                MES = "6"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(htfechadesde)='6'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(htfechadesde)='6'"
                End If
            Case "JULIO"
                MES = "7"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(htfechadesde)='7'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(htfechadesde)='7'"
                End If
            Case "AGOSTO"
                MES = "8"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(htfechadesde)='8'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(htfechadesde)='8'"
                End If
            Case "SEPTIEMBRE"
                MES = "9"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(htfechadesde)='9'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(htfechadesde)='9'"
                End If
            Case "OCTUBRE"
                MES = "10"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(htfechadesde)='10'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(htfechadesde)='10'"
                End If
            Case "NOVIEMBRE"
                MES = "11"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(htfechadesde)='11'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(htfechadesde)='11'"
                End If
            Case "DICIEMBRE"
                MES = "12"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(htfechadesde)='12'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(htfechadesde)='12'"
                End If
        End Select

        ' Keeps contracts of type 502 or 402 whose planned end is at least seven days after their
        ' start, then groups history rows by contract and tramo number and returns only groups
        ' with more than three rows in the period.
        Dim sqlcpto As New SqlCommand("SELECT  [htcontrato],htnumero
        FROM [histramo] inner join contra on ctempresa = htempresa and ctcentro = htcentro  
        and htcontrato = ctcontrato 
        where htcentro = @centro and htempresa = @empresa
        and (cttipcon = 502 or cttipcon = 402) " & Cadena1 & " and DATEDIFF(day,ctfechaini, ctfechafinprev) >= 7
        group by [htcontrato],htnumero
        having COUNT(*) > 3
        order by [htcontrato],htnumero", ConexionSYDANIA)
        ' Appending "" turns a Nothing value into an empty string, so the parameter is never left
        ' without a value.
        sqlcpto.Parameters.AddWithValue("@centro", valorCentro & "")
        sqlcpto.Parameters.AddWithValue("@empresa", valorEmpresa & "")
        Dim dataAdptcpto As New SqlDataAdapter(sqlcpto)
        Dim dtcpto As New DataTable()
        dataAdptcpto.Fill(dtcpto)
        Dim Contar As Integer = dtcpto.Rows.Count

        ' With zero rows the loop does not run and the bar stays at 0.
        ProgressBar1.Maximum = Contar
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0
        Label4us.Text = Contar
        For x As Integer = 0 To dtcpto.Rows.Count - 1

            ProgressBar1.Value += 1
            ' Lets the form repaint and update the labels while the loop runs on the UI thread.
            Application.DoEvents()
            ' Counts down once per row, e.g. with 10 rows it shows 11 on the first pass and 2 on
            ' the last.
            Labelus2.Text = Contar - x + 1
            ' Percentage done, e.g. 3 of 8 gives 37.5, which CLng rounds to 38.
            Label3ev.Text = CLng(ProgressBar1.Value * 100 / ProgressBar1.Maximum) & " %"
            ' The minimum is taken over every history row with this number; it is not limited to
            ' the selected period or contract.
            Dim sqlcpto1 As New SqlCommand("SELECT  min(htfechadesde) as fecha
            FROM [histramo] where htnumero = @numero ", ConexionSYDANIA)
            sqlcpto1.Parameters.AddWithValue("@numero", dtcpto.Rows(x)("htnumero"))
            Dim dataAdptcpto1 As New SqlDataAdapter(sqlcpto1)
            Dim dtcpto1 As New DataTable()
            dataAdptcpto1.Fill(dtcpto1)
            ' Mid converts the value to text and keeps its first ten characters; SQL Server
            ' converts that text back when comparing it with htfechadesde.
            Dim fecha As String = Mid(dtcpto1.Rows(0)("fecha"), 1, 10)

            ' Every row of this number whose start differs from the earliest one is flagged, so
            ' the earliest row stays unflagged.
            Dim sqlcpto2 As New SqlCommand("update histramo set htunir = 'S'  
            where htnumero = @numero and htfechadesde <> @fecha", ConexionSYDANIA)
            sqlcpto2.Parameters.AddWithValue("@numero", dtcpto.Rows(x)("htnumero"))
            sqlcpto2.Parameters.AddWithValue("@fecha", fecha & "")
            ' Fill is used to execute the UPDATE, which returns no rows, so dtcpto2 stays empty.
            Dim dataAdptcpto2 As New SqlDataAdapter(sqlcpto2)
            Dim dtcpto2 As New DataTable()
            dataAdptcpto2.Fill(dtcpto2)



        Next
        ProgressBar1.Value = ProgressBar1.Maximum
        Application.DoEvents()
        ' The guard skips the percentage when there were no rows, because Maximum is then 0 and
        ' the division would fail.
        If ProgressBar1.Maximum > 0 Then
            Label3ev.Text = CLng(ProgressBar1.Value * 100 / ProgressBar1.Maximum) & " %"
        End If
        MsgBox("Operacion realizada con exito")
    End Sub

End Class
