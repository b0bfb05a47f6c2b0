' Declares the fields of a designer-generated partial Windows Forms class: the form's controls and
' a few untyped values shared across its methods. The controls include one tab control with three
' pages, date pickers, masked inputs, combo boxes, a data grid and a picture box. No logic runs
' here. The fields only give the class's methods shared names to read and write.
Imports System.Data.SqlClient
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AgendaCitas
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets the class's methods attach handlers to these controls through Handles
    ''' clauses. Friend exposes each control to other code in the same assembly.
    ''' </summary>
    Friend WithEvents Label44 As Label
    Friend WithEvents LbFechaSel As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Labelhoyfecha As Label
    Friend WithEvents Panel1 As Panel
    ''' <summary>
    ''' Its three pages, declared below, each gather their own set of inputs and a button.
    ''' </summary>
    Friend WithEvents TabControlCita As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TextBoxncasunt As TextBox
    Friend WithEvents TextBoxnctra As TextBox
    Friend WithEvents TextBoxNOMTRA As TextBox
    Friend WithEvents Label55 As Label
    Friend WithEvents Buttonncgua As Button
    Friend WithEvents Label45 As Label
    Friend WithEvents ListBox1ag As ListBox
    Friend WithEvents DateTimePickerfcitanueva As DateTimePicker
    Friend WithEvents Label46 As Label
    Friend WithEvents Label53 As Label
    Friend WithEvents Label54 As Label
    Friend WithEvents MaskedTextBoxnchora As MaskedTextBox
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents Button5 As Button
    Friend WithEvents Label57 As Label
    Friend WithEvents DateTimePickercbct As DateTimePicker
    Friend WithEvents Label58 As Label
    Friend WithEvents Label60 As Label
    Friend WithEvents MaskedTextBoxcbct As MaskedTextBox
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents Button6 As Button
    Friend WithEvents TextBoxobservaag As TextBox
    Friend WithEvents Label56 As Label
    Friend WithEvents Label59 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents ComboBoxempnc As ComboBox
    Friend WithEvents LabelHDisp As Label
    Friend WithEvents Label62 As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents LabelCitaSeleccb As Label
    Friend WithEvents Label63 As Label
    Friend WithEvents LabelCitaSeleccb2 As Label
    Friend WithEvents Label65 As Label
    Friend WithEvents Labelagimageng As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents PictureBoxagg As PictureBox
    Friend WithEvents Label64 As Label
    Friend WithEvents MaskedTextBoxnchoraf As MaskedTextBox
    Friend WithEvents DataGridViewcitas As DataGridView
    Friend WithEvents Label66 As Label
    Friend WithEvents ComboBoxCTCentro As ComboBox

    ''' <summary>
    ''' With no As clause, these fields are Object values resolved late at run time. Each holds
    ''' Nothing until some method assigns it.
    ''' </summary>
    Dim FechaSalidaNC
    Dim NCvalorempresa
    Dim NCidtrabajador
    Dim valorEmpresaCT
    ' The date the calendar marks on opening, and the day last clicked in it.
    Dim PasarFechaCalendario
    Dim FechaSelecionada

End Class
