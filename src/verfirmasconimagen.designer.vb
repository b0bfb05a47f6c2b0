Partial Class verfirmasconimagen
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(verfirmasconimagen))
        Me.CheckBox1VFCI = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBox1VFCI = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button3VFCI = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox5VFCI = New System.Windows.Forms.CheckBox()
        Me.CheckBox4VFCI = New System.Windows.Forms.CheckBox()
        Me.ListBox1VFCI = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListBox3VFCI = New System.Windows.Forms.ListBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CheckBox7VFCI = New System.Windows.Forms.CheckBox()
        Me.CheckBox8VFCI = New System.Windows.Forms.CheckBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button6VFCI = New System.Windows.Forms.Button()
        Me.TextBox2VFCI = New System.Windows.Forms.TextBox()
        Me.DateTimePicker1VFCI = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2VFCI = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox11VFCI = New System.Windows.Forms.TextBox()
        Me.TextBox8VFCI = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBoxdiassinfirma = New System.Windows.Forms.CheckBox()
        Me.CheckBoxpruebas = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUnoPorDia = New System.Windows.Forms.CheckBox()
        Me.ButtonREAL = New System.Windows.Forms.Button()
        Me.CheckBoxreal = New System.Windows.Forms.CheckBox()
        Me.ComboBox3VPETT = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button5VFCI = New System.Windows.Forms.Button()
        Me.Button4VFCI = New System.Windows.Forms.Button()
        Me.TextBox1VFCI = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox5VFCI = New System.Windows.Forms.ComboBox()
        Me.DataGridView1VFCI = New System.Windows.Forms.DataGridView()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.CheckBoxcon800 = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView1VFCI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckBox1VFCI
        '
        Me.CheckBox1VFCI.AutoSize = True
        Me.CheckBox1VFCI.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox1VFCI.Location = New System.Drawing.Point(3, 3)
        Me.CheckBox1VFCI.Name = "CheckBox1VFCI"
        Me.CheckBox1VFCI.Size = New System.Drawing.Size(129, 19)
        Me.CheckBox1VFCI.TabIndex = 112
        Me.CheckBox1VFCI.Text = "Ver solo falta fima salida"
        Me.CheckBox1VFCI.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(11, 13)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 13)
        Me.Label12.TabIndex = 303
        Me.Label12.Text = "Empresa"
        '
        'ComboBox1VFCI
        '
        Me.ComboBox1VFCI.FormattingEnabled = True
        Me.ComboBox1VFCI.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS", "HORECA"})
        Me.ComboBox1VFCI.Location = New System.Drawing.Point(14, 29)
        Me.ComboBox1VFCI.Name = "ComboBox1VFCI"
        Me.ComboBox1VFCI.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox1VFCI.TabIndex = 302
        Me.ComboBox1VFCI.Text = "ETT"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(1212, 122)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(14, 16)
        Me.Label11.TabIndex = 151
        Me.Label11.Text = "0"
        '
        'Button3VFCI
        '
        Me.Button3VFCI.Location = New System.Drawing.Point(509, 114)
        Me.Button3VFCI.Name = "Button3VFCI"
        Me.Button3VFCI.Size = New System.Drawing.Size(91, 21)
        Me.Button3VFCI.TabIndex = 146
        Me.Button3VFCI.Text = "Limpiar Cliente"
        Me.Button3VFCI.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.CheckBox5VFCI)
        Me.Panel1.Controls.Add(Me.CheckBox4VFCI)
        Me.Panel1.Controls.Add(Me.CheckBox1VFCI)
        Me.Panel1.Location = New System.Drawing.Point(843, 72)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(173, 67)
        Me.Panel1.TabIndex = 143
        '
        'CheckBox5VFCI
        '
        Me.CheckBox5VFCI.AutoSize = True
        Me.CheckBox5VFCI.Checked = True
        Me.CheckBox5VFCI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5VFCI.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox5VFCI.Location = New System.Drawing.Point(3, 43)
        Me.CheckBox5VFCI.Name = "CheckBox5VFCI"
        Me.CheckBox5VFCI.Size = New System.Drawing.Size(66, 19)
        Me.CheckBox5VFCI.TabIndex = 141
        Me.CheckBox5VFCI.Text = "Ver todos"
        Me.CheckBox5VFCI.UseVisualStyleBackColor = True
        '
        'CheckBox4VFCI
        '
        Me.CheckBox4VFCI.AutoSize = True
        Me.CheckBox4VFCI.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox4VFCI.Location = New System.Drawing.Point(3, 24)
        Me.CheckBox4VFCI.Name = "CheckBox4VFCI"
        Me.CheckBox4VFCI.Size = New System.Drawing.Size(106, 19)
        Me.CheckBox4VFCI.TabIndex = 140
        Me.CheckBox4VFCI.Text = "Ver solo completos"
        Me.CheckBox4VFCI.UseVisualStyleBackColor = True
        '
        'ListBox1VFCI
        '
        Me.ListBox1VFCI.FormattingEnabled = True
        Me.ListBox1VFCI.Location = New System.Drawing.Point(525, 72)
        Me.ListBox1VFCI.Name = "ListBox1VFCI"
        Me.ListBox1VFCI.Size = New System.Drawing.Size(231, 108)
        Me.ListBox1VFCI.TabIndex = 151
        Me.ListBox1VFCI.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(74, 99)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 15)
        Me.Label1.TabIndex = 304
        Me.Label1.Text = "Cliente"
        '
        'ListBox3VFCI
        '
        Me.ListBox3VFCI.FormattingEnabled = True
        Me.ListBox3VFCI.Location = New System.Drawing.Point(77, 143)
        Me.ListBox3VFCI.Name = "ListBox3VFCI"
        Me.ListBox3VFCI.Size = New System.Drawing.Size(196, 108)
        Me.ListBox3VFCI.TabIndex = 150
        Me.ListBox3VFCI.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(13, 583)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1155, 44)
        Me.Panel3.TabIndex = 154
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label20.Location = New System.Drawing.Point(3, 3)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(217, 29)
        Me.Label20.TabIndex = 120
        Me.Label20.Text = "Cerrar Peticiones"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Label4.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 15)
        Me.Label4.TabIndex = 149
        Me.Label4.Text = "Cliente"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(1024, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 15)
        Me.Label9.TabIndex = 307
        Me.Label9.Text = "Envío correo con PDF"
        Me.Label9.Visible = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.CheckBox7VFCI)
        Me.Panel4.Controls.Add(Me.CheckBox8VFCI)
        Me.Panel4.Location = New System.Drawing.Point(1022, 88)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(146, 51)
        Me.Panel4.TabIndex = 144
        Me.Panel4.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(3, 93)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(137, 15)
        Me.Label10.TabIndex = 308
        Me.Label10.Text = "Solo se envía la ""Fecha desde"""
        Me.Label10.Visible = False
        '
        'CheckBox7VFCI
        '
        Me.CheckBox7VFCI.AutoSize = True
        Me.CheckBox7VFCI.Checked = True
        Me.CheckBox7VFCI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox7VFCI.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox7VFCI.Location = New System.Drawing.Point(3, 3)
        Me.CheckBox7VFCI.Name = "CheckBox7VFCI"
        Me.CheckBox7VFCI.Size = New System.Drawing.Size(92, 19)
        Me.CheckBox7VFCI.TabIndex = 139
        Me.CheckBox7VFCI.Text = "Enviar al cliente"
        Me.CheckBox7VFCI.UseVisualStyleBackColor = True
        Me.CheckBox7VFCI.Visible = False
        '
        'CheckBox8VFCI
        '
        Me.CheckBox8VFCI.AutoSize = True
        Me.CheckBox8VFCI.Checked = True
        Me.CheckBox8VFCI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox8VFCI.Enabled = False
        Me.CheckBox8VFCI.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox8VFCI.Location = New System.Drawing.Point(3, 26)
        Me.CheckBox8VFCI.Name = "CheckBox8VFCI"
        Me.CheckBox8VFCI.Size = New System.Drawing.Size(80, 19)
        Me.CheckBox8VFCI.TabIndex = 112
        Me.CheckBox8VFCI.Text = "Envio interno"
        Me.CheckBox8VFCI.UseVisualStyleBackColor = True
        Me.CheckBox8VFCI.Visible = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(0, 157)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(13, 470)
        Me.Panel6.TabIndex = 152
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1168, 157)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 470)
        Me.Panel5.TabIndex = 153
        '
        'Button6VFCI
        '
        Me.Button6VFCI.Location = New System.Drawing.Point(762, 50)
        Me.Button6VFCI.Name = "Button6VFCI"
        Me.Button6VFCI.Size = New System.Drawing.Size(69, 21)
        Me.Button6VFCI.TabIndex = 141
        Me.Button6VFCI.Text = "Limpiar SYDANIA"
        Me.Button6VFCI.UseVisualStyleBackColor = True
        '
        'TextBox2VFCI
        '
        Me.TextBox2VFCI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2VFCI.Location = New System.Drawing.Point(525, 51)
        Me.TextBox2VFCI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2VFCI.Name = "TextBox2VFCI"
        Me.TextBox2VFCI.Size = New System.Drawing.Size(231, 20)
        Me.TextBox2VFCI.TabIndex = 140
        '
        'DateTimePicker1VFCI
        '
        Me.DateTimePicker1VFCI.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1VFCI.Location = New System.Drawing.Point(14, 72)
        Me.DateTimePicker1VFCI.Name = "DateTimePicker1VFCI"
        Me.DateTimePicker1VFCI.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker1VFCI.TabIndex = 133
        '
        'DateTimePicker2VFCI
        '
        Me.DateTimePicker2VFCI.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2VFCI.Location = New System.Drawing.Point(139, 72)
        Me.DateTimePicker2VFCI.Name = "DateTimePicker2VFCI"
        Me.DateTimePicker2VFCI.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker2VFCI.TabIndex = 134
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.Label7.Location = New System.Drawing.Point(11, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 15)
        Me.Label7.TabIndex = 135
        Me.Label7.Text = "Fecha desde"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.Label8.Location = New System.Drawing.Point(136, 54)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 15)
        Me.Label8.TabIndex = 136
        Me.Label8.Text = "Fecha hasta"
        '
        'TextBox11VFCI
        '
        Me.TextBox11VFCI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox11VFCI.Location = New System.Drawing.Point(14, 116)
        Me.TextBox11VFCI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VFCI.Name = "TextBox11VFCI"
        Me.TextBox11VFCI.Size = New System.Drawing.Size(57, 20)
        Me.TextBox11VFCI.TabIndex = 91
        '
        'TextBox8VFCI
        '
        Me.TextBox8VFCI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox8VFCI.Location = New System.Drawing.Point(77, 116)
        Me.TextBox8VFCI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VFCI.Name = "TextBox8VFCI"
        Me.TextBox8VFCI.Size = New System.Drawing.Size(196, 20)
        Me.TextBox8VFCI.TabIndex = 92
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(182, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(13, 13)
        Me.Label3.TabIndex = 132
        Me.Label3.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(466, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 15)
        Me.Label6.TabIndex = 114
        Me.Label6.Text = "SYDANIA"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.CheckBoxcon800)
        Me.Panel2.Controls.Add(Me.CheckBoxdiassinfirma)
        Me.Panel2.Controls.Add(Me.CheckBoxpruebas)
        Me.Panel2.Controls.Add(Me.CheckBoxUnoPorDia)
        Me.Panel2.Controls.Add(Me.ButtonREAL)
        Me.Panel2.Controls.Add(Me.CheckBoxreal)
        Me.Panel2.Controls.Add(Me.ComboBox3VPETT)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Button5VFCI)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.ListBox1VFCI)
        Me.Panel2.Controls.Add(Me.Button4VFCI)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.ComboBox1VFCI)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Button3VFCI)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.Button6VFCI)
        Me.Panel2.Controls.Add(Me.TextBox2VFCI)
        Me.Panel2.Controls.Add(Me.DateTimePicker1VFCI)
        Me.Panel2.Controls.Add(Me.DateTimePicker2VFCI)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.TextBox11VFCI)
        Me.Panel2.Controls.Add(Me.TextBox8VFCI)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.TextBox1VFCI)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.ComboBox5VFCI)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1181, 157)
        Me.Panel2.TabIndex = 148
        '
        'CheckBoxdiassinfirma
        '
        Me.CheckBoxdiassinfirma.AutoSize = True
        Me.CheckBoxdiassinfirma.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBoxdiassinfirma.Location = New System.Drawing.Point(828, 3)
        Me.CheckBoxdiassinfirma.Name = "CheckBoxdiassinfirma"
        Me.CheckBoxdiassinfirma.Size = New System.Drawing.Size(149, 19)
        Me.CheckBoxdiassinfirma.TabIndex = 314
        Me.CheckBoxdiassinfirma.Text = "Incluir dias que no ha firmado"
        Me.CheckBoxdiassinfirma.UseVisualStyleBackColor = True
        '
        'CheckBoxpruebas
        '
        Me.CheckBoxpruebas.AutoSize = True
        Me.CheckBoxpruebas.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBoxpruebas.Location = New System.Drawing.Point(725, 11)
        Me.CheckBoxpruebas.Name = "CheckBoxpruebas"
        Me.CheckBoxpruebas.Size = New System.Drawing.Size(85, 19)
        Me.CheckBoxpruebas.TabIndex = 313
        Me.CheckBoxpruebas.Text = "Modo pruebas"
        Me.CheckBoxpruebas.UseVisualStyleBackColor = True
        Me.CheckBoxpruebas.Visible = False
        '
        'CheckBoxUnoPorDia
        '
        Me.CheckBoxUnoPorDia.AutoSize = True
        Me.CheckBoxUnoPorDia.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBoxUnoPorDia.Location = New System.Drawing.Point(983, 11)
        Me.CheckBoxUnoPorDia.Name = "CheckBoxUnoPorDia"
        Me.CheckBoxUnoPorDia.Size = New System.Drawing.Size(116, 19)
        Me.CheckBoxUnoPorDia.TabIndex = 312
        Me.CheckBoxUnoPorDia.Text = "Sacar un PDF por dia"
        Me.CheckBoxUnoPorDia.UseVisualStyleBackColor = True
        '
        'ButtonREAL
        '
        Me.ButtonREAL.BackColor = System.Drawing.Color.Transparent
        Me.ButtonREAL.BackgroundImage = My.Resources.Resources.BTNNEGROpdf
        Me.ButtonREAL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonREAL.FlatAppearance.BorderSize = 0
        Me.ButtonREAL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonREAL.Location = New System.Drawing.Point(1027, 44)
        Me.ButtonREAL.Name = "ButtonREAL"
        Me.ButtonREAL.Size = New System.Drawing.Size(126, 39)
        Me.ButtonREAL.TabIndex = 311
        Me.ButtonREAL.UseVisualStyleBackColor = False
        Me.ButtonREAL.Visible = False
        '
        'CheckBoxreal
        '
        Me.CheckBoxreal.AutoSize = True
        Me.CheckBoxreal.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBoxreal.Location = New System.Drawing.Point(983, 28)
        Me.CheckBoxreal.Name = "CheckBoxreal"
        Me.CheckBoxreal.Size = New System.Drawing.Size(109, 19)
        Me.CheckBoxreal.TabIndex = 310
        Me.CheckBoxreal.Text = "Ver solo horario real"
        Me.CheckBoxreal.UseVisualStyleBackColor = True
        Me.CheckBoxreal.Visible = False
        '
        'ComboBox3VPETT
        '
        Me.ComboBox3VPETT.FormattingEnabled = True
        Me.ComboBox3VPETT.Location = New System.Drawing.Point(279, 115)
        Me.ComboBox3VPETT.Name = "ComboBox3VPETT"
        Me.ComboBox3VPETT.Size = New System.Drawing.Size(224, 21)
        Me.ComboBox3VPETT.TabIndex = 308
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(276, 99)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(57, 13)
        Me.Label13.TabIndex = 309
        Me.Label13.Text = "Subcliente"
        '
        'Button5VFCI
        '
        Me.Button5VFCI.BackColor = System.Drawing.Color.Transparent
        Me.Button5VFCI.BackgroundImage = My.Resources.Resources.BTNNEGROpdf
        Me.Button5VFCI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button5VFCI.FlatAppearance.BorderSize = 0
        Me.Button5VFCI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5VFCI.Location = New System.Drawing.Point(851, 23)
        Me.Button5VFCI.Name = "Button5VFCI"
        Me.Button5VFCI.Size = New System.Drawing.Size(126, 39)
        Me.Button5VFCI.TabIndex = 306
        Me.Button5VFCI.UseVisualStyleBackColor = False
        '
        'Button4VFCI
        '
        Me.Button4VFCI.BackColor = System.Drawing.Color.Transparent
        Me.Button4VFCI.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button4VFCI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4VFCI.FlatAppearance.BorderSize = 0
        Me.Button4VFCI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4VFCI.Location = New System.Drawing.Point(279, 50)
        Me.Button4VFCI.Name = "Button4VFCI"
        Me.Button4VFCI.Size = New System.Drawing.Size(126, 39)
        Me.Button4VFCI.TabIndex = 127
        Me.Button4VFCI.UseVisualStyleBackColor = False
        '
        'TextBox1VFCI
        '
        Me.TextBox1VFCI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox1VFCI.Location = New System.Drawing.Point(469, 51)
        Me.TextBox1VFCI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1VFCI.Name = "TextBox1VFCI"
        Me.TextBox1VFCI.Size = New System.Drawing.Size(50, 20)
        Me.TextBox1VFCI.TabIndex = 113
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(275, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(442, 24)
        Me.Label2.TabIndex = 105
        Me.Label2.Text = "Control de firmas en Privavia Gestión Móvil"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(138, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 15)
        Me.Label5.TabIndex = 87
        Me.Label5.Text = "Delegación"
        '
        'ComboBox5VFCI
        '
        Me.ComboBox5VFCI.FormattingEnabled = True
        Me.ComboBox5VFCI.Location = New System.Drawing.Point(139, 29)
        Me.ComboBox5VFCI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5VFCI.Name = "ComboBox5VFCI"
        Me.ComboBox5VFCI.Size = New System.Drawing.Size(115, 21)
        Me.ComboBox5VFCI.TabIndex = 85
        Me.ComboBox5VFCI.Text = "Madrid"
        '
        'DataGridView1VFCI
        '
        Me.DataGridView1VFCI.AllowUserToAddRows = False
        Me.DataGridView1VFCI.AllowUserToDeleteRows = False
        Me.DataGridView1VFCI.AllowUserToOrderColumns = True
        Me.DataGridView1VFCI.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1VFCI.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1VFCI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1VFCI.EnableHeadersVisualStyles = False
        Me.DataGridView1VFCI.Location = New System.Drawing.Point(13, 157)
        Me.DataGridView1VFCI.Name = "DataGridView1VFCI"
        Me.DataGridView1VFCI.ReadOnly = True
        Me.DataGridView1VFCI.RowHeadersWidth = 5
        Me.DataGridView1VFCI.RowTemplate.Height = 20
        Me.DataGridView1VFCI.Size = New System.Drawing.Size(1155, 426)
        Me.DataGridView1VFCI.TabIndex = 156
        '
        'CheckBoxcon800
        '
        Me.CheckBoxcon800.AutoSize = True
        Me.CheckBoxcon800.Checked = True
        Me.CheckBoxcon800.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxcon800.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBoxcon800.Location = New System.Drawing.Point(762, 28)
        Me.CheckBoxcon800.Name = "CheckBoxcon800"
        Me.CheckBoxcon800.Size = New System.Drawing.Size(68, 19)
        Me.CheckBoxcon800.TabIndex = 315
        Me.CheckBoxcon800.Text = "incluir 800"
        Me.CheckBoxcon800.UseVisualStyleBackColor = True
        '
        'verfirmasconimagen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1181, 627)
        Me.Controls.Add(Me.ListBox3VFCI)
        Me.Controls.Add(Me.DataGridView1VFCI)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "verfirmasconimagen"
        Me.Text = "Ver firmas con imagen"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DataGridView1VFCI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
