' A Windows Forms window class that declares its controls, a set of private working fields and the
' resource cleanup for the form. The constructor calls InitializeComponent before anything else,
' and the field initializers run even earlier, so the connection object and the DataTables exist
' before any control is created. Dispose releases the components container first and then always
' hands off to the base form. Many fields are typed Object, so arithmetic and comparisons on them
' are resolved at run time rather than checked at compile time.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class verfirmasconimagen
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally guarantees that the base form's Dispose runs even if releasing the container
        ' throws, so the window handle and child controls still get cleaned up.
        Try
            ' Disposing is False when the call comes from the finalizer. In that case other
            ' managed objects may already be finalized, so the container is only released on an
            ' explicit Dispose call and only if it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls with Handles clauses. Assigning a
    ''' new control to one of these fields moves those handlers onto the new instance.
    ''' </summary>
    Friend WithEvents CheckBox1VFCI As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1VFCI As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button3VFCI As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox5VFCI As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4VFCI As System.Windows.Forms.CheckBox
    Friend WithEvents ListBox1VFCI As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBox3VFCI As System.Windows.Forms.ListBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Button4VFCI As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CheckBox7VFCI As System.Windows.Forms.CheckBox
    Friend WithEvents Button5VFCI As System.Windows.Forms.Button
    Friend WithEvents CheckBox8VFCI As System.Windows.Forms.CheckBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Button6VFCI As System.Windows.Forms.Button
    Friend WithEvents TextBox2VFCI As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePicker1VFCI As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2VFCI As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox11VFCI As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8VFCI As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TextBox1VFCI As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboBox5VFCI As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1VFCI As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBox3VPETT As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxreal As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonREAL As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents CheckBoxUnoPorDia As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxpruebas As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxdiassinfirma As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxcon800 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' These strings are Nothing until some code assigns them.
    ''' </summary>
    Private FechaSalida2, FechaSalida3, FechaSalida4, FechaSalida2B, FechaSalida3B As String
    Private cadenack2, cadenack3, cadenaCHEK, CADENAUNION, CADENA1VF As String
    ''' <summary>
    ''' The pos and cuantos fields start at 1 and 0. Because they are Object, increments and
    ''' comparisons on them are late-bound.
    ''' </summary>
    Private pos As Object = 1
    Private cuantos As Object = 0
    ''' <summary>
    ''' The tables are created empty, with no columns, when the form is constructed, and they live
    ''' as long as the form instance.
    ''' </summary>
    Dim dt6X As New DataTable
    Dim dt4b2q2 As New DataTable
    Dim dt4b2 As New DataTable
    Dim dtLimpia2 As New DataTable
    Private VerLaFirma As Object
    Private ENVIADOS As Object = 0
    Private mailcliente, mailempresa, mailcentro, hoy, mailenvio, mailenvio2, mailenvio3 As Object
    Private CadenaSub, CadenaSub2, Cadenacostes As Object
    Private posi1 As Integer = 0
    ''' <summary>
    ''' The connection string is read when the form is constructed. Creating the SqlConnection does
    ''' not open it, so each use must open the connection first.
    ''' </summary>
    Private ConexionPrivavia As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim VarParte As Object = "", VarID As Object = ""
    Dim VarFirmasE, VarFirmasS, valorCentVF, valoremprVF As Object
    ''' <summary>
    ''' VarFirmasT starts at 0, while VarFirmasE, VarFirmasS, valorCentVF and valoremprVF start as
    ''' Nothing until they are assigned.
    ''' </summary>
    Dim VarFirmasT As Object = 0
    Dim VARPRUEBAS As Object = ""

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

    End Sub

End Class
