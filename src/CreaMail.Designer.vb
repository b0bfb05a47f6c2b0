Partial Class CreaMail
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CreaMail))
        Me.ComboBox6CREM = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ComboBox5CREM = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBox4CREM = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DateTimePicker1CREM = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1CREM = New System.Windows.Forms.Button()
        Me.Button4CREM = New System.Windows.Forms.Button()
        Me.TextBox2CREM = New System.Windows.Forms.TextBox()
        Me.TextBox1CREM = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox4CREM = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.CheckBox1CREM = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.CheckBox2CREM = New System.Windows.Forms.CheckBox()
        Me.CheckBox3CREM = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox1CREM = New System.Windows.Forms.ComboBox()
        Me.CheckBox4CREM = New System.Windows.Forms.CheckBox()
        Me.CheckBox5CREM = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DateTimePicker2CREM = New System.Windows.Forms.DateTimePicker()
        Me.PrintDialog2 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Button2CREM = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.PrintDialog3 = New System.Windows.Forms.PrintDialog()
        Me.PrintDialog4 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument4 = New System.Drawing.Printing.PrintDocument()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBox6CREM
        '
        Me.ComboBox6CREM.FormattingEnabled = True
        Me.ComboBox6CREM.Items.AddRange(New Object() {"Restauracion", "Cocina", "PisosETT", "PisosNH", "PisosPP", "PisosAD", "RRHH"})
        Me.ComboBox6CREM.Location = New System.Drawing.Point(355, 69)
        Me.ComboBox6CREM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox6CREM.Name = "ComboBox6CREM"
        Me.ComboBox6CREM.Size = New System.Drawing.Size(138, 21)
        Me.ComboBox6CREM.TabIndex = 87
        Me.ComboBox6CREM.Text = "Restauracion"
        Me.ComboBox6CREM.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(251, 69)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(98, 16)
        Me.Label21.TabIndex = 88
        Me.Label21.Text = "Departamento"
        Me.Label21.Visible = False
        '
        'ComboBox5CREM
        '
        Me.ComboBox5CREM.FormattingEnabled = True
        Me.ComboBox5CREM.Items.AddRange(New Object() {"Madrid", "Guadalajara", "Malaga", "Sevilla"})
        Me.ComboBox5CREM.Location = New System.Drawing.Point(96, 69)
        Me.ComboBox5CREM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5CREM.Name = "ComboBox5CREM"
        Me.ComboBox5CREM.Size = New System.Drawing.Size(138, 21)
        Me.ComboBox5CREM.TabIndex = 85
        Me.ComboBox5CREM.Text = "Madrid"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(10, 70)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 16)
        Me.Label18.TabIndex = 86
        Me.Label18.Text = "Delegación"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(3, -4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(433, 57)
        Me.Label13.TabIndex = 83
        Me.Label13.Text = "Crear parte de trabajo"
        '
        'ComboBox4CREM
        '
        Me.ComboBox4CREM.FormattingEnabled = True
        Me.ComboBox4CREM.Location = New System.Drawing.Point(10, 121)
        Me.ComboBox4CREM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox4CREM.Name = "ComboBox4CREM"
        Me.ComboBox4CREM.Size = New System.Drawing.Size(284, 21)
        Me.ComboBox4CREM.TabIndex = 77
        Me.ComboBox4CREM.Text = "Selecciona un cliente"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(7, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 16)
        Me.Label3.TabIndex = 80
        Me.Label3.Text = "CLIENTE"
        '
        'DateTimePicker1CREM
        '
        Me.DateTimePicker1CREM.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1CREM.Location = New System.Drawing.Point(375, 179)
        Me.DateTimePicker1CREM.Name = "DateTimePicker1CREM"
        Me.DateTimePicker1CREM.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker1CREM.TabIndex = 89
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(318, 183)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 16)
        Me.Label1.TabIndex = 90
        Me.Label1.Text = "FECHA"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Button1CREM)
        Me.Panel1.Controls.Add(Me.Button4CREM)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 441)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(771, 45)
        Me.Panel1.TabIndex = 91
        '
        'Button1CREM
        '
        Me.Button1CREM.BackColor = System.Drawing.Color.YellowGreen
        Me.Button1CREM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button1CREM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1CREM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1CREM.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1CREM.ForeColor = System.Drawing.Color.Black
        Me.Button1CREM.Location = New System.Drawing.Point(3, 0)
        Me.Button1CREM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button1CREM.Name = "Button1CREM"
        Me.Button1CREM.Size = New System.Drawing.Size(143, 45)
        Me.Button1CREM.TabIndex = 45
        Me.Button1CREM.Text = "CREAR PARTE"
        Me.Button1CREM.UseVisualStyleBackColor = False
        '
        'Button4CREM
        '
        Me.Button4CREM.BackColor = System.Drawing.Color.LightGray
        Me.Button4CREM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button4CREM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4CREM.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button4CREM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4CREM.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4CREM.ForeColor = System.Drawing.Color.Black
        Me.Button4CREM.Location = New System.Drawing.Point(665, 0)
        Me.Button4CREM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button4CREM.Name = "Button4CREM"
        Me.Button4CREM.Size = New System.Drawing.Size(106, 45)
        Me.Button4CREM.TabIndex = 43
        Me.Button4CREM.Text = "SALIR"
        Me.Button4CREM.UseVisualStyleBackColor = False
        '
        'TextBox2CREM
        '
        Me.TextBox2CREM.Location = New System.Drawing.Point(13, 391)
        Me.TextBox2CREM.Name = "TextBox2CREM"
        Me.TextBox2CREM.Size = New System.Drawing.Size(580, 20)
        Me.TextBox2CREM.TabIndex = 95
        '
        'TextBox1CREM
        '
        Me.TextBox1CREM.Location = New System.Drawing.Point(13, 349)
        Me.TextBox1CREM.Name = "TextBox1CREM"
        Me.TextBox1CREM.Size = New System.Drawing.Size(284, 20)
        Me.TextBox1CREM.TabIndex = 94
        Me.TextBox1CREM.Text = "Listado del personal"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 372)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 16)
        Me.Label5.TabIndex = 93
        Me.Label5.Text = "OBSERVACIONES"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 330)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 16)
        Me.Label4.TabIndex = 92
        Me.Label4.Text = "ASUNTO"
        '
        'TextBox4CREM
        '
        Me.TextBox4CREM.Location = New System.Drawing.Point(321, 349)
        Me.TextBox4CREM.Name = "TextBox4CREM"
        Me.TextBox4CREM.Size = New System.Drawing.Size(272, 20)
        Me.TextBox4CREM.TabIndex = 97
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(321, 330)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 16)
        Me.Label2.TabIndex = 96
        Me.Label2.Text = "A LA ATENCIÓN"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'CheckBox1CREM
        '
        Me.CheckBox1CREM.AutoSize = True
        Me.CheckBox1CREM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.CheckBox1CREM.Location = New System.Drawing.Point(13, 208)
        Me.CheckBox1CREM.Name = "CheckBox1CREM"
        Me.CheckBox1CREM.Size = New System.Drawing.Size(151, 20)
        Me.CheckBox1CREM.TabIndex = 99
        Me.CheckBox1CREM.Text = "Mostrar solo cliente"
        Me.CheckBox1CREM.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.logopegatina2
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Image = My.Resources.Resources.logopegatina2
        Me.PictureBox1.Location = New System.Drawing.Point(437, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(23, 21)
        Me.PictureBox1.TabIndex = 98
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = My.Resources.Resources.R_Y_G21
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox3.Location = New System.Drawing.Point(629, 236)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(122, 133)
        Me.PictureBox3.TabIndex = 84
        Me.PictureBox3.TabStop = False
        '
        'CheckBox2CREM
        '
        Me.CheckBox2CREM.AutoSize = True
        Me.CheckBox2CREM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.CheckBox2CREM.Location = New System.Drawing.Point(12, 156)
        Me.CheckBox2CREM.Name = "CheckBox2CREM"
        Me.CheckBox2CREM.Size = New System.Drawing.Size(180, 20)
        Me.CheckBox2CREM.TabIndex = 100
        Me.CheckBox2CREM.Text = "Separado por ubicacion"
        Me.CheckBox2CREM.UseVisualStyleBackColor = True
        '
        'CheckBox3CREM
        '
        Me.CheckBox3CREM.AutoSize = True
        Me.CheckBox3CREM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.CheckBox3CREM.Location = New System.Drawing.Point(12, 182)
        Me.CheckBox3CREM.Name = "CheckBox3CREM"
        Me.CheckBox3CREM.Size = New System.Drawing.Size(183, 20)
        Me.CheckBox3CREM.TabIndex = 101
        Me.CheckBox3CREM.Text = "Seleccionar ubicaciones"
        Me.CheckBox3CREM.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(321, 253)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 16)
        Me.Label6.TabIndex = 103
        Me.Label6.Text = "Peticion"
        '
        'ComboBox1CREM
        '
        Me.ComboBox1CREM.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ComboBox1CREM.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBox1CREM.FormattingEnabled = True
        Me.ComboBox1CREM.Location = New System.Drawing.Point(324, 273)
        Me.ComboBox1CREM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox1CREM.Name = "ComboBox1CREM"
        Me.ComboBox1CREM.Size = New System.Drawing.Size(272, 21)
        Me.ComboBox1CREM.TabIndex = 102
        '
        'CheckBox4CREM
        '
        Me.CheckBox4CREM.AutoSize = True
        Me.CheckBox4CREM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.CheckBox4CREM.Location = New System.Drawing.Point(324, 230)
        Me.CheckBox4CREM.Name = "CheckBox4CREM"
        Me.CheckBox4CREM.Size = New System.Drawing.Size(139, 20)
        Me.CheckBox4CREM.TabIndex = 104
        Me.CheckBox4CREM.Text = "Solo una peticion"
        Me.CheckBox4CREM.UseVisualStyleBackColor = True
        '
        'CheckBox5CREM
        '
        Me.CheckBox5CREM.AutoSize = True
        Me.CheckBox5CREM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.CheckBox5CREM.Location = New System.Drawing.Point(494, 179)
        Me.CheckBox5CREM.Name = "CheckBox5CREM"
        Me.CheckBox5CREM.Size = New System.Drawing.Size(96, 20)
        Me.CheckBox5CREM.TabIndex = 105
        Me.CheckBox5CREM.Text = "Varios dias"
        Me.CheckBox5CREM.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(602, 180)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 16)
        Me.Label7.TabIndex = 107
        Me.Label7.Text = "Hasta"
        Me.Label7.Visible = False
        '
        'DateTimePicker2CREM
        '
        Me.DateTimePicker2CREM.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2CREM.Location = New System.Drawing.Point(651, 179)
        Me.DateTimePicker2CREM.Name = "DateTimePicker2CREM"
        Me.DateTimePicker2CREM.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker2CREM.TabIndex = 106
        Me.DateTimePicker2CREM.Visible = False
        '
        'PrintDialog2
        '
        Me.PrintDialog2.UseEXDialog = True
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Location = New System.Drawing.Point(639, 9)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(112, 106)
        Me.PictureBox2.TabIndex = 109
        Me.PictureBox2.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImage = CType(resources.GetObject("PictureBox4.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4.Location = New System.Drawing.Point(532, 29)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(76, 61)
        Me.PictureBox4.TabIndex = 110
        Me.PictureBox4.TabStop = False
        '
        'Button2CREM
        '
        Me.Button2CREM.BackColor = System.Drawing.Color.Chocolate
        Me.Button2CREM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button2CREM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2CREM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2CREM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2CREM.ForeColor = System.Drawing.Color.Black
        Me.Button2CREM.Location = New System.Drawing.Point(321, 116)
        Me.Button2CREM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button2CREM.Name = "Button2CREM"
        Me.Button2CREM.Size = New System.Drawing.Size(272, 26)
        Me.Button2CREM.TabIndex = 46
        Me.Button2CREM.Text = "Selecciona Subcliente"
        Me.Button2CREM.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(12, 241)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 16)
        Me.Label8.TabIndex = 112
        Me.Label8.Text = "Orden"
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Checked = True
        Me.CheckBox6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6.Location = New System.Drawing.Point(13, 260)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(106, 17)
        Me.CheckBox6.TabIndex = 113
        Me.CheckBox6.Text = "Ubicacion y hora"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(13, 283)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(107, 17)
        Me.CheckBox7.TabIndex = 114
        Me.CheckBox7.Text = "Hora y trabajador"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(190, 211)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(90, 17)
        Me.CheckBox8.TabIndex = 115
        Me.CheckBox8.Text = "Con DNI/NIE"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'PrintDialog3
        '
        Me.PrintDialog3.UseEXDialog = True
        '
        'PrintDialog4
        '
        Me.PrintDialog4.UseEXDialog = True
        '
        'CreaMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 486)
        Me.Controls.Add(Me.CheckBox8)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Button2CREM)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.DateTimePicker2CREM)
        Me.Controls.Add(Me.CheckBox5CREM)
        Me.Controls.Add(Me.CheckBox4CREM)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ComboBox1CREM)
        Me.Controls.Add(Me.CheckBox3CREM)
        Me.Controls.Add(Me.CheckBox2CREM)
        Me.Controls.Add(Me.CheckBox1CREM)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TextBox4CREM)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox2CREM)
        Me.Controls.Add(Me.TextBox1CREM)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DateTimePicker1CREM)
        Me.Controls.Add(Me.ComboBox6CREM)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.ComboBox5CREM)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.ComboBox4CREM)
        Me.Controls.Add(Me.Label3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CreaMail"
        Me.Text = "Crear parte de trabajo"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBox6CREM As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ComboBox5CREM As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4CREM As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1CREM As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
