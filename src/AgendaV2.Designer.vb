Partial Class AgendaV2
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Private dtag As New System.Data.DataTable
    Private dtLimpia As New System.Data.DataTable
    Private dialogo As New OpenFileDialog
    Dim Botimg As New DataGridViewImageColumn
    Dim Botimg2 As New DataGridViewImageColumn
    Dim Bottar As New DataGridViewImageColumn
    Dim contaCOM2 = 0
    Dim contaCOM2d = 0
    Private vertodosag = ""

    Private dt52cxagc As New DataTable
    Dim ConexionPrivavia As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Private posi1 As Integer = 0
    Dim ENVIADOS = 0
    Dim IDPRENDAX2 = 0
    Dim IDTALLAX2 = 0
    Dim IDMARCAX2 = 0
    Dim IDSEXOX2 = 0
    Dim primercentroAG = 1
    Private IDMarcaAG = 1

End Class
