''' <summary>
''' All controls and layout come from the designer partial; grid is read-only.
''' </summary>
Public Class ControlAlmacenvb

End Class
