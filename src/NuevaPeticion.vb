Imports BelteLio.ClassTrabajadores
Imports System.Web
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NuevaPeticion
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ComboBox2NPIb As ComboBox

    ''' <summary>
    ''' Dim at class level makes these Private fields that live as long as the form. Values set in
    ''' one event stay visible to later events until they are overwritten.
    ''' </summary>
    Dim FechaSalida2NP As String ' Variable a nivel de clase
    Dim FechaSalida3NP As String ' Variable a nivel de clase
    Dim FechaSalida2BNP As String ' Variable a nivel de clase
    Dim FechaSalida3BNP As String ' Variable a nivel de clase
    ''' <summary>
    ''' Integer fields start at 0 until assigned, so a 0 here cannot be told apart from an assigned
    ''' zero.
    ''' </summary>
    Dim nuevaIDP As Integer
    Dim nuevaIDP2NP As Integer
    Dim nuevaID As Integer
    Dim SUMA As Integer
    Dim SUMA2 As Integer
    Dim nuevaIDX As Integer
    Dim HorasDiaCalculo
    Dim FECHASERVER As Date
    Dim VarHABITAOHORAS

    Dim nuevaIDXt
    Dim nuevaIDpt
    Dim ResTrabajadorNP As String
    Dim ResTrabajadorTTINP As String
    Dim ResTipoContratoNP As String

    Private elidNP As listavvr

End Class
