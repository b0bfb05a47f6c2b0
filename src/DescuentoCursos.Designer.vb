<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DescuentoCursos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DescuentoCursos))
        Me.TextBox1dtocur = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox2dtocur = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox3dtocur = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox4dtocur = New System.Windows.Forms.TextBox()
        Me.PictureBox7dtocur = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox7dtocur, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBox1dtocur
        '
        Me.TextBox1dtocur.Location = New System.Drawing.Point(86, 26)
        Me.TextBox1dtocur.Name = "TextBox1dtocur"
        Me.TextBox1dtocur.Size = New System.Drawing.Size(37, 20)
        Me.TextBox1dtocur.TabIndex = 0
        Me.TextBox1dtocur.Text = "0"
        Me.TextBox1dtocur.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Descuento"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(123, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(15, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "%"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(151, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Precio actual"
        '
        'TextBox2dtocur
        '
        Me.TextBox2dtocur.Enabled = False
        Me.TextBox2dtocur.Location = New System.Drawing.Point(226, 26)
        Me.TextBox2dtocur.Name = "TextBox2dtocur"
        Me.TextBox2dtocur.Size = New System.Drawing.Size(54, 20)
        Me.TextBox2dtocur.TabIndex = 3
        Me.TextBox2dtocur.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(301, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Precio Final"
        '
        'TextBox3dtocur
        '
        Me.TextBox3dtocur.Enabled = False
        Me.TextBox3dtocur.Location = New System.Drawing.Point(369, 26)
        Me.TextBox3dtocur.Name = "TextBox3dtocur"
        Me.TextBox3dtocur.Size = New System.Drawing.Size(50, 20)
        Me.TextBox3dtocur.TabIndex = 5
        Me.TextBox3dtocur.Text = "0"
        Me.TextBox3dtocur.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(21, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Observación"
        '
        'TextBox4dtocur
        '
        Me.TextBox4dtocur.Location = New System.Drawing.Point(94, 59)
        Me.TextBox4dtocur.Multiline = True
        Me.TextBox4dtocur.Name = "TextBox4dtocur"
        Me.TextBox4dtocur.Size = New System.Drawing.Size(325, 33)
        Me.TextBox4dtocur.TabIndex = 7
        '
        'PictureBox7dtocur
        '
        Me.PictureBox7dtocur.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox7dtocur.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox7dtocur.Location = New System.Drawing.Point(316, 108)
        Me.PictureBox7dtocur.Name = "PictureBox7dtocur"
        Me.PictureBox7dtocur.Size = New System.Drawing.Size(103, 35)
        Me.PictureBox7dtocur.TabIndex = 125
        Me.PictureBox7dtocur.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.BTNNEGROCALCULAR
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(436, 26)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(72, 20)
        Me.PictureBox1.TabIndex = 126
        Me.PictureBox1.TabStop = False
        '
        'DescuentoCursos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(614, 155)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox7dtocur)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox4dtocur)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox3dtocur)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox2dtocur)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1dtocur)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DescuentoCursos"
        Me.Text = "Descuento Cursos"
        CType(Me.PictureBox7dtocur, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextBox1dtocur As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox2dtocur As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox3dtocur As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBox4dtocur As TextBox
    Friend WithEvents PictureBox7dtocur As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
End Class
