Imports System.Data.SqlClient
Imports System.Threading
Imports System.Data
Imports Newtonsoft.Json
Imports System.Net.Http
Imports Newtonsoft.Json.Linq
Imports iTextSharp.text
Imports System.Deployment.Application

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AgendaV2
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents Panel11 As Panel
    Friend WithEvents Panel12 As Panel
    Friend WithEvents CheckBoxSegManoAG As CheckBox
    Friend WithEvents CheckBoxnuevoAG As CheckBox
    Friend WithEvents CheckBoxcurso As CheckBox
    Friend WithEvents Label41 As Label
    Friend WithEvents ComboBoxDelSel As ComboBox
    Friend WithEvents Label42 As Label
    Friend WithEvents ComboBoxdelunf As ComboBox
    Friend WithEvents CheckBoxfp As CheckBox
    Friend WithEvents ButtonNuevGes As Button

    ''' <summary>
    ''' Fields declared without As are Object. Every use of them is late-bound, which only compiles
    ''' with Option Strict Off, so a wrong type shows up as a run-time error rather than a build
    ''' error. Dim at class level makes them Private to AgendaV2 and its partial parts.
    ''' </summary>
    Dim USUARIOTXTg, USUARIOTXT2g
    Dim vardestino
    Dim estadoag

    Dim elidAG1 As listavvr
    Dim elidAG2 As listavvr
    Dim varagempresau, varagempresa2

End Class
