' Declares the controls and form-level state of a Windows Forms form that shows several data
' grids, panels, labels, text boxes, a list box and picture boxes. Each control field is declared
' WithEvents, so event handlers elsewhere in the class can bind to it through Handles clauses. The
' plain Dim fields at the end carry no As clause, so they are typed Object and take the runtime
' type of whatever is assigned to them. The SqlClient and Marshal imports put SQL Server data
' access types and Marshal members in scope unqualified.
Imports System.Data.SqlClient

Imports System.Runtime.InteropServices.Marshal

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class PuntearETT
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents fields, assigning a new control instance to one moves its
    ''' Handles-bound handlers to the new instance and detaches them from the old one.
    ''' </summary>
    Friend WithEvents DataGridPETT2 As DataGridView
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents DataGridViewPunteoETT2b As DataGridView
    ''' <summary>
    ''' Thirty-six numbered text columns follow; which grid each belongs to is decided where the
    ''' columns are added, not by the number in the name.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn28 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn29 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn30 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn31 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn32 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn33 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn34 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn35 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn36 As DataGridViewTextBoxColumn
    Friend WithEvents Label16 As Label
    ''' <summary>
    ''' Text boxes are Friend, so other code in the same assembly can read or set their values
    ''' directly.
    ''' </summary>
    Friend WithEvents TextBox8DC As TextBox
    Friend WithEvents TextBox11DC As TextBox
    Friend WithEvents DataGridPETT1 As DataGridView
    Friend WithEvents Panel7 As Panel
    Friend WithEvents PictureBox4PREP As PictureBox
    Friend WithEvents PictureBox3PREP As PictureBox
    Friend WithEvents ListBox3DC As ListBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox1mov As TextBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label17 As Label
    Friend WithEvents DataGridView1facE As DataGridView
    Friend WithEvents Panel6 As Panel
    Friend WithEvents DataGridViewpisfac1 As DataGridView
    Friend WithEvents PictureBoxacf As PictureBox

    ''' <summary>
    ''' Untyped like the fields below, so comparisons against it are resolved at run time according
    ''' to whatever value was last stored.
    ''' </summary>
    Dim CadenaSPETT 'para validar el cruce parte amarilla y parte blanca (debe ser con ID Y CON LETRA DE CONTRATO...
    Dim CadenaSPETTSig
    Dim CadenaSINETT
    Dim CadenaCliPTTIE 'para buscar el cliente del borne E en la parte verde PTT PLENA
    'en procesos donde no se puedan actualizar datos de Privavia pq el campo de la tabla está protegido:: por urgencias
    'usar Datagrid y guardar en variables en campos adyacentes (aunqe se ocupe más espacio en pantalla)

    Dim LosdiasDelMes
    Dim valorEmprespttiE
    Dim valorCentrpttE
    Dim horassemana
    ''' <summary>
    ''' Being Object, an expression such as cuantos + 1 on a never-assigned field evaluates Nothing
    ''' + 1 and yields 1 instead of failing.
    ''' </summary>
    Dim cuantos
    Dim Cadena1ETT
    Dim cuantosq
    Dim CadenaCliente
    ''' <summary>
    ''' Shares the form's lifetime, so a value stored by one event handler is still there for the
    ''' next until the form is closed.
    ''' </summary>
    Dim ultimo

End Class
