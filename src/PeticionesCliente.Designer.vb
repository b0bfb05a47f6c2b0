Partial Class PeticionesCliente
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PeticionesCliente))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button1NPC = New System.Windows.Forms.Button()
        Me.PictureBox3NPC = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3NPC = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox6NPC = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label23NPC = New System.Windows.Forms.Label()
        Me.Button3NPC = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox5NPC = New System.Windows.Forms.TextBox()
        Me.TextBox4NPC = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox2NPC = New System.Windows.Forms.PictureBox()
        Me.PictureBox6NPC = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox3NPC = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox1NPC = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox2NPC = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox2NPC = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox1NPC = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker2NPC = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1NPC = New System.Windows.Forms.DateTimePicker()
        Me.CantidadNPC = New System.Windows.Forms.TextBox()
        Me.Labelproy = New System.Windows.Forms.Label()
        Me.TextBoxproyNPC = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox3NPC = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBox2NPC = New System.Windows.Forms.ComboBox()
        Me.ComboBox1NPC = New System.Windows.Forms.ComboBox()
        Me.Label8NPC = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DataGridsolicitados = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button2NPC = New System.Windows.Forms.Button()
        Me.PictureBox4NPC = New System.Windows.Forms.PictureBox()
        Me.PictureBox1NPC = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DataGridViewPC = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox3NPC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox2NPC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6NPC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridsolicitados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox4NPC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1NPC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewPC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Button1NPC)
        Me.Panel2.Controls.Add(Me.PictureBox3NPC)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label3NPC)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(13, 543)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(947, 32)
        Me.Panel2.TabIndex = 132
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(3, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(228, 29)
        Me.Label6.TabIndex = 120
        Me.Label6.Text = "Nuevas peticiones"
        '
        'Button1NPC
        '
        Me.Button1NPC.BackColor = System.Drawing.Color.Transparent
        Me.Button1NPC.BackgroundImage = My.Resources.Resources.BTNrojoELIMINAR
        Me.Button1NPC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1NPC.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1NPC.FlatAppearance.BorderSize = 0
        Me.Button1NPC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1NPC.Location = New System.Drawing.Point(747, 0)
        Me.Button1NPC.Name = "Button1NPC"
        Me.Button1NPC.Size = New System.Drawing.Size(100, 32)
        Me.Button1NPC.TabIndex = 173
        Me.Button1NPC.UseVisualStyleBackColor = False
        '
        'PictureBox3NPC
        '
        Me.PictureBox3NPC.BackgroundImage = My.Resources.Resources.BTNCOPIAR
        Me.PictureBox3NPC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox3NPC.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox3NPC.Location = New System.Drawing.Point(847, 0)
        Me.PictureBox3NPC.Name = "PictureBox3NPC"
        Me.PictureBox3NPC.Size = New System.Drawing.Size(100, 32)
        Me.PictureBox3NPC.TabIndex = 172
        Me.PictureBox3NPC.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(581, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 15)
        Me.Label2.TabIndex = 159
        Me.Label2.Text = "Peticiones"
        '
        'Label3NPC
        '
        Me.Label3NPC.AutoSize = True
        Me.Label3NPC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3NPC.ForeColor = System.Drawing.Color.Black
        Me.Label3NPC.Location = New System.Drawing.Point(654, 10)
        Me.Label3NPC.Name = "Label3NPC"
        Me.Label3NPC.Size = New System.Drawing.Size(14, 15)
        Me.Label3NPC.TabIndex = 160
        Me.Label3NPC.Text = "0"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(960, 209)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 366)
        Me.Panel5.TabIndex = 130
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 209)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 366)
        Me.Panel3.TabIndex = 129
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(14, 103)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(74, 15)
        Me.Label13.TabIndex = 158
        Me.Label13.Text = "Observaciones"
        '
        'TextBox6NPC
        '
        Me.TextBox6NPC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox6NPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6NPC.Location = New System.Drawing.Point(17, 122)
        Me.TextBox6NPC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox6NPC.Multiline = True
        Me.TextBox6NPC.Name = "TextBox6NPC"
        Me.TextBox6NPC.Size = New System.Drawing.Size(574, 20)
        Me.TextBox6NPC.TabIndex = 8
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(649, 53)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(34, 15)
        Me.Label22.TabIndex = 127
        Me.Label22.Text = "Horas"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(589, 54)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 15)
        Me.Label21.TabIndex = 126
        Me.Label21.Text = "Salida"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Panel6)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.PictureBox2NPC)
        Me.Panel1.Controls.Add(Me.PictureBox6NPC)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.TextBox3NPC)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.TextBox1NPC)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.TextBox6NPC)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.TextBox2NPC)
        Me.Panel1.Controls.Add(Me.MaskedTextBox2NPC)
        Me.Panel1.Controls.Add(Me.MaskedTextBox1NPC)
        Me.Panel1.Controls.Add(Me.DateTimePicker2NPC)
        Me.Panel1.Controls.Add(Me.DateTimePicker1NPC)
        Me.Panel1.Controls.Add(Me.CantidadNPC)
        Me.Panel1.Controls.Add(Me.Labelproy)
        Me.Panel1.Controls.Add(Me.TextBoxproyNPC)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.ComboBox3NPC)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.ComboBox2NPC)
        Me.Panel1.Controls.Add(Me.ComboBox1NPC)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.ForeColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(973, 209)
        Me.Panel1.TabIndex = 128
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.Label23NPC)
        Me.Panel6.Controls.Add(Me.Button3NPC)
        Me.Panel6.Controls.Add(Me.Label19)
        Me.Panel6.Controls.Add(Me.Label15)
        Me.Panel6.Controls.Add(Me.Label14)
        Me.Panel6.Controls.Add(Me.TextBox5NPC)
        Me.Panel6.Controls.Add(Me.TextBox4NPC)
        Me.Panel6.Location = New System.Drawing.Point(694, 12)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(252, 94)
        Me.Panel6.TabIndex = 183
        '
        'Label23NPC
        '
        Me.Label23NPC.AutoSize = True
        Me.Label23NPC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23NPC.ForeColor = System.Drawing.Color.Black
        Me.Label23NPC.Location = New System.Drawing.Point(118, 71)
        Me.Label23NPC.Name = "Label23NPC"
        Me.Label23NPC.Size = New System.Drawing.Size(14, 15)
        Me.Label23NPC.TabIndex = 192
        Me.Label23NPC.Text = "0"
        '
        'Button3NPC
        '
        Me.Button3NPC.BackgroundImage = My.Resources.Resources.BTNNEGROCALCULAR
        Me.Button3NPC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3NPC.FlatAppearance.BorderSize = 0
        Me.Button3NPC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3NPC.Location = New System.Drawing.Point(155, 39)
        Me.Button3NPC.Name = "Button3NPC"
        Me.Button3NPC.Size = New System.Drawing.Size(66, 21)
        Me.Button3NPC.TabIndex = 191
        Me.Button3NPC.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(61, 71)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(34, 15)
        Me.Label19.TabIndex = 189
        Me.Label19.Text = "Total"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(17, 28)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 39)
        Me.Label15.TabIndex = 187
        Me.Label15.Text = "Comensales por trabajador"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(47, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 15)
        Me.Label14.TabIndex = 184
        Me.Label14.Text = "Nº PAX"
        '
        'TextBox5NPC
        '
        Me.TextBox5NPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5NPC.Location = New System.Drawing.Point(103, 39)
        Me.TextBox5NPC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox5NPC.Name = "TextBox5NPC"
        Me.TextBox5NPC.Size = New System.Drawing.Size(44, 20)
        Me.TextBox5NPC.TabIndex = 185
        '
        'TextBox4NPC
        '
        Me.TextBox4NPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4NPC.Location = New System.Drawing.Point(103, 8)
        Me.TextBox4NPC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox4NPC.Name = "TextBox4NPC"
        Me.TextBox4NPC.Size = New System.Drawing.Size(44, 20)
        Me.TextBox4NPC.TabIndex = 184
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(14, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 15)
        Me.Label1.TabIndex = 182
        Me.Label1.Text = "Centro de trabajo"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label12.Location = New System.Drawing.Point(12, 187)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(174, 20)
        Me.Label12.TabIndex = 174
        Me.Label12.Text = "Prevision de pedidos"
        '
        'PictureBox2NPC
        '
        Me.PictureBox2NPC.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox2NPC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2NPC.Location = New System.Drawing.Point(619, 149)
        Me.PictureBox2NPC.Name = "PictureBox2NPC"
        Me.PictureBox2NPC.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox2NPC.TabIndex = 181
        Me.PictureBox2NPC.TabStop = False
        '
        'PictureBox6NPC
        '
        Me.PictureBox6NPC.BackgroundImage = My.Resources.Resources.sg
        Me.PictureBox6NPC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox6NPC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox6NPC.Location = New System.Drawing.Point(871, 104)
        Me.PictureBox6NPC.Name = "PictureBox6NPC"
        Me.PictureBox6NPC.Size = New System.Drawing.Size(75, 105)
        Me.PictureBox6NPC.TabIndex = 180
        Me.PictureBox6NPC.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(309, 145)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(36, 15)
        Me.Label11.TabIndex = 179
        Me.Label11.Text = "Grupo"
        '
        'TextBox3NPC
        '
        Me.TextBox3NPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3NPC.Location = New System.Drawing.Point(309, 164)
        Me.TextBox3NPC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3NPC.Name = "TextBox3NPC"
        Me.TextBox3NPC.Size = New System.Drawing.Size(282, 20)
        Me.TextBox3NPC.TabIndex = 11
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(14, 145)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 15)
        Me.Label10.TabIndex = 177
        Me.Label10.Text = "Ubicación"
        '
        'TextBox1NPC
        '
        Me.TextBox1NPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1NPC.Location = New System.Drawing.Point(17, 164)
        Me.TextBox1NPC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1NPC.Name = "TextBox1NPC"
        Me.TextBox1NPC.Size = New System.Drawing.Size(286, 20)
        Me.TextBox1NPC.TabIndex = 10
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(529, 53)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(42, 15)
        Me.Label20.TabIndex = 125
        Me.Label20.Text = "Entrada"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(434, 53)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(22, 15)
        Me.Label18.TabIndex = 123
        Me.Label18.Text = "Fin"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(339, 54)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(33, 15)
        Me.Label17.TabIndex = 122
        Me.Label17.Text = "Inicio"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(298, 54)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 15)
        Me.Label16.TabIndex = 121
        Me.Label16.Text = "Nº PAX"
        '
        'TextBox2NPC
        '
        Me.TextBox2NPC.Enabled = False
        Me.TextBox2NPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2NPC.ForeColor = System.Drawing.Color.Green
        Me.TextBox2NPC.Location = New System.Drawing.Point(652, 73)
        Me.TextBox2NPC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2NPC.Name = "TextBox2NPC"
        Me.TextBox2NPC.Size = New System.Drawing.Size(27, 20)
        Me.TextBox2NPC.TabIndex = 17
        Me.TextBox2NPC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MaskedTextBox2NPC
        '
        Me.MaskedTextBox2NPC.Location = New System.Drawing.Point(592, 73)
        Me.MaskedTextBox2NPC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox2NPC.Mask = "00:00"
        Me.MaskedTextBox2NPC.Name = "MaskedTextBox2NPC"
        Me.MaskedTextBox2NPC.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox2NPC.TabIndex = 7
        Me.MaskedTextBox2NPC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox2NPC.ValidatingType = GetType(Date)
        '
        'MaskedTextBox1NPC
        '
        Me.MaskedTextBox1NPC.Location = New System.Drawing.Point(532, 73)
        Me.MaskedTextBox1NPC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox1NPC.Mask = "00:00"
        Me.MaskedTextBox1NPC.Name = "MaskedTextBox1NPC"
        Me.MaskedTextBox1NPC.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox1NPC.TabIndex = 6
        Me.MaskedTextBox1NPC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox1NPC.ValidatingType = GetType(Date)
        '
        'DateTimePicker2NPC
        '
        Me.DateTimePicker2NPC.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2NPC.Location = New System.Drawing.Point(437, 73)
        Me.DateTimePicker2NPC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker2NPC.Name = "DateTimePicker2NPC"
        Me.DateTimePicker2NPC.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker2NPC.TabIndex = 5
        '
        'DateTimePicker1NPC
        '
        Me.DateTimePicker1NPC.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1NPC.Location = New System.Drawing.Point(342, 73)
        Me.DateTimePicker1NPC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker1NPC.MinDate = New Date(2018, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker1NPC.Name = "DateTimePicker1NPC"
        Me.DateTimePicker1NPC.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker1NPC.TabIndex = 4
        '
        'CantidadNPC
        '
        Me.CantidadNPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CantidadNPC.Location = New System.Drawing.Point(297, 72)
        Me.CantidadNPC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CantidadNPC.Name = "CantidadNPC"
        Me.CantidadNPC.Size = New System.Drawing.Size(37, 20)
        Me.CantidadNPC.TabIndex = 3
        Me.CantidadNPC.Text = "1"
        Me.CantidadNPC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Labelproy
        '
        Me.Labelproy.AutoSize = True
        Me.Labelproy.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelproy.ForeColor = System.Drawing.Color.Black
        Me.Labelproy.Location = New System.Drawing.Point(594, 102)
        Me.Labelproy.Name = "Labelproy"
        Me.Labelproy.Size = New System.Drawing.Size(47, 15)
        Me.Labelproy.TabIndex = 96
        Me.Labelproy.Text = "Proyecto"
        '
        'TextBoxproyNPC
        '
        Me.TextBoxproyNPC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxproyNPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxproyNPC.Location = New System.Drawing.Point(597, 122)
        Me.TextBoxproyNPC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxproyNPC.Name = "TextBoxproyNPC"
        Me.TextBoxproyNPC.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxproyNPC.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(14, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 15)
        Me.Label5.TabIndex = 93
        Me.Label5.Text = "Categoría"
        '
        'ComboBox3NPC
        '
        Me.ComboBox3NPC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3NPC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox3NPC.FormattingEnabled = True
        Me.ComboBox3NPC.Items.AddRange(New Object() {"Email", "Telefono"})
        Me.ComboBox3NPC.Location = New System.Drawing.Point(17, 71)
        Me.ComboBox3NPC.Name = "ComboBox3NPC"
        Me.ComboBox3NPC.Size = New System.Drawing.Size(274, 21)
        Me.ComboBox3NPC.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(320, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 15)
        Me.Label4.TabIndex = 91
        Me.Label4.Text = "Departamento"
        '
        'ComboBox2NPC
        '
        Me.ComboBox2NPC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2NPC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox2NPC.FormattingEnabled = True
        Me.ComboBox2NPC.Location = New System.Drawing.Point(323, 26)
        Me.ComboBox2NPC.Name = "ComboBox2NPC"
        Me.ComboBox2NPC.Size = New System.Drawing.Size(356, 21)
        Me.ComboBox2NPC.TabIndex = 1
        '
        'ComboBox1NPC
        '
        Me.ComboBox1NPC.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox1NPC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1NPC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox1NPC.FormattingEnabled = True
        Me.ComboBox1NPC.Location = New System.Drawing.Point(17, 26)
        Me.ComboBox1NPC.Name = "ComboBox1NPC"
        Me.ComboBox1NPC.Size = New System.Drawing.Size(300, 21)
        Me.ComboBox1NPC.TabIndex = 0
        '
        'Label8NPC
        '
        Me.Label8NPC.AutoSize = True
        Me.Label8NPC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8NPC.ForeColor = System.Drawing.Color.Black
        Me.Label8NPC.Location = New System.Drawing.Point(356, 9)
        Me.Label8NPC.Name = "Label8NPC"
        Me.Label8NPC.Size = New System.Drawing.Size(54, 15)
        Me.Label8NPC.TabIndex = 175
        Me.Label8NPC.Text = "Ninguna"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(225, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 15)
        Me.Label9.TabIndex = 174
        Me.Label9.Text = "Petición seleccionada"
        '
        'DataGridsolicitados
        '
        Me.DataGridsolicitados.AllowUserToAddRows = False
        Me.DataGridsolicitados.AllowUserToDeleteRows = False
        Me.DataGridsolicitados.AllowUserToOrderColumns = True
        Me.DataGridsolicitados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridsolicitados.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DataGridsolicitados.EnableHeadersVisualStyles = False
        Me.DataGridsolicitados.Location = New System.Drawing.Point(13, 383)
        Me.DataGridsolicitados.Name = "DataGridsolicitados"
        Me.DataGridsolicitados.ReadOnly = True
        Me.DataGridsolicitados.RowHeadersWidth = 20
        Me.DataGridsolicitados.Size = New System.Drawing.Size(947, 160)
        Me.DataGridsolicitados.TabIndex = 136
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Controls.Add(Me.Button2NPC)
        Me.Panel4.Controls.Add(Me.PictureBox4NPC)
        Me.Panel4.Controls.Add(Me.PictureBox1NPC)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.Label8NPC)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(13, 352)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(947, 31)
        Me.Panel4.TabIndex = 137
        '
        'Button2NPC
        '
        Me.Button2NPC.BackColor = System.Drawing.Color.Transparent
        Me.Button2NPC.BackgroundImage = My.Resources.Resources.BTNrojoELIMINAR
        Me.Button2NPC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2NPC.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button2NPC.FlatAppearance.BorderSize = 0
        Me.Button2NPC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2NPC.Location = New System.Drawing.Point(581, 0)
        Me.Button2NPC.Name = "Button2NPC"
        Me.Button2NPC.Size = New System.Drawing.Size(100, 31)
        Me.Button2NPC.TabIndex = 175
        Me.Button2NPC.UseVisualStyleBackColor = False
        '
        'PictureBox4NPC
        '
        Me.PictureBox4NPC.BackgroundImage = My.Resources.Resources.BTNLARGOSOLICITAR
        Me.PictureBox4NPC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4NPC.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox4NPC.Location = New System.Drawing.Point(681, 0)
        Me.PictureBox4NPC.Name = "PictureBox4NPC"
        Me.PictureBox4NPC.Size = New System.Drawing.Size(166, 31)
        Me.PictureBox4NPC.TabIndex = 174
        Me.PictureBox4NPC.TabStop = False
        '
        'PictureBox1NPC
        '
        Me.PictureBox1NPC.BackgroundImage = My.Resources.Resources.BTNCOPIAR
        Me.PictureBox1NPC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1NPC.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox1NPC.Location = New System.Drawing.Point(847, 0)
        Me.PictureBox1NPC.Name = "PictureBox1NPC"
        Me.PictureBox1NPC.Size = New System.Drawing.Size(100, 31)
        Me.PictureBox1NPC.TabIndex = 172
        Me.PictureBox1NPC.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(-1, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(182, 20)
        Me.Label7.TabIndex = 173
        Me.Label7.Text = "Peticiones solicitadas"
        '
        'DataGridViewPC
        '
        Me.DataGridViewPC.AllowUserToAddRows = False
        Me.DataGridViewPC.AllowUserToDeleteRows = False
        Me.DataGridViewPC.AllowUserToOrderColumns = True
        Me.DataGridViewPC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewPC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewPC.EnableHeadersVisualStyles = False
        Me.DataGridViewPC.Location = New System.Drawing.Point(13, 209)
        Me.DataGridViewPC.Name = "DataGridViewPC"
        Me.DataGridViewPC.ReadOnly = True
        Me.DataGridViewPC.RowHeadersWidth = 20
        Me.DataGridViewPC.Size = New System.Drawing.Size(947, 143)
        Me.DataGridViewPC.TabIndex = 138
        '
        'PeticionesCliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(973, 575)
        Me.Controls.Add(Me.DataGridViewPC)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.DataGridsolicitados)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PeticionesCliente"
        Me.Text = "Peticiones nuevas"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox3NPC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.PictureBox2NPC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6NPC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridsolicitados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox4NPC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1NPC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewPC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
