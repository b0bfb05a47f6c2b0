Partial Class PresenciasSinCubrirPisos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PresenciasSinCubrirPisos))
        Me.ListBox3VPETTSC = New System.Windows.Forms.ListBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button2VPETT = New System.Windows.Forms.Button()
        Me.MaskedTextBox2RNPESC2 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox1RNPESC2 = New System.Windows.Forms.MaskedTextBox()
        Me.Button1VPETTSC = New System.Windows.Forms.Button()
        Me.ListBox1VPETTSC = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.MaskedTextBox2RNPESC3 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox1RNPESC3 = New System.Windows.Forms.MaskedTextBox()
        Me.TextBox1VPETTSC = New System.Windows.Forms.TextBox()
        Me.TextBox2VPETTSC = New System.Windows.Forms.TextBox()
        Me.DateTimePicker1VPETTSC = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2VPETTSC = New System.Windows.Forms.DateTimePicker()
        Me.LabelCliente = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Button1PRESC = New System.Windows.Forms.Button()
        Me.DataGridView1VPETTSC = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBox6VPETT = New System.Windows.Forms.CheckBox()
        Me.ComboBox3VPETTSC = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11VPETTSC = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13VPETTSC = New System.Windows.Forms.Label()
        Me.Label15VPETTSC = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox2VPETTSC = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox4VPETTSC = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox8VPETTSC = New System.Windows.Forms.TextBox()
        Me.TextBox11VPETTSC = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1VPETTSC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBox3VPETTSC
        '
        Me.ListBox3VPETTSC.FormattingEnabled = True
        Me.ListBox3VPETTSC.Location = New System.Drawing.Point(63, 82)
        Me.ListBox3VPETTSC.Name = "ListBox3VPETTSC"
        Me.ListBox3VPETTSC.Size = New System.Drawing.Size(230, 82)
        Me.ListBox3VPETTSC.TabIndex = 308
        Me.ListBox3VPETTSC.Visible = False
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7.Controls.Add(Me.Label8)
        Me.Panel7.Controls.Add(Me.Label11)
        Me.Panel7.Controls.Add(Me.Label13)
        Me.Panel7.Controls.Add(Me.Button2VPETT)
        Me.Panel7.Controls.Add(Me.MaskedTextBox2RNPESC2)
        Me.Panel7.Controls.Add(Me.MaskedTextBox1RNPESC2)
        Me.Panel7.Location = New System.Drawing.Point(907, 4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(211, 95)
        Me.Panel7.TabIndex = 304
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(150, 11)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 317
        Me.Label8.Text = "Hasta"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(88, 11)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 13)
        Me.Label11.TabIndex = 316
        Me.Label11.Text = "Desde"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(5, 30)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 13)
        Me.Label13.TabIndex = 315
        Me.Label13.Text = "Hora Entrada"
        '
        'Button2VPETT
        '
        Me.Button2VPETT.BackgroundImage = My.Resources.Resources.BTNLARGOCH
        Me.Button2VPETT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2VPETT.FlatAppearance.BorderSize = 0
        Me.Button2VPETT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2VPETT.Location = New System.Drawing.Point(48, 59)
        Me.Button2VPETT.Name = "Button2VPETT"
        Me.Button2VPETT.Size = New System.Drawing.Size(147, 23)
        Me.Button2VPETT.TabIndex = 305
        Me.Button2VPETT.UseVisualStyleBackColor = True
        '
        'MaskedTextBox2RNPESC2
        '
        Me.MaskedTextBox2RNPESC2.Location = New System.Drawing.Point(141, 26)
        Me.MaskedTextBox2RNPESC2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox2RNPESC2.Mask = "00:00"
        Me.MaskedTextBox2RNPESC2.Name = "MaskedTextBox2RNPESC2"
        Me.MaskedTextBox2RNPESC2.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox2RNPESC2.TabIndex = 314
        Me.MaskedTextBox2RNPESC2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox2RNPESC2.ValidatingType = GetType(Date)
        '
        'MaskedTextBox1RNPESC2
        '
        Me.MaskedTextBox1RNPESC2.Location = New System.Drawing.Point(81, 26)
        Me.MaskedTextBox1RNPESC2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox1RNPESC2.Mask = "00:00"
        Me.MaskedTextBox1RNPESC2.Name = "MaskedTextBox1RNPESC2"
        Me.MaskedTextBox1RNPESC2.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox1RNPESC2.TabIndex = 313
        Me.MaskedTextBox1RNPESC2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox1RNPESC2.ValidatingType = GetType(Date)
        '
        'Button1VPETTSC
        '
        Me.Button1VPETTSC.BackColor = System.Drawing.Color.Transparent
        Me.Button1VPETTSC.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1VPETTSC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1VPETTSC.FlatAppearance.BorderSize = 0
        Me.Button1VPETTSC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1VPETTSC.Location = New System.Drawing.Point(801, 17)
        Me.Button1VPETTSC.Name = "Button1VPETTSC"
        Me.Button1VPETTSC.Size = New System.Drawing.Size(100, 35)
        Me.Button1VPETTSC.TabIndex = 84
        Me.Button1VPETTSC.UseVisualStyleBackColor = False
        '
        'ListBox1VPETTSC
        '
        Me.ListBox1VPETTSC.FormattingEnabled = True
        Me.ListBox1VPETTSC.Location = New System.Drawing.Point(594, 81)
        Me.ListBox1VPETTSC.Name = "ListBox1VPETTSC"
        Me.ListBox1VPETTSC.Size = New System.Drawing.Size(205, 82)
        Me.ListBox1VPETTSC.TabIndex = 309
        Me.ListBox1VPETTSC.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(570, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 299
        Me.Label3.Text = "Hasta"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(508, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 298
        Me.Label7.Text = "Desde"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(425, 26)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(70, 13)
        Me.Label20.TabIndex = 297
        Me.Label20.Text = "Hora Entrada"
        '
        'MaskedTextBox2RNPESC3
        '
        Me.MaskedTextBox2RNPESC3.Location = New System.Drawing.Point(561, 22)
        Me.MaskedTextBox2RNPESC3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox2RNPESC3.Mask = "00:00"
        Me.MaskedTextBox2RNPESC3.Name = "MaskedTextBox2RNPESC3"
        Me.MaskedTextBox2RNPESC3.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox2RNPESC3.TabIndex = 296
        Me.MaskedTextBox2RNPESC3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox2RNPESC3.ValidatingType = GetType(Date)
        '
        'MaskedTextBox1RNPESC3
        '
        Me.MaskedTextBox1RNPESC3.Location = New System.Drawing.Point(501, 22)
        Me.MaskedTextBox1RNPESC3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox1RNPESC3.Mask = "00:00"
        Me.MaskedTextBox1RNPESC3.Name = "MaskedTextBox1RNPESC3"
        Me.MaskedTextBox1RNPESC3.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox1RNPESC3.TabIndex = 295
        Me.MaskedTextBox1RNPESC3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox1RNPESC3.ValidatingType = GetType(Date)
        '
        'TextBox1VPETTSC
        '
        Me.TextBox1VPETTSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1VPETTSC.Location = New System.Drawing.Point(536, 62)
        Me.TextBox1VPETTSC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1VPETTSC.Name = "TextBox1VPETTSC"
        Me.TextBox1VPETTSC.Size = New System.Drawing.Size(44, 20)
        Me.TextBox1VPETTSC.TabIndex = 93
        '
        'TextBox2VPETTSC
        '
        Me.TextBox2VPETTSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2VPETTSC.Location = New System.Drawing.Point(581, 62)
        Me.TextBox2VPETTSC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2VPETTSC.Name = "TextBox2VPETTSC"
        Me.TextBox2VPETTSC.Size = New System.Drawing.Size(205, 20)
        Me.TextBox2VPETTSC.TabIndex = 94
        '
        'DateTimePicker1VPETTSC
        '
        Me.DateTimePicker1VPETTSC.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1VPETTSC.Location = New System.Drawing.Point(233, 22)
        Me.DateTimePicker1VPETTSC.Name = "DateTimePicker1VPETTSC"
        Me.DateTimePicker1VPETTSC.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1VPETTSC.TabIndex = 68
        '
        'DateTimePicker2VPETTSC
        '
        Me.DateTimePicker2VPETTSC.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2VPETTSC.Location = New System.Drawing.Point(321, 22)
        Me.DateTimePicker2VPETTSC.Name = "DateTimePicker2VPETTSC"
        Me.DateTimePicker2VPETTSC.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker2VPETTSC.TabIndex = 69
        '
        'LabelCliente
        '
        Me.LabelCliente.AutoSize = True
        Me.LabelCliente.Location = New System.Drawing.Point(48, 66)
        Me.LabelCliente.Name = "LabelCliente"
        Me.LabelCliente.Size = New System.Drawing.Size(39, 13)
        Me.LabelCliente.TabIndex = 264
        Me.LabelCliente.Text = "Label5"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(287, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Ver peticiones sin cubir"
        '
        'PictureBox5
        '
        Me.PictureBox5.BackgroundImage = My.Resources.Resources.ayuda
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox5.Location = New System.Drawing.Point(1240, 65)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(31, 34)
        Me.PictureBox5.TabIndex = 148
        Me.PictureBox5.TabStop = False
        '
        'Button1PRESC
        '
        Me.Button1PRESC.BackColor = System.Drawing.Color.Transparent
        Me.Button1PRESC.BackgroundImage = My.Resources.Resources.BTNLARGOGC2
        Me.Button1PRESC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1PRESC.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1PRESC.FlatAppearance.BorderSize = 0
        Me.Button1PRESC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1PRESC.Location = New System.Drawing.Point(1036, 0)
        Me.Button1PRESC.Name = "Button1PRESC"
        Me.Button1PRESC.Size = New System.Drawing.Size(195, 35)
        Me.Button1PRESC.TabIndex = 121
        Me.Button1PRESC.UseVisualStyleBackColor = False
        '
        'DataGridView1VPETTSC
        '
        Me.DataGridView1VPETTSC.AllowUserToAddRows = False
        Me.DataGridView1VPETTSC.AllowUserToDeleteRows = False
        Me.DataGridView1VPETTSC.AllowUserToOrderColumns = True
        Me.DataGridView1VPETTSC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1VPETTSC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1VPETTSC.EnableHeadersVisualStyles = False
        Me.DataGridView1VPETTSC.Location = New System.Drawing.Point(13, 107)
        Me.DataGridView1VPETTSC.Name = "DataGridView1VPETTSC"
        Me.DataGridView1VPETTSC.RowHeadersVisible = False
        Me.DataGridView1VPETTSC.RowHeadersWidth = 20
        Me.DataGridView1VPETTSC.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1VPETTSC.Size = New System.Drawing.Size(1231, 533)
        Me.DataGridView1VPETTSC.TabIndex = 307
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Panel7)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Button1VPETTSC)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.MaskedTextBox2RNPESC3)
        Me.Panel2.Controls.Add(Me.MaskedTextBox1RNPESC3)
        Me.Panel2.Controls.Add(Me.CheckBox6VPETT)
        Me.Panel2.Controls.Add(Me.ComboBox3VPETTSC)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.ComboBox2VPETTSC)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.ComboBox4VPETTSC)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.TextBox8VPETTSC)
        Me.Panel2.Controls.Add(Me.TextBox11VPETTSC)
        Me.Panel2.Controls.Add(Me.PictureBox5)
        Me.Panel2.Controls.Add(Me.TextBox1VPETTSC)
        Me.Panel2.Controls.Add(Me.TextBox2VPETTSC)
        Me.Panel2.Controls.Add(Me.DateTimePicker1VPETTSC)
        Me.Panel2.Controls.Add(Me.DateTimePicker2VPETTSC)
        Me.Panel2.Controls.Add(Me.LabelCliente)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(13, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1231, 107)
        Me.Panel2.TabIndex = 303
        '
        'CheckBox6VPETT
        '
        Me.CheckBox6VPETT.AutoSize = True
        Me.CheckBox6VPETT.Location = New System.Drawing.Point(621, 24)
        Me.CheckBox6VPETT.Name = "CheckBox6VPETT"
        Me.CheckBox6VPETT.Size = New System.Drawing.Size(174, 17)
        Me.CheckBox6VPETT.TabIndex = 265
        Me.CheckBox6VPETT.Text = "Ver solo un registro por petición"
        Me.CheckBox6VPETT.UseVisualStyleBackColor = True
        '
        'ComboBox3VPETTSC
        '
        Me.ComboBox3VPETTSC.FormattingEnabled = True
        Me.ComboBox3VPETTSC.Location = New System.Drawing.Point(283, 62)
        Me.ComboBox3VPETTSC.Name = "ComboBox3VPETTSC"
        Me.ComboBox3VPETTSC.Size = New System.Drawing.Size(247, 21)
        Me.ComboBox3VPETTSC.TabIndex = 293
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(280, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 294
        Me.Label5.Text = "Subcliente"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.Label11VPETTSC)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.Label13VPETTSC)
        Me.Panel4.Controls.Add(Me.Label15VPETTSC)
        Me.Panel4.Location = New System.Drawing.Point(1124, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(147, 56)
        Me.Panel4.TabIndex = 261
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 35)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(83, 16)
        Me.Label16.TabIndex = 107
        Me.Label16.Text = "Sin trabajador"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(3, 2)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 16)
        Me.Label12.TabIndex = 99
        Me.Label12.Text = "Totales"
        '
        'Label11VPETTSC
        '
        Me.Label11VPETTSC.AutoSize = True
        Me.Label11VPETTSC.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11VPETTSC.Location = New System.Drawing.Point(100, -1)
        Me.Label11VPETTSC.Name = "Label11VPETTSC"
        Me.Label11VPETTSC.Size = New System.Drawing.Size(14, 16)
        Me.Label11VPETTSC.TabIndex = 100
        Me.Label11VPETTSC.Text = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(3, 17)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(87, 16)
        Me.Label14.TabIndex = 101
        Me.Label14.Text = "Con trabajador"
        '
        'Label13VPETTSC
        '
        Me.Label13VPETTSC.AutoSize = True
        Me.Label13VPETTSC.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13VPETTSC.Location = New System.Drawing.Point(100, 17)
        Me.Label13VPETTSC.Name = "Label13VPETTSC"
        Me.Label13VPETTSC.Size = New System.Drawing.Size(14, 16)
        Me.Label13VPETTSC.TabIndex = 102
        Me.Label13VPETTSC.Text = "0"
        '
        'Label15VPETTSC
        '
        Me.Label15VPETTSC.AutoSize = True
        Me.Label15VPETTSC.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15VPETTSC.Location = New System.Drawing.Point(100, 35)
        Me.Label15VPETTSC.Name = "Label15VPETTSC"
        Me.Label15VPETTSC.Size = New System.Drawing.Size(14, 16)
        Me.Label15VPETTSC.TabIndex = 105
        Me.Label15VPETTSC.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(110, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 256
        Me.Label10.Text = "Delegación"
        '
        'ComboBox2VPETTSC
        '
        Me.ComboBox2VPETTSC.FormattingEnabled = True
        Me.ComboBox2VPETTSC.Location = New System.Drawing.Point(113, 22)
        Me.ComboBox2VPETTSC.Name = "ComboBox2VPETTSC"
        Me.ComboBox2VPETTSC.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2VPETTSC.TabIndex = 252
        Me.ComboBox2VPETTSC.Text = "Madrid"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(12, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 13)
        Me.Label17.TabIndex = 253
        Me.Label17.Text = "Empresa"
        '
        'ComboBox4VPETTSC
        '
        Me.ComboBox4VPETTSC.Enabled = False
        Me.ComboBox4VPETTSC.FormattingEnabled = True
        Me.ComboBox4VPETTSC.Items.AddRange(New Object() {"ETT"})
        Me.ComboBox4VPETTSC.Location = New System.Drawing.Point(13, 22)
        Me.ComboBox4VPETTSC.Name = "ComboBox4VPETTSC"
        Me.ComboBox4VPETTSC.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox4VPETTSC.TabIndex = 251
        Me.ComboBox4VPETTSC.Text = "ETT"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(578, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 246
        Me.Label4.Text = "Trabajador"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(47, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 241
        Me.Label2.Text = "Cliente"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(318, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 240
        Me.Label9.Text = "Hasta"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(230, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 239
        Me.Label6.Text = "Desde"
        '
        'TextBox8VPETTSC
        '
        Me.TextBox8VPETTSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8VPETTSC.Location = New System.Drawing.Point(51, 62)
        Me.TextBox8VPETTSC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VPETTSC.Name = "TextBox8VPETTSC"
        Me.TextBox8VPETTSC.Size = New System.Drawing.Size(230, 20)
        Me.TextBox8VPETTSC.TabIndex = 238
        '
        'TextBox11VPETTSC
        '
        Me.TextBox11VPETTSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11VPETTSC.Location = New System.Drawing.Point(12, 62)
        Me.TextBox11VPETTSC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VPETTSC.Name = "TextBox11VPETTSC"
        Me.TextBox11VPETTSC.Size = New System.Drawing.Size(38, 20)
        Me.TextBox11VPETTSC.TabIndex = 237
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Button1PRESC)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 640)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1231, 35)
        Me.Panel1.TabIndex = 306
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1244, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 675)
        Me.Panel5.TabIndex = 305
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 675)
        Me.Panel3.TabIndex = 304
        '
        'PresenciasSinCubrirPisos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1257, 675)
        Me.Controls.Add(Me.ListBox3VPETTSC)
        Me.Controls.Add(Me.ListBox1VPETTSC)
        Me.Controls.Add(Me.DataGridView1VPETTSC)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PresenciasSinCubrirPisos"
        Me.Text = "Presencias Sin Cubrir Pisos"
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1VPETTSC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
