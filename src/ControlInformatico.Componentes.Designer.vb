Partial Class ControlInformatico
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlInformatico))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3CIB = New System.Windows.Forms.TabPage()
        Me.DataGridViewPetCli = New System.Windows.Forms.DataGridView()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TextBox3RNPE = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TextBox7RNPE = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TextBox1RNPE = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.TextBox9RNPE = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.ComboBox2RNPE = New System.Windows.Forms.ComboBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.TextBox11RNPE = New System.Windows.Forms.TextBox()
        Me.TextBox8RNPE = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.ComboBox1RNPE = New System.Windows.Forms.ComboBox()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6RNPE = New System.Windows.Forms.PictureBox()
        Me.PictureBox4RNPE = New System.Windows.Forms.PictureBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.TabPage4CIB = New System.Windows.Forms.TabPage()
        Me.DataGridView1NPI = New System.Windows.Forms.DataGridView()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.PictureBox1NPI = New System.Windows.Forms.PictureBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.PictureBox2NPI = New System.Windows.Forms.PictureBox()
        Me.Panel29 = New System.Windows.Forms.Panel()
        Me.Panel30 = New System.Windows.Forms.Panel()
        Me.Panel32 = New System.Windows.Forms.Panel()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox11 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox12 = New System.Windows.Forms.MaskedTextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox13 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox14 = New System.Windows.Forms.MaskedTextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox15 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox16 = New System.Windows.Forms.MaskedTextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox17 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox18 = New System.Windows.Forms.MaskedTextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.ListBox3NPI = New System.Windows.Forms.ListBox()
        Me.Panel27 = New System.Windows.Forms.Panel()
        Me.ListBox4NPI = New System.Windows.Forms.ListBox()
        Me.Panel28 = New System.Windows.Forms.Panel()
        Me.ListBox5NPI = New System.Windows.Forms.ListBox()
        Me.Panel31 = New System.Windows.Forms.Panel()
        Me.ListBox1NPI = New System.Windows.Forms.ListBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.ComboBox5NPI = New System.Windows.Forms.ComboBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.TextBox15NPI = New System.Windows.Forms.TextBox()
        Me.TextBox3NPI = New System.Windows.Forms.TextBox()
        Me.ListBox6NPI = New System.Windows.Forms.ListBox()
        Me.ListBox2NPI = New System.Windows.Forms.ListBox()
        Me.CheckBox4NPI = New System.Windows.Forms.CheckBox()
        Me.CheckBox3NPI = New System.Windows.Forms.CheckBox()
        Me.ComboBox6NPI = New System.Windows.Forms.ComboBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.TextBox7NPI = New System.Windows.Forms.TextBox()
        Me.TextBox13NPI = New System.Windows.Forms.TextBox()
        Me.TextBox14NPI = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.TextBox12NPI = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.TextBox6NPI = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.TextBox5NPI = New System.Windows.Forms.TextBox()
        Me.TextBox4NPI = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.ComboBox4NPI = New System.Windows.Forms.ComboBox()
        Me.TextBox1NPI = New System.Windows.Forms.TextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.CheckBox2NPI = New System.Windows.Forms.CheckBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.TextBox2NPI = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox2NPI = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox1NPI = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker2NPI = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1NPI = New System.Windows.Forms.DateTimePicker()
        Me.CantidadNPI = New System.Windows.Forms.TextBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.TextBox10NPI = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.TextBox9NPI = New System.Windows.Forms.TextBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.TextBoxproyNPI = New System.Windows.Forms.TextBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.ComboBox3NPI = New System.Windows.Forms.ComboBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.ComboBox2NPI = New System.Windows.Forms.ComboBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.TextBox11NPI = New System.Windows.Forms.TextBox()
        Me.TextBox8NPI = New System.Windows.Forms.TextBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.ComboBox1NPI = New System.Windows.Forms.ComboBox()
        Me.TextBox16NPI = New System.Windows.Forms.TextBox()
        Me.TabPage2CIB = New System.Windows.Forms.TabPage()
        Me.ListBox1VPETTSC = New System.Windows.Forms.ListBox()
        Me.ListBox3VPETTSC = New System.Windows.Forms.ListBox()
        Me.DataGridView1VPETTSC = New System.Windows.Forms.DataGridView()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Button1PRESC = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.MaskedTextBox1 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox2 = New System.Windows.Forms.MaskedTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Button1VPETTSC = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.MaskedTextBox2RNPESC3 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox1RNPESC3 = New System.Windows.Forms.MaskedTextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.ComboBox3VPETTSC = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label11VPETTSC = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label13VPETTSC = New System.Windows.Forms.Label()
        Me.Label15VPETTSC = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ComboBox2VPETTSC = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ComboBox4VPETTSC = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBox8VPETTSC = New System.Windows.Forms.TextBox()
        Me.TextBox11VPETTSC = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBox1VPETTSC = New System.Windows.Forms.TextBox()
        Me.TextBox2VPETTSC = New System.Windows.Forms.TextBox()
        Me.DateTimePicker1VPETTSC = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2VPETTSC = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.ListBox4RNPE = New System.Windows.Forms.ListBox()
        Me.ListBox3RNPE = New System.Windows.Forms.ListBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3CIB.SuspendLayout()
        CType(Me.DataGridViewPetCli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel19.SuspendLayout()
        Me.Panel21.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6RNPE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4RNPE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4CIB.SuspendLayout()
        CType(Me.DataGridView1NPI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel24.SuspendLayout()
        CType(Me.PictureBox1NPI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2NPI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel32.SuspendLayout()
        Me.TabPage2CIB.SuspendLayout()
        CType(Me.DataGridView1VPETTSC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabControl1.Controls.Add(Me.TabPage3CIB)
        Me.TabControl1.Controls.Add(Me.TabPage4CIB)
        Me.TabControl1.Controls.Add(Me.TabPage2CIB)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(942, 466)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage3CIB
        '
        Me.TabPage3CIB.Controls.Add(Me.ListBox4RNPE)
        Me.TabPage3CIB.Controls.Add(Me.DataGridViewPetCli)
        Me.TabPage3CIB.Controls.Add(Me.Panel19)
        Me.TabPage3CIB.Controls.Add(Me.Panel21)
        Me.TabPage3CIB.Controls.Add(Me.Panel22)
        Me.TabPage3CIB.Controls.Add(Me.Panel23)
        Me.TabPage3CIB.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3CIB.Name = "TabPage3CIB"
        Me.TabPage3CIB.Size = New System.Drawing.Size(934, 437)
        Me.TabPage3CIB.TabIndex = 2
        Me.TabPage3CIB.Text = "Buscar por clientes o trabajador"
        Me.TabPage3CIB.UseVisualStyleBackColor = True
        '
        'DataGridViewPetCli
        '
        Me.DataGridViewPetCli.AllowUserToAddRows = False
        Me.DataGridViewPetCli.AllowUserToDeleteRows = False
        Me.DataGridViewPetCli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewPetCli.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewPetCli.EnableHeadersVisualStyles = False
        Me.DataGridViewPetCli.Location = New System.Drawing.Point(13, 114)
        Me.DataGridViewPetCli.Name = "DataGridViewPetCli"
        Me.DataGridViewPetCli.ReadOnly = True
        Me.DataGridViewPetCli.RowHeadersWidth = 25
        Me.DataGridViewPetCli.Size = New System.Drawing.Size(908, 288)
        Me.DataGridViewPetCli.TabIndex = 145
        '
        'Panel19
        '
        Me.Panel19.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel19.Controls.Add(Me.ListBox3RNPE)
        Me.Panel19.Controls.Add(Me.Label37)
        Me.Panel19.Controls.Add(Me.Label40)
        Me.Panel19.Controls.Add(Me.TextBox3RNPE)
        Me.Panel19.Controls.Add(Me.Label44)
        Me.Panel19.Controls.Add(Me.TextBox7RNPE)
        Me.Panel19.Controls.Add(Me.Label49)
        Me.Panel19.Controls.Add(Me.TextBox1RNPE)
        Me.Panel19.Controls.Add(Me.Label58)
        Me.Panel19.Controls.Add(Me.TextBox9RNPE)
        Me.Panel19.Controls.Add(Me.Label60)
        Me.Panel19.Controls.Add(Me.ComboBox2RNPE)
        Me.Panel19.Controls.Add(Me.Label61)
        Me.Panel19.Controls.Add(Me.Label62)
        Me.Panel19.Controls.Add(Me.TextBox11RNPE)
        Me.Panel19.Controls.Add(Me.TextBox8RNPE)
        Me.Panel19.Controls.Add(Me.Label63)
        Me.Panel19.Controls.Add(Me.ComboBox1RNPE)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel19.ForeColor = System.Drawing.Color.Black
        Me.Panel19.Location = New System.Drawing.Point(13, 0)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(908, 114)
        Me.Panel19.TabIndex = 139
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(142, 53)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(26, 13)
        Me.Label37.TabIndex = 212
        Me.Label37.Text = "Cod"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Location = New System.Drawing.Point(1198, 221)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(0, 16)
        Me.Label40.TabIndex = 178
        Me.Label40.Visible = False
        '
        'TextBox3RNPE
        '
        Me.TextBox3RNPE.Enabled = False
        Me.TextBox3RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3RNPE.Location = New System.Drawing.Point(134, 67)
        Me.TextBox3RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3RNPE.Name = "TextBox3RNPE"
        Me.TextBox3RNPE.Size = New System.Drawing.Size(40, 22)
        Me.TextBox3RNPE.TabIndex = 175
        Me.TextBox3RNPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label44.ForeColor = System.Drawing.Color.Black
        Me.Label44.Location = New System.Drawing.Point(665, 11)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(58, 13)
        Me.Label44.TabIndex = 167
        Me.Label44.Text = "Trabajador"
        '
        'TextBox7RNPE
        '
        Me.TextBox7RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7RNPE.Location = New System.Drawing.Point(668, 28)
        Me.TextBox7RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox7RNPE.Name = "TextBox7RNPE"
        Me.TextBox7RNPE.Size = New System.Drawing.Size(230, 20)
        Me.TextBox7RNPE.TabIndex = 21
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label49.ForeColor = System.Drawing.Color.Black
        Me.Label49.Location = New System.Drawing.Point(491, 12)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(55, 13)
        Me.Label49.TabIndex = 147
        Me.Label49.Text = "Ubicación"
        '
        'TextBox1RNPE
        '
        Me.TextBox1RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1RNPE.Location = New System.Drawing.Point(490, 28)
        Me.TextBox1RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1RNPE.Name = "TextBox1RNPE"
        Me.TextBox1RNPE.Size = New System.Drawing.Size(163, 20)
        Me.TextBox1RNPE.TabIndex = 7
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Location = New System.Drawing.Point(177, 53)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(57, 13)
        Me.Label58.TabIndex = 100
        Me.Label58.Text = "Subcliente"
        '
        'TextBox9RNPE
        '
        Me.TextBox9RNPE.Enabled = False
        Me.TextBox9RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox9RNPE.Location = New System.Drawing.Point(178, 67)
        Me.TextBox9RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox9RNPE.Name = "TextBox9RNPE"
        Me.TextBox9RNPE.Size = New System.Drawing.Size(224, 22)
        Me.TextBox9RNPE.TabIndex = 9
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.Black
        Me.Label60.Location = New System.Drawing.Point(9, 51)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(61, 13)
        Me.Label60.TabIndex = 91
        Me.Label60.Text = "Delegación"
        '
        'ComboBox2RNPE
        '
        Me.ComboBox2RNPE.FormattingEnabled = True
        Me.ComboBox2RNPE.Location = New System.Drawing.Point(15, 67)
        Me.ComboBox2RNPE.Name = "ComboBox2RNPE"
        Me.ComboBox2RNPE.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2RNPE.TabIndex = 1
        Me.ComboBox2RNPE.Text = "Madrid"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Location = New System.Drawing.Point(181, 12)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(39, 13)
        Me.Label61.TabIndex = 89
        Me.Label61.Text = "Cliente"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.Black
        Me.Label62.Location = New System.Drawing.Point(142, 12)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(26, 13)
        Me.Label62.TabIndex = 88
        Me.Label62.Text = "Cod"
        '
        'TextBox11RNPE
        '
        Me.TextBox11RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11RNPE.Location = New System.Drawing.Point(135, 29)
        Me.TextBox11RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11RNPE.Name = "TextBox11RNPE"
        Me.TextBox11RNPE.Size = New System.Drawing.Size(39, 22)
        Me.TextBox11RNPE.TabIndex = 4
        Me.TextBox11RNPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox8RNPE
        '
        Me.TextBox8RNPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8RNPE.Location = New System.Drawing.Point(178, 29)
        Me.TextBox8RNPE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8RNPE.Name = "TextBox8RNPE"
        Me.TextBox8RNPE.Size = New System.Drawing.Size(224, 22)
        Me.TextBox8RNPE.TabIndex = 8
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Location = New System.Drawing.Point(9, 12)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(48, 13)
        Me.Label63.TabIndex = 1
        Me.Label63.Text = "Empresa"
        '
        'ComboBox1RNPE
        '
        Me.ComboBox1RNPE.FormattingEnabled = True
        Me.ComboBox1RNPE.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "EVVOMEX", "GALVONOR"})
        Me.ComboBox1RNPE.Location = New System.Drawing.Point(15, 29)
        Me.ComboBox1RNPE.Name = "ComboBox1RNPE"
        Me.ComboBox1RNPE.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox1RNPE.TabIndex = 0
        Me.ComboBox1RNPE.Text = "ETT"
        '
        'Panel21
        '
        Me.Panel21.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel21.Controls.Add(Me.PictureBox2)
        Me.Panel21.Controls.Add(Me.PictureBox6RNPE)
        Me.Panel21.Controls.Add(Me.PictureBox4RNPE)
        Me.Panel21.Controls.Add(Me.Label64)
        Me.Panel21.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel21.Location = New System.Drawing.Point(13, 402)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(908, 35)
        Me.Panel21.TabIndex = 142
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.BTNLARGOGP
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox2.Location = New System.Drawing.Point(510, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(149, 35)
        Me.PictureBox2.TabIndex = 210
        Me.PictureBox2.TabStop = False
        '
        'PictureBox6RNPE
        '
        Me.PictureBox6RNPE.BackgroundImage = My.Resources.Resources.BTNNEGROACT
        Me.PictureBox6RNPE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox6RNPE.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox6RNPE.Location = New System.Drawing.Point(659, 0)
        Me.PictureBox6RNPE.Name = "PictureBox6RNPE"
        Me.PictureBox6RNPE.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox6RNPE.TabIndex = 209
        Me.PictureBox6RNPE.TabStop = False
        '
        'PictureBox4RNPE
        '
        Me.PictureBox4RNPE.BackgroundImage = My.Resources.Resources.BTNLARGOauto
        Me.PictureBox4RNPE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4RNPE.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox4RNPE.Location = New System.Drawing.Point(759, 0)
        Me.PictureBox4RNPE.Name = "PictureBox4RNPE"
        Me.PictureBox4RNPE.Size = New System.Drawing.Size(149, 35)
        Me.PictureBox4RNPE.TabIndex = 208
        Me.PictureBox4RNPE.TabStop = False
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label64.Location = New System.Drawing.Point(3, 3)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(316, 29)
        Me.Label64.TabIndex = 120
        Me.Label64.Text = "Nueva petición del cliente"
        '
        'Panel22
        '
        Me.Panel22.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel22.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel22.Location = New System.Drawing.Point(921, 0)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(13, 437)
        Me.Panel22.TabIndex = 141
        '
        'Panel23
        '
        Me.Panel23.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel23.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel23.Location = New System.Drawing.Point(0, 0)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(13, 437)
        Me.Panel23.TabIndex = 140
        '
        'TabPage4CIB
        '
        Me.TabPage4CIB.Controls.Add(Me.DataGridView1NPI)
        Me.TabPage4CIB.Controls.Add(Me.Panel24)
        Me.TabPage4CIB.Controls.Add(Me.Panel29)
        Me.TabPage4CIB.Controls.Add(Me.Panel30)
        Me.TabPage4CIB.Controls.Add(Me.Panel32)
        Me.TabPage4CIB.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4CIB.Name = "TabPage4CIB"
        Me.TabPage4CIB.Size = New System.Drawing.Size(1117, 437)
        Me.TabPage4CIB.TabIndex = 3
        Me.TabPage4CIB.Text = "Añadir dispositivo"
        Me.TabPage4CIB.UseVisualStyleBackColor = True
        '
        'DataGridView1NPI
        '
        Me.DataGridView1NPI.AllowUserToAddRows = False
        Me.DataGridView1NPI.AllowUserToDeleteRows = False
        Me.DataGridView1NPI.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1NPI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1NPI.EnableHeadersVisualStyles = False
        Me.DataGridView1NPI.Location = New System.Drawing.Point(13, 240)
        Me.DataGridView1NPI.Name = "DataGridView1NPI"
        Me.DataGridView1NPI.ReadOnly = True
        Me.DataGridView1NPI.RowHeadersWidth = 5
        Me.DataGridView1NPI.Size = New System.Drawing.Size(1091, 162)
        Me.DataGridView1NPI.TabIndex = 138
        '
        'Panel24
        '
        Me.Panel24.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel24.Controls.Add(Me.PictureBox1NPI)
        Me.Panel24.Controls.Add(Me.Label66)
        Me.Panel24.Controls.Add(Me.PictureBox2NPI)
        Me.Panel24.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel24.Location = New System.Drawing.Point(13, 402)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(1091, 35)
        Me.Panel24.TabIndex = 136
        '
        'PictureBox1NPI
        '
        Me.PictureBox1NPI.BackgroundImage = My.Resources.Resources.BTNCOPIAR
        Me.PictureBox1NPI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1NPI.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox1NPI.Location = New System.Drawing.Point(891, 0)
        Me.PictureBox1NPI.Name = "PictureBox1NPI"
        Me.PictureBox1NPI.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox1NPI.TabIndex = 172
        Me.PictureBox1NPI.TabStop = False
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label66.Location = New System.Drawing.Point(3, 3)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(187, 29)
        Me.Label66.TabIndex = 120
        Me.Label66.Text = "Nueva petición"
        '
        'PictureBox2NPI
        '
        Me.PictureBox2NPI.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox2NPI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2NPI.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox2NPI.Location = New System.Drawing.Point(991, 0)
        Me.PictureBox2NPI.Name = "PictureBox2NPI"
        Me.PictureBox2NPI.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox2NPI.TabIndex = 171
        Me.PictureBox2NPI.TabStop = False
        '
        'Panel29
        '
        Me.Panel29.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel29.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel29.Location = New System.Drawing.Point(1104, 240)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(13, 197)
        Me.Panel29.TabIndex = 135
        '
        'Panel30
        '
        Me.Panel30.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel30.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel30.Location = New System.Drawing.Point(0, 240)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(13, 197)
        Me.Panel30.TabIndex = 134
        '
        'Panel32
        '
        Me.Panel32.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel32.Controls.Add(Me.Label67)
        Me.Panel32.Controls.Add(Me.TextBox1)
        Me.Panel32.Controls.Add(Me.MaskedTextBox11)
        Me.Panel32.Controls.Add(Me.MaskedTextBox12)
        Me.Panel32.Controls.Add(Me.Label68)
        Me.Panel32.Controls.Add(Me.TextBox2)
        Me.Panel32.Controls.Add(Me.MaskedTextBox13)
        Me.Panel32.Controls.Add(Me.MaskedTextBox14)
        Me.Panel32.Controls.Add(Me.TextBox3)
        Me.Panel32.Controls.Add(Me.MaskedTextBox15)
        Me.Panel32.Controls.Add(Me.MaskedTextBox16)
        Me.Panel32.Controls.Add(Me.TextBox4)
        Me.Panel32.Controls.Add(Me.MaskedTextBox17)
        Me.Panel32.Controls.Add(Me.MaskedTextBox18)
        Me.Panel32.Controls.Add(Me.Label71)
        Me.Panel32.Controls.Add(Me.TextBox5)
        Me.Panel32.Controls.Add(Me.CheckBox6)
        Me.Panel32.Controls.Add(Me.Label69)
        Me.Panel32.Controls.Add(Me.Label70)
        Me.Panel32.Controls.Add(Me.Panel25)
        Me.Panel32.Controls.Add(Me.Panel26)
        Me.Panel32.Controls.Add(Me.ListBox3NPI)
        Me.Panel32.Controls.Add(Me.Panel27)
        Me.Panel32.Controls.Add(Me.ListBox4NPI)
        Me.Panel32.Controls.Add(Me.Panel28)
        Me.Panel32.Controls.Add(Me.ListBox5NPI)
        Me.Panel32.Controls.Add(Me.Panel31)
        Me.Panel32.Controls.Add(Me.ListBox1NPI)
        Me.Panel32.Controls.Add(Me.Label72)
        Me.Panel32.Controls.Add(Me.ComboBox5NPI)
        Me.Panel32.Controls.Add(Me.Label73)
        Me.Panel32.Controls.Add(Me.TextBox15NPI)
        Me.Panel32.Controls.Add(Me.TextBox3NPI)
        Me.Panel32.Controls.Add(Me.ListBox6NPI)
        Me.Panel32.Controls.Add(Me.ListBox2NPI)
        Me.Panel32.Controls.Add(Me.CheckBox4NPI)
        Me.Panel32.Controls.Add(Me.CheckBox3NPI)
        Me.Panel32.Controls.Add(Me.ComboBox6NPI)
        Me.Panel32.Controls.Add(Me.Label74)
        Me.Panel32.Controls.Add(Me.Label75)
        Me.Panel32.Controls.Add(Me.Label76)
        Me.Panel32.Controls.Add(Me.Label77)
        Me.Panel32.Controls.Add(Me.Label78)
        Me.Panel32.Controls.Add(Me.TextBox7NPI)
        Me.Panel32.Controls.Add(Me.TextBox13NPI)
        Me.Panel32.Controls.Add(Me.TextBox14NPI)
        Me.Panel32.Controls.Add(Me.Label79)
        Me.Panel32.Controls.Add(Me.TextBox12NPI)
        Me.Panel32.Controls.Add(Me.Label80)
        Me.Panel32.Controls.Add(Me.TextBox6NPI)
        Me.Panel32.Controls.Add(Me.Label81)
        Me.Panel32.Controls.Add(Me.Label82)
        Me.Panel32.Controls.Add(Me.TextBox5NPI)
        Me.Panel32.Controls.Add(Me.TextBox4NPI)
        Me.Panel32.Controls.Add(Me.Label83)
        Me.Panel32.Controls.Add(Me.Label84)
        Me.Panel32.Controls.Add(Me.ComboBox4NPI)
        Me.Panel32.Controls.Add(Me.TextBox1NPI)
        Me.Panel32.Controls.Add(Me.Label85)
        Me.Panel32.Controls.Add(Me.Label86)
        Me.Panel32.Controls.Add(Me.Label87)
        Me.Panel32.Controls.Add(Me.CheckBox2NPI)
        Me.Panel32.Controls.Add(Me.Label88)
        Me.Panel32.Controls.Add(Me.Label89)
        Me.Panel32.Controls.Add(Me.Label90)
        Me.Panel32.Controls.Add(Me.TextBox2NPI)
        Me.Panel32.Controls.Add(Me.MaskedTextBox2NPI)
        Me.Panel32.Controls.Add(Me.MaskedTextBox1NPI)
        Me.Panel32.Controls.Add(Me.DateTimePicker2NPI)
        Me.Panel32.Controls.Add(Me.DateTimePicker1NPI)
        Me.Panel32.Controls.Add(Me.CantidadNPI)
        Me.Panel32.Controls.Add(Me.Label91)
        Me.Panel32.Controls.Add(Me.TextBox10NPI)
        Me.Panel32.Controls.Add(Me.Label92)
        Me.Panel32.Controls.Add(Me.TextBox9NPI)
        Me.Panel32.Controls.Add(Me.Label93)
        Me.Panel32.Controls.Add(Me.TextBoxproyNPI)
        Me.Panel32.Controls.Add(Me.CheckBox7)
        Me.Panel32.Controls.Add(Me.Label94)
        Me.Panel32.Controls.Add(Me.ComboBox3NPI)
        Me.Panel32.Controls.Add(Me.Label95)
        Me.Panel32.Controls.Add(Me.ComboBox2NPI)
        Me.Panel32.Controls.Add(Me.Label96)
        Me.Panel32.Controls.Add(Me.Label97)
        Me.Panel32.Controls.Add(Me.TextBox11NPI)
        Me.Panel32.Controls.Add(Me.TextBox8NPI)
        Me.Panel32.Controls.Add(Me.Label98)
        Me.Panel32.Controls.Add(Me.ComboBox1NPI)
        Me.Panel32.Controls.Add(Me.TextBox16NPI)
        Me.Panel32.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel32.ForeColor = System.Drawing.Color.Black
        Me.Panel32.Location = New System.Drawing.Point(0, 0)
        Me.Panel32.Name = "Panel32"
        Me.Panel32.Size = New System.Drawing.Size(1117, 240)
        Me.Panel32.TabIndex = 133
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label67.Location = New System.Drawing.Point(11, 212)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(279, 24)
        Me.Label67.TabIndex = 120
        Me.Label67.Text = "Ultimas peticiones realizadas"
        '
        'TextBox1
        '
        Me.TextBox1.Enabled = False
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Green
        Me.TextBox1.Location = New System.Drawing.Point(932, 164)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(27, 20)
        Me.TextBox1.TabIndex = 227
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox1.Visible = False
        '
        'MaskedTextBox11
        '
        Me.MaskedTextBox11.Location = New System.Drawing.Point(872, 164)
        Me.MaskedTextBox11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox11.Mask = "00:00"
        Me.MaskedTextBox11.Name = "MaskedTextBox11"
        Me.MaskedTextBox11.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox11.TabIndex = 229
        Me.MaskedTextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox11.ValidatingType = GetType(Date)
        Me.MaskedTextBox11.Visible = False
        '
        'MaskedTextBox12
        '
        Me.MaskedTextBox12.Location = New System.Drawing.Point(812, 164)
        Me.MaskedTextBox12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox12.Mask = "00:00"
        Me.MaskedTextBox12.Name = "MaskedTextBox12"
        Me.MaskedTextBox12.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox12.TabIndex = 228
        Me.MaskedTextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox12.ValidatingType = GetType(Date)
        Me.MaskedTextBox12.Visible = False
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.Black
        Me.Label68.Location = New System.Drawing.Point(940, 191)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(13, 13)
        Me.Label68.TabIndex = 226
        Me.Label68.Text = "0"
        Me.Label68.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Enabled = False
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.ForeColor = System.Drawing.Color.Green
        Me.TextBox2.Location = New System.Drawing.Point(932, 139)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(27, 20)
        Me.TextBox2.TabIndex = 223
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox2.Visible = False
        '
        'MaskedTextBox13
        '
        Me.MaskedTextBox13.Location = New System.Drawing.Point(872, 139)
        Me.MaskedTextBox13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox13.Mask = "00:00"
        Me.MaskedTextBox13.Name = "MaskedTextBox13"
        Me.MaskedTextBox13.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox13.TabIndex = 225
        Me.MaskedTextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox13.ValidatingType = GetType(Date)
        Me.MaskedTextBox13.Visible = False
        '
        'MaskedTextBox14
        '
        Me.MaskedTextBox14.Location = New System.Drawing.Point(812, 139)
        Me.MaskedTextBox14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox14.Mask = "00:00"
        Me.MaskedTextBox14.Name = "MaskedTextBox14"
        Me.MaskedTextBox14.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox14.TabIndex = 224
        Me.MaskedTextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox14.ValidatingType = GetType(Date)
        Me.MaskedTextBox14.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Enabled = False
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.ForeColor = System.Drawing.Color.Green
        Me.TextBox3.Location = New System.Drawing.Point(932, 115)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(27, 20)
        Me.TextBox3.TabIndex = 220
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox3.Visible = False
        '
        'MaskedTextBox15
        '
        Me.MaskedTextBox15.Location = New System.Drawing.Point(872, 115)
        Me.MaskedTextBox15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox15.Mask = "00:00"
        Me.MaskedTextBox15.Name = "MaskedTextBox15"
        Me.MaskedTextBox15.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox15.TabIndex = 222
        Me.MaskedTextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox15.ValidatingType = GetType(Date)
        Me.MaskedTextBox15.Visible = False
        '
        'MaskedTextBox16
        '
        Me.MaskedTextBox16.Location = New System.Drawing.Point(812, 115)
        Me.MaskedTextBox16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox16.Mask = "00:00"
        Me.MaskedTextBox16.Name = "MaskedTextBox16"
        Me.MaskedTextBox16.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox16.TabIndex = 221
        Me.MaskedTextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox16.ValidatingType = GetType(Date)
        Me.MaskedTextBox16.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Enabled = False
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.ForeColor = System.Drawing.Color.Green
        Me.TextBox4.Location = New System.Drawing.Point(932, 91)
        Me.TextBox4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(27, 20)
        Me.TextBox4.TabIndex = 217
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox4.Visible = False
        '
        'MaskedTextBox17
        '
        Me.MaskedTextBox17.Location = New System.Drawing.Point(872, 91)
        Me.MaskedTextBox17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox17.Mask = "00:00"
        Me.MaskedTextBox17.Name = "MaskedTextBox17"
        Me.MaskedTextBox17.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox17.TabIndex = 219
        Me.MaskedTextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox17.ValidatingType = GetType(Date)
        Me.MaskedTextBox17.Visible = False
        '
        'MaskedTextBox18
        '
        Me.MaskedTextBox18.Location = New System.Drawing.Point(812, 91)
        Me.MaskedTextBox18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox18.Mask = "00:00"
        Me.MaskedTextBox18.Name = "MaskedTextBox18"
        Me.MaskedTextBox18.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox18.TabIndex = 218
        Me.MaskedTextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox18.ValidatingType = GetType(Date)
        Me.MaskedTextBox18.Visible = False
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.ForeColor = System.Drawing.Color.Black
        Me.Label71.Location = New System.Drawing.Point(919, 15)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(40, 13)
        Me.Label71.TabIndex = 216
        Me.Label71.Text = "Turnos"
        Me.Label71.Visible = False
        '
        'TextBox5
        '
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(920, 30)
        Me.TextBox5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(39, 20)
        Me.TextBox5.TabIndex = 215
        Me.TextBox5.Text = "2"
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox5.Visible = False
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox6.ForeColor = System.Drawing.Color.Black
        Me.CheckBox6.Location = New System.Drawing.Point(812, 33)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(99, 17)
        Me.CheckBox6.TabIndex = 214
        Me.CheckBox6.Text = "Jornada partida"
        Me.CheckBox6.UseVisualStyleBackColor = True
        Me.CheckBox6.Visible = False
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ForeColor = System.Drawing.Color.Black
        Me.Label69.Location = New System.Drawing.Point(142, 89)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(26, 13)
        Me.Label69.TabIndex = 213
        Me.Label69.Text = "Cod"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.Black
        Me.Label70.Location = New System.Drawing.Point(142, 53)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(26, 13)
        Me.Label70.TabIndex = 212
        Me.Label70.Text = "Cod"
        '
        'Panel25
        '
        Me.Panel25.BackColor = System.Drawing.Color.Black
        Me.Panel25.Location = New System.Drawing.Point(972, 28)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(2, 200)
        Me.Panel25.TabIndex = 211
        '
        'Panel26
        '
        Me.Panel26.BackColor = System.Drawing.Color.Black
        Me.Panel26.Location = New System.Drawing.Point(809, 29)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(2, 200)
        Me.Panel26.TabIndex = 210
        '
        'ListBox3NPI
        '
        Me.ListBox3NPI.FormattingEnabled = True
        Me.ListBox3NPI.Location = New System.Drawing.Point(178, 50)
        Me.ListBox3NPI.Name = "ListBox3NPI"
        Me.ListBox3NPI.Size = New System.Drawing.Size(222, 82)
        Me.ListBox3NPI.TabIndex = 1
        Me.ListBox3NPI.Visible = False
        '
        'Panel27
        '
        Me.Panel27.BackColor = System.Drawing.Color.Black
        Me.Panel27.Location = New System.Drawing.Point(659, 28)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Size = New System.Drawing.Size(2, 200)
        Me.Panel27.TabIndex = 209
        '
        'ListBox4NPI
        '
        Me.ListBox4NPI.FormattingEnabled = True
        Me.ListBox4NPI.Location = New System.Drawing.Point(178, 89)
        Me.ListBox4NPI.Name = "ListBox4NPI"
        Me.ListBox4NPI.Size = New System.Drawing.Size(222, 82)
        Me.ListBox4NPI.TabIndex = 2
        Me.ListBox4NPI.Visible = False
        '
        'Panel28
        '
        Me.Panel28.BackColor = System.Drawing.Color.Black
        Me.Panel28.Location = New System.Drawing.Point(479, 27)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Size = New System.Drawing.Size(2, 200)
        Me.Panel28.TabIndex = 208
        '
        'ListBox5NPI
        '
        Me.ListBox5NPI.FormattingEnabled = True
        Me.ListBox5NPI.Location = New System.Drawing.Point(178, 124)
        Me.ListBox5NPI.Name = "ListBox5NPI"
        Me.ListBox5NPI.Size = New System.Drawing.Size(223, 82)
        Me.ListBox5NPI.TabIndex = 3
        Me.ListBox5NPI.Visible = False
        '
        'Panel31
        '
        Me.Panel31.BackColor = System.Drawing.Color.Black
        Me.Panel31.Location = New System.Drawing.Point(126, 26)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(2, 182)
        Me.Panel31.TabIndex = 207
        '
        'ListBox1NPI
        '
        Me.ListBox1NPI.FormattingEnabled = True
        Me.ListBox1NPI.Location = New System.Drawing.Point(1027, 55)
        Me.ListBox1NPI.Name = "ListBox1NPI"
        Me.ListBox1NPI.Size = New System.Drawing.Size(230, 56)
        Me.ListBox1NPI.TabIndex = 205
        Me.ListBox1NPI.Visible = False
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label72.Location = New System.Drawing.Point(131, 127)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(110, 13)
        Me.Label72.TabIndex = 204
        Me.Label72.Text = "Linea de contratación"
        '
        'ComboBox5NPI
        '
        Me.ComboBox5NPI.FormattingEnabled = True
        Me.ComboBox5NPI.Location = New System.Drawing.Point(134, 141)
        Me.ComboBox5NPI.Name = "ComboBox5NPI"
        Me.ComboBox5NPI.Size = New System.Drawing.Size(339, 21)
        Me.ComboBox5NPI.TabIndex = 5
        Me.ComboBox5NPI.Text = "Selecciona un trabajo a efectuar"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.ForeColor = System.Drawing.Color.Black
        Me.Label73.Location = New System.Drawing.Point(1198, 221)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(0, 16)
        Me.Label73.TabIndex = 178
        Me.Label73.Visible = False
        '
        'TextBox15NPI
        '
        Me.TextBox15NPI.Enabled = False
        Me.TextBox15NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox15NPI.Location = New System.Drawing.Point(134, 103)
        Me.TextBox15NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox15NPI.Name = "TextBox15NPI"
        Me.TextBox15NPI.Size = New System.Drawing.Size(40, 22)
        Me.TextBox15NPI.TabIndex = 176
        Me.TextBox15NPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox3NPI
        '
        Me.TextBox3NPI.Enabled = False
        Me.TextBox3NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3NPI.Location = New System.Drawing.Point(134, 67)
        Me.TextBox3NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3NPI.Name = "TextBox3NPI"
        Me.TextBox3NPI.Size = New System.Drawing.Size(40, 22)
        Me.TextBox3NPI.TabIndex = 175
        Me.TextBox3NPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListBox6NPI
        '
        Me.ListBox6NPI.FormattingEnabled = True
        Me.ListBox6NPI.Location = New System.Drawing.Point(667, 47)
        Me.ListBox6NPI.Name = "ListBox6NPI"
        Me.ListBox6NPI.Size = New System.Drawing.Size(132, 56)
        Me.ListBox6NPI.TabIndex = 155
        Me.ListBox6NPI.Visible = False
        '
        'ListBox2NPI
        '
        Me.ListBox2NPI.FormattingEnabled = True
        Me.ListBox2NPI.Location = New System.Drawing.Point(490, 47)
        Me.ListBox2NPI.Name = "ListBox2NPI"
        Me.ListBox2NPI.Size = New System.Drawing.Size(163, 56)
        Me.ListBox2NPI.TabIndex = 148
        Me.ListBox2NPI.Visible = False
        '
        'CheckBox4NPI
        '
        Me.CheckBox4NPI.AutoSize = True
        Me.CheckBox4NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox4NPI.ForeColor = System.Drawing.Color.Black
        Me.CheckBox4NPI.Location = New System.Drawing.Point(1103, 208)
        Me.CheckBox4NPI.Name = "CheckBox4NPI"
        Me.CheckBox4NPI.Size = New System.Drawing.Size(153, 17)
        Me.CheckBox4NPI.TabIndex = 18
        Me.CheckBox4NPI.Text = "Cambio temporal de cliente"
        Me.CheckBox4NPI.UseVisualStyleBackColor = True
        Me.CheckBox4NPI.Visible = False
        '
        'CheckBox3NPI
        '
        Me.CheckBox3NPI.AutoSize = True
        Me.CheckBox3NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox3NPI.ForeColor = System.Drawing.Color.Black
        Me.CheckBox3NPI.Location = New System.Drawing.Point(980, 208)
        Me.CheckBox3NPI.Name = "CheckBox3NPI"
        Me.CheckBox3NPI.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox3NPI.TabIndex = 6
        Me.CheckBox3NPI.Text = "Sin alta en el centro"
        Me.CheckBox3NPI.UseVisualStyleBackColor = True
        Me.CheckBox3NPI.Visible = False
        '
        'ComboBox6NPI
        '
        Me.ComboBox6NPI.FormattingEnabled = True
        Me.ComboBox6NPI.Location = New System.Drawing.Point(16, 179)
        Me.ComboBox6NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox6NPI.Name = "ComboBox6NPI"
        Me.ComboBox6NPI.Size = New System.Drawing.Size(105, 21)
        Me.ComboBox6NPI.TabIndex = 3
        Me.ComboBox6NPI.Text = "Restauracion"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.ForeColor = System.Drawing.Color.Black
        Me.Label74.Location = New System.Drawing.Point(9, 164)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(74, 13)
        Me.Label74.TabIndex = 174
        Me.Label74.Text = "Departamento"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label75.ForeColor = System.Drawing.Color.Black
        Me.Label75.Location = New System.Drawing.Point(490, 158)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(55, 13)
        Me.Label75.TabIndex = 170
        Me.Label75.Text = "Facturar a"
        Me.Label75.Visible = False
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label76.ForeColor = System.Drawing.Color.Black
        Me.Label76.Location = New System.Drawing.Point(490, 119)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(56, 13)
        Me.Label76.TabIndex = 169
        Me.Label76.Text = "Dimension"
        Me.Label76.Visible = False
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.ForeColor = System.Drawing.Color.Black
        Me.Label77.Location = New System.Drawing.Point(975, 179)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(137, 16)
        Me.Label77.TabIndex = 168
        Me.Label77.Text = "Trabajador seleccionado"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label78.ForeColor = System.Drawing.Color.Black
        Me.Label78.Location = New System.Drawing.Point(1024, 15)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(58, 13)
        Me.Label78.TabIndex = 167
        Me.Label78.Text = "Trabajador"
        '
        'TextBox7NPI
        '
        Me.TextBox7NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7NPI.Location = New System.Drawing.Point(1027, 32)
        Me.TextBox7NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox7NPI.Name = "TextBox7NPI"
        Me.TextBox7NPI.Size = New System.Drawing.Size(230, 20)
        Me.TextBox7NPI.TabIndex = 21
        '
        'TextBox13NPI
        '
        Me.TextBox13NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox13NPI.Location = New System.Drawing.Point(490, 136)
        Me.TextBox13NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox13NPI.Name = "TextBox13NPI"
        Me.TextBox13NPI.Size = New System.Drawing.Size(163, 20)
        Me.TextBox13NPI.TabIndex = 10
        Me.TextBox13NPI.Visible = False
        '
        'TextBox14NPI
        '
        Me.TextBox14NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox14NPI.Location = New System.Drawing.Point(490, 175)
        Me.TextBox14NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox14NPI.Name = "TextBox14NPI"
        Me.TextBox14NPI.Size = New System.Drawing.Size(163, 20)
        Me.TextBox14NPI.TabIndex = 11
        Me.TextBox14NPI.Visible = False
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label79.ForeColor = System.Drawing.Color.Black
        Me.Label79.Location = New System.Drawing.Point(490, 195)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(45, 13)
        Me.Label79.TabIndex = 160
        Me.Label79.Text = "Servicio"
        Me.Label79.Visible = False
        '
        'TextBox12NPI
        '
        Me.TextBox12NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox12NPI.Location = New System.Drawing.Point(490, 212)
        Me.TextBox12NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox12NPI.Name = "TextBox12NPI"
        Me.TextBox12NPI.Size = New System.Drawing.Size(163, 20)
        Me.TextBox12NPI.TabIndex = 12
        Me.TextBox12NPI.Visible = False
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label80.ForeColor = System.Drawing.Color.Black
        Me.Label80.Location = New System.Drawing.Point(131, 165)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(78, 13)
        Me.Label80.TabIndex = 158
        Me.Label80.Text = "Observaciones"
        '
        'TextBox6NPI
        '
        Me.TextBox6NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6NPI.Location = New System.Drawing.Point(134, 180)
        Me.TextBox6NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox6NPI.Multiline = True
        Me.TextBox6NPI.Name = "TextBox6NPI"
        Me.TextBox6NPI.Size = New System.Drawing.Size(336, 20)
        Me.TextBox6NPI.TabIndex = 6
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label81.ForeColor = System.Drawing.Color.Black
        Me.Label81.Location = New System.Drawing.Point(667, 12)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(58, 13)
        Me.Label81.TabIndex = 154
        Me.Label81.Text = "Pedido por"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label82.ForeColor = System.Drawing.Color.Black
        Me.Label82.Location = New System.Drawing.Point(490, 49)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(36, 13)
        Me.Label82.TabIndex = 153
        Me.Label82.Text = "Grupo"
        '
        'TextBox5NPI
        '
        Me.TextBox5NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5NPI.Location = New System.Drawing.Point(667, 27)
        Me.TextBox5NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox5NPI.Name = "TextBox5NPI"
        Me.TextBox5NPI.Size = New System.Drawing.Size(132, 20)
        Me.TextBox5NPI.TabIndex = 13
        '
        'TextBox4NPI
        '
        Me.TextBox4NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4NPI.Location = New System.Drawing.Point(490, 63)
        Me.TextBox4NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox4NPI.Name = "TextBox4NPI"
        Me.TextBox4NPI.Size = New System.Drawing.Size(163, 20)
        Me.TextBox4NPI.TabIndex = 8
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label83.ForeColor = System.Drawing.Color.Black
        Me.Label83.Location = New System.Drawing.Point(491, 12)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(55, 13)
        Me.Label83.TabIndex = 147
        Me.Label83.Text = "Ubicación"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label84.ForeColor = System.Drawing.Color.Black
        Me.Label84.Location = New System.Drawing.Point(668, 49)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(71, 13)
        Me.Label84.TabIndex = 146
        Me.Label84.Text = "Tipo Contrato"
        '
        'ComboBox4NPI
        '
        Me.ComboBox4NPI.FormattingEnabled = True
        Me.ComboBox4NPI.Items.AddRange(New Object() {"DIARIO", "SEMANAL", "MENSUAL", "FIN DE OBRA", "INDEFINIDO", "SUSTITUCION"})
        Me.ComboBox4NPI.Location = New System.Drawing.Point(667, 63)
        Me.ComboBox4NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox4NPI.Name = "ComboBox4NPI"
        Me.ComboBox4NPI.Size = New System.Drawing.Size(132, 21)
        Me.ComboBox4NPI.TabIndex = 14
        Me.ComboBox4NPI.Text = "DIARIO"
        '
        'TextBox1NPI
        '
        Me.TextBox1NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1NPI.Location = New System.Drawing.Point(490, 28)
        Me.TextBox1NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1NPI.Name = "TextBox1NPI"
        Me.TextBox1NPI.Size = New System.Drawing.Size(163, 20)
        Me.TextBox1NPI.TabIndex = 7
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label85.ForeColor = System.Drawing.Color.Black
        Me.Label85.Location = New System.Drawing.Point(929, 53)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(35, 13)
        Me.Label85.TabIndex = 127
        Me.Label85.Text = "Horas"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(869, 53)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(36, 13)
        Me.Label86.TabIndex = 126
        Me.Label86.Text = "Salida"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label87.ForeColor = System.Drawing.Color.Black
        Me.Label87.Location = New System.Drawing.Point(812, 53)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(44, 13)
        Me.Label87.TabIndex = 125
        Me.Label87.Text = "Entrada"
        '
        'CheckBox2NPI
        '
        Me.CheckBox2NPI.AutoSize = True
        Me.CheckBox2NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox2NPI.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2NPI.Location = New System.Drawing.Point(667, 215)
        Me.CheckBox2NPI.Name = "CheckBox2NPI"
        Me.CheckBox2NPI.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox2NPI.TabIndex = 124
        Me.CheckBox2NPI.Text = "Sin fecha fin"
        Me.CheckBox2NPI.UseVisualStyleBackColor = True
        Me.CheckBox2NPI.Visible = False
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label88.ForeColor = System.Drawing.Color.Black
        Me.Label88.Location = New System.Drawing.Point(668, 170)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(21, 13)
        Me.Label88.TabIndex = 123
        Me.Label88.Text = "Fin"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label89.ForeColor = System.Drawing.Color.Black
        Me.Label89.Location = New System.Drawing.Point(668, 129)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(32, 13)
        Me.Label89.TabIndex = 122
        Me.Label89.Text = "Inicio"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label90.ForeColor = System.Drawing.Color.Black
        Me.Label90.Location = New System.Drawing.Point(668, 90)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(43, 13)
        Me.Label90.TabIndex = 121
        Me.Label90.Text = "Nº PAX"
        '
        'TextBox2NPI
        '
        Me.TextBox2NPI.Enabled = False
        Me.TextBox2NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2NPI.ForeColor = System.Drawing.Color.Green
        Me.TextBox2NPI.Location = New System.Drawing.Point(932, 67)
        Me.TextBox2NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2NPI.Name = "TextBox2NPI"
        Me.TextBox2NPI.Size = New System.Drawing.Size(27, 20)
        Me.TextBox2NPI.TabIndex = 17
        Me.TextBox2NPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MaskedTextBox2NPI
        '
        Me.MaskedTextBox2NPI.Location = New System.Drawing.Point(872, 67)
        Me.MaskedTextBox2NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox2NPI.Mask = "00:00"
        Me.MaskedTextBox2NPI.Name = "MaskedTextBox2NPI"
        Me.MaskedTextBox2NPI.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox2NPI.TabIndex = 19
        Me.MaskedTextBox2NPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox2NPI.ValidatingType = GetType(Date)
        '
        'MaskedTextBox1NPI
        '
        Me.MaskedTextBox1NPI.Location = New System.Drawing.Point(812, 67)
        Me.MaskedTextBox1NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox1NPI.Mask = "00:00"
        Me.MaskedTextBox1NPI.Name = "MaskedTextBox1NPI"
        Me.MaskedTextBox1NPI.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox1NPI.TabIndex = 18
        Me.MaskedTextBox1NPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox1NPI.ValidatingType = GetType(Date)
        '
        'DateTimePicker2NPI
        '
        Me.DateTimePicker2NPI.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2NPI.Location = New System.Drawing.Point(667, 186)
        Me.DateTimePicker2NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker2NPI.Name = "DateTimePicker2NPI"
        Me.DateTimePicker2NPI.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker2NPI.TabIndex = 17
        '
        'DateTimePicker1NPI
        '
        Me.DateTimePicker1NPI.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1NPI.Location = New System.Drawing.Point(667, 146)
        Me.DateTimePicker1NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker1NPI.MinDate = New Date(2018, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker1NPI.Name = "DateTimePicker1NPI"
        Me.DateTimePicker1NPI.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker1NPI.TabIndex = 16
        '
        'CantidadNPI
        '
        Me.CantidadNPI.Enabled = False
        Me.CantidadNPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CantidadNPI.Location = New System.Drawing.Point(667, 105)
        Me.CantidadNPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CantidadNPI.Name = "CantidadNPI"
        Me.CantidadNPI.Size = New System.Drawing.Size(35, 20)
        Me.CantidadNPI.TabIndex = 15
        Me.CantidadNPI.Text = "1"
        Me.CantidadNPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.ForeColor = System.Drawing.Color.Black
        Me.Label91.Location = New System.Drawing.Point(177, 89)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(54, 13)
        Me.Label91.TabIndex = 105
        Me.Label91.Text = "Categoría"
        '
        'TextBox10NPI
        '
        Me.TextBox10NPI.Enabled = False
        Me.TextBox10NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox10NPI.Location = New System.Drawing.Point(178, 103)
        Me.TextBox10NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox10NPI.Name = "TextBox10NPI"
        Me.TextBox10NPI.Size = New System.Drawing.Size(295, 22)
        Me.TextBox10NPI.TabIndex = 10
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.ForeColor = System.Drawing.Color.Black
        Me.Label92.Location = New System.Drawing.Point(177, 53)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(57, 13)
        Me.Label92.TabIndex = 100
        Me.Label92.Text = "Subcliente"
        '
        'TextBox9NPI
        '
        Me.TextBox9NPI.Enabled = False
        Me.TextBox9NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox9NPI.Location = New System.Drawing.Point(178, 67)
        Me.TextBox9NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox9NPI.Name = "TextBox9NPI"
        Me.TextBox9NPI.Size = New System.Drawing.Size(294, 22)
        Me.TextBox9NPI.TabIndex = 9
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.ForeColor = System.Drawing.Color.Black
        Me.Label93.Location = New System.Drawing.Point(490, 82)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(49, 13)
        Me.Label93.TabIndex = 96
        Me.Label93.Text = "Proyecto"
        '
        'TextBoxproyNPI
        '
        Me.TextBoxproyNPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxproyNPI.Location = New System.Drawing.Point(490, 96)
        Me.TextBoxproyNPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxproyNPI.Name = "TextBoxproyNPI"
        Me.TextBoxproyNPI.Size = New System.Drawing.Size(163, 22)
        Me.TextBoxproyNPI.TabIndex = 9
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox7.ForeColor = System.Drawing.Color.Black
        Me.CheckBox7.Location = New System.Drawing.Point(817, 215)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(63, 17)
        Me.CheckBox7.TabIndex = 5
        Me.CheckBox7.Text = "Guardia"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.ForeColor = System.Drawing.Color.Black
        Me.Label94.Location = New System.Drawing.Point(10, 113)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(58, 13)
        Me.Label94.TabIndex = 93
        Me.Label94.Text = "Pedido por"
        '
        'ComboBox3NPI
        '
        Me.ComboBox3NPI.FormattingEnabled = True
        Me.ComboBox3NPI.Items.AddRange(New Object() {"Telefono", "Email", "Aplicacion"})
        Me.ComboBox3NPI.Location = New System.Drawing.Point(16, 129)
        Me.ComboBox3NPI.Name = "ComboBox3NPI"
        Me.ComboBox3NPI.Size = New System.Drawing.Size(105, 21)
        Me.ComboBox3NPI.TabIndex = 2
        Me.ComboBox3NPI.Text = "Telefono"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.ForeColor = System.Drawing.Color.Black
        Me.Label95.Location = New System.Drawing.Point(9, 63)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(61, 13)
        Me.Label95.TabIndex = 91
        Me.Label95.Text = "Delegación"
        '
        'ComboBox2NPI
        '
        Me.ComboBox2NPI.FormattingEnabled = True
        Me.ComboBox2NPI.Location = New System.Drawing.Point(15, 79)
        Me.ComboBox2NPI.Name = "ComboBox2NPI"
        Me.ComboBox2NPI.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2NPI.TabIndex = 1
        Me.ComboBox2NPI.Text = "Madrid"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.ForeColor = System.Drawing.Color.Black
        Me.Label96.Location = New System.Drawing.Point(181, 12)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(39, 13)
        Me.Label96.TabIndex = 89
        Me.Label96.Text = "Cliente"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.ForeColor = System.Drawing.Color.Black
        Me.Label97.Location = New System.Drawing.Point(142, 12)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(26, 13)
        Me.Label97.TabIndex = 88
        Me.Label97.Text = "Cod"
        '
        'TextBox11NPI
        '
        Me.TextBox11NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11NPI.Location = New System.Drawing.Point(135, 29)
        Me.TextBox11NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11NPI.Name = "TextBox11NPI"
        Me.TextBox11NPI.Size = New System.Drawing.Size(39, 22)
        Me.TextBox11NPI.TabIndex = 4
        Me.TextBox11NPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox8NPI
        '
        Me.TextBox8NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8NPI.Location = New System.Drawing.Point(178, 29)
        Me.TextBox8NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8NPI.Name = "TextBox8NPI"
        Me.TextBox8NPI.Size = New System.Drawing.Size(294, 22)
        Me.TextBox8NPI.TabIndex = 8
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.ForeColor = System.Drawing.Color.Black
        Me.Label98.Location = New System.Drawing.Point(9, 12)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(48, 13)
        Me.Label98.TabIndex = 1
        Me.Label98.Text = "Empresa"
        '
        'ComboBox1NPI
        '
        Me.ComboBox1NPI.FormattingEnabled = True
        Me.ComboBox1NPI.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "EVVOMEX", "GALVONOR"})
        Me.ComboBox1NPI.Location = New System.Drawing.Point(15, 29)
        Me.ComboBox1NPI.Name = "ComboBox1NPI"
        Me.ComboBox1NPI.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox1NPI.TabIndex = 0
        Me.ComboBox1NPI.Text = "ETT"
        '
        'TextBox16NPI
        '
        Me.TextBox16NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox16NPI.Location = New System.Drawing.Point(976, 32)
        Me.TextBox16NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox16NPI.Name = "TextBox16NPI"
        Me.TextBox16NPI.Size = New System.Drawing.Size(47, 20)
        Me.TextBox16NPI.TabIndex = 20
        '
        'TabPage2CIB
        '
        Me.TabPage2CIB.Controls.Add(Me.ListBox1VPETTSC)
        Me.TabPage2CIB.Controls.Add(Me.ListBox3VPETTSC)
        Me.TabPage2CIB.Controls.Add(Me.DataGridView1VPETTSC)
        Me.TabPage2CIB.Controls.Add(Me.Panel8)
        Me.TabPage2CIB.Controls.Add(Me.Panel9)
        Me.TabPage2CIB.Controls.Add(Me.Panel10)
        Me.TabPage2CIB.Controls.Add(Me.Panel13)
        Me.TabPage2CIB.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2CIB.Name = "TabPage2CIB"
        Me.TabPage2CIB.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2CIB.Size = New System.Drawing.Size(1117, 437)
        Me.TabPage2CIB.TabIndex = 1
        Me.TabPage2CIB.Text = "Buscar dispositivo"
        Me.TabPage2CIB.UseVisualStyleBackColor = True
        '
        'ListBox1VPETTSC
        '
        Me.ListBox1VPETTSC.FormattingEnabled = True
        Me.ListBox1VPETTSC.Location = New System.Drawing.Point(597, 85)
        Me.ListBox1VPETTSC.Name = "ListBox1VPETTSC"
        Me.ListBox1VPETTSC.Size = New System.Drawing.Size(205, 82)
        Me.ListBox1VPETTSC.TabIndex = 310
        Me.ListBox1VPETTSC.Visible = False
        '
        'ListBox3VPETTSC
        '
        Me.ListBox3VPETTSC.FormattingEnabled = True
        Me.ListBox3VPETTSC.Location = New System.Drawing.Point(67, 85)
        Me.ListBox3VPETTSC.Name = "ListBox3VPETTSC"
        Me.ListBox3VPETTSC.Size = New System.Drawing.Size(230, 82)
        Me.ListBox3VPETTSC.TabIndex = 308
        Me.ListBox3VPETTSC.Visible = False
        '
        'DataGridView1VPETTSC
        '
        Me.DataGridView1VPETTSC.AllowUserToAddRows = False
        Me.DataGridView1VPETTSC.AllowUserToDeleteRows = False
        Me.DataGridView1VPETTSC.AllowUserToOrderColumns = True
        Me.DataGridView1VPETTSC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1VPETTSC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1VPETTSC.EnableHeadersVisualStyles = False
        Me.DataGridView1VPETTSC.Location = New System.Drawing.Point(16, 110)
        Me.DataGridView1VPETTSC.Name = "DataGridView1VPETTSC"
        Me.DataGridView1VPETTSC.RowHeadersVisible = False
        Me.DataGridView1VPETTSC.RowHeadersWidth = 20
        Me.DataGridView1VPETTSC.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1VPETTSC.Size = New System.Drawing.Size(1085, 289)
        Me.DataGridView1VPETTSC.TabIndex = 307
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel8.Location = New System.Drawing.Point(1101, 110)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(13, 289)
        Me.Panel8.TabIndex = 305
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel9.Controls.Add(Me.Button1PRESC)
        Me.Panel9.Controls.Add(Me.Label21)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel9.Location = New System.Drawing.Point(16, 399)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1098, 35)
        Me.Panel9.TabIndex = 306
        '
        'Button1PRESC
        '
        Me.Button1PRESC.BackColor = System.Drawing.Color.Transparent
        Me.Button1PRESC.BackgroundImage = My.Resources.Resources.BTNLARGOGC2
        Me.Button1PRESC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1PRESC.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1PRESC.FlatAppearance.BorderSize = 0
        Me.Button1PRESC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1PRESC.Location = New System.Drawing.Point(903, 0)
        Me.Button1PRESC.Name = "Button1PRESC"
        Me.Button1PRESC.Size = New System.Drawing.Size(195, 35)
        Me.Button1PRESC.TabIndex = 121
        Me.Button1PRESC.UseVisualStyleBackColor = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label21.Location = New System.Drawing.Point(3, 3)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(287, 29)
        Me.Label21.TabIndex = 120
        Me.Label21.Text = "Ver peticiones sin cubir"
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel10.Controls.Add(Me.Panel11)
        Me.Panel10.Controls.Add(Me.Label15)
        Me.Panel10.Controls.Add(Me.Label18)
        Me.Panel10.Controls.Add(Me.Button1VPETTSC)
        Me.Panel10.Controls.Add(Me.Label20)
        Me.Panel10.Controls.Add(Me.MaskedTextBox2RNPESC3)
        Me.Panel10.Controls.Add(Me.MaskedTextBox1RNPESC3)
        Me.Panel10.Controls.Add(Me.CheckBox1)
        Me.Panel10.Controls.Add(Me.ComboBox3VPETTSC)
        Me.Panel10.Controls.Add(Me.Label23)
        Me.Panel10.Controls.Add(Me.Panel12)
        Me.Panel10.Controls.Add(Me.Label28)
        Me.Panel10.Controls.Add(Me.ComboBox2VPETTSC)
        Me.Panel10.Controls.Add(Me.Label29)
        Me.Panel10.Controls.Add(Me.ComboBox4VPETTSC)
        Me.Panel10.Controls.Add(Me.Label30)
        Me.Panel10.Controls.Add(Me.Label31)
        Me.Panel10.Controls.Add(Me.Label32)
        Me.Panel10.Controls.Add(Me.Label33)
        Me.Panel10.Controls.Add(Me.TextBox8VPETTSC)
        Me.Panel10.Controls.Add(Me.TextBox11VPETTSC)
        Me.Panel10.Controls.Add(Me.PictureBox1)
        Me.Panel10.Controls.Add(Me.TextBox1VPETTSC)
        Me.Panel10.Controls.Add(Me.TextBox2VPETTSC)
        Me.Panel10.Controls.Add(Me.DateTimePicker1VPETTSC)
        Me.Panel10.Controls.Add(Me.DateTimePicker2VPETTSC)
        Me.Panel10.Controls.Add(Me.Label19)
        Me.Panel10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(16, 3)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(1098, 107)
        Me.Panel10.TabIndex = 303
        '
        'Panel11
        '
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel11.Controls.Add(Me.Label22)
        Me.Panel11.Controls.Add(Me.Label11)
        Me.Panel11.Controls.Add(Me.Label13)
        Me.Panel11.Controls.Add(Me.Button1)
        Me.Panel11.Controls.Add(Me.MaskedTextBox1)
        Me.Panel11.Controls.Add(Me.MaskedTextBox2)
        Me.Panel11.Location = New System.Drawing.Point(907, 4)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(211, 95)
        Me.Panel11.TabIndex = 304
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(150, 11)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(35, 13)
        Me.Label22.TabIndex = 317
        Me.Label22.Text = "Hasta"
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
        'Button1
        '
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNLARGOCH
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(48, 59)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(147, 23)
        Me.Button1.TabIndex = 305
        Me.Button1.UseVisualStyleBackColor = True
        '
        'MaskedTextBox1
        '
        Me.MaskedTextBox1.Location = New System.Drawing.Point(141, 26)
        Me.MaskedTextBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox1.Mask = "00:00"
        Me.MaskedTextBox1.Name = "MaskedTextBox1"
        Me.MaskedTextBox1.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox1.TabIndex = 314
        Me.MaskedTextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox1.ValidatingType = GetType(Date)
        '
        'MaskedTextBox2
        '
        Me.MaskedTextBox2.Location = New System.Drawing.Point(81, 26)
        Me.MaskedTextBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox2.Mask = "00:00"
        Me.MaskedTextBox2.Name = "MaskedTextBox2"
        Me.MaskedTextBox2.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox2.TabIndex = 313
        Me.MaskedTextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox2.ValidatingType = GetType(Date)
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(570, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(35, 13)
        Me.Label15.TabIndex = 299
        Me.Label15.Text = "Hasta"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(508, 7)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(38, 13)
        Me.Label18.TabIndex = 298
        Me.Label18.Text = "Desde"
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
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(621, 24)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(174, 17)
        Me.CheckBox1.TabIndex = 265
        Me.CheckBox1.Text = "Ver solo un registro por petición"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'ComboBox3VPETTSC
        '
        Me.ComboBox3VPETTSC.FormattingEnabled = True
        Me.ComboBox3VPETTSC.Location = New System.Drawing.Point(283, 62)
        Me.ComboBox3VPETTSC.Name = "ComboBox3VPETTSC"
        Me.ComboBox3VPETTSC.Size = New System.Drawing.Size(247, 21)
        Me.ComboBox3VPETTSC.TabIndex = 293
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label23.Location = New System.Drawing.Point(280, 49)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(57, 13)
        Me.Label23.TabIndex = 294
        Me.Label23.Text = "Subcliente"
        '
        'Panel12
        '
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel12.Controls.Add(Me.Label24)
        Me.Panel12.Controls.Add(Me.Label25)
        Me.Panel12.Controls.Add(Me.Label11VPETTSC)
        Me.Panel12.Controls.Add(Me.Label27)
        Me.Panel12.Controls.Add(Me.Label13VPETTSC)
        Me.Panel12.Controls.Add(Me.Label15VPETTSC)
        Me.Panel12.Location = New System.Drawing.Point(1124, 3)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(147, 56)
        Me.Panel12.TabIndex = 261
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(3, 35)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(83, 16)
        Me.Label24.TabIndex = 107
        Me.Label24.Text = "Sin trabajador"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(3, 2)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 16)
        Me.Label25.TabIndex = 99
        Me.Label25.Text = "Totales"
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
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(3, 17)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(87, 16)
        Me.Label27.TabIndex = 101
        Me.Label27.Text = "Con trabajador"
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
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(110, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(61, 13)
        Me.Label28.TabIndex = 256
        Me.Label28.Text = "Delegación"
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
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(12, 9)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(48, 13)
        Me.Label29.TabIndex = 253
        Me.Label29.Text = "Empresa"
        '
        'ComboBox4VPETTSC
        '
        Me.ComboBox4VPETTSC.FormattingEnabled = True
        Me.ComboBox4VPETTSC.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "EVVOMEX", "GALVONOR"})
        Me.ComboBox4VPETTSC.Location = New System.Drawing.Point(13, 22)
        Me.ComboBox4VPETTSC.Name = "ComboBox4VPETTSC"
        Me.ComboBox4VPETTSC.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox4VPETTSC.TabIndex = 251
        Me.ComboBox4VPETTSC.Text = "ETT"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(578, 48)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(58, 13)
        Me.Label30.TabIndex = 246
        Me.Label30.Text = "Trabajador"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(47, 48)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(39, 13)
        Me.Label31.TabIndex = 241
        Me.Label31.Text = "Cliente"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(318, 8)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(35, 13)
        Me.Label32.TabIndex = 240
        Me.Label32.Text = "Hasta"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(230, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(38, 13)
        Me.Label33.TabIndex = 239
        Me.Label33.Text = "Desde"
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
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.ayuda
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(1240, 65)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(31, 34)
        Me.PictureBox1.TabIndex = 148
        Me.PictureBox1.TabStop = False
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
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(48, 66)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(39, 13)
        Me.Label19.TabIndex = 264
        Me.Label19.Text = "Label5"
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel13.Location = New System.Drawing.Point(3, 3)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(13, 431)
        Me.Panel13.TabIndex = 304
        '
        'ListBox4RNPE
        '
        Me.ListBox4RNPE.FormattingEnabled = True
        Me.ListBox4RNPE.Location = New System.Drawing.Point(193, 87)
        Me.ListBox4RNPE.Name = "ListBox4RNPE"
        Me.ListBox4RNPE.Size = New System.Drawing.Size(222, 82)
        Me.ListBox4RNPE.TabIndex = 215
        Me.ListBox4RNPE.Visible = False
        '
        'ListBox3RNPE
        '
        Me.ListBox3RNPE.FormattingEnabled = True
        Me.ListBox3RNPE.Location = New System.Drawing.Point(178, 51)
        Me.ListBox3RNPE.Name = "ListBox3RNPE"
        Me.ListBox3RNPE.Size = New System.Drawing.Size(222, 69)
        Me.ListBox3RNPE.TabIndex = 219
        Me.ListBox3RNPE.Visible = False
        '
        'ControlInformatico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(942, 466)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ControlInformatico"
        Me.Text = "Control Informatico"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3CIB.ResumeLayout(False)
        CType(Me.DataGridViewPetCli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel19.ResumeLayout(False)
        Me.Panel19.PerformLayout()
        Me.Panel21.ResumeLayout(False)
        Me.Panel21.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6RNPE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4RNPE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4CIB.ResumeLayout(False)
        CType(Me.DataGridView1NPI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel24.ResumeLayout(False)
        Me.Panel24.PerformLayout()
        CType(Me.PictureBox1NPI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2NPI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel32.ResumeLayout(False)
        Me.Panel32.PerformLayout()
        Me.TabPage2CIB.ResumeLayout(False)
        CType(Me.DataGridView1VPETTSC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
