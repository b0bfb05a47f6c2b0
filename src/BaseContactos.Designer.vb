<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseContactos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaseContactos))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBox5bc = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox4bc = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox3bc = New System.Windows.Forms.TextBox()
        Me.TextBox2bc = New System.Windows.Forms.TextBox()
        Me.TextBox1bc = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button1VPETTSCbc = New System.Windows.Forms.Button()
        Me.TextBox6bc = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox7bc = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox8bc = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox9bc = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.DataGridView1bc = New System.Windows.Forms.DataGridView()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1bc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.logoscon_R_y_G
        Me.PictureBox1.InitialImage = My.Resources.Resources.logoscon_R_y_G
        Me.PictureBox1.Location = New System.Drawing.Point(1028, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(176, 73)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 122
        Me.PictureBox1.TabStop = False
        '
        'TextBox5bc
        '
        Me.TextBox5bc.Location = New System.Drawing.Point(16, 191)
        Me.TextBox5bc.Multiline = True
        Me.TextBox5bc.Name = "TextBox5bc"
        Me.TextBox5bc.Size = New System.Drawing.Size(894, 59)
        Me.TextBox5bc.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(13, 173)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 15)
        Me.Label8.TabIndex = 119
        Me.Label8.Text = "Observaciones"
        '
        'TextBox4bc
        '
        Me.TextBox4bc.Location = New System.Drawing.Point(611, 78)
        Me.TextBox4bc.Name = "TextBox4bc"
        Me.TextBox4bc.Size = New System.Drawing.Size(177, 20)
        Me.TextBox4bc.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(608, 60)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 15)
        Me.Label7.TabIndex = 117
        Me.Label7.Text = "Categoría "
        '
        'TextBox3bc
        '
        Me.TextBox3bc.Location = New System.Drawing.Point(480, 139)
        Me.TextBox3bc.Name = "TextBox3bc"
        Me.TextBox3bc.Size = New System.Drawing.Size(299, 20)
        Me.TextBox3bc.TabIndex = 7
        '
        'TextBox2bc
        '
        Me.TextBox2bc.Location = New System.Drawing.Point(16, 139)
        Me.TextBox2bc.Name = "TextBox2bc"
        Me.TextBox2bc.Size = New System.Drawing.Size(299, 20)
        Me.TextBox2bc.TabIndex = 5
        '
        'TextBox1bc
        '
        Me.TextBox1bc.Location = New System.Drawing.Point(16, 78)
        Me.TextBox1bc.Name = "TextBox1bc"
        Me.TextBox1bc.Size = New System.Drawing.Size(238, 20)
        Me.TextBox1bc.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 15)
        Me.Label4.TabIndex = 109
        Me.Label4.Text = "Cliente"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(477, 121)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 15)
        Me.Label3.TabIndex = 108
        Me.Label3.Text = "Correo electronico"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(170, 24)
        Me.Label2.TabIndex = 105
        Me.Label2.Text = "Nuevo contacto"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 15)
        Me.Label5.TabIndex = 87
        Me.Label5.Text = "Pesona contacto"
        '
        'Button1VPETTSCbc
        '
        Me.Button1VPETTSCbc.BackColor = System.Drawing.Color.Transparent
        Me.Button1VPETTSCbc.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.Button1VPETTSCbc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1VPETTSCbc.FlatAppearance.BorderSize = 0
        Me.Button1VPETTSCbc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1VPETTSCbc.Location = New System.Drawing.Point(954, 215)
        Me.Button1VPETTSCbc.Name = "Button1VPETTSCbc"
        Me.Button1VPETTSCbc.Size = New System.Drawing.Size(100, 35)
        Me.Button1VPETTSCbc.TabIndex = 10
        Me.Button1VPETTSCbc.UseVisualStyleBackColor = False
        '
        'TextBox6bc
        '
        Me.TextBox6bc.Location = New System.Drawing.Point(272, 78)
        Me.TextBox6bc.Name = "TextBox6bc"
        Me.TextBox6bc.Size = New System.Drawing.Size(320, 20)
        Me.TextBox6bc.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(269, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 15)
        Me.Label1.TabIndex = 125
        Me.Label1.Text = "Dirección"
        '
        'TextBox7bc
        '
        Me.TextBox7bc.Location = New System.Drawing.Point(806, 79)
        Me.TextBox7bc.Name = "TextBox7bc"
        Me.TextBox7bc.Size = New System.Drawing.Size(104, 20)
        Me.TextBox7bc.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(803, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 15)
        Me.Label6.TabIndex = 127
        Me.Label6.Text = "Telefono cliente"
        '
        'TextBox8bc
        '
        Me.TextBox8bc.Location = New System.Drawing.Point(339, 138)
        Me.TextBox8bc.Name = "TextBox8bc"
        Me.TextBox8bc.Size = New System.Drawing.Size(118, 20)
        Me.TextBox8bc.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(336, 121)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 15)
        Me.Label9.TabIndex = 129
        Me.Label9.Text = "Cargo"
        '
        'TextBox9bc
        '
        Me.TextBox9bc.Location = New System.Drawing.Point(806, 139)
        Me.TextBox9bc.Name = "TextBox9bc"
        Me.TextBox9bc.Size = New System.Drawing.Size(104, 20)
        Me.TextBox9bc.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(803, 120)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 15)
        Me.Label10.TabIndex = 131
        Me.Label10.Text = "Telefono contacto"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(1104, 111)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 35)
        Me.Button1.TabIndex = 133
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'DataGridView1bc
        '
        Me.DataGridView1bc.AllowUserToAddRows = False
        Me.DataGridView1bc.AllowUserToDeleteRows = False
        Me.DataGridView1bc.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1bc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1bc.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DataGridView1bc.EnableHeadersVisualStyles = False
        Me.DataGridView1bc.Location = New System.Drawing.Point(0, 290)
        Me.DataGridView1bc.Name = "DataGridView1bc"
        Me.DataGridView1bc.RowHeadersVisible = False
        Me.DataGridView1bc.RowHeadersWidth = 4
        Me.DataGridView1bc.Size = New System.Drawing.Size(1231, 318)
        Me.DataGridView1bc.TabIndex = 324
        '
        'BaseContactos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1231, 608)
        Me.Controls.Add(Me.DataGridView1bc)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox9bc)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBox8bc)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBox7bc)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox6bc)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1VPETTSCbc)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TextBox5bc)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox1bc)
        Me.Controls.Add(Me.TextBox4bc)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBox3bc)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox2bc)
        Me.Controls.Add(Me.Label5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BaseContactos"
        Me.Text = "Base de Contactos"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1bc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents TextBox5bc As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox4bc As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox3bc As TextBox
    Friend WithEvents TextBox2bc As TextBox
    Friend WithEvents TextBox1bc As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Button1VPETTSCbc As Button
    Friend WithEvents TextBox6bc As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox7bc As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBox8bc As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBox9bc As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents DataGridView1bc As DataGridView
End Class
