<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VerImagenInci
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VerImagenInci))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.PictureBox2NPI = New System.Windows.Forms.PictureBox()
        Me.PictureBox1pago = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2NPI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1pago, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.PictureBox2NPI)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 530)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(647, 44)
        Me.Panel1.TabIndex = 3
        '
        'PictureBox2NPI
        '
        Me.PictureBox2NPI.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox2NPI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2NPI.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox2NPI.Location = New System.Drawing.Point(547, 0)
        Me.PictureBox2NPI.Name = "PictureBox2NPI"
        Me.PictureBox2NPI.Size = New System.Drawing.Size(100, 44)
        Me.PictureBox2NPI.TabIndex = 172
        Me.PictureBox2NPI.TabStop = False
        '
        'PictureBox1pago
        '
        Me.PictureBox1pago.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1pago.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1pago.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1pago.Name = "PictureBox1pago"
        Me.PictureBox1pago.Size = New System.Drawing.Size(647, 574)
        Me.PictureBox1pago.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1pago.TabIndex = 4
        Me.PictureBox1pago.TabStop = False
        Me.PictureBox1pago.WaitOnLoad = True
        '
        'VerImagenInci
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(647, 574)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PictureBox1pago)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "VerImagenInci"
        Me.Text = "Ver Incidencia"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox2NPI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1pago, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox2NPI As PictureBox
    Friend WithEvents PictureBox1pago As PictureBox
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
End Class
