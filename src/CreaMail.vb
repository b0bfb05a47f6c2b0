' Declares the controls and form-level state of a Windows Forms form, and handles its construction
' and disposal. The constructor builds the controls through InitializeComponent. Dispose releases
' the designer's component container before handing off to the base form. The fields below are
' shared by every method of the class across its partial declarations and keep their values for
' the life of the form instance.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports iTextSharp.text
Imports iTextSharp.text.pdf
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CreaMail
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses, and the
    ''' binding follows each assignment to the field, so no handler fires until the control has been
    ''' created and assigned.
    ''' </summary>
    Friend WithEvents Button1CREM As System.Windows.Forms.Button
    Friend WithEvents Button4CREM As System.Windows.Forms.Button
    Friend WithEvents TextBox2CREM As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1CREM As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox4CREM As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents CheckBox1CREM As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2CREM As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3CREM As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1CREM As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox4CREM As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5CREM As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2CREM As System.Windows.Forms.DateTimePicker
    Friend WithEvents PrintDialog2 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Button2CREM As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents PrintDialog3 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDialog4 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument3 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocument4 As System.Drawing.Printing.PrintDocument

    ''' <summary>
    ''' Plain Dim at class level makes these private instance fields, and those without an
    ''' initializer start at zero for Integer and Nothing for String.
    ''' </summary>
    Dim ClienteASacar As String = ""
    Dim cuenta As Integer = 0

    Dim maspag As Integer = 1
    Dim pag As Integer = 0

    Dim i As Integer
    Dim y As Integer
    Dim z As Integer
    Dim x As Integer
    Dim j As Integer
    Dim sal As String
    Dim sal2 As String
    Dim posi1 As Integer = 0
    Dim sELECpEDIDO As Integer = 0
    Dim FechaTra As String = ""
    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim FechaSalida2B As String
    Dim FechaSalida3B As String

    ''' <summary>
    ''' InitializeComponent must run first, because until it does every control field above is
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed components are
            ' left alone, and components is Nothing if the designer added none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
