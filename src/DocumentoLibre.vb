' A Windows Forms form whose fields hold the selected document type, date strings, a quantity
' string and a vacation-request title and body template. The constructor only calls
' InitializeComponent, and Dispose releases the components container before the base form's
' disposal.
Imports System.Drawing.Imaging
Imports ClaseEmpresas
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class DocumentoLibre
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TextBoxhordes As TextBox
    Friend WithEvents LabIDCategoria As Label
    Friend WithEvents TexIDCategoria As TextBox
    Friend WithEvents CheckBoxtrabs As CheckBox
    Friend WithEvents TextBoxtrabComas As TextBox

    ''' <summary>
    ''' These fields and the ones below that have no As clause are typed Object, even when they have
    ''' an initializer.
    ''' </summary>
    Dim elid As listavpp
    Dim empandt
    Dim empmasiva
    Dim esmasivo
    Private TipoDocSelec = 0
    Private Fechadeinicio = ""
    Private Fechadefin = ""
    Private Fechaderegreso = ""
    Private Cantidaddoc = ""

    'Guardar texto vacaciones
    Dim textoVacT As Object = "SOLICITUD DE VACACIONES"
    ''' <summary>
    ''' The body marks its fill-in values with # tokens such as #Empresa, #DNI and #fecha de inicio.
    ''' Paired vbCrLf values produce blank lines between sections.
    ''' </summary>
    Dim textoVac As Object = "ATT A: #Empresa" + vbCrLf + "Por medio de la presente, yo #Completo con DNI: #DNI, solicito la autorización para tomar mis vacaciones correspondientes del período actual." + vbCrLf +
        "Me gustaría tomar los siguientes días:" + vbCrLf +
        vbCrLf +
        "Inicio de Vacaciones #fecha de inicio" + vbCrLf +
        vbCrLf +
        "Fecha fin de vacaciones: #fecha de fin" + vbCrLf +
        vbCrLf +
        "Fecha de incorporación: #fecha de regreso" + vbCrLf +
        vbCrLf +
        "Entiendo la importancia de mantener la continuidad en el servicio de limpieza, por lo que me comprometo a dejar todo en orden antes de mi salida y a coordinarme con el equipo para que no se vean afectadas las actividades. " + vbCrLf +
        "Sin más por el momento, quedo a la espera de su respuesta y agradezco la atención prestada a mi solicitud." + vbCrLf +
        vbCrLf +
        "Firmado:" + vbCrLf +
        "#Completo"
    ' Variables de clase
    Private isInitializing As Boolean = False
    Private individual1 = 0


    Public Sub New()


        InitializeComponent()

    End Sub


    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            ' The components are released only on explicit disposal, not when Dispose is reached
            ' with disposing False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub


End Class
