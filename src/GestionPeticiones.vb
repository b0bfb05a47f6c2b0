' Partial Windows Forms form class that holds private field-level state (date strings, integer IDs
' and sums, a server date) shared across its partial parts.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class GestionPeticiones
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Dim FechaSalida2TG1 As String
    Dim FechaSalida3TG1 As String
    Dim FechaSalida2BTG1 As String
    Dim FechaSalida3BTG1 As String
    Dim nuevaIDPTG1 As Integer
    Dim nuevaIDTG1 As Integer
    Dim SUMATG1 As Integer
    Dim SUMA2TG1 As Integer
    Dim nuevaIDXTG1 As Integer

    ''' <summary>
    ''' Declared without an As clause, so this field and the later untyped ones are Object and
    ''' accept values of any type.
    ''' </summary>
    Dim HorasDiaCalculoTG1
    Dim FECHASERVERTG1 As Date
    Dim VarHABITAOHORASTG1
    Dim nuevaIDXtTG1
    Dim nuevaIDptTG1

End Class
