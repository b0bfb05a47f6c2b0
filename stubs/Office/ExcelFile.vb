' Stand-in for Excel's workbook file: the Excel stand-in saves and opens a workbook as text, each sheet as a "#name" line followed by its cells as ';'-separated lines.
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' A quoted field is always text; an unquoted one reads back as a number, a date, TRUE/FALSE or
    ''' text. Text that would read back as something else is written quoted, so values keep their type.
    ''' </summary>
    Friend Module ExcelFile

        ''' <summary>Where a workbook goes when the program shows Excel without saving: BELTELIO_OFFICE_DIR, else a folder in the temp folder.</summary>
        Friend ReadOnly Property ShownFolder As String
            Get
                Dim carpeta = Environment.GetEnvironmentVariable("BELTELIO_OFFICE_DIR")
                If String.IsNullOrEmpty(carpeta) Then carpeta = Path.Combine(Path.GetTempPath(), "BelteLio-Office")
                Return carpeta
            End Get
        End Property

        Friend Sub Write(libro As Workbook, ruta As String)
            Dim sb As New StringBuilder
            For Each hoja In libro.Worksheets.Items
                sb.Append("#").Append(hoja.Name).Append(vbCrLf)
                If hoja.Valores.Count = 0 Then Continue For
                Dim claves = hoja.Valores.Keys
                Dim ultimaFila = CInt(claves.Max() \ (Worksheet.MaxColumnas + 1))
                Dim ultimaCol = claves.Max(Function(k) CInt(k Mod (Worksheet.MaxColumnas + 1)))
                For f = 1 To ultimaFila
                    Dim campos As New List(Of String)
                    For c = 1 To ultimaCol
                        campos.Add(Campo(hoja.Valor(f, c)))
                    Next
                    sb.Append(String.Join(";", campos).TrimEnd(";"c)).Append(vbCrLf)
                Next
            Next
            ' Excel saves a workbook in its own file format; this writes only the text layout
            ' described above, whatever the file's extension, so cell formats, formulas and sheet
            ' settings are not kept.
            File.WriteAllText(ruta, sb.ToString(), New UTF8Encoding(True))
        End Sub

        Friend Sub Read(libro As Workbook, ruta As String)
            Dim texto = File.ReadAllText(ruta)
            Dim hoja As Worksheet = Nothing
            Dim fila = 0
            Dim pos = 0
            Do While pos < texto.Length
                If texto(pos) = "#"c Then
                    Dim fin = texto.IndexOf(vbLf, pos)
                    If fin < 0 Then fin = texto.Length
                    hoja = libro.Worksheets.Nueva(texto.Substring(pos + 1, fin - pos - 1).TrimEnd(vbCr(0)))
                    fila = 0
                    pos = fin + 1
                    Continue Do
                End If
                If hoja Is Nothing Then hoja = libro.Worksheets.Nueva("Hoja1")
                fila += 1
                Dim col = 0
                Do
                    col += 1
                    Dim valor As Object = LeeCampo(texto, pos)
                    hoja.PonValor(fila, col, valor)
                    If pos >= texto.Length Then Exit Do
                    Dim sep = texto(pos)
                    pos += 1
                    If sep = vbLf(0) Then Exit Do
                    If sep = vbCr(0) Then
                        If pos < texto.Length AndAlso texto(pos) = vbLf(0) Then pos += 1
                        Exit Do
                    End If
                Loop
            Loop
            If libro.Worksheets.Count = 0 Then libro.Worksheets.Nueva("Hoja1")
            ' The first sheet is always made active after opening, whereas Excel reactivates the
            ' sheet that was active when the workbook was saved.
            libro.Worksheets.Active = libro.Worksheets.Items(0)
        End Sub

        Private Function LeeCampo(texto As String, ByRef pos As Integer) As Object
            If pos < texto.Length AndAlso texto(pos) = """"c Then
                Dim sb As New StringBuilder
                pos += 1
                Do While pos < texto.Length
                    If texto(pos) = """"c Then
                        If pos + 1 < texto.Length AndAlso texto(pos + 1) = """"c Then
                            sb.Append(""""c)
                            pos += 2
                        Else
                            pos += 1
                            Exit Do
                        End If
                    Else
                        sb.Append(texto(pos))
                        pos += 1
                    End If
                Loop
                Return sb.ToString()
            End If
            Dim inicio = pos
            Do While pos < texto.Length AndAlso texto(pos) <> ";"c AndAlso texto(pos) <> vbCr(0) AndAlso texto(pos) <> vbLf(0)
                pos += 1
            Loop
            Return Tipado(texto.Substring(inicio, pos - inicio))
        End Function

        Private Function Tipado(s As String) As Object
            If s = "" Then Return Nothing
            Dim d As Double
            If Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d
            Dim fecha As Date
            If Date.TryParseExact(s, {"yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"}, CultureInfo.InvariantCulture, DateTimeStyles.None, fecha) Then Return fecha
            If s = "TRUE" Then Return True
            If s = "FALSE" Then Return False
            Return s
        End Function

        Private Function Campo(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            If TypeOf v Is String Then
                Dim s = CStr(v)
                If s.StartsWith("#") OrElse s.IndexOfAny({";"c, """"c, vbCr(0), vbLf(0)}) >= 0 OrElse Not TypeOf Tipado(s) Is String Then
                    Return """" & s.Replace("""", """""") & """"
                End If
                Return s
            End If
            Return Texto(v)
        End Function

        ''' <summary>A value as the file and Range.Text write it.</summary>
        Friend Function Texto(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            If TypeOf v Is Date Then
                Dim fecha = CDate(v)
                Return If(fecha.TimeOfDay = TimeSpan.Zero, fecha.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture), fecha.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture))
            End If
            If TypeOf v Is Boolean Then Return If(CBool(v), "TRUE", "FALSE")
            If TypeOf v Is IFormattable Then Return DirectCast(v, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
            Return v.ToString()
        End Function

        ''' <summary>"B7" gives (7, 2); "F" gives (0, 6) and "3" gives (3, 0) for whole columns and rows.</summary>
        Friend Function Referencia(a1 As String) As Tuple(Of Integer, Integer)
            Dim col = 0, i = 0
            a1 = a1.Trim().ToUpperInvariant()
            Do While i < a1.Length AndAlso Char.IsLetter(a1(i))
                col = col * 26 + (AscW(a1(i)) - AscW("A"c) + 1)
                i += 1
            Loop
            Dim fila = If(i < a1.Length, Integer.Parse(a1.Substring(i), CultureInfo.InvariantCulture), 0)
            Return Tuple.Create(fila, col)
        End Function

    End Module

End Namespace
