''' <summary>
''' Declares an empty class that holds no fields, state or methods.
''' </summary>
Public Class QuitarPrimas

End Class
