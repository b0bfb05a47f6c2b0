' Declares part of a Windows Forms form class. The form frees its designer components when
' disposed and keeps per-instance state used across its methods: date and text strings, counters,
' three data tables and a SQL connection.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.Marshal
Imports System.Windows.Forms.AxHost
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Imports VB = Microsoft.VisualBasic
Imports System.IO.File

Imports System.Net.Mail
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports Newtonsoft
Imports System.Net.Http.Headers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class verfirmavb
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose, where disposing is True, and
            ' only when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim FechaSalida4 As String
    Dim FechaSalida2B As String
    Dim FechaSalida3B As String
    Dim cadenack2 As String
    Dim cadenack3 As String
    Dim cadenaCHEK As String
    Dim CADENAUNION As String
    Dim CADENA1VF As String
    Dim pos = 1
    Dim cuantos = 0
    ''' <summary>
    ''' These DataTables are created with the form, so they start empty rather than Nothing.
    ''' </summary>
    Dim dt6X As New System.Data.DataTable
    Dim dt4b2 As New System.Data.DataTable
    Dim dtLimpia2 As New System.Data.DataTable
    ''' <summary>
    ''' Fields declared with no type and no initializer are Object and start as Nothing.
    ''' </summary>
    Dim VerLaFirma
    Dim ENVIADOS = 0
    Dim mailcliente
    Dim mailempresa
    Dim mailcentro
    Dim hoy
    Dim mailenvio
    Dim mailenvio2
    Dim mailenvio3
    Dim CadenaSub
    Dim CadenaSub2
    Dim Cadenacostes
    Dim posi1 As Integer = 0

    ''' <summary>
    ''' The connection is built while the form is being constructed, so CadenaConexionPrivavia must
    ''' hold a valid string before any instance is created.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Dim VarParte = ""
    Dim VarID = ""
    Dim VarFirmasE
    Dim VarFirmasS
    Dim valorCentVF
    Dim valoremprVF
    Dim VarFirmasT = 0
    Dim laborx
    Dim laborx2
    Dim cadtrab

    ''' <summary>
    ''' Field initializers, including the SqlConnection, have already run by the time
    ''' InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
