' Stand-in for Microsoft.Office.Interop.Excel: plain classes that keep the cells the program writes and save them as text (see ExcelFile.vb).
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlLineStyle
        xlContinuous = 1
    End Enum

    Public Enum XlBordersIndex
        xlEdgeLeft = 7
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlEdgeRight = 10
    End Enum

    Public Enum XlVAlign
        xlVAlignCenter = -4108
    End Enum

    Public Enum XlHAlign
        xlHAlignCenter = -4108
        xlHAlignLeft = -4131
    End Enum

    Public Enum XlPageOrientation
        xlLandscape = 2
    End Enum

    ''' <summary>
    ''' Excel itself. CreateObject("Excel.Application") finds this class by its ProgId. Cells, Range
    ''' and Rows act on the active sheet of the active workbook, as in Excel.
    ''' </summary>
    <ProgId("Excel.Application")>
    Public Class Application
        Private _visible As Boolean
        Public ReadOnly Property Workbooks As Workbooks
        Public Property DisplayAlerts As Boolean = True
        Public Property UserControl As Boolean

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' Showing Excel hands the open workbooks to the user. Here that means each workbook that
        ''' has no file of its own is written to the folder ExcelFile.ShownFolder, where it can be read.
        ''' </summary>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If value Then
                    For Each libro In Workbooks.Items
                        libro.Shown()
                    Next
                End If
            End Set
        End Property

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return Workbooks.Active
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                If ActiveWorkbook Is Nothing Then Return Nothing
                Return ActiveWorkbook.ActiveSheet
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return ActiveWorkbook.Worksheets
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return ActiveWorkbook.ActiveSheet.Cells
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return ActiveWorkbook.ActiveSheet.Rows
            End Get
        End Property

        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Return ActiveWorkbook.ActiveSheet.Range(Cell1, Cell2)
            End Get
        End Property

        Public Function InchesToPoints(Inches As Double) As Double
            Return Inches * 72
        End Function

        Public Sub Quit()
            ' Excel's Quit ends the program and asks about unsaved workbooks unless DisplayAlerts
            ' is False, but this stub only drops the workbooks, unsaved, without asking.
            Workbooks.Items.Clear()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly _app As Application
        Friend ReadOnly Items As New List(Of Workbook)
        Friend Active As Workbook
        Private Shared _numero As Integer

        Friend Sub New(app As Application)
            _app = app
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        ''' <summary>A new workbook with one empty sheet, named Libro1, Libro2 ... as Excel does.</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            ' Template is ignored here, and the counter is Shared, so a second Application keeps
            ' numbering where the first stopped, unlike Excel, which numbers each instance from 1.
            _numero += 1
            Dim libro As New Workbook(_app, "Libro" & _numero)
            libro.Worksheets.Nueva("Hoja1")
            Items.Add(libro)
            Active = libro
            Return libro
        End Function

        ''' <summary>Opens a workbook written the way Workbook.SaveAs writes it.</summary>
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing) As Workbook
            Dim ruta = Path.GetFullPath(Filename)
            Dim libro As New Workbook(_app, Path.GetFileName(ruta))
            libro.FullName = ruta
            ExcelFile.Read(libro, ruta)
            Items.Add(libro)
            Active = libro
            Return libro
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Application As Application
        Public ReadOnly Property Worksheets As Sheets
        Public Property Name As String
        Public Property FullName As String
        Friend ShownPath As String

        Friend Sub New(app As Application, nombre As String)
            Application = app
            Name = nombre
            Worksheets = New Sheets(Me)
        End Sub

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return Worksheets.Active
            End Get
        End Property

        ''' <summary>
        ''' FileFormat is ignored in this stub; Excel saves in the format it names.
        ''' </summary>
        Public Sub SaveAs(Filename As Object, Optional FileFormat As Object = Nothing)
            Dim ruta = Path.GetFullPath(CStr(Filename))
            ExcelFile.Write(Me, ruta)
            FullName = ruta
            Name = Path.GetFileName(ruta)
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing)
            ' Excel asks the user when SaveChanges is omitted and the workbook has changes; this
            ' stub closes without saving.
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then
                If Filename IsNot Nothing Then SaveAs(Filename) Else If FullName IsNot Nothing Then ExcelFile.Write(Me, FullName)
            End If
            Application.Workbooks.Items.Remove(Me)
            If Application.Workbooks.Active Is Me Then Application.Workbooks.Active = Application.Workbooks.Items.LastOrDefault()
        End Sub

        Friend Sub Shown()
            If FullName IsNot Nothing Then Return
            If ShownPath Is Nothing Then
                Directory.CreateDirectory(ExcelFile.ShownFolder)
                ShownPath = Path.Combine(ExcelFile.ShownFolder, DateTime.Now.ToString("yyyyMMdd-HHmmss-fff") & "-" & Name & ".csv")
            End If
            ExcelFile.Write(Me, ShownPath)
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly _libro As Workbook
        Friend ReadOnly Items As New List(Of Worksheet)
        Friend Active As Worksheet

        Friend Sub New(libro As Workbook)
            _libro = libro
        End Sub

        Friend Function Nueva(nombre As String, Optional posicion As Integer = -1) As Worksheet
            Dim hoja As New Worksheet(_libro, nombre)
            If posicion < 0 Then Items.Add(hoja) Else Items.Insert(posicion, hoja)
            Active = hoja
            Return hoja
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        ''' <summary>A sheet by position (from 1) or by name.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                If TypeOf Index Is String Then
                    Dim hoja = Items.FirstOrDefault(Function(h) String.Equals(h.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If hoja Is Nothing Then Throw New COMException("No se encuentra la hoja " & CStr(Index), &H8002000B)
                    Return hoja
                End If
                ' Before and After are ignored in this stub, which always inserts before the
                ' active sheet, as Excel does only when neither is given.
                Return Items(CInt(Index) - 1)
            End Get
        End Property

        ''' <summary>Adds a sheet before the active one and makes it active, as Excel does.</summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Worksheet
            Dim n = 1
            Do While Items.Any(Function(h) h.Name = "Hoja" & n)
                n += 1
            Loop
            Return Nueva("Hoja" & n, If(Active Is Nothing, 0, Items.IndexOf(Active)))
        End Function
    End Class

    Public Class Worksheet
        Public ReadOnly Property Parent As Workbook
        Public Property Name As String
        Public ReadOnly Property Shapes As New Shapes
        Public ReadOnly Property PageSetup As New PageSetup
        Friend ReadOnly Valores As New Dictionary(Of Long, Object)
        Friend ReadOnly Anchos As New Dictionary(Of Integer, Double)
        Friend ReadOnly Altos As New Dictionary(Of Integer, Double)
        Friend Const MaxFilas As Integer = 1048576
        Friend Const MaxColumnas As Integer = 16384

        Friend Sub New(libro As Workbook, nombre As String)
            Parent = libro
            Name = nombre
        End Sub

        Friend Shared Function Clave(fila As Integer, columna As Integer) As Long
            Return CLng(fila) * (MaxColumnas + 1) + columna
        End Function

        Friend Function Valor(fila As Integer, columna As Integer) As Object
            Dim v As Object = Nothing
            Valores.TryGetValue(Clave(fila, columna), v)
            Return v
        End Function

        Friend Sub PonValor(fila As Integer, columna As Integer, v As Object)
            If v Is Nothing OrElse TypeOf v Is DBNull OrElse (TypeOf v Is String AndAlso CStr(v) = "") Then
                Valores.Remove(Clave(fila, columna))
            Else
                Valores(Clave(fila, columna)) = v
            End If
        End Sub

        ''' <summary>Column width in points: Excel's default column of 8.43 characters is 48 points.</summary>
        Friend Function AnchoPuntos(columna As Integer) As Double
            Dim ancho As Double = 8.43
            Anchos.TryGetValue(columna, ancho)
            Return ancho * 48 / 8.43
        End Function

        Friend Function AltoPuntos(fila As Integer) As Double
            Dim alto As Double = 15
            Altos.TryGetValue(fila, alto)
            Return alto
        End Function

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, MaxFilas, MaxColumnas, RangeKind.Cells)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Me, 1, 1, MaxFilas, MaxColumnas, RangeKind.Rows)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, 1, 1, MaxFilas, MaxColumnas, RangeKind.Columns)
            End Get
        End Property

        ''' <summary>Range("A1"), Range("A1:B2"), Range("F:AJ"), Range("A6", "AK6") or Range(Cells(..), Cells(..)).</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim r1 = ComoRango(Cell1)
                If Cell2 Is Nothing Then Return r1
                Dim r2 = ComoRango(Cell2)
                Return New Range(Me, Math.Min(r1.Fila1, r2.Fila1), Math.Min(r1.Col1, r2.Col1), Math.Max(r1.Fila2, r2.Fila2), Math.Max(r1.Col2, r2.Col2), RangeKind.Cells)
            End Get
        End Property

        Private Function ComoRango(celda As Object) As Range
            If TypeOf celda Is Range Then Return DirectCast(celda, Range)
            Dim partes = CStr(celda).Replace("$", "").Split(":"c)
            Dim a = ExcelFile.Referencia(partes(0))
            Dim b = ExcelFile.Referencia(partes(partes.Length - 1))
            Dim f1 = If(a.Item1 = 0, 1, a.Item1), c1 = If(a.Item2 = 0, 1, a.Item2)
            Dim f2 = If(b.Item1 = 0, MaxFilas, b.Item1), c2 = If(b.Item2 = 0, MaxColumnas, b.Item2)
            Return New Range(Me, f1, c1, f2, c2, RangeKind.Cells)
        End Function
    End Class

    Friend Enum RangeKind
        Cells
        Rows
        Columns
    End Enum

    ''' <summary>
    ''' A block of cells of one sheet. Values live in the sheet; the formats the program sets
    ''' (font, fill, borders, alignment) are kept on this object only.
    ''' </summary>
    Public Class Range
        Friend ReadOnly Hoja As Worksheet
        Friend ReadOnly Fila1, Col1, Fila2, Col2 As Integer
        Friend ReadOnly Tipo As RangeKind
        Public ReadOnly Property Font As New Font
        Public ReadOnly Property Interior As New Interior
        Public ReadOnly Property Borders As New Borders
        Public Property HorizontalAlignment As Object
        Public Property VerticalAlignment As Object
        Public Property WrapText As Object
        Public Property NumberFormat As Object

        Friend Sub New(hoja As Worksheet, fila1 As Integer, col1 As Integer, fila2 As Integer, col2 As Integer, tipo As RangeKind)
            Me.Hoja = hoja
            Me.Fila1 = fila1
            Me.Col1 = col1
            Me.Fila2 = fila2
            Me.Col2 = col2
            Me.Tipo = tipo
        End Sub

        Private ReadOnly Property Filas As Integer
            Get
                Return Fila2 - Fila1 + 1
            End Get
        End Property

        Private ReadOnly Property Columnas As Integer
            Get
                Return Col2 - Col1 + 1
            End Get
        End Property

        ''' <summary>
        ''' Cells(row, column) counts from the range's first cell; Rows(n) and Columns(n) give a
        ''' whole row or column of the range. Setting it sets the value of that cell.
        ''' </summary>
        Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                Return Parte(RowIndex, ColumnIndex)
            End Get
            Set(value As Object)
                Parte(RowIndex, ColumnIndex).Value = value
            End Set
        End Property

        Private Function Parte(RowIndex As Object, ColumnIndex As Object) As Range
            Select Case Tipo
                Case RangeKind.Rows
                    Dim f = Fila1 + CInt(RowIndex) - 1
                    Return New Range(Hoja, f, Col1, f, Col2, RangeKind.Cells)
                Case RangeKind.Columns
                    Dim c = If(TypeOf RowIndex Is String, ExcelFile.Referencia(CStr(RowIndex)).Item2, CInt(RowIndex))
                    c = Col1 + c - 1
                    Return New Range(Hoja, Fila1, c, Fila2, c, RangeKind.Cells)
                Case Else
                    Dim f, c As Integer
                    If ColumnIndex Is Nothing Then
                        Dim n = CInt(RowIndex) - 1
                        f = Fila1 + n \ Columnas
                        c = Col1 + n Mod Columnas
                    Else
                        f = Fila1 + CInt(RowIndex) - 1
                        c = Col1 + If(TypeOf ColumnIndex Is String, ExcelFile.Referencia(CStr(ColumnIndex)).Item2, CInt(ColumnIndex)) - 1
                    End If
                    Return New Range(Hoja, f, c, f, c, RangeKind.Cells)
            End Select
        End Function

        ''' <summary>
        ''' One cell gives its value (Nothing when empty). Setting a block sets every cell, or cell by
        ''' cell from a one- or two-dimensional array.
        ''' </summary>
        Public Property Value As Object
            Get
                If Filas = 1 AndAlso Columnas = 1 Then Return Hoja.Valor(Fila1, Col1)
                Dim datos = Array.CreateInstance(GetType(Object), {Filas, Columnas}, {1, 1})
                For f = 1 To Filas
                    For c = 1 To Columnas
                        datos.SetValue(Hoja.Valor(Fila1 + f - 1, Col1 + c - 1), f, c)
                    Next
                Next
                Return datos
            End Get
            Set(value As Object)
                Dim matriz = TryCast(value, Array)
                If matriz IsNot Nothing AndAlso Not TypeOf value Is String Then
                    If matriz.Rank = 2 Then
                        Dim b0 = matriz.GetLowerBound(0), b1 = matriz.GetLowerBound(1)
                        For f = 0 To Math.Min(Filas, matriz.GetLength(0)) - 1
                            For c = 0 To Math.Min(Columnas, matriz.GetLength(1)) - 1
                                Hoja.PonValor(Fila1 + f, Col1 + c, matriz.GetValue(b0 + f, b1 + c))
                            Next
                        Next
                    Else
                        ' A one-dimensional array fills only the first row of the range here,
                        ' while Excel repeats it on every row. Cells beyond the array's size keep
                        ' their old values, where Excel writes #N/A.
                        For c = 0 To Math.Min(Columnas, matriz.Length) - 1
                            Hoja.PonValor(Fila1, Col1 + c, matriz.GetValue(matriz.GetLowerBound(0) + c))
                        Next
                    End If
                    Return
                End If
                ' A single value is written to at most 65536 rows by 1024 columns here, so Cells
                ' or whole columns stop there, unlike Excel, which fills the whole range.
                For f = Fila1 To Math.Min(Fila2, Fila1 + 65535)
                    For c = Col1 To Math.Min(Col2, Col1 + 1023)
                        Hoja.PonValor(f, c, value)
                    Next
                Next
            End Set
        End Property

        Public Property Value2 As Object
            Get
                Return Value
            End Get
            Set(value As Object)
                Me.Value = value
            End Set
        End Property

        ''' <summary>The formula is kept as the cell's text; it is not worked out.</summary>
        Public Property Formula As Object
            Get
                Return Value
            End Get
            Set(value As Object)
                Me.Value = value
            End Set
        End Property

        Public ReadOnly Property Text As Object
            Get
                ' Only the cell's value reaches ExcelFile.Texto, so NumberFormat never shapes this
                ' text, unlike Excel's Text.
                Return ExcelFile.Texto(Hoja.Valor(Fila1, Col1))
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Hoja, Fila1, Col1, Fila2, Col2, RangeKind.Cells)
            End Get
        End Property

        Public ReadOnly Property Offset(Optional RowOffset As Object = Nothing, Optional ColumnOffset As Object = Nothing) As Range
            Get
                Dim df = If(RowOffset Is Nothing, 0, CInt(RowOffset)), dc = If(ColumnOffset Is Nothing, 0, CInt(ColumnOffset))
                ' Excel throws when the offset leaves the sheet; this stub builds the range with
                ' no check.
                Return New Range(Hoja, Fila1 + df, Col1 + dc, Fila2 + df, Col2 + dc, Tipo)
            End Get
        End Property

        ''' <summary>Distance in points from the left edge of the sheet.</summary>
        Public ReadOnly Property Left As Object
            Get
                Dim x As Double = 0
                For c = 1 To Col1 - 1
                    x += Hoja.AnchoPuntos(c)
                Next
                Return x
            End Get
        End Property

        Public ReadOnly Property Top As Object
            Get
                Dim y As Double = 0
                For f = 1 To Fila1 - 1
                    y += Hoja.AltoPuntos(f)
                Next
                Return y
            End Get
        End Property

        ''' <summary>Width in characters of the range's first column; setting it sets every column of the range.</summary>
        Public Property ColumnWidth As Object
            Get
                Return Hoja.AnchoPuntos(Col1) * 8.43 / 48
            End Get
            Set(value As Object)
                For c = Col1 To Col2
                    Hoja.Anchos(c) = CDbl(value)
                Next
            End Set
        End Property

        Public Property RowHeight As Object
            Get
                Return Hoja.AltoPuntos(Fila1)
            End Get
            Set(value As Object)
                For f = Fila1 To Math.Min(Fila2, Fila1 + 65535)
                    Hoja.Altos(f) = CDbl(value)
                Next
            End Set
        End Property

        ''' <summary>Widens each column of the range to the longest text it holds.</summary>
        Public Function AutoFit() As Object
            ' Width here comes from the number of characters, not from measured text as in Excel,
            ' and it is applied to columns even for a Rows range, which Excel would fit by height.
            Dim largos As New Dictionary(Of Integer, Integer)
            For Each par In Hoja.Valores
                Dim f = CInt(par.Key \ (Worksheet.MaxColumnas + 1)), c = CInt(par.Key Mod (Worksheet.MaxColumnas + 1))
                If f < Fila1 OrElse f > Fila2 OrElse c < Col1 OrElse c > Col2 Then Continue For
                Dim largo = ExcelFile.Texto(par.Value).Length
                If Not largos.ContainsKey(c) OrElse largos(c) < largo Then largos(c) = largo
            Next
            For Each par In largos
                Hoja.Anchos(par.Key) = Math.Max(1, par.Value + 0.71)
            Next
            Return True
        End Function
    End Class

    Public Class Font
        Public Property Bold As Object
        Public Property Size As Object
        Public Property Name As Object
    End Class

    Public Class Interior
        Public Property Color As Object
    End Class

    Public Class Borders
        Private ReadOnly _bordes As New Dictionary(Of Integer, Border)

        Default Public ReadOnly Property Item(Index As XlBordersIndex) As Border
            Get
                If Not _bordes.ContainsKey(Index) Then _bordes(Index) = New Border
                Return _bordes(Index)
            End Get
        End Property
    End Class

    Public Class Border
        Public Property LineStyle As Object
    End Class

    ''' <summary>The pictures placed on a sheet; they are kept as file paths and not saved with the cells.</summary>
    Public Class Shapes
        Friend ReadOnly Items As New List(Of Shape)

        Public Function AddPicture(Filename As String, LinkToFile As Microsoft.Office.Core.MsoTriState, SaveWithDocument As Microsoft.Office.Core.MsoTriState, Left As Single, Top As Single, Width As Single, Height As Single) As Shape
            Dim forma As New Shape With {.Filename = Filename, .Left = Left, .Top = Top, .Width = Width, .Height = Height}
            Items.Add(forma)
            Return forma
        End Function
    End Class

    Public Class Shape
        Public Property Filename As String
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
    End Class

    Public Class PageSetup
        Public Property Orientation As XlPageOrientation
        Public Property LeftMargin As Double
        Public Property RightMargin As Double
        Public Property TopMargin As Double
        Public Property BottomMargin As Double
        Public Property PrintTitleRows As String
        Public Property PrintTitleColumns As String
    End Class

End Namespace
