Partial Class RecepcionNuevaPeticion
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(RecepcionNuevaPeticion))
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox10 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox9 = New System.Windows.Forms.MaskedTextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox8 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox7 = New System.Windows.Forms.MaskedTextBox()
        Me.DataGridViewPetCli = New System.Windows.Forms.DataGridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox6 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox5 = New System.Windows.Forms.MaskedTextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6RNPE = New System.Windows.Forms.PictureBox()
        Me.PictureBox4RNPE = New System.Windows.Forms.PictureBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox2RNPE = New System.Windows.Forms.PictureBox()
        Me.MaskedTextBox4 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox3 = New System.Windows.Forms.MaskedTextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.ListBox3RNPE = New System.Windows.Forms.ListBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.ListBox4RNPE = New System.Windows.Forms.ListBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.ListBox5RNPE = New System.Windows.Forms.ListBox()
        Me.ListBox1RNPE = New System.Windows.Forms.ListBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ComboBox5RNPE = New System.Windows.Forms.ComboBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox15RNPE = New System.Windows.Forms.TextBox()
        Me.TextBox3RNPE = New System.Windows.Forms.TextBox()
        Me.ListBox6RNPE = New System.Windows.Forms.ListBox()
        Me.ListBox2RNPE = New System.Windows.Forms.ListBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.ComboBox6RNPE = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox7RNPE = New System.Windows.Forms.TextBox()
        Me.TextBox13RNPE = New System.Windows.Forms.TextBox()
        Me.TextBox14RNPE = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox12RNPE = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox6RNPE = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ComboBox2RNPEx = New System.Windows.Forms.ComboBox()
        Me.ListBoxempguvGC = New System.Windows.Forms.ListBox()
        Me.Panel7susPC = New System.Windows.Forms.Panel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TextBox4sus = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TextBox3sus = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TextBox1sus = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TextBox2sus = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox5RNPE = New System.Windows.Forms.TextBox()
        Me.TextBox4RNPE = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBox4RNPE = New System.Windows.Forms.ComboBox()
        Me.TextBox1RNPE = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.CheckBox2RNPE = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox2RNPE = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox2RNPE = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox1RNPE = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker2RNPE = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1RNPE = New System.Windows.Forms.DateTimePicker()
        Me.CantidadRNPE = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox10RNPE = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox9RNPE = New System.Windows.Forms.TextBox()
        Me.Labelproy = New System.Windows.Forms.Label()
        Me.TextBoxproyRNPE = New System.Windows.Forms.TextBox()
        Me.CheckBoxGuardiaNPC = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox3RNPE = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox11RNPE = New System.Windows.Forms.TextBox()
        Me.TextBox8RNPE = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox16RNPE = New System.Windows.Forms.TextBox()
        Me.Panel11 = New System.Windows.Forms.Panel()
        CType(Me.DataGridViewPetCli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6RNPE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4RNPE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2RNPE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel7susPC.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox21
        '
        Me.TextBox21.Enabled = False
        Me.TextBox21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox21.ForeColor = System.Drawing.Color.Green
        Me.TextBox21.Location = New System.Drawing.Point(981, 169)
        Me.TextBox21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(27, 20)
        Me.TextBox21.TabIndex = 227
        Me.TextBox21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox21.Visible = False
        '
        'MaskedTextBox10
        '
        Me.MaskedTextBox10.Location = New System.Drawing.Point(921, 169)
        Me.MaskedTextBox10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox10.Mask = "00:00"
        Me.MaskedTextBox10.Name = "MaskedTextBox10"
        Me.MaskedTextBox10.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox10.TabIndex = 229
        Me.MaskedTextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox10.ValidatingType = GetType(Date)
        Me.MaskedTextBox10.Visible = False
        '
        'MaskedTextBox9
        '
        Me.MaskedTextBox9.Location = New System.Drawing.Point(861, 169)
        Me.MaskedTextBox9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox9.Mask = "00:00"
        Me.MaskedTextBox9.Name = "MaskedTextBox9"
        Me.MaskedTextBox9.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox9.TabIndex = 228
        Me.MaskedTextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox9.ValidatingType = GetType(Date)
        Me.MaskedTextBox9.Visible = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(989, 196)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(13, 13)
        Me.Label33.TabIndex = 226
        Me.Label33.Text = "0"
        Me.Label33.Visible = False
        '
        'TextBox20
        '
        Me.TextBox20.Enabled = False
        Me.TextBox20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox20.ForeColor = System.Drawing.Color.Green
        Me.TextBox20.Location = New System.Drawing.Point(981, 144)
        Me.TextBox20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(27, 20)
        Me.TextBox20.TabIndex = 223
        Me.TextBox20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox20.Visible = False
        '
        'MaskedTextBox8
        '
        Me.MaskedTextBox8.Location = New System.Drawing.Point(921, 144)
        Me.MaskedTextBox8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox8.Mask = "00:00"
        Me.MaskedTextBox8.Name = "MaskedTextBox8"
        Me.MaskedTextBox8.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox8.TabIndex = 225
        Me.MaskedTextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox8.ValidatingType = GetType(Date)
        Me.MaskedTextBox8.Visible = False
        '
        'MaskedTextBox7
        '
        Me.MaskedTextBox7.Location = New System.Drawing.Point(861, 144)
        Me.MaskedTextBox7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox7.Mask = "00:00"
        Me.MaskedTextBox7.Name = "MaskedTextBox7"
        Me.MaskedTextBox7.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox7.TabIndex = 224
        Me.MaskedTextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox7.ValidatingType = GetType(Date)
        Me.MaskedTextBox7.Visible = False
        '
        'DataGridViewPetCli
        '
        Me.DataGridViewPetCli.AllowUserToAddRows = False
        Me.DataGridViewPetCli.AllowUserToDeleteRows = False
        Me.DataGridViewPetCli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewPetCli.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewPetCli.EnableHeadersVisualStyles = False
        Me.DataGridViewPetCli.Location = New System.Drawing.Point(13, 312)
        Me.DataGridViewPetCli.Name = "DataGridViewPetCli"
        Me.DataGridViewPetCli.ReadOnly = True
        Me.DataGridViewPetCli.RowHeadersWidth = 25
        Me.DataGridViewPetCli.Size = New System.Drawing.Size(1430, 528)
        Me.DataGridViewPetCli.TabIndex = 137
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(3, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(316, 29)
        Me.Label6.TabIndex = 120
        Me.Label6.Text = "Nueva petición del cliente"
        '
        'TextBox19
        '
        Me.TextBox19.Enabled = False
        Me.TextBox19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox19.ForeColor = System.Drawing.Color.Green
        Me.TextBox19.Location = New System.Drawing.Point(981, 120)
        Me.TextBox19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(27, 20)
        Me.TextBox19.TabIndex = 220
        Me.TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox19.Visible = False
        '
        'MaskedTextBox6
        '
        Me.MaskedTextBox6.Location = New System.Drawing.Point(921, 120)
        Me.MaskedTextBox6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox6.Mask = "00:00"
        Me.MaskedTextBox6.Name = "MaskedTextBox6"
        Me.MaskedTextBox6.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox6.TabIndex = 222
        Me.MaskedTextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox6.ValidatingType = GetType(Date)
        Me.MaskedTextBox6.Visible = False
        '
        'MaskedTextBox5
        '
        Me.MaskedTextBox5.Location = New System.Drawing.Point(861, 120)
        Me.MaskedTextBox5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox5.Mask = "00:00"
        Me.MaskedTextBox5.Name = "MaskedTextBox5"
        Me.MaskedTextBox5.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox5.TabIndex = 221
        Me.MaskedTextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox5.ValidatingType = GetType(Date)
        Me.MaskedTextBox5.Visible = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Controls.Add(Me.PictureBox1)
        Me.Panel4.Controls.Add(Me.PictureBox6RNPE)
        Me.Panel4.Controls.Add(Me.PictureBox4RNPE)
        Me.Panel4.Controls.Add(Me.Label29)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(13, 269)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1430, 43)
        Me.Panel4.TabIndex = 138
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.BTNLARGOGP
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox1.Location = New System.Drawing.Point(1032, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(149, 43)
        Me.PictureBox1.TabIndex = 207
        Me.PictureBox1.TabStop = False
        '
        'PictureBox6RNPE
        '
        Me.PictureBox6RNPE.BackgroundImage = My.Resources.Resources.BTNNEGROACT
        Me.PictureBox6RNPE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox6RNPE.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox6RNPE.Location = New System.Drawing.Point(1181, 0)
        Me.PictureBox6RNPE.Name = "PictureBox6RNPE"
        Me.PictureBox6RNPE.Size = New System.Drawing.Size(100, 43)
        Me.PictureBox6RNPE.TabIndex = 174
        Me.PictureBox6RNPE.TabStop = False
        '
        'PictureBox4RNPE
        '
        Me.PictureBox4RNPE.BackgroundImage = My.Resources.Resources.BTNLARGOauto
        Me.PictureBox4RNPE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4RNPE.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox4RNPE.Location = New System.Drawing.Point(1281, 0)
        Me.PictureBox4RNPE.Name = "PictureBox4RNPE"
        Me.PictureBox4RNPE.Size = New System.Drawing.Size(149, 43)
        Me.PictureBox4RNPE.TabIndex = 172
        Me.PictureBox4RNPE.TabStop = False
        Me.PictureBox4RNPE.Visible = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label29.Location = New System.Drawing.Point(-1, 4)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(248, 24)
        Me.Label29.TabIndex = 206
        Me.Label29.Text = "Peticiones de los clientes"
        '
        'TextBox18
        '
        Me.TextBox18.Enabled = False
        Me.TextBox18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox18.ForeColor = System.Drawing.Color.Green
        Me.TextBox18.Location = New System.Drawing.Point(981, 96)
        Me.TextBox18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(27, 20)
        Me.TextBox18.TabIndex = 217
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox18.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.PictureBox2RNPE)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(13, 840)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1430, 35)
        Me.Panel2.TabIndex = 136
        '
        'PictureBox2RNPE
        '
        Me.PictureBox2RNPE.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox2RNPE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2RNPE.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox2RNPE.Location = New System.Drawing.Point(1330, 0)
        Me.PictureBox2RNPE.Name = "PictureBox2RNPE"
        Me.PictureBox2RNPE.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox2RNPE.TabIndex = 171
        Me.PictureBox2RNPE.TabStop = False
        Me.PictureBox2RNPE.Visible = False
        '
        'MaskedTextBox4
        '
        Me.MaskedTextBox4.Location = New System.Drawing.Point(921, 96)
        Me.MaskedTextBox4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox4.Mask = "00:00"
        Me.MaskedTextBox4.Name = "MaskedTextBox4"
        Me.MaskedTextBox4.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox4.TabIndex = 219
        Me.MaskedTextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox4.ValidatingType = GetType(Date)
        Me.MaskedTextBox4.Visible = False
        '
        'MaskedTextBox3
        '
        Me.MaskedTextBox3.Location = New System.Drawing.Point(861, 96)
        Me.MaskedTextBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox3.Mask = "00:00"
        Me.MaskedTextBox3.Name = "MaskedTextBox3"
        Me.MaskedTextBox3.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox3.TabIndex = 218
        Me.MaskedTextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox3.ValidatingType = GetType(Date)
        Me.MaskedTextBox3.Visible = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(968, 20)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(40, 13)
        Me.Label32.TabIndex = 216
        Me.Label32.Text = "Turnos"
        Me.Label32.Visible = False
        '
        'TextBox17
        '
        Me.TextBox17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox17.Location = New System.Drawing.Point(969, 35)
        Me.TextBox17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(39, 20)
        Me.TextBox17.TabIndex = 215
        Me.TextBox17.Text = "2"
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox17.Visible = False
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox5.ForeColor = System.Drawing.Color.Black
        Me.CheckBox5.Location = New System.Drawing.Point(861, 38)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(99, 17)
        Me.CheckBox5.TabIndex = 214
        Me.CheckBox5.Text = "Jornada partida"
        Me.CheckBox5.UseVisualStyleBackColor = True
        Me.CheckBox5.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(191, 58)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(26, 13)
        Me.Label30.TabIndex = 212
        Me.Label30.Text = "Cod"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(191, 94)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(26, 13)
        Me.Label31.TabIndex = 213
        Me.Label31.Text = "Cod"
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.Black
        Me.Panel10.Location = New System.Drawing.Point(1021, 33)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(2, 200)
        Me.Panel10.TabIndex = 211
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.Black
        Me.Panel9.Location = New System.Drawing.Point(858, 34)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(2, 200)
        Me.Panel9.TabIndex = 210
        '
        'ListBox3RNPE
        '
        Me.ListBox3RNPE.FormattingEnabled = True
        Me.ListBox3RNPE.Location = New System.Drawing.Point(227, 55)
        Me.ListBox3RNPE.Name = "ListBox3RNPE"
        Me.ListBox3RNPE.Size = New System.Drawing.Size(222, 82)
        Me.ListBox3RNPE.TabIndex = 1
        Me.ListBox3RNPE.Visible = False
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Black
        Me.Panel8.Location = New System.Drawing.Point(708, 33)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(2, 200)
        Me.Panel8.TabIndex = 209
        '
        'ListBox4RNPE
        '
        Me.ListBox4RNPE.FormattingEnabled = True
        Me.ListBox4RNPE.Location = New System.Drawing.Point(227, 94)
        Me.ListBox4RNPE.Name = "ListBox4RNPE"
        Me.ListBox4RNPE.Size = New System.Drawing.Size(222, 82)
        Me.ListBox4RNPE.TabIndex = 2
        Me.ListBox4RNPE.Visible = False
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Black
        Me.Panel7.Location = New System.Drawing.Point(528, 32)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(2, 200)
        Me.Panel7.TabIndex = 208
        '
        'ListBox5RNPE
        '
        Me.ListBox5RNPE.FormattingEnabled = True
        Me.ListBox5RNPE.Location = New System.Drawing.Point(227, 129)
        Me.ListBox5RNPE.Name = "ListBox5RNPE"
        Me.ListBox5RNPE.Size = New System.Drawing.Size(223, 82)
        Me.ListBox5RNPE.TabIndex = 3
        Me.ListBox5RNPE.Visible = False
        '
        'ListBox1RNPE
        '
        Me.ListBox1RNPE.FormattingEnabled = True
        Me.ListBox1RNPE.Location = New System.Drawing.Point(1076, 60)
        Me.ListBox1RNPE.Name = "ListBox1RNPE"
        Me.ListBox1RNPE.Size = New System.Drawing.Size(230, 56)
        Me.ListBox1RNPE.TabIndex = 205
        Me.ListBox1RNPE.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label27.Location = New System.Drawing.Point(180, 132)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(110, 13)
        Me.Label27.TabIndex = 204
        Me.Label27.Text = "Linea de contratación"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Black
        Me.Panel6.Location = New System.Drawing.Point(175, 31)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(2, 182)
        Me.Panel6.TabIndex = 207
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1443, 269)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 606)
        Me.Panel5.TabIndex = 135
        '
        'ComboBox5RNPE
        '
        Me.ComboBox5RNPE.FormattingEnabled = True
        Me.ComboBox5RNPE.Location = New System.Drawing.Point(183, 146)
        Me.ComboBox5RNPE.Name = "ComboBox5RNPE"
        Me.ComboBox5RNPE.Size = New System.Drawing.Size(339, 21)
        Me.ComboBox5RNPE.TabIndex = 5
        Me.ComboBox5RNPE.Text = "Selecciona un trabajo a efectuar"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 269)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 606)
        Me.Panel3.TabIndex = 134
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(1247, 226)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(0, 16)
        Me.Label8.TabIndex = 178
        Me.Label8.Visible = False
        '
        'TextBox15RNPE
        '
        Me.TextBox15RNPE.Enabled = False
        Me.TextBox15RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox15RNPE.Location = New System.Drawing.Point(183, 108)
        Me.TextBox15RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox15RNPE.Name = "TextBox15RNPE"
        Me.TextBox15RNPE.Size = New System.Drawing.Size(40, 22)
        Me.TextBox15RNPE.TabIndex = 176
        Me.TextBox15RNPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox3RNPE
        '
        Me.TextBox3RNPE.Enabled = False
        Me.TextBox3RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3RNPE.Location = New System.Drawing.Point(183, 72)
        Me.TextBox3RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3RNPE.Name = "TextBox3RNPE"
        Me.TextBox3RNPE.Size = New System.Drawing.Size(40, 22)
        Me.TextBox3RNPE.TabIndex = 175
        Me.TextBox3RNPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListBox6RNPE
        '
        Me.ListBox6RNPE.FormattingEnabled = True
        Me.ListBox6RNPE.Location = New System.Drawing.Point(716, 52)
        Me.ListBox6RNPE.Name = "ListBox6RNPE"
        Me.ListBox6RNPE.Size = New System.Drawing.Size(132, 56)
        Me.ListBox6RNPE.TabIndex = 155
        Me.ListBox6RNPE.Visible = False
        '
        'ListBox2RNPE
        '
        Me.ListBox2RNPE.FormattingEnabled = True
        Me.ListBox2RNPE.Location = New System.Drawing.Point(539, 52)
        Me.ListBox2RNPE.Name = "ListBox2RNPE"
        Me.ListBox2RNPE.Size = New System.Drawing.Size(163, 56)
        Me.ListBox2RNPE.TabIndex = 148
        Me.ListBox2RNPE.Visible = False
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox4.ForeColor = System.Drawing.Color.Black
        Me.CheckBox4.Location = New System.Drawing.Point(349, 222)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(153, 17)
        Me.CheckBox4.TabIndex = 18
        Me.CheckBox4.Text = "Cambio temporal de cliente"
        Me.CheckBox4.UseVisualStyleBackColor = True
        Me.CheckBox4.Visible = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox3.ForeColor = System.Drawing.Color.Black
        Me.CheckBox3.Location = New System.Drawing.Point(226, 222)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox3.TabIndex = 6
        Me.CheckBox3.Text = "Sin alta en el centro"
        Me.CheckBox3.UseVisualStyleBackColor = True
        Me.CheckBox3.Visible = False
        '
        'ComboBox6RNPE
        '
        Me.ComboBox6RNPE.FormattingEnabled = True
        Me.ComboBox6RNPE.Location = New System.Drawing.Point(18, 223)
        Me.ComboBox6RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox6RNPE.Name = "ComboBox6RNPE"
        Me.ComboBox6RNPE.Size = New System.Drawing.Size(105, 21)
        Me.ComboBox6RNPE.TabIndex = 3
        Me.ComboBox6RNPE.Text = "Restauracion"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(11, 208)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(74, 13)
        Me.Label26.TabIndex = 174
        Me.Label26.Text = "Departamento"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(539, 163)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(55, 13)
        Me.Label25.TabIndex = 170
        Me.Label25.Text = "Facturar a"
        Me.Label25.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(539, 124)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(56, 13)
        Me.Label24.TabIndex = 169
        Me.Label24.Text = "Dimension"
        Me.Label24.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(146, 242)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(137, 16)
        Me.Label23.TabIndex = 168
        Me.Label23.Text = "Trabajador seleccionado"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(1073, 20)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(58, 13)
        Me.Label19.TabIndex = 167
        Me.Label19.Text = "Trabajador"
        Me.Label19.Visible = False
        '
        'TextBox7RNPE
        '
        Me.TextBox7RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7RNPE.Location = New System.Drawing.Point(1076, 37)
        Me.TextBox7RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox7RNPE.Name = "TextBox7RNPE"
        Me.TextBox7RNPE.Size = New System.Drawing.Size(230, 20)
        Me.TextBox7RNPE.TabIndex = 21
        Me.TextBox7RNPE.Visible = False
        '
        'TextBox13RNPE
        '
        Me.TextBox13RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox13RNPE.Location = New System.Drawing.Point(539, 141)
        Me.TextBox13RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox13RNPE.Name = "TextBox13RNPE"
        Me.TextBox13RNPE.Size = New System.Drawing.Size(163, 20)
        Me.TextBox13RNPE.TabIndex = 10
        Me.TextBox13RNPE.Visible = False
        '
        'TextBox14RNPE
        '
        Me.TextBox14RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox14RNPE.Location = New System.Drawing.Point(539, 180)
        Me.TextBox14RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox14RNPE.Name = "TextBox14RNPE"
        Me.TextBox14RNPE.Size = New System.Drawing.Size(163, 20)
        Me.TextBox14RNPE.TabIndex = 11
        Me.TextBox14RNPE.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(539, 200)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 13)
        Me.Label10.TabIndex = 160
        Me.Label10.Text = "Servicio"
        Me.Label10.Visible = False
        '
        'TextBox12RNPE
        '
        Me.TextBox12RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox12RNPE.Location = New System.Drawing.Point(539, 217)
        Me.TextBox12RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox12RNPE.Name = "TextBox12RNPE"
        Me.TextBox12RNPE.Size = New System.Drawing.Size(163, 20)
        Me.TextBox12RNPE.TabIndex = 12
        Me.TextBox12RNPE.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(180, 170)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(78, 13)
        Me.Label13.TabIndex = 158
        Me.Label13.Text = "Observaciones"
        '
        'TextBox6RNPE
        '
        Me.TextBox6RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6RNPE.Location = New System.Drawing.Point(183, 185)
        Me.TextBox6RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox6RNPE.Multiline = True
        Me.TextBox6RNPE.Name = "TextBox6RNPE"
        Me.TextBox6RNPE.Size = New System.Drawing.Size(336, 20)
        Me.TextBox6RNPE.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(716, 17)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 13)
        Me.Label15.TabIndex = 154
        Me.Label15.Text = "Pedido por"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Panel11)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.ForeColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1456, 269)
        Me.Panel1.TabIndex = 133
        '
        'ComboBox2RNPEx
        '
        Me.ComboBox2RNPEx.FormattingEnabled = True
        Me.ComboBox2RNPEx.Location = New System.Drawing.Point(18, 146)
        Me.ComboBox2RNPEx.Name = "ComboBox2RNPEx"
        Me.ComboBox2RNPEx.Size = New System.Drawing.Size(147, 21)
        Me.ComboBox2RNPEx.TabIndex = 375
        Me.ComboBox2RNPEx.Text = "Madrid"
        '
        'ListBoxempguvGC
        '
        Me.ListBoxempguvGC.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ListBoxempguvGC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxempguvGC.ForeColor = System.Drawing.Color.White
        Me.ListBoxempguvGC.FormattingEnabled = True
        Me.ListBoxempguvGC.ItemHeight = 16
        Me.ListBoxempguvGC.Location = New System.Drawing.Point(14, 39)
        Me.ListBoxempguvGC.Name = "ListBoxempguvGC"
        Me.ListBoxempguvGC.Size = New System.Drawing.Size(151, 84)
        Me.ListBoxempguvGC.TabIndex = 373
        '
        'Panel7susPC
        '
        Me.Panel7susPC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7susPC.Controls.Add(Me.Label34)
        Me.Panel7susPC.Controls.Add(Me.TextBox4sus)
        Me.Panel7susPC.Controls.Add(Me.Label35)
        Me.Panel7susPC.Controls.Add(Me.TextBox3sus)
        Me.Panel7susPC.Controls.Add(Me.Label36)
        Me.Panel7susPC.Controls.Add(Me.TextBox1sus)
        Me.Panel7susPC.Controls.Add(Me.Label37)
        Me.Panel7susPC.Controls.Add(Me.TextBox2sus)
        Me.Panel7susPC.Location = New System.Drawing.Point(1029, 118)
        Me.Panel7susPC.Name = "Panel7susPC"
        Me.Panel7susPC.Size = New System.Drawing.Size(294, 137)
        Me.Panel7susPC.TabIndex = 286
        Me.Panel7susPC.Visible = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(3, 84)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(117, 15)
        Me.Label34.TabIndex = 191
        Me.Label34.Text = "Motivo de la sustitución"
        '
        'TextBox4sus
        '
        Me.TextBox4sus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4sus.Location = New System.Drawing.Point(6, 103)
        Me.TextBox4sus.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox4sus.Name = "TextBox4sus"
        Me.TextBox4sus.Size = New System.Drawing.Size(270, 20)
        Me.TextBox4sus.TabIndex = 190
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(95, 44)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(84, 15)
        Me.Label35.TabIndex = 189
        Me.Label35.Text = "Seguridad social"
        '
        'TextBox3sus
        '
        Me.TextBox3sus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3sus.Location = New System.Drawing.Point(98, 60)
        Me.TextBox3sus.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3sus.Name = "TextBox3sus"
        Me.TextBox3sus.Size = New System.Drawing.Size(111, 20)
        Me.TextBox3sus.TabIndex = 188
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(3, 44)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(24, 15)
        Me.Label36.TabIndex = 187
        Me.Label36.Text = "DNI"
        '
        'TextBox1sus
        '
        Me.TextBox1sus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1sus.Location = New System.Drawing.Point(6, 60)
        Me.TextBox1sus.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1sus.Name = "TextBox1sus"
        Me.TextBox1sus.Size = New System.Drawing.Size(88, 20)
        Me.TextBox1sus.TabIndex = 186
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(3, 4)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(250, 15)
        Me.Label37.TabIndex = 184
        Me.Label37.Text = "Nombre completo de la persona que se va a sustituir"
        '
        'TextBox2sus
        '
        Me.TextBox2sus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2sus.Location = New System.Drawing.Point(6, 23)
        Me.TextBox2sus.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2sus.Name = "TextBox2sus"
        Me.TextBox2sus.Size = New System.Drawing.Size(254, 20)
        Me.TextBox2sus.TabIndex = 184
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(539, 54)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(36, 13)
        Me.Label14.TabIndex = 153
        Me.Label14.Text = "Grupo"
        '
        'TextBox5RNPE
        '
        Me.TextBox5RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5RNPE.Location = New System.Drawing.Point(716, 32)
        Me.TextBox5RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox5RNPE.Name = "TextBox5RNPE"
        Me.TextBox5RNPE.Size = New System.Drawing.Size(132, 20)
        Me.TextBox5RNPE.TabIndex = 13
        '
        'TextBox4RNPE
        '
        Me.TextBox4RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4RNPE.Location = New System.Drawing.Point(539, 68)
        Me.TextBox4RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox4RNPE.Name = "TextBox4RNPE"
        Me.TextBox4RNPE.Size = New System.Drawing.Size(163, 20)
        Me.TextBox4RNPE.TabIndex = 8
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(540, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 13)
        Me.Label12.TabIndex = 147
        Me.Label12.Text = "Ubicación"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(717, 54)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 13)
        Me.Label11.TabIndex = 146
        Me.Label11.Text = "Tipo Contrato"
        '
        'ComboBox4RNPE
        '
        Me.ComboBox4RNPE.FormattingEnabled = True
        Me.ComboBox4RNPE.Items.AddRange(New Object() {"FIJO/DISCONTINUO", "SUSTITUCION", "TEMPORAL"})
        Me.ComboBox4RNPE.Location = New System.Drawing.Point(716, 68)
        Me.ComboBox4RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox4RNPE.Name = "ComboBox4RNPE"
        Me.ComboBox4RNPE.Size = New System.Drawing.Size(132, 21)
        Me.ComboBox4RNPE.TabIndex = 14
        Me.ComboBox4RNPE.Text = "FIJO/DISCONTINUO"
        '
        'TextBox1RNPE
        '
        Me.TextBox1RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1RNPE.Location = New System.Drawing.Point(539, 33)
        Me.TextBox1RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1RNPE.Name = "TextBox1RNPE"
        Me.TextBox1RNPE.Size = New System.Drawing.Size(163, 20)
        Me.TextBox1RNPE.TabIndex = 7
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(978, 58)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(35, 13)
        Me.Label22.TabIndex = 127
        Me.Label22.Text = "Horas"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(918, 58)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(36, 13)
        Me.Label21.TabIndex = 126
        Me.Label21.Text = "Salida"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(861, 58)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 13)
        Me.Label20.TabIndex = 125
        Me.Label20.Text = "Entrada"
        '
        'CheckBox2RNPE
        '
        Me.CheckBox2RNPE.AutoSize = True
        Me.CheckBox2RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox2RNPE.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2RNPE.Location = New System.Drawing.Point(716, 220)
        Me.CheckBox2RNPE.Name = "CheckBox2RNPE"
        Me.CheckBox2RNPE.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox2RNPE.TabIndex = 124
        Me.CheckBox2RNPE.Text = "Sin fecha fin"
        Me.CheckBox2RNPE.UseVisualStyleBackColor = True
        Me.CheckBox2RNPE.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(717, 175)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(21, 13)
        Me.Label18.TabIndex = 123
        Me.Label18.Text = "Fin"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(717, 134)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 13)
        Me.Label17.TabIndex = 122
        Me.Label17.Text = "Inicio"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(717, 95)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(43, 13)
        Me.Label16.TabIndex = 121
        Me.Label16.Text = "Nº PAX"
        '
        'TextBox2RNPE
        '
        Me.TextBox2RNPE.Enabled = False
        Me.TextBox2RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2RNPE.ForeColor = System.Drawing.Color.Green
        Me.TextBox2RNPE.Location = New System.Drawing.Point(981, 72)
        Me.TextBox2RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2RNPE.Name = "TextBox2RNPE"
        Me.TextBox2RNPE.Size = New System.Drawing.Size(27, 20)
        Me.TextBox2RNPE.TabIndex = 17
        Me.TextBox2RNPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MaskedTextBox2RNPE
        '
        Me.MaskedTextBox2RNPE.Location = New System.Drawing.Point(921, 72)
        Me.MaskedTextBox2RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox2RNPE.Mask = "00:00"
        Me.MaskedTextBox2RNPE.Name = "MaskedTextBox2RNPE"
        Me.MaskedTextBox2RNPE.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox2RNPE.TabIndex = 19
        Me.MaskedTextBox2RNPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox2RNPE.ValidatingType = GetType(Date)
        '
        'MaskedTextBox1RNPE
        '
        Me.MaskedTextBox1RNPE.Location = New System.Drawing.Point(861, 72)
        Me.MaskedTextBox1RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox1RNPE.Mask = "00:00"
        Me.MaskedTextBox1RNPE.Name = "MaskedTextBox1RNPE"
        Me.MaskedTextBox1RNPE.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox1RNPE.TabIndex = 18
        Me.MaskedTextBox1RNPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox1RNPE.ValidatingType = GetType(Date)
        '
        'DateTimePicker2RNPE
        '
        Me.DateTimePicker2RNPE.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2RNPE.Location = New System.Drawing.Point(716, 191)
        Me.DateTimePicker2RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker2RNPE.Name = "DateTimePicker2RNPE"
        Me.DateTimePicker2RNPE.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker2RNPE.TabIndex = 17
        '
        'DateTimePicker1RNPE
        '
        Me.DateTimePicker1RNPE.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1RNPE.Location = New System.Drawing.Point(716, 151)
        Me.DateTimePicker1RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker1RNPE.MinDate = New Date(2018, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker1RNPE.Name = "DateTimePicker1RNPE"
        Me.DateTimePicker1RNPE.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker1RNPE.TabIndex = 16
        '
        'CantidadRNPE
        '
        Me.CantidadRNPE.Enabled = False
        Me.CantidadRNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CantidadRNPE.Location = New System.Drawing.Point(716, 110)
        Me.CantidadRNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CantidadRNPE.Name = "CantidadRNPE"
        Me.CantidadRNPE.Size = New System.Drawing.Size(35, 20)
        Me.CantidadRNPE.TabIndex = 15
        Me.CantidadRNPE.Text = "1"
        Me.CantidadRNPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(226, 94)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 105
        Me.Label9.Text = "Categoría"
        '
        'TextBox10RNPE
        '
        Me.TextBox10RNPE.Enabled = False
        Me.TextBox10RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox10RNPE.Location = New System.Drawing.Point(227, 108)
        Me.TextBox10RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox10RNPE.Name = "TextBox10RNPE"
        Me.TextBox10RNPE.Size = New System.Drawing.Size(295, 22)
        Me.TextBox10RNPE.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(226, 58)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 13)
        Me.Label7.TabIndex = 100
        Me.Label7.Text = "Subcliente"
        '
        'TextBox9RNPE
        '
        Me.TextBox9RNPE.Enabled = False
        Me.TextBox9RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox9RNPE.Location = New System.Drawing.Point(227, 72)
        Me.TextBox9RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox9RNPE.Name = "TextBox9RNPE"
        Me.TextBox9RNPE.Size = New System.Drawing.Size(294, 22)
        Me.TextBox9RNPE.TabIndex = 9
        '
        'Labelproy
        '
        Me.Labelproy.AutoSize = True
        Me.Labelproy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelproy.ForeColor = System.Drawing.Color.Black
        Me.Labelproy.Location = New System.Drawing.Point(539, 87)
        Me.Labelproy.Name = "Labelproy"
        Me.Labelproy.Size = New System.Drawing.Size(49, 13)
        Me.Labelproy.TabIndex = 96
        Me.Labelproy.Text = "Proyecto"
        '
        'TextBoxproyRNPE
        '
        Me.TextBoxproyRNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxproyRNPE.Location = New System.Drawing.Point(539, 101)
        Me.TextBoxproyRNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxproyRNPE.Name = "TextBoxproyRNPE"
        Me.TextBoxproyRNPE.Size = New System.Drawing.Size(163, 22)
        Me.TextBoxproyRNPE.TabIndex = 9
        '
        'CheckBoxGuardiaNPC
        '
        Me.CheckBoxGuardiaNPC.AutoSize = True
        Me.CheckBoxGuardiaNPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBoxGuardiaNPC.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxGuardiaNPC.Location = New System.Drawing.Point(866, 220)
        Me.CheckBoxGuardiaNPC.Name = "CheckBoxGuardiaNPC"
        Me.CheckBoxGuardiaNPC.Size = New System.Drawing.Size(63, 17)
        Me.CheckBoxGuardiaNPC.TabIndex = 5
        Me.CheckBoxGuardiaNPC.Text = "Guardia"
        Me.CheckBoxGuardiaNPC.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(11, 169)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 13)
        Me.Label5.TabIndex = 93
        Me.Label5.Text = "Pedido por"
        '
        'ComboBox3RNPE
        '
        Me.ComboBox3RNPE.FormattingEnabled = True
        Me.ComboBox3RNPE.Items.AddRange(New Object() {"Telefono", "Email", "Aplicacion"})
        Me.ComboBox3RNPE.Location = New System.Drawing.Point(17, 185)
        Me.ComboBox3RNPE.Name = "ComboBox3RNPE"
        Me.ComboBox3RNPE.Size = New System.Drawing.Size(105, 21)
        Me.ComboBox3RNPE.TabIndex = 2
        Me.ComboBox3RNPE.Text = "Telefono"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(11, 131)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 91
        Me.Label4.Text = "Delegación"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(230, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 89
        Me.Label3.Text = "Cliente"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(191, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 88
        Me.Label2.Text = "Cod"
        '
        'TextBox11RNPE
        '
        Me.TextBox11RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11RNPE.Location = New System.Drawing.Point(184, 34)
        Me.TextBox11RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11RNPE.Name = "TextBox11RNPE"
        Me.TextBox11RNPE.Size = New System.Drawing.Size(39, 22)
        Me.TextBox11RNPE.TabIndex = 4
        Me.TextBox11RNPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox8RNPE
        '
        Me.TextBox8RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8RNPE.Location = New System.Drawing.Point(227, 34)
        Me.TextBox8RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8RNPE.Name = "TextBox8RNPE"
        Me.TextBox8RNPE.Size = New System.Drawing.Size(294, 22)
        Me.TextBox8RNPE.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(11, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Empresa"
        '
        'TextBox16RNPE
        '
        Me.TextBox16RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox16RNPE.Location = New System.Drawing.Point(1025, 37)
        Me.TextBox16RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox16RNPE.Name = "TextBox16RNPE"
        Me.TextBox16RNPE.Size = New System.Drawing.Size(47, 20)
        Me.TextBox16RNPE.TabIndex = 20
        Me.TextBox16RNPE.Visible = False
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.ComboBox6RNPE)
        Me.Panel11.Controls.Add(Me.ComboBox2RNPEx)
        Me.Panel11.Controls.Add(Me.TextBox16RNPE)
        Me.Panel11.Controls.Add(Me.ListBoxempguvGC)
        Me.Panel11.Controls.Add(Me.Label1)
        Me.Panel11.Controls.Add(Me.Panel7susPC)
        Me.Panel11.Controls.Add(Me.TextBox8RNPE)
        Me.Panel11.Controls.Add(Me.TextBox21)
        Me.Panel11.Controls.Add(Me.TextBox11RNPE)
        Me.Panel11.Controls.Add(Me.MaskedTextBox10)
        Me.Panel11.Controls.Add(Me.Label2)
        Me.Panel11.Controls.Add(Me.MaskedTextBox9)
        Me.Panel11.Controls.Add(Me.Label3)
        Me.Panel11.Controls.Add(Me.Label33)
        Me.Panel11.Controls.Add(Me.Label4)
        Me.Panel11.Controls.Add(Me.TextBox20)
        Me.Panel11.Controls.Add(Me.ComboBox3RNPE)
        Me.Panel11.Controls.Add(Me.MaskedTextBox8)
        Me.Panel11.Controls.Add(Me.Label5)
        Me.Panel11.Controls.Add(Me.MaskedTextBox7)
        Me.Panel11.Controls.Add(Me.CheckBoxGuardiaNPC)
        Me.Panel11.Controls.Add(Me.TextBox19)
        Me.Panel11.Controls.Add(Me.TextBoxproyRNPE)
        Me.Panel11.Controls.Add(Me.MaskedTextBox6)
        Me.Panel11.Controls.Add(Me.Labelproy)
        Me.Panel11.Controls.Add(Me.MaskedTextBox5)
        Me.Panel11.Controls.Add(Me.TextBox9RNPE)
        Me.Panel11.Controls.Add(Me.TextBox18)
        Me.Panel11.Controls.Add(Me.Label7)
        Me.Panel11.Controls.Add(Me.MaskedTextBox4)
        Me.Panel11.Controls.Add(Me.TextBox10RNPE)
        Me.Panel11.Controls.Add(Me.MaskedTextBox3)
        Me.Panel11.Controls.Add(Me.Label9)
        Me.Panel11.Controls.Add(Me.Label32)
        Me.Panel11.Controls.Add(Me.CantidadRNPE)
        Me.Panel11.Controls.Add(Me.TextBox17)
        Me.Panel11.Controls.Add(Me.DateTimePicker1RNPE)
        Me.Panel11.Controls.Add(Me.CheckBox5)
        Me.Panel11.Controls.Add(Me.DateTimePicker2RNPE)
        Me.Panel11.Controls.Add(Me.Label31)
        Me.Panel11.Controls.Add(Me.MaskedTextBox1RNPE)
        Me.Panel11.Controls.Add(Me.Label30)
        Me.Panel11.Controls.Add(Me.MaskedTextBox2RNPE)
        Me.Panel11.Controls.Add(Me.Panel10)
        Me.Panel11.Controls.Add(Me.TextBox2RNPE)
        Me.Panel11.Controls.Add(Me.Panel9)
        Me.Panel11.Controls.Add(Me.Label16)
        Me.Panel11.Controls.Add(Me.ListBox3RNPE)
        Me.Panel11.Controls.Add(Me.Label17)
        Me.Panel11.Controls.Add(Me.Panel8)
        Me.Panel11.Controls.Add(Me.Label18)
        Me.Panel11.Controls.Add(Me.ListBox4RNPE)
        Me.Panel11.Controls.Add(Me.CheckBox2RNPE)
        Me.Panel11.Controls.Add(Me.Panel7)
        Me.Panel11.Controls.Add(Me.Label20)
        Me.Panel11.Controls.Add(Me.ListBox5RNPE)
        Me.Panel11.Controls.Add(Me.Label21)
        Me.Panel11.Controls.Add(Me.Panel6)
        Me.Panel11.Controls.Add(Me.Label22)
        Me.Panel11.Controls.Add(Me.ListBox1RNPE)
        Me.Panel11.Controls.Add(Me.TextBox1RNPE)
        Me.Panel11.Controls.Add(Me.Label27)
        Me.Panel11.Controls.Add(Me.ComboBox4RNPE)
        Me.Panel11.Controls.Add(Me.ComboBox5RNPE)
        Me.Panel11.Controls.Add(Me.Label11)
        Me.Panel11.Controls.Add(Me.Label8)
        Me.Panel11.Controls.Add(Me.Label12)
        Me.Panel11.Controls.Add(Me.TextBox15RNPE)
        Me.Panel11.Controls.Add(Me.TextBox4RNPE)
        Me.Panel11.Controls.Add(Me.TextBox3RNPE)
        Me.Panel11.Controls.Add(Me.TextBox5RNPE)
        Me.Panel11.Controls.Add(Me.ListBox6RNPE)
        Me.Panel11.Controls.Add(Me.Label14)
        Me.Panel11.Controls.Add(Me.ListBox2RNPE)
        Me.Panel11.Controls.Add(Me.Label15)
        Me.Panel11.Controls.Add(Me.CheckBox4)
        Me.Panel11.Controls.Add(Me.TextBox6RNPE)
        Me.Panel11.Controls.Add(Me.CheckBox3)
        Me.Panel11.Controls.Add(Me.Label13)
        Me.Panel11.Controls.Add(Me.TextBox12RNPE)
        Me.Panel11.Controls.Add(Me.Label26)
        Me.Panel11.Controls.Add(Me.Label10)
        Me.Panel11.Controls.Add(Me.Label25)
        Me.Panel11.Controls.Add(Me.TextBox14RNPE)
        Me.Panel11.Controls.Add(Me.Label24)
        Me.Panel11.Controls.Add(Me.TextBox13RNPE)
        Me.Panel11.Controls.Add(Me.Label23)
        Me.Panel11.Controls.Add(Me.TextBox7RNPE)
        Me.Panel11.Controls.Add(Me.Label19)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(1456, 263)
        Me.Panel11.TabIndex = 376
        Me.Panel11.Visible = False
        '
        'RecepcionNuevaPeticion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1456, 875)
        Me.Controls.Add(Me.DataGridViewPetCli)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "RecepcionNuevaPeticion"
        Me.Text = "Recepcion Peticion de clientes"
        CType(Me.DataGridViewPetCli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6RNPE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4RNPE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox2RNPE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel7susPC.ResumeLayout(False)
        Me.Panel7susPC.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
