' A progress window for sending course diplomas: its Load handler calls DipPisos on the UI thread
' and then resets the cursor, and its single button closes the form. Each instance holds its own
' connection plus a string, a table and a numeric field that other methods of the class can share.
' Of the three progress bars, two are visible, and they sit above a hidden grid.
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EnviadoDiplomas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A new connection is built for each instance of this form, and it is not opened here.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Dim FechaCurso As String
    Dim dtLimpia As New DataTable
    Dim DplomasCrados = 0

    ''' <summary>
    ''' Field initializers, including the connection, run before this body, and InitializeComponent
    ''' must run before any control is touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form invalida a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even when disposing the components throws.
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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EnviadoDiplomas))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBarevsip = New System.Windows.Forms.ProgressBar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DataGridEnvDip = New System.Windows.Forms.DataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        CType(Me.DataGridEnvDip, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(22, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(375, 29)
        Me.Label1.TabIndex = 340
        Me.Label1.Text = "Enviando diplomas cursos PRL"
        '
        'ProgressBarevsip
        '
        Me.ProgressBarevsip.Location = New System.Drawing.Point(27, 108)
        Me.ProgressBarevsip.Name = "ProgressBarevsip"
        Me.ProgressBarevsip.Size = New System.Drawing.Size(578, 10)
        Me.ProgressBarevsip.TabIndex = 363
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(23, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 20)
        Me.Label4.TabIndex = 364
        Me.Label4.Text = "Progreso pisos"
        '
        'DataGridEnvDip
        '
        Me.DataGridEnvDip.AllowUserToAddRows = False
        Me.DataGridEnvDip.AllowUserToDeleteRows = False
        Me.DataGridEnvDip.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridEnvDip.Location = New System.Drawing.Point(36, 234)
        Me.DataGridEnvDip.Name = "DataGridEnvDip"
        Me.DataGridEnvDip.ReadOnly = True
        Me.DataGridEnvDip.Size = New System.Drawing.Size(506, 29)
        Me.DataGridEnvDip.TabIndex = 365
        Me.DataGridEnvDip.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(414, 28)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(103, 27)
        Me.Button1.TabIndex = 366
        Me.Button1.Text = "SALIR"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(23, 121)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(186, 20)
        Me.Label2.TabIndex = 368
        Me.Label2.Text = "Progreso restauracion"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(27, 144)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(578, 10)
        Me.ProgressBar1.TabIndex = 367
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3.Location = New System.Drawing.Point(32, 176)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(139, 20)
        Me.Label3.TabIndex = 370
        Me.Label3.Text = "Progreso oficina"
        Me.Label3.Visible = False
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(36, 199)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(299, 10)
        Me.ProgressBar2.TabIndex = 369
        Me.ProgressBar2.Visible = False
        '
        'EnviadoDiplomas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(648, 307)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ProgressBar2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.DataGridEnvDip)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ProgressBarevsip)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EnviadoDiplomas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enviado Diplomas"
        CType(Me.DataGridEnvDip, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBarevsip As System.Windows.Forms.ProgressBar
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DataGridEnvDip As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' WithEvents is what lets Button1_Click attach through its Handles clause.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Dispose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Async without any Await runs synchronously on the UI thread. Load fires before the form is
    ''' first shown, so the window stays hidden until DipPisos returns.
    ''' </summary>
    Private Async Sub EnviadoDiplomas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DipPisos()
        ' Pumps queued window messages so that pending repaints happen before the cursor is reset.
        My.Application.DoEvents()
        ' Restores the normal pointer once all the sending has finished.
        Cursor = Cursors.Default
    End Sub

End Class
