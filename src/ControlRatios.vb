' Holds the designer-managed half of a Windows Forms form: the grid, lists, text boxes, date
' picker, check boxes and buttons, plus form-level fields shared by the class's methods. The
' constructor builds the controls through InitializeComponent, and Dispose releases the component
' container before the base form.
Imports Excel = Microsoft.Office.Interop.Excel
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.Drawing.Printing
Imports System.Deployment.Application
Imports System.Net.Mail
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ControlRatios
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the partial class attach to these controls'
    ''' events.
    ''' </summary>
    Friend WithEvents DataGridViewratios As DataGridView
    Friend WithEvents Labelcentr As Label
    Friend WithEvents ComboBoxcentrat As ComboBox
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Button2u As Button
    Friend WithEvents TextBoxbtrau As TextBox
    Friend WithEvents ListBox2 As ListBox
    Friend WithEvents TextBoxbttiu As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents PictureBox2CUPIS As PictureBox
    Friend WithEvents Label2 As Label
    Friend WithEvents DateTimePickerratios2 As DateTimePicker
    Friend WithEvents CheckBoxdesagup As CheckBox
    Friend WithEvents ListBoxrat As ListBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxTTIrt As TextBox
    Friend WithEvents TextBoxtrabrt As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Labeltotprod As Label
    Friend WithEvents Labeltotcontra As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents CheckBoxSinCli As CheckBox
    Friend WithEvents ListBoxempguvvr As ListBox
    Friend WithEvents CheckBoxguardia As CheckBox

    ''' <summary>
    ''' The image column is created with the form, but it shows in a grid only once it is added to
    ''' that grid's Columns.
    ''' </summary>
    Private BotMODIFICARr As New DataGridViewImageColumn

    ''' <summary>
    ''' These fields keep state between method calls for the form's lifetime, and several of them
    ''' have no As clause.
    ''' </summary>
    Dim contaCOM2r = 0
    Dim empant
    Dim valorCentror
    Dim Cliratio
    Dim cadenitaA = ""
    Dim dtLimpia As New DataTable
    Dim elidvp As listavvr
    Dim empseleccionadaguvvr
    Dim primercentro = 0

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before any handler or later code
    ''' touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's disposal run even if releasing the components
        ' throws.
        Try
            ' The components container is released only on an explicit Dispose, and the check
            ' skips it when it is Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
