' Declares a Windows Forms form whose constructor builds its controls and whose Dispose frees its
' component container before the base form's own cleanup, and holds decimal fields that each start
' at zero and keep their values for the life of the form instance.
Partial Public Class Presupuestos
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim totalsalariolimp As Decimal = 0.0
    ''' <summary>
    ''' Class-level Dim makes these fields private, and nothing here resets them.
    ''' </summary>
    Dim sunmvacsuslimp As Decimal = 0.0
    Dim sumcal56hrslimp As Decimal = 0.0
    Dim sumsalvac56h As Decimal = 0.0
    Dim sumausbsallimpia As Decimal = 0.0
    Dim vacasustlimp As Decimal = 0.0
    Dim cilimptotal As Decimal = 0.0
    Dim totalcompLimp As Decimal = 0.0
    Dim totalmateriaLimp As Decimal = 0.0
    Dim sumactlimpiadora As Decimal = 0.0
    Dim salatotallimp As Decimal = 0.0
    Dim margenelimpiadora As Decimal = 0.0
    Dim sumatotaleslimpiadorar As Decimal = 0.0
    Dim CTRIResponsable As Decimal = 0.0
    Dim totalessup As Decimal = 0.0
    Dim marmozo As Decimal = 0.0
    Dim totalmargemozo As Decimal = 0.0
    Dim totalhabitano As Decimal = 0.0
    Dim dathotelhabano As Decimal = 0.0
    Dim datoocupacion As Decimal = 0.0
    Dim porcenttotalhabano As Decimal = 0.0
    Dim sumatotalesmargenes As Decimal = 0.0
    Dim costeperasupervisora As Decimal = 0.0
    Dim costeperamozo As Decimal = 0.0
    Dim costeperalimpiad As Decimal = 0.0
    Dim costeperaresponsb As Decimal = 0.0
    Dim totalotroscoste As Decimal = 0.0
    Dim prexconcepresponsb As Decimal = 0.0
    Dim prexconcepsuperv As Decimal = 0.0
    Dim prexconcepmozo As Decimal = 0.0
    Dim prexconceplimpiad As Decimal = 0.0
    Dim prexconcotrscots As Decimal = 0.0
    Dim diasTrab2 As Decimal = 0.0
    Dim calratioLimpiadora As Decimal = 0.0

    ''' <summary>
    ''' InitializeComponent creates the controls, so code placed after it in the constructor can use
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container may be Nothing, so it is checked before it is disposed.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs in Finally so the base form is still cleaned up if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
