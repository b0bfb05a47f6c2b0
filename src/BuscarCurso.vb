''' <summary>
''' Holds twelve public String properties and no logic, so every value stays unparsed, unchecked
''' text that is Nothing until something assigns it.
''' </summary>
Public Class BuscarCurso
    Public Property errorno As String
    Public Property error_mensaje As String
    Public Property ESTADO As String
    Public Property NIF As String
    Public Property IDCURSO As String
    Public Property FECHA As String
    Public Property PORCENTAJE As String
    Public Property PAGINAS As String
    Public Property EMPRESA As String
    Public Property CANDIDATO As String
    Public Property FECHAENVIO As String
    Public Property PAGINA As String
End Class
