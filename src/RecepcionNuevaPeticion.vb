' Declares the controls of a Windows Forms form, plus form-level values that persist between its
' event handlers for as long as the form instance lives. Control fields are created and laid out
' by the designer part of the class, while the plain fields start at their defaults until other
' code assigns them.
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RecepcionNuevaPeticion
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes each control reachable from any code in the same assembly. WithEvents means
    ''' that assigning a new control to the field moves any Handles-bound event handlers to that
    ''' control.
    ''' </summary>
    Friend WithEvents Label15 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label14 As Label
    Friend WithEvents TextBox5RNPE As TextBox
    Friend WithEvents TextBox4RNPE As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents ComboBox4RNPE As ComboBox
    Friend WithEvents TextBox1RNPE As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents CheckBox2RNPE As CheckBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents TextBox2RNPE As TextBox
    Friend WithEvents MaskedTextBox2RNPE As MaskedTextBox
    Friend WithEvents MaskedTextBox1RNPE As MaskedTextBox
    Friend WithEvents DateTimePicker2RNPE As DateTimePicker
    Friend WithEvents DateTimePicker1RNPE As DateTimePicker
    Friend WithEvents CantidadRNPE As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBox10RNPE As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox9RNPE As TextBox
    Friend WithEvents Labelproy As Label
    Friend WithEvents TextBoxproyRNPE As TextBox
    Friend WithEvents CheckBoxGuardiaNPC As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ComboBox3RNPE As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBox11RNPE As TextBox
    Friend WithEvents TextBox8RNPE As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox16RNPE As TextBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel7susPC As Panel
    Friend WithEvents Label34 As Label
    Friend WithEvents TextBox4sus As TextBox
    Friend WithEvents Label35 As Label
    Friend WithEvents TextBox3sus As TextBox
    Friend WithEvents Label36 As Label
    Friend WithEvents TextBox1sus As TextBox
    Friend WithEvents Label37 As Label
    Friend WithEvents TextBox2sus As TextBox
    Friend WithEvents ListBoxempguvGC As ListBox
    Friend WithEvents ComboBox2RNPEx As ComboBox
    Friend WithEvents Panel11 As Panel

    ''' <summary>
    ''' Dim at class level makes these fields Private. A single As clause types every name in the
    ''' list, so all four of these are String and all four below are Integer, starting at 0.
    ''' </summary>
    Dim FechaSalida2, FechaSalida3, FechaSalida2B, FechaSalida3B As String
    Dim nuevaIDP, nuevaID, SUMA, SUMA2 As Integer

    Dim nuevaIDX As Integer

    ''' <summary>
    ''' Fields typed Object start as Nothing and accept values of any type, so code that reads them
    ''' must allow for Nothing.
    ''' </summary>
    Dim HorasDiaCalculo As Object
    ''' <summary>
    ''' Holds DateTime.MinValue until it is assigned.
    ''' </summary>
    Private FECHASERVER As DateTime
    Dim VarHABITAOHORAS As Object

    Dim nuevaIDXt As Object
    Dim nuevaIDpt As Object

    Dim PCPetiCli As Object
    Dim nuevaIDP2 As Object
    Dim elidNPC As listavvr
    Dim valorEmpresacpcl As Object
    Dim valorCentroCPcl As Object

End Class
