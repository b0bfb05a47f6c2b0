''' <summary>
''' Handlers for the designer's WithEvents controls belong in this partial class.
''' </summary>
Public Class Entregas

End Class
