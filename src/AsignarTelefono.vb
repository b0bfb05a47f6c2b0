Public Class AsignarTelefono

End Class
