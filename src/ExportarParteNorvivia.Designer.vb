<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportarParteNorvivia
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportarParteNorvivia))
        Me.CheckBox6CPRIU = New System.Windows.Forms.CheckBox()
        Me.CheckBox5CPRIU = New System.Windows.Forms.CheckBox()
        Me.CheckBox4CPRIU = New System.Windows.Forms.CheckBox()
        Me.CheckBox3CPRIU = New System.Windows.Forms.CheckBox()
        Me.CheckBox2CPRIU = New System.Windows.Forms.CheckBox()
        Me.CheckBox1CPRIU = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ProgressBar1CPRIU = New System.Windows.Forms.ProgressBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimePicker1CPRIU = New System.Windows.Forms.DateTimePicker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1CPRIU = New System.Windows.Forms.Button()
        Me.Button4CPRIU = New System.Windows.Forms.Button()
        Me.ComboBox6CPRIU = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DataGridView3CPRIU = New System.Windows.Forms.DataGridView()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.ComboBox1CPRIU = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBox7CPRIU = New System.Windows.Forms.CheckBox()
        Me.CheckBox8CPRIU = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView3CPRIU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckBox6CPRIU
        '
        Me.CheckBox6CPRIU.AutoSize = True
        Me.CheckBox6CPRIU.Location = New System.Drawing.Point(275, 167)
        Me.CheckBox6CPRIU.Name = "CheckBox6CPRIU"
        Me.CheckBox6CPRIU.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox6CPRIU.TabIndex = 184
        Me.CheckBox6CPRIU.Text = "MARMITON"
        Me.CheckBox6CPRIU.UseVisualStyleBackColor = True
        '
        'CheckBox5CPRIU
        '
        Me.CheckBox5CPRIU.AutoSize = True
        Me.CheckBox5CPRIU.Location = New System.Drawing.Point(275, 148)
        Me.CheckBox5CPRIU.Name = "CheckBox5CPRIU"
        Me.CheckBox5CPRIU.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox5CPRIU.TabIndex = 183
        Me.CheckBox5CPRIU.Text = "2 COCINA"
        Me.CheckBox5CPRIU.UseVisualStyleBackColor = True
        '
        'CheckBox4CPRIU
        '
        Me.CheckBox4CPRIU.AutoSize = True
        Me.CheckBox4CPRIU.Location = New System.Drawing.Point(275, 91)
        Me.CheckBox4CPRIU.Name = "CheckBox4CPRIU"
        Me.CheckBox4CPRIU.Size = New System.Drawing.Size(90, 17)
        Me.CheckBox4CPRIU.TabIndex = 182
        Me.CheckBox4CPRIU.Text = "CAMARER@"
        Me.CheckBox4CPRIU.UseVisualStyleBackColor = True
        '
        'CheckBox3CPRIU
        '
        Me.CheckBox3CPRIU.AutoSize = True
        Me.CheckBox3CPRIU.Location = New System.Drawing.Point(275, 110)
        Me.CheckBox3CPRIU.Name = "CheckBox3CPRIU"
        Me.CheckBox3CPRIU.Size = New System.Drawing.Size(76, 17)
        Me.CheckBox3CPRIU.TabIndex = 181
        Me.CheckBox3CPRIU.Text = "2 MAITRE"
        Me.CheckBox3CPRIU.UseVisualStyleBackColor = True
        '
        'CheckBox2CPRIU
        '
        Me.CheckBox2CPRIU.AutoSize = True
        Me.CheckBox2CPRIU.Location = New System.Drawing.Point(275, 129)
        Me.CheckBox2CPRIU.Name = "CheckBox2CPRIU"
        Me.CheckBox2CPRIU.Size = New System.Drawing.Size(82, 17)
        Me.CheckBox2CPRIU.TabIndex = 180
        Me.CheckBox2CPRIU.Text = "COCINERO"
        Me.CheckBox2CPRIU.UseVisualStyleBackColor = True
        '
        'CheckBox1CPRIU
        '
        Me.CheckBox1CPRIU.AutoSize = True
        Me.CheckBox1CPRIU.Location = New System.Drawing.Point(275, 72)
        Me.CheckBox1CPRIU.Name = "CheckBox1CPRIU"
        Me.CheckBox1CPRIU.Size = New System.Drawing.Size(149, 17)
        Me.CheckBox1CPRIU.TabIndex = 179
        Me.CheckBox1CPRIU.Text = "AYUDANTE CAMARERO"
        Me.CheckBox1CPRIU.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(411, 268)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 16)
        Me.Label4.TabIndex = 177
        '
        'ProgressBar1CPRIU
        '
        Me.ProgressBar1CPRIU.Location = New System.Drawing.Point(31, 233)
        Me.ProgressBar1CPRIU.Name = "ProgressBar1CPRIU"
        Me.ProgressBar1CPRIU.Size = New System.Drawing.Size(491, 23)
        Me.ProgressBar1CPRIU.TabIndex = 176
        Me.ProgressBar1CPRIU.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(275, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 175
        Me.Label2.Text = "Categorias"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(56, 161)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 16)
        Me.Label1.TabIndex = 174
        Me.Label1.Text = "Fecha"
        '
        'DateTimePicker1CPRIU
        '
        Me.DateTimePicker1CPRIU.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1CPRIU.Location = New System.Drawing.Point(59, 180)
        Me.DateTimePicker1CPRIU.Name = "DateTimePicker1CPRIU"
        Me.DateTimePicker1CPRIU.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker1CPRIU.TabIndex = 173
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Button1CPRIU)
        Me.Panel1.Controls.Add(Me.Button4CPRIU)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 285)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(534, 38)
        Me.Panel1.TabIndex = 172
        '
        'Button1CPRIU
        '
        Me.Button1CPRIU.BackColor = System.Drawing.Color.YellowGreen
        Me.Button1CPRIU.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button1CPRIU.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1CPRIU.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button1CPRIU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1CPRIU.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1CPRIU.ForeColor = System.Drawing.Color.Black
        Me.Button1CPRIU.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1CPRIU.Location = New System.Drawing.Point(0, 0)
        Me.Button1CPRIU.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button1CPRIU.Name = "Button1CPRIU"
        Me.Button1CPRIU.Size = New System.Drawing.Size(172, 38)
        Me.Button1CPRIU.TabIndex = 45
        Me.Button1CPRIU.Text = "CREAR EXCEL"
        Me.Button1CPRIU.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1CPRIU.UseVisualStyleBackColor = False
        '
        'Button4CPRIU
        '
        Me.Button4CPRIU.BackColor = System.Drawing.Color.LightGray
        Me.Button4CPRIU.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button4CPRIU.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4CPRIU.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button4CPRIU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4CPRIU.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4CPRIU.ForeColor = System.Drawing.Color.Black
        Me.Button4CPRIU.Location = New System.Drawing.Point(428, 0)
        Me.Button4CPRIU.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button4CPRIU.Name = "Button4CPRIU"
        Me.Button4CPRIU.Size = New System.Drawing.Size(106, 38)
        Me.Button4CPRIU.TabIndex = 43
        Me.Button4CPRIU.Text = "SALIR"
        Me.Button4CPRIU.UseVisualStyleBackColor = False
        '
        'ComboBox6CPRIU
        '
        Me.ComboBox6CPRIU.FormattingEnabled = True
        Me.ComboBox6CPRIU.Items.AddRange(New Object() {"Restauracion", "Cocina", "PisosETT", "PisosNH", "PisosPP", "RRHH"})
        Me.ComboBox6CPRIU.Location = New System.Drawing.Point(59, 82)
        Me.ComboBox6CPRIU.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox6CPRIU.Name = "ComboBox6CPRIU"
        Me.ComboBox6CPRIU.Size = New System.Drawing.Size(138, 21)
        Me.ComboBox6CPRIU.TabIndex = 169
        Me.ComboBox6CPRIU.Text = "Restauracion"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(56, 62)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(98, 16)
        Me.Label21.TabIndex = 170
        Me.Label21.Text = "Departamento"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(14, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(440, 43)
        Me.Label13.TabIndex = 168
        Me.Label13.Text = "Crear parte de trabajo de NORVIVIA"
        '
        'DataGridView3CPRIU
        '
        Me.DataGridView3CPRIU.AllowUserToAddRows = False
        Me.DataGridView3CPRIU.AllowUserToDeleteRows = False
        Me.DataGridView3CPRIU.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3CPRIU.Location = New System.Drawing.Point(503, 12)
        Me.DataGridView3CPRIU.Name = "DataGridView3CPRIU"
        Me.DataGridView3CPRIU.ReadOnly = True
        Me.DataGridView3CPRIU.Size = New System.Drawing.Size(10, 12)
        Me.DataGridView3CPRIU.TabIndex = 185
        Me.DataGridView3CPRIU.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.norvivia
        Me.PictureBox1.Location = New System.Drawing.Point(478, 124)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(35, 27)
        Me.PictureBox1.TabIndex = 178
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = My.Resources.Resources.R_Y_G21
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox3.Location = New System.Drawing.Point(449, 55)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(64, 63)
        Me.PictureBox3.TabIndex = 171
        Me.PictureBox3.TabStop = False
        '
        'ComboBox1CPRIU
        '
        Me.ComboBox1CPRIU.FormattingEnabled = True
        Me.ComboBox1CPRIU.Location = New System.Drawing.Point(59, 130)
        Me.ComboBox1CPRIU.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox1CPRIU.Name = "ComboBox1CPRIU"
        Me.ComboBox1CPRIU.Size = New System.Drawing.Size(138, 21)
        Me.ComboBox1CPRIU.TabIndex = 186
        Me.ComboBox1CPRIU.Text = "Selecciona uno"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(56, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 16)
        Me.Label3.TabIndex = 187
        Me.Label3.Text = "Subcliente"
        '
        'CheckBox7CPRIU
        '
        Me.CheckBox7CPRIU.AutoSize = True
        Me.CheckBox7CPRIU.Location = New System.Drawing.Point(275, 205)
        Me.CheckBox7CPRIU.Name = "CheckBox7CPRIU"
        Me.CheckBox7CPRIU.Size = New System.Drawing.Size(176, 17)
        Me.CheckBox7CPRIU.TabIndex = 189
        Me.CheckBox7CPRIU.Text = "+ AYUDANTE DE CAMARERO"
        Me.CheckBox7CPRIU.UseVisualStyleBackColor = True
        '
        'CheckBox8CPRIU
        '
        Me.CheckBox8CPRIU.AutoSize = True
        Me.CheckBox8CPRIU.Location = New System.Drawing.Point(275, 186)
        Me.CheckBox8CPRIU.Name = "CheckBox8CPRIU"
        Me.CheckBox8CPRIU.Size = New System.Drawing.Size(96, 17)
        Me.CheckBox8CPRIU.TabIndex = 188
        Me.CheckBox8CPRIU.Text = "+ CAMARERO"
        Me.CheckBox8CPRIU.UseVisualStyleBackColor = True
        '
        'ExportarParteNorvivia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.RosyBrown
        Me.ClientSize = New System.Drawing.Size(534, 323)
        Me.Controls.Add(Me.CheckBox7CPRIU)
        Me.Controls.Add(Me.CheckBox8CPRIU)
        Me.Controls.Add(Me.ComboBox1CPRIU)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DataGridView3CPRIU)
        Me.Controls.Add(Me.CheckBox6CPRIU)
        Me.Controls.Add(Me.CheckBox5CPRIU)
        Me.Controls.Add(Me.CheckBox4CPRIU)
        Me.Controls.Add(Me.CheckBox3CPRIU)
        Me.Controls.Add(Me.CheckBox2CPRIU)
        Me.Controls.Add(Me.CheckBox1CPRIU)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ProgressBar1CPRIU)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DateTimePicker1CPRIU)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.ComboBox6CPRIU)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label13)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ExportarParteNorvivia"
        Me.Text = "Exportar Parte Norvivia"
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataGridView3CPRIU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CheckBox6CPRIU As CheckBox
    Friend WithEvents CheckBox5CPRIU As CheckBox
    Friend WithEvents CheckBox4CPRIU As CheckBox
    Friend WithEvents CheckBox3CPRIU As CheckBox
    Friend WithEvents CheckBox2CPRIU As CheckBox
    Friend WithEvents CheckBox1CPRIU As CheckBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ProgressBar1CPRIU As ProgressBar
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents DateTimePicker1CPRIU As DateTimePicker
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Button1CPRIU As Button
    Friend WithEvents Button4CPRIU As Button
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents ComboBox6CPRIU As ComboBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents DataGridView3CPRIU As DataGridView
    Friend WithEvents ComboBox1CPRIU As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents CheckBox7CPRIU As CheckBox
    Friend WithEvents CheckBox8CPRIU As CheckBox
End Class
