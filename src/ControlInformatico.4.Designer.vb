Partial Class ControlInformatico
    Inherits System.Windows.Forms.Form

End Class
