Public Class ControlFaltaSYDANIA

End Class
