Partial Class DatosContrato2
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.DataGridView1DC = New System.Windows.Forms.DataGridView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TextBoxOBINTDC = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxpDC = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ListBox3DC = New System.Windows.Forms.ListBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ComboBox2DC = New System.Windows.Forms.ComboBox()
        Me.PictureBox8DC = New System.Windows.Forms.PictureBox()
        Me.ComboBox5DC = New System.Windows.Forms.ComboBox()
        Me.ComboBox7DC = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox1DC = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox3DC = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox11DC = New System.Windows.Forms.TextBox()
        Me.TextBox8DC = New System.Windows.Forms.TextBox()
        Me.Label7DC = New System.Windows.Forms.Label()
        Me.PictureBox1DC = New System.Windows.Forms.PictureBox()
        Me.TextBox1DC = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DateTimePicker1DC = New System.Windows.Forms.DateTimePicker()
        Me.PictureBox2DC = New System.Windows.Forms.PictureBox()
        Me.Label10DC = New System.Windows.Forms.Label()
        Me.Label9DC = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox2DC = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.MaskedTextBox2DC = New System.Windows.Forms.MaskedTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.MaskedTextBox1DC = New System.Windows.Forms.MaskedTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox3DC = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PictureBox9DC = New System.Windows.Forms.PictureBox()
        Me.PictureBox6DC = New System.Windows.Forms.PictureBox()
        Me.PictureBox7DC = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox5DC = New System.Windows.Forms.PictureBox()
        Me.PictureBox4DC = New System.Windows.Forms.PictureBox()
        Me.PictureBox3DC = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.DataGridView1DC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox8DC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1DC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2DC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9DC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6DC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7DC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5DC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4DC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3DC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1DC
        '
        Me.DataGridView1DC.AllowUserToAddRows = False
        Me.DataGridView1DC.AllowUserToDeleteRows = False
        Me.DataGridView1DC.AllowUserToOrderColumns = True
        Me.DataGridView1DC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1DC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1DC.EnableHeadersVisualStyles = False
        Me.DataGridView1DC.Location = New System.Drawing.Point(13, 173)
        Me.DataGridView1DC.Name = "DataGridView1DC"
        Me.DataGridView1DC.ReadOnly = True
        Me.DataGridView1DC.RowHeadersWidth = 15
        Me.DataGridView1DC.Size = New System.Drawing.Size(1182, 359)
        Me.DataGridView1DC.TabIndex = 130
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1195, 173)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 359)
        Me.Panel5.TabIndex = 129
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 173)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 359)
        Me.Panel3.TabIndex = 128
        '
        'TextBoxOBINTDC
        '
        Me.TextBoxOBINTDC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxOBINTDC.Location = New System.Drawing.Point(705, 146)
        Me.TextBoxOBINTDC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxOBINTDC.Name = "TextBoxOBINTDC"
        Me.TextBoxOBINTDC.Size = New System.Drawing.Size(343, 20)
        Me.TextBoxOBINTDC.TabIndex = 267
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.TextBoxOBINTDC)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.TextBoxpDC)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.ListBox3DC)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.ComboBox2DC)
        Me.Panel2.Controls.Add(Me.PictureBox8DC)
        Me.Panel2.Controls.Add(Me.ComboBox5DC)
        Me.Panel2.Controls.Add(Me.ComboBox7DC)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.ComboBox1DC)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.ComboBox3DC)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.TextBox11DC)
        Me.Panel2.Controls.Add(Me.TextBox8DC)
        Me.Panel2.Controls.Add(Me.Label7DC)
        Me.Panel2.Controls.Add(Me.PictureBox1DC)
        Me.Panel2.Controls.Add(Me.TextBox1DC)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.DateTimePicker1DC)
        Me.Panel2.Controls.Add(Me.PictureBox2DC)
        Me.Panel2.Controls.Add(Me.Label10DC)
        Me.Panel2.Controls.Add(Me.Label9DC)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.TextBox2DC)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.MaskedTextBox2DC)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.MaskedTextBox1DC)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.TextBox3DC)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1208, 173)
        Me.Panel2.TabIndex = 127
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(702, 128)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 14)
        Me.Label9.TabIndex = 266
        Me.Label9.Text = "Observación interna"
        '
        'TextBoxpDC
        '
        Me.TextBoxpDC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxpDC.Location = New System.Drawing.Point(588, 146)
        Me.TextBoxpDC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxpDC.Name = "TextBoxpDC"
        Me.TextBoxpDC.Size = New System.Drawing.Size(111, 20)
        Me.TextBoxpDC.TabIndex = 265
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(585, 128)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 14)
        Me.Label7.TabIndex = 264
        Me.Label7.Text = "Proyecto"
        '
        'ListBox3DC
        '
        Me.ListBox3DC.FormattingEnabled = True
        Me.ListBox3DC.Location = New System.Drawing.Point(52, 124)
        Me.ListBox3DC.Name = "ListBox3DC"
        Me.ListBox3DC.Size = New System.Drawing.Size(216, 43)
        Me.ListBox3DC.TabIndex = 199
        Me.ListBox3DC.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(271, 48)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(61, 13)
        Me.Label23.TabIndex = 263
        Me.Label23.Text = "Delegación"
        Me.Label23.Visible = False
        '
        'ComboBox2DC
        '
        Me.ComboBox2DC.FormattingEnabled = True
        Me.ComboBox2DC.Location = New System.Drawing.Point(274, 62)
        Me.ComboBox2DC.Name = "ComboBox2DC"
        Me.ComboBox2DC.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2DC.TabIndex = 262
        Me.ComboBox2DC.Text = "Madrid"
        Me.ComboBox2DC.Visible = False
        '
        'PictureBox8DC
        '
        Me.PictureBox8DC.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox8DC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox8DC.Location = New System.Drawing.Point(958, 68)
        Me.PictureBox8DC.Name = "PictureBox8DC"
        Me.PictureBox8DC.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox8DC.TabIndex = 261
        Me.PictureBox8DC.TabStop = False
        '
        'ComboBox5DC
        '
        Me.ComboBox5DC.FormattingEnabled = True
        Me.ComboBox5DC.Items.AddRange(New Object() {"2020", "2021", "2022", "2023", "2024", "2025"})
        Me.ComboBox5DC.Location = New System.Drawing.Point(906, 75)
        Me.ComboBox5DC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5DC.Name = "ComboBox5DC"
        Me.ComboBox5DC.Size = New System.Drawing.Size(49, 21)
        Me.ComboBox5DC.TabIndex = 260
        Me.ComboBox5DC.Text = "2022"
        '
        'ComboBox7DC
        '
        Me.ComboBox7DC.FormattingEnabled = True
        Me.ComboBox7DC.Items.AddRange(New Object() {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO", "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"})
        Me.ComboBox7DC.Location = New System.Drawing.Point(793, 75)
        Me.ComboBox7DC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox7DC.Name = "ComboBox7DC"
        Me.ComboBox7DC.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox7DC.TabIndex = 259
        Me.ComboBox7DC.Text = "ENERO"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label21.Location = New System.Drawing.Point(903, 59)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(26, 13)
        Me.Label21.TabIndex = 257
        Me.Label21.Text = "Año"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label22.Location = New System.Drawing.Point(790, 59)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(27, 13)
        Me.Label22.TabIndex = 258
        Me.Label22.Text = "Mes"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.Location = New System.Drawing.Point(480, 89)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(110, 13)
        Me.Label8.TabIndex = 202
        Me.Label8.Text = "Linea de contratación"
        Me.Label8.Visible = False
        '
        'ComboBox1DC
        '
        Me.ComboBox1DC.FormattingEnabled = True
        Me.ComboBox1DC.Location = New System.Drawing.Point(483, 103)
        Me.ComboBox1DC.Name = "ComboBox1DC"
        Me.ComboBox1DC.Size = New System.Drawing.Size(265, 21)
        Me.ComboBox1DC.TabIndex = 201
        Me.ComboBox1DC.Text = "Selecciona un trabajo a efectuar"
        Me.ComboBox1DC.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.Location = New System.Drawing.Point(271, 90)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(57, 13)
        Me.Label17.TabIndex = 200
        Me.Label17.Text = "Subcliente"
        Me.Label17.Visible = False
        '
        'ComboBox3DC
        '
        Me.ComboBox3DC.FormattingEnabled = True
        Me.ComboBox3DC.Location = New System.Drawing.Point(274, 103)
        Me.ComboBox3DC.Name = "ComboBox3DC"
        Me.ComboBox3DC.Size = New System.Drawing.Size(203, 21)
        Me.ComboBox3DC.TabIndex = 199
        Me.ComboBox3DC.Text = "Selecciona un subcliente"
        Me.ComboBox3DC.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(49, 86)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(39, 14)
        Me.Label13.TabIndex = 196
        Me.Label13.Text = "Cliente"
        Me.Label13.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(12, 86)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(26, 14)
        Me.Label16.TabIndex = 195
        Me.Label16.Text = "Cod"
        Me.Label16.Visible = False
        '
        'TextBox11DC
        '
        Me.TextBox11DC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11DC.Location = New System.Drawing.Point(11, 104)
        Me.TextBox11DC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11DC.Name = "TextBox11DC"
        Me.TextBox11DC.Size = New System.Drawing.Size(39, 20)
        Me.TextBox11DC.TabIndex = 192
        Me.TextBox11DC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox11DC.Visible = False
        '
        'TextBox8DC
        '
        Me.TextBox8DC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8DC.Location = New System.Drawing.Point(52, 104)
        Me.TextBox8DC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8DC.Name = "TextBox8DC"
        Me.TextBox8DC.Size = New System.Drawing.Size(216, 20)
        Me.TextBox8DC.TabIndex = 193
        Me.TextBox8DC.Visible = False
        '
        'Label7DC
        '
        Me.Label7DC.AutoSize = True
        Me.Label7DC.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7DC.Location = New System.Drawing.Point(66, 3)
        Me.Label7DC.Name = "Label7DC"
        Me.Label7DC.Size = New System.Drawing.Size(13, 16)
        Me.Label7DC.TabIndex = 123
        Me.Label7DC.Text = "0"
        '
        'PictureBox1DC
        '
        Me.PictureBox1DC.BackgroundImage = My.Resources.Resources.BTNLARGOotrocentro
        Me.PictureBox1DC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1DC.Location = New System.Drawing.Point(772, 12)
        Me.PictureBox1DC.Name = "PictureBox1DC"
        Me.PictureBox1DC.Size = New System.Drawing.Size(180, 35)
        Me.PictureBox1DC.TabIndex = 122
        Me.PictureBox1DC.TabStop = False
        Me.PictureBox1DC.Visible = False
        '
        'TextBox1DC
        '
        Me.TextBox1DC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox1DC.Location = New System.Drawing.Point(416, 146)
        Me.TextBox1DC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1DC.Name = "TextBox1DC"
        Me.TextBox1DC.Size = New System.Drawing.Size(166, 20)
        Me.TextBox1DC.TabIndex = 81
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Trabajador:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Codigo:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(12, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Fecha:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 63)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(223, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Horas trabajadas de este contrato o mes:"
        Me.Label5.Visible = False
        '
        'DateTimePicker1DC
        '
        Me.DateTimePicker1DC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DateTimePicker1DC.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1DC.Location = New System.Drawing.Point(18, 146)
        Me.DateTimePicker1DC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker1DC.MinDate = New Date(2018, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker1DC.Name = "DateTimePicker1DC"
        Me.DateTimePicker1DC.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker1DC.TabIndex = 80
        '
        'PictureBox2DC
        '
        Me.PictureBox2DC.BackgroundImage = My.Resources.Resources.BTNELIMINAR
        Me.PictureBox2DC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2DC.Location = New System.Drawing.Point(958, 12)
        Me.PictureBox2DC.Name = "PictureBox2DC"
        Me.PictureBox2DC.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox2DC.TabIndex = 48
        Me.PictureBox2DC.TabStop = False
        '
        'Label10DC
        '
        Me.Label10DC.AutoSize = True
        Me.Label10DC.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10DC.Location = New System.Drawing.Point(86, 23)
        Me.Label10DC.Name = "Label10DC"
        Me.Label10DC.Size = New System.Drawing.Size(13, 16)
        Me.Label10DC.TabIndex = 5
        Me.Label10DC.Text = "0"
        '
        'Label9DC
        '
        Me.Label9DC.AutoSize = True
        Me.Label9DC.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9DC.Location = New System.Drawing.Point(86, 43)
        Me.Label9DC.Name = "Label9DC"
        Me.Label9DC.Size = New System.Drawing.Size(13, 16)
        Me.Label9DC.TabIndex = 6
        Me.Label9DC.Text = "0"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(413, 127)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(37, 14)
        Me.Label20.TabIndex = 78
        Me.Label20.Text = "Grupo"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(239, 63)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(13, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "0"
        Me.Label6.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(205, 128)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(36, 14)
        Me.Label14.TabIndex = 73
        Me.Label14.Text = "Horas"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 16)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Cliente:"
        '
        'TextBox2DC
        '
        Me.TextBox2DC.Enabled = False
        Me.TextBox2DC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox2DC.ForeColor = System.Drawing.Color.Green
        Me.TextBox2DC.Location = New System.Drawing.Point(212, 146)
        Me.TextBox2DC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2DC.Name = "TextBox2DC"
        Me.TextBox2DC.Size = New System.Drawing.Size(37, 20)
        Me.TextBox2DC.TabIndex = 72
        Me.TextBox2DC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 110)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(13, 16)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "0"
        '
        'MaskedTextBox2DC
        '
        Me.MaskedTextBox2DC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MaskedTextBox2DC.Location = New System.Drawing.Point(157, 146)
        Me.MaskedTextBox2DC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox2DC.Mask = "00:00"
        Me.MaskedTextBox2DC.Name = "MaskedTextBox2DC"
        Me.MaskedTextBox2DC.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox2DC.TabIndex = 67
        Me.MaskedTextBox2DC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox2DC.ValidatingType = GetType(Date)
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(100, 128)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(31, 14)
        Me.Label19.TabIndex = 69
        Me.Label19.Text = "Inicio"
        '
        'MaskedTextBox1DC
        '
        Me.MaskedTextBox1DC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MaskedTextBox1DC.Location = New System.Drawing.Point(102, 146)
        Me.MaskedTextBox1DC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox1DC.Mask = "00:00"
        Me.MaskedTextBox1DC.Name = "MaskedTextBox1DC"
        Me.MaskedTextBox1DC.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox1DC.TabIndex = 66
        Me.MaskedTextBox1DC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox1DC.ValidatingType = GetType(Date)
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(156, 128)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(21, 14)
        Me.Label18.TabIndex = 70
        Me.Label18.Text = "Fin"
        '
        'TextBox3DC
        '
        Me.TextBox3DC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox3DC.Location = New System.Drawing.Point(250, 146)
        Me.TextBox3DC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3DC.Name = "TextBox3DC"
        Me.TextBox3DC.Size = New System.Drawing.Size(165, 20)
        Me.TextBox3DC.TabIndex = 68
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(247, 128)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(54, 14)
        Me.Label15.TabIndex = 71
        Me.Label15.Text = "Ubicación"
        '
        'PictureBox9DC
        '
        Me.PictureBox9DC.BackgroundImage = My.Resources.Resources.BTNLARGOcontra
        Me.PictureBox9DC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox9DC.Location = New System.Drawing.Point(11, 3)
        Me.PictureBox9DC.Name = "PictureBox9DC"
        Me.PictureBox9DC.Size = New System.Drawing.Size(180, 31)
        Me.PictureBox9DC.TabIndex = 122
        Me.PictureBox9DC.TabStop = False
        Me.PictureBox9DC.Visible = False
        '
        'PictureBox6DC
        '
        Me.PictureBox6DC.BackgroundImage = My.Resources.Resources.BTNGUAMOD
        Me.PictureBox6DC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox6DC.Location = New System.Drawing.Point(496, 36)
        Me.PictureBox6DC.Name = "PictureBox6DC"
        Me.PictureBox6DC.Size = New System.Drawing.Size(180, 35)
        Me.PictureBox6DC.TabIndex = 85
        Me.PictureBox6DC.TabStop = False
        '
        'PictureBox7DC
        '
        Me.PictureBox7DC.BackgroundImage = My.Resources.Resources.BTNCAMTEMP
        Me.PictureBox7DC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox7DC.Location = New System.Drawing.Point(868, 3)
        Me.PictureBox7DC.Name = "PictureBox7DC"
        Me.PictureBox7DC.Size = New System.Drawing.Size(180, 32)
        Me.PictureBox7DC.TabIndex = 86
        Me.PictureBox7DC.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(6, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(225, 29)
        Me.Label4.TabIndex = 121
        Me.Label4.Text = "Datos del contrato"
        '
        'PictureBox5DC
        '
        Me.PictureBox5DC.BackgroundImage = My.Resources.Resources.BTNTODOCONT
        Me.PictureBox5DC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox5DC.Location = New System.Drawing.Point(682, 39)
        Me.PictureBox5DC.Name = "PictureBox5DC"
        Me.PictureBox5DC.Size = New System.Drawing.Size(180, 32)
        Me.PictureBox5DC.TabIndex = 51
        Me.PictureBox5DC.TabStop = False
        '
        'PictureBox4DC
        '
        Me.PictureBox4DC.BackgroundImage = My.Resources.Resources.BTNMESCOMP
        Me.PictureBox4DC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox4DC.Location = New System.Drawing.Point(682, 2)
        Me.PictureBox4DC.Name = "PictureBox4DC"
        Me.PictureBox4DC.Size = New System.Drawing.Size(180, 32)
        Me.PictureBox4DC.TabIndex = 50
        Me.PictureBox4DC.TabStop = False
        Me.PictureBox4DC.Visible = False
        '
        'PictureBox3DC
        '
        Me.PictureBox3DC.BackgroundImage = My.Resources.Resources.BTNLARGOPETDIA
        Me.PictureBox3DC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3DC.Location = New System.Drawing.Point(868, 39)
        Me.PictureBox3DC.Name = "PictureBox3DC"
        Me.PictureBox3DC.Size = New System.Drawing.Size(180, 32)
        Me.PictureBox3DC.TabIndex = 49
        Me.PictureBox3DC.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.PictureBox9DC)
        Me.Panel1.Controls.Add(Me.PictureBox6DC)
        Me.Panel1.Controls.Add(Me.PictureBox7DC)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.PictureBox5DC)
        Me.Panel1.Controls.Add(Me.PictureBox4DC)
        Me.Panel1.Controls.Add(Me.PictureBox3DC)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 532)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1208, 74)
        Me.Panel1.TabIndex = 126
        '
        'DatosContrato2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1208, 606)
        Me.Controls.Add(Me.DataGridView1DC)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "DatosContrato2"
        Me.Text = "DatosContrato2"
        CType(Me.DataGridView1DC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox8DC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1DC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2DC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9DC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6DC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7DC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5DC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4DC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3DC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
