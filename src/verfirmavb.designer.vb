Partial Class verfirmavb
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(verfirmavb))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckBoxgestionados = New System.Windows.Forms.CheckBox()
        Me.Button4VERF = New System.Windows.Forms.Button()
        Me.CheckBoxcatVPETTpf = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBoxcatVPETTpf = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CheckBox7VERF = New System.Windows.Forms.CheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.CheckBoxcontra = New System.Windows.Forms.CheckBox()
        Me.CheckBoxreal = New System.Windows.Forms.CheckBox()
        Me.Button5VERF = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBox8VERF = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBox1VERF = New System.Windows.Forms.ComboBox()
        Me.Label11VERF = New System.Windows.Forms.Label()
        Me.Button3VERF = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox5VERF = New System.Windows.Forms.CheckBox()
        Me.CheckBox4VERF = New System.Windows.Forms.CheckBox()
        Me.CheckBox3VERF = New System.Windows.Forms.CheckBox()
        Me.CheckBox1VERF = New System.Windows.Forms.CheckBox()
        Me.Button6VERF = New System.Windows.Forms.Button()
        Me.TextBox2VERF = New System.Windows.Forms.TextBox()
        Me.DateTimePicker1VERF = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2VERF = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox11VERF = New System.Windows.Forms.TextBox()
        Me.TextBox8VERF = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox1VERF = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox5VERF = New System.Windows.Forms.ComboBox()
        Me.ListBox3VERF = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ListBox1VERF = New System.Windows.Forms.ListBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.DataGridView1VERF = New System.Windows.Forms.DataGridView()
        Me.FolderBrowserDialog1lc = New System.Windows.Forms.FolderBrowserDialog()
        Me.CheckBoxSoloGest = New System.Windows.Forms.CheckBox()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.DataGridView1VERF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(537, 43)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.CheckBoxSoloGest)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.CheckBoxgestionados)
        Me.Panel2.Controls.Add(Me.Button4VERF)
        Me.Panel2.Controls.Add(Me.CheckBoxcatVPETTpf)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.ComboBoxcatVPETTpf)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.CheckBox7VERF)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.CheckBox8VERF)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.ComboBox1VERF)
        Me.Panel2.Controls.Add(Me.Label11VERF)
        Me.Panel2.Controls.Add(Me.Button3VERF)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.Button6VERF)
        Me.Panel2.Controls.Add(Me.TextBox2VERF)
        Me.Panel2.Controls.Add(Me.DateTimePicker1VERF)
        Me.Panel2.Controls.Add(Me.DateTimePicker2VERF)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.TextBox11VERF)
        Me.Panel2.Controls.Add(Me.TextBox8VERF)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.TextBox1VERF)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.ComboBox5VERF)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1255, 157)
        Me.Panel2.TabIndex = 5
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.BackgroundImage = My.Resources.Resources.excel1
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(945, 27)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(53, 44)
        Me.Button2.TabIndex = 323
        Me.Button2.UseVisualStyleBackColor = False
        '
        'CheckBoxgestionados
        '
        Me.CheckBoxgestionados.AutoSize = True
        Me.CheckBoxgestionados.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBoxgestionados.Location = New System.Drawing.Point(766, 29)
        Me.CheckBoxgestionados.Name = "CheckBoxgestionados"
        Me.CheckBoxgestionados.Size = New System.Drawing.Size(104, 19)
        Me.CheckBoxgestionados.TabIndex = 322
        Me.CheckBoxgestionados.Text = "Omitir gestionados"
        Me.CheckBoxgestionados.UseVisualStyleBackColor = True
        '
        'Button4VERF
        '
        Me.Button4VERF.BackColor = System.Drawing.Color.Transparent
        Me.Button4VERF.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button4VERF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4VERF.FlatAppearance.BorderSize = 0
        Me.Button4VERF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4VERF.Location = New System.Drawing.Point(527, 59)
        Me.Button4VERF.Name = "Button4VERF"
        Me.Button4VERF.Size = New System.Drawing.Size(126, 39)
        Me.Button4VERF.TabIndex = 127
        Me.Button4VERF.UseVisualStyleBackColor = False
        '
        'CheckBoxcatVPETTpf
        '
        Me.CheckBoxcatVPETTpf.AutoSize = True
        Me.CheckBoxcatVPETTpf.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxcatVPETTpf.Location = New System.Drawing.Point(391, 76)
        Me.CheckBoxcatVPETTpf.Name = "CheckBoxcatVPETTpf"
        Me.CheckBoxcatVPETTpf.Size = New System.Drawing.Size(98, 16)
        Me.CheckBoxcatVPETTpf.TabIndex = 321
        Me.CheckBoxcatVPETTpf.Text = "Ignorar categorías"
        Me.CheckBoxcatVPETTpf.UseVisualStyleBackColor = True
        Me.CheckBoxcatVPETTpf.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(276, 55)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(59, 13)
        Me.Label11.TabIndex = 320
        Me.Label11.Text = "Categorías"
        '
        'ComboBoxcatVPETTpf
        '
        Me.ComboBoxcatVPETTpf.FormattingEnabled = True
        Me.ComboBoxcatVPETTpf.Items.AddRange(New Object() {"Sala", "Cocina", "Pisos", "Otros"})
        Me.ComboBoxcatVPETTpf.Location = New System.Drawing.Point(279, 72)
        Me.ComboBoxcatVPETTpf.Name = "ComboBoxcatVPETTpf"
        Me.ComboBoxcatVPETTpf.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxcatVPETTpf.TabIndex = 319
        Me.ComboBoxcatVPETTpf.Text = "Sala"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(1102, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 15)
        Me.Label9.TabIndex = 307
        Me.Label9.Text = "Envío correo con PDF"
        Me.Label9.Visible = False
        '
        'CheckBox7VERF
        '
        Me.CheckBox7VERF.AutoSize = True
        Me.CheckBox7VERF.Checked = True
        Me.CheckBox7VERF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox7VERF.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox7VERF.Location = New System.Drawing.Point(1110, 43)
        Me.CheckBox7VERF.Name = "CheckBox7VERF"
        Me.CheckBox7VERF.Size = New System.Drawing.Size(92, 19)
        Me.CheckBox7VERF.TabIndex = 139
        Me.CheckBox7VERF.Text = "Enviar al cliente"
        Me.CheckBox7VERF.UseVisualStyleBackColor = True
        Me.CheckBox7VERF.Visible = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.CheckBoxcontra)
        Me.Panel4.Controls.Add(Me.CheckBoxreal)
        Me.Panel4.Controls.Add(Me.Button5VERF)
        Me.Panel4.Location = New System.Drawing.Point(940, 90)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(268, 49)
        Me.Panel4.TabIndex = 144
        '
        'CheckBoxcontra
        '
        Me.CheckBoxcontra.AutoSize = True
        Me.CheckBoxcontra.Checked = True
        Me.CheckBoxcontra.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxcontra.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBoxcontra.Location = New System.Drawing.Point(135, 22)
        Me.CheckBoxcontra.Name = "CheckBoxcontra"
        Me.CheckBoxcontra.Size = New System.Drawing.Size(116, 19)
        Me.CheckBoxcontra.TabIndex = 326
        Me.CheckBoxcontra.Text = "Con hora del contrato"
        Me.CheckBoxcontra.UseVisualStyleBackColor = True
        '
        'CheckBoxreal
        '
        Me.CheckBoxreal.AutoSize = True
        Me.CheckBoxreal.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBoxreal.Location = New System.Drawing.Point(135, 2)
        Me.CheckBoxreal.Name = "CheckBoxreal"
        Me.CheckBoxreal.Size = New System.Drawing.Size(82, 19)
        Me.CheckBoxreal.TabIndex = 324
        Me.CheckBoxreal.Text = "Con hora real"
        Me.CheckBoxreal.UseVisualStyleBackColor = True
        '
        'Button5VERF
        '
        Me.Button5VERF.BackColor = System.Drawing.Color.Transparent
        Me.Button5VERF.BackgroundImage = My.Resources.Resources.BTNNEGROpdf
        Me.Button5VERF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button5VERF.FlatAppearance.BorderSize = 0
        Me.Button5VERF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5VERF.Location = New System.Drawing.Point(3, 2)
        Me.Button5VERF.Name = "Button5VERF"
        Me.Button5VERF.Size = New System.Drawing.Size(126, 39)
        Me.Button5VERF.TabIndex = 306
        Me.Button5VERF.UseVisualStyleBackColor = False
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
        'CheckBox8VERF
        '
        Me.CheckBox8VERF.AutoSize = True
        Me.CheckBox8VERF.Checked = True
        Me.CheckBox8VERF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox8VERF.Enabled = False
        Me.CheckBox8VERF.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox8VERF.Location = New System.Drawing.Point(1110, 18)
        Me.CheckBox8VERF.Name = "CheckBox8VERF"
        Me.CheckBox8VERF.Size = New System.Drawing.Size(80, 19)
        Me.CheckBox8VERF.TabIndex = 112
        Me.CheckBox8VERF.Text = "Envio interno"
        Me.CheckBox8VERF.UseVisualStyleBackColor = True
        Me.CheckBox8VERF.Visible = False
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
        'ComboBox1VERF
        '
        Me.ComboBox1VERF.FormattingEnabled = True
        Me.ComboBox1VERF.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS", "HORECA"})
        Me.ComboBox1VERF.Location = New System.Drawing.Point(14, 29)
        Me.ComboBox1VERF.Name = "ComboBox1VERF"
        Me.ComboBox1VERF.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox1VERF.TabIndex = 302
        Me.ComboBox1VERF.Text = "ETT"
        '
        'Label11VERF
        '
        Me.Label11VERF.AutoSize = True
        Me.Label11VERF.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11VERF.Location = New System.Drawing.Point(1214, 138)
        Me.Label11VERF.Name = "Label11VERF"
        Me.Label11VERF.Size = New System.Drawing.Size(14, 16)
        Me.Label11VERF.TabIndex = 151
        Me.Label11VERF.Text = "0"
        '
        'Button3VERF
        '
        Me.Button3VERF.Location = New System.Drawing.Point(279, 117)
        Me.Button3VERF.Name = "Button3VERF"
        Me.Button3VERF.Size = New System.Drawing.Size(91, 21)
        Me.Button3VERF.TabIndex = 146
        Me.Button3VERF.Text = "Limpiar Cliente"
        Me.Button3VERF.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.CheckBox5VERF)
        Me.Panel1.Controls.Add(Me.CheckBox4VERF)
        Me.Panel1.Controls.Add(Me.CheckBox3VERF)
        Me.Panel1.Controls.Add(Me.CheckBox1VERF)
        Me.Panel1.Location = New System.Drawing.Point(761, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(173, 83)
        Me.Panel1.TabIndex = 143
        '
        'CheckBox5VERF
        '
        Me.CheckBox5VERF.AutoSize = True
        Me.CheckBox5VERF.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox5VERF.Location = New System.Drawing.Point(3, 59)
        Me.CheckBox5VERF.Name = "CheckBox5VERF"
        Me.CheckBox5VERF.Size = New System.Drawing.Size(66, 19)
        Me.CheckBox5VERF.TabIndex = 141
        Me.CheckBox5VERF.Text = "Ver todos"
        Me.CheckBox5VERF.UseVisualStyleBackColor = True
        '
        'CheckBox4VERF
        '
        Me.CheckBox4VERF.AutoSize = True
        Me.CheckBox4VERF.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox4VERF.Location = New System.Drawing.Point(3, 40)
        Me.CheckBox4VERF.Name = "CheckBox4VERF"
        Me.CheckBox4VERF.Size = New System.Drawing.Size(106, 19)
        Me.CheckBox4VERF.TabIndex = 140
        Me.CheckBox4VERF.Text = "Ver solo completos"
        Me.CheckBox4VERF.UseVisualStyleBackColor = True
        '
        'CheckBox3VERF
        '
        Me.CheckBox3VERF.AutoSize = True
        Me.CheckBox3VERF.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox3VERF.Location = New System.Drawing.Point(3, 21)
        Me.CheckBox3VERF.Name = "CheckBox3VERF"
        Me.CheckBox3VERF.Size = New System.Drawing.Size(134, 19)
        Me.CheckBox3VERF.TabIndex = 139
        Me.CheckBox3VERF.Text = "Ver solo sin ninguna firma"
        Me.CheckBox3VERF.UseVisualStyleBackColor = True
        '
        'CheckBox1VERF
        '
        Me.CheckBox1VERF.AutoSize = True
        Me.CheckBox1VERF.Checked = True
        Me.CheckBox1VERF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1VERF.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox1VERF.Location = New System.Drawing.Point(3, 3)
        Me.CheckBox1VERF.Name = "CheckBox1VERF"
        Me.CheckBox1VERF.Size = New System.Drawing.Size(129, 19)
        Me.CheckBox1VERF.TabIndex = 112
        Me.CheckBox1VERF.Text = "Ver solo falta fima salida"
        Me.CheckBox1VERF.UseVisualStyleBackColor = True
        '
        'Button6VERF
        '
        Me.Button6VERF.Location = New System.Drawing.Point(669, 117)
        Me.Button6VERF.Name = "Button6VERF"
        Me.Button6VERF.Size = New System.Drawing.Size(69, 21)
        Me.Button6VERF.TabIndex = 141
        Me.Button6VERF.Text = "Limpiar SYDANIA"
        Me.Button6VERF.UseVisualStyleBackColor = True
        '
        'TextBox2VERF
        '
        Me.TextBox2VERF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2VERF.Location = New System.Drawing.Point(432, 118)
        Me.TextBox2VERF.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2VERF.Name = "TextBox2VERF"
        Me.TextBox2VERF.Size = New System.Drawing.Size(231, 20)
        Me.TextBox2VERF.TabIndex = 140
        '
        'DateTimePicker1VERF
        '
        Me.DateTimePicker1VERF.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1VERF.Location = New System.Drawing.Point(14, 72)
        Me.DateTimePicker1VERF.Name = "DateTimePicker1VERF"
        Me.DateTimePicker1VERF.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker1VERF.TabIndex = 133
        '
        'DateTimePicker2VERF
        '
        Me.DateTimePicker2VERF.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2VERF.Location = New System.Drawing.Point(139, 72)
        Me.DateTimePicker2VERF.Name = "DateTimePicker2VERF"
        Me.DateTimePicker2VERF.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker2VERF.TabIndex = 134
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
        'TextBox11VERF
        '
        Me.TextBox11VERF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox11VERF.Location = New System.Drawing.Point(14, 116)
        Me.TextBox11VERF.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VERF.Name = "TextBox11VERF"
        Me.TextBox11VERF.Size = New System.Drawing.Size(57, 20)
        Me.TextBox11VERF.TabIndex = 91
        '
        'TextBox8VERF
        '
        Me.TextBox8VERF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox8VERF.Location = New System.Drawing.Point(77, 116)
        Me.TextBox8VERF.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VERF.Name = "TextBox8VERF"
        Me.TextBox8VERF.Size = New System.Drawing.Size(196, 20)
        Me.TextBox8VERF.TabIndex = 92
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
        Me.Label6.Location = New System.Drawing.Point(373, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 15)
        Me.Label6.TabIndex = 114
        Me.Label6.Text = "SYDANIA"
        '
        'TextBox1VERF
        '
        Me.TextBox1VERF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox1VERF.Location = New System.Drawing.Point(376, 118)
        Me.TextBox1VERF.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1VERF.Name = "TextBox1VERF"
        Me.TextBox1VERF.Size = New System.Drawing.Size(50, 20)
        Me.TextBox1VERF.TabIndex = 113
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
        'ComboBox5VERF
        '
        Me.ComboBox5VERF.FormattingEnabled = True
        Me.ComboBox5VERF.Location = New System.Drawing.Point(139, 29)
        Me.ComboBox5VERF.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5VERF.Name = "ComboBox5VERF"
        Me.ComboBox5VERF.Size = New System.Drawing.Size(115, 21)
        Me.ComboBox5VERF.TabIndex = 85
        Me.ComboBox5VERF.Text = "Madrid"
        '
        'ListBox3VERF
        '
        Me.ListBox3VERF.FormattingEnabled = True
        Me.ListBox3VERF.Location = New System.Drawing.Point(77, 143)
        Me.ListBox3VERF.Name = "ListBox3VERF"
        Me.ListBox3VERF.Size = New System.Drawing.Size(196, 108)
        Me.ListBox3VERF.TabIndex = 110
        Me.ListBox3VERF.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Label4.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 15)
        Me.Label4.TabIndex = 109
        Me.Label4.Text = "Cliente"
        '
        'ListBox1VERF
        '
        Me.ListBox1VERF.FormattingEnabled = True
        Me.ListBox1VERF.Location = New System.Drawing.Point(432, 143)
        Me.ListBox1VERF.Name = "ListBox1VERF"
        Me.ListBox1VERF.Size = New System.Drawing.Size(231, 108)
        Me.ListBox1VERF.TabIndex = 141
        Me.ListBox1VERF.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 577)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1242, 38)
        Me.Panel3.TabIndex = 145
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label20.Location = New System.Drawing.Point(3, 3)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(301, 29)
        Me.Label20.TabIndex = 120
        Me.Label20.Text = "Ver pendientes de firmar"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1242, 157)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 458)
        Me.Panel5.TabIndex = 144
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(0, 157)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(13, 420)
        Me.Panel6.TabIndex = 143
        '
        'DataGridView1VERF
        '
        Me.DataGridView1VERF.AllowUserToAddRows = False
        Me.DataGridView1VERF.AllowUserToDeleteRows = False
        Me.DataGridView1VERF.AllowUserToOrderColumns = True
        Me.DataGridView1VERF.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1VERF.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1VERF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1VERF.Location = New System.Drawing.Point(13, 157)
        Me.DataGridView1VERF.Name = "DataGridView1VERF"
        Me.DataGridView1VERF.ReadOnly = True
        Me.DataGridView1VERF.RowHeadersWidth = 5
        Me.DataGridView1VERF.RowTemplate.Height = 20
        Me.DataGridView1VERF.Size = New System.Drawing.Size(1229, 420)
        Me.DataGridView1VERF.TabIndex = 146
        '
        'CheckBoxSoloGest
        '
        Me.CheckBoxSoloGest.AutoSize = True
        Me.CheckBoxSoloGest.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBoxSoloGest.Location = New System.Drawing.Point(766, 7)
        Me.CheckBoxSoloGest.Name = "CheckBoxSoloGest"
        Me.CheckBoxSoloGest.Size = New System.Drawing.Size(113, 19)
        Me.CheckBoxSoloGest.TabIndex = 324
        Me.CheckBoxSoloGest.Text = "Ver solo gestionados"
        Me.CheckBoxSoloGest.UseVisualStyleBackColor = True
        '
        'verfirmavb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1255, 615)
        Me.Controls.Add(Me.ListBox1VERF)
        Me.Controls.Add(Me.ListBox3VERF)
        Me.Controls.Add(Me.DataGridView1VERF)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "verfirmavb"
        Me.Text = "Ver listado firmas"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.DataGridView1VERF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
