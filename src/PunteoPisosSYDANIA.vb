' Declares the Windows Forms designer's controls for this form (labels, combo boxes, data grids,
' panels, picture boxes, a button and a BackgroundWorker) along with form-level state: two SQL
' Server connections, year and month values, several untyped values, two checkbox grid columns and
' a DataTable. The constructor calls InitializeComponent, and Dispose releases the component
' container before the base form.
Imports System.ComponentModel
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class PunteoPisosSYDANIA
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label13 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox2del As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBox3emp As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents wrk As System.ComponentModel.BackgroundWorker
    Friend WithEvents DataGridView2sinc As DataGridView
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label12 As Label
    Friend WithEvents DataGridView3sina As DataGridView
    Friend WithEvents Panel6 As Panel
    Friend WithEvents DataGridView1fac As DataGridView
    Friend WithEvents Panel8 As Panel
    Friend WithEvents DataGridView4Bloq As DataGridView
    Friend WithEvents Panel7 As Panel
    Friend WithEvents PictureBox4PREP As PictureBox
    Friend WithEvents PictureBox3PREP As PictureBox
    Friend WithEvents DataGridView1sinbl As DataGridView
    Friend WithEvents Label14 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox

    ''' <summary>
    ''' Both connections are only constructed here, once per form instance, from the connection
    ''' strings held in AsignacionVariables; creating a SqlConnection does not open it.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)

    Dim ANNO = ""
    Dim MES = ""

    ''' <summary>
    ''' Fields declared without an As clause are typed Object, so they take any value assigned to
    ''' them later.
    ''' </summary>
    Dim CadenaSP
    Dim CadenaSIN
    Dim CadenaCliPTTI


    ''' <summary>
    ''' Each column object is created once per form, and a DataGridView column can belong to only
    ''' one grid at a time.
    ''' </summary>
    Dim celda As New DataGridViewCheckBoxColumn

    Dim celdafb As New DataGridViewCheckBoxColumn


    Dim LosdiasDelMes
    Dim valorEmpresptti
    Dim valorCentrptt

    Dim dtLimpia As New DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Finally makes MyBase.Dispose run even if disposing the components throws, and the
        ' Nothing check covers the case where no component container was ever created.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
