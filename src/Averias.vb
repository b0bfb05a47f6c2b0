''' <summary>
''' Breakdown of the rooms of a status line; DetalleStatus adds its columns (Labor, Habit,
''' Observacion) and rows.
''' </summary>
Public Class Averias
End Class
