' Declares the controls and working state of a Windows Forms form split across partial class
' files: a text box and labels declared for events, three integer constants, and many class-level
' Decimal fields that any member of the class can read and overwrite. The fields belong to the
' form instance rather than to a method, so a value written by one calculation stays there for
' later ones until it is reassigned. The order in which members run therefore decides what each
' field holds.
Imports System.Runtime.InteropServices.ComTypes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Presupuestos
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in the class attach handlers to these controls through Handles
    ''' clauses, and Friend makes the controls reachable from the rest of the assembly.
    ''' </summary>
    Friend WithEvents TBHabExternealizadas As TextBox
    Friend WithEvents Label36 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents Lbltotalestodosmargenes As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents LblMargTotalLimpiadora As Label
    Friend WithEvents LblMargTotalMozo As Label
    Friend WithEvents LblMargTotalSupervisora As Label
    Friend WithEvents LblMargTotalResponsable As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label21 As Label

    ''' <summary>
    ''' These are Integer constants, so they widen to Decimal when divided into the Decimal fields,
    ''' and the result stays Decimal instead of becoming Double.
    ''' </summary>
    Const DIV_VACACIONES As Integer = 11
    Const DIV_porcentaje As Integer = 100
    Const C56horas As Integer = 56

    ''' <summary>
    ''' Class-level Dim fields are private and start at zero, so a field read before any assignment
    ''' yields 0 rather than failing.
    ''' </summary>
    Dim salario, pluses, vsalarios, sumasalario, vacaciones, salavacaciones As Decimal
    Dim calc56horas, calausentismobajas As Decimal
    Dim totalrespon, cifsegursocial As Decimal
    Dim cisegsovac, cibajasautentismo As Decimal
    Dim cvs As Decimal
    Dim cprl As Decimal
    Dim uniformidad As Decimal
    Dim complibre As Decimal
    Dim cccomplemento As Decimal
    Dim mopapel As Decimal
    Dim moimptoner As Decimal
    Dim costomatofic As Decimal
    Dim molibre1, molibre2, molibre3 As Decimal
    Dim calculocosteindirecto As Decimal
    Dim ctresponsable As Decimal
    Dim mresponsable As Decimal
    Dim margenesresponsable As Decimal
    Dim SalSup, Supplus As Decimal
    Dim suvrssalarios As Decimal
    Dim sumasalariosup As Decimal
    Dim supvacaciones, salasupvacaciones As Decimal
    Dim Supcalc56horas As Decimal
    Dim sumavacsup As Decimal
    Dim totalsuper As Decimal
    Dim calsupausentismobajas As Decimal
    Dim supabbajas As Decimal
    Dim cisuptotal As Decimal
    Dim compvssup As Decimal
    Dim compprlsup As Decimal
    Dim compunisup As Decimal
    Dim complibresup As Decimal
    Dim comptotalsup As Decimal
    Dim portablocybolis As Decimal
    Dim montomatsup As Decimal
    Dim matlibre1sup As Decimal
    Dim matlibre2sup As Decimal
    Dim matlibre3sup As Decimal
    Dim matlibre4sup As Decimal
    Dim msupervisora As Decimal
    Dim margensupervisora As Decimal
    Dim montcomsup As Decimal
    Dim conctotcosttotal As Decimal
    Dim SalMozo, plusesmozo As Decimal
    Dim vsmozo As Decimal
    Dim sumasalariomozo As Decimal
    Dim salariototalmozo, vacmozo As Decimal
    Dim sumasalvacamozo As Decimal
    Dim calc56horasmozo As Decimal
    Dim cimozototal As Decimal
    Dim mozoabbajas As Decimal
    Dim calmozoausentismobajas As Decimal
    Dim totcompmozo, totalmatmozo As Decimal
    Dim sumaconceptosmozo As Decimal

End Class
