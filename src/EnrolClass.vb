' Plain data class holding three public string properties, with no behavior.
Imports Newtonsoft.Json


#Region "Types"
Public Class EnrolClass
    Public Property errorno As String
    Public Property error_mensaje As String
    Public Property ESTADO As String

End Class
#End Region
