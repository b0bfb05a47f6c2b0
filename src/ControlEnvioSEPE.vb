' Holds the designer-side fields for a Windows Forms window: its controls, text fields for dates
' and a person's data, two SQL connections, and many XML document and node fields. All of these
' are instance fields, so every method of the partial class shares them for the life of one form.
' The connections are built when the form is constructed, and the constructor then builds the
' controls. Dispose releases the designer's component container before the base form cleans up.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Math
Imports System.Security.Cryptography.X509Certificates
Imports iTextSharp.text.pdf
Imports System.Deployment.Application
Imports System.IO.File
Imports iTextSharp.text
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ControlEnvioSEPE
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents controls stay Nothing until they are assigned, so code that handles their events
    ''' can only run after that assignment.
    ''' </summary>
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ListBox2 As ListBox
    Friend WithEvents DataGridViewerr As DataGridView
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBoxsepeigfch As CheckBox

    Private FechaSalida2 As String
    Private FechaSalida3 As String
    Private FechaSalida4 As String
    Private FechaSalida2B As String
    Private FechaSalida3B As String
    Private SuDni
    Private Sunombre
    Private mes
    Private anno
    Private ElDni2
    Private ElNombre2
    ''' <summary>
    ''' Both connections are created from the shared connection strings as field initializers, so
    ''' each form instance gets its own pair before the constructor body runs. Creating a
    ''' SqlConnection does not open it.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim resultadosepe
    ''' <summary>
    ''' These XML fields are kept at form level, so a document or node list loaded by one method
    ''' stays readable by later calls on the same form.
    ''' </summary>
    Dim docuxml As System.Xml.XmlDocument
    Dim nodelista As System.Xml.XmlNodeList
    Dim nodelista2 As System.Xml.XmlNodeList
    Dim nodo As System.Xml.XmlNode
    Dim nodelista3 As System.Xml.XmlNodeList
    Dim nodoh As System.Xml.XmlNode
    Dim nodoary
    Dim nodoary1
    Dim nodoary2
    Dim nodoaryt
    Dim nodoaryt1
    Dim nodoaryt2
    Dim nodorep
    Dim nodorep1
    Dim nodorep2
    Dim nodorep3
    Dim nodoemp
    Dim nodoemp1
    Dim nodoemp2
    Dim nodoemp3
    Dim nodoemp4
    Dim nodoerror
    Dim nodoresu
    Dim nodohuella
    Dim nodomes
    Dim nodoanno
    Dim nodelistat As System.Xml.XmlNodeList
    Dim nodot As System.Xml.XmlNode
    Dim nodoTRAT
    Dim nodoTRAP
    Dim nodelistatp As System.Xml.XmlNodeList
    Dim nodotp As System.Xml.XmlNode
    Dim nodelistatt As System.Xml.XmlNodeList
    Dim nodott As System.Xml.XmlNode
    Dim nodelistat2 As System.Xml.XmlNodeList
    Dim nodot2 As System.Xml.XmlNode
    Dim nodelistatp2 As System.Xml.XmlNodeList
    Dim nodotp2 As System.Xml.XmlNode
    Dim nodelistatt2 As System.Xml.XmlNodeList
    Dim nodott2 As System.Xml.XmlNode
    Dim nodelistaP As System.Xml.XmlNodeList
    Dim nodoP As System.Xml.XmlNode
    Dim nodelista2P As System.Xml.XmlNodeList
    Dim nodo2P As System.Xml.XmlNode
    Dim nodelista3P As System.Xml.XmlNodeList
    Dim nodo3P As System.Xml.XmlNode
    ''' <summary>
    ''' Starts at 0 for each new form, and any count kept in it persists across calls on that
    ''' instance.
    ''' </summary>
    Dim cuentabuenos = 0
    Dim ElCifEmpresa
    Dim ElDNI
    Dim ELMail
    Dim ElNombre
    Dim ELMes
    Dim ElAno
    Dim nombreMes
    Dim nombrecli

    ''' <summary>
    ''' Field initializers such as the two connections have already run when InitializeComponent is
    ''' called here.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base form's Dispose run even if disposing the container throws.
        Try
            ' The container is disposed only on an explicit Dispose and only when it exists; on
            ' the finalizer path, where disposing is False, managed components are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
