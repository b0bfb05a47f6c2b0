Partial Class NuevaPeticion
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NuevaPeticion))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ComboBox2NPIb = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ListBoxempguvGC = New System.Windows.Forms.ListBox()
        Me.Button1irpsc = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Labelimpre = New System.Windows.Forms.Label()
        Me.TextBoximpre = New System.Windows.Forms.TextBox()
        Me.CheckBoximpre = New System.Windows.Forms.CheckBox()
        Me.Panel7sus = New System.Windows.Forms.Panel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TextBox4sus = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TextBox3sus = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TextBox1sus = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TextBox2sus = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox10 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox9 = New System.Windows.Forms.MaskedTextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox8 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox7 = New System.Windows.Forms.MaskedTextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox6 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox5 = New System.Windows.Forms.MaskedTextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox4 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox3 = New System.Windows.Forms.MaskedTextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.ListBox3NPI = New System.Windows.Forms.ListBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.ListBox4NPI = New System.Windows.Forms.ListBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.ListBox5NPI = New System.Windows.Forms.ListBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.ListBox1NPI = New System.Windows.Forms.ListBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.ComboBox5NPI = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox15NPI = New System.Windows.Forms.TextBox()
        Me.TextBox3NPI = New System.Windows.Forms.TextBox()
        Me.ListBox6NPI = New System.Windows.Forms.ListBox()
        Me.ListBox2NPI = New System.Windows.Forms.ListBox()
        Me.CheckBox4NPI = New System.Windows.Forms.CheckBox()
        Me.CheckBox3NPI = New System.Windows.Forms.CheckBox()
        Me.ComboBox6NPI = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox7NPI = New System.Windows.Forms.TextBox()
        Me.TextBox13NPI = New System.Windows.Forms.TextBox()
        Me.TextBox14NPI = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox12NPI = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox6NPI = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox5NPI = New System.Windows.Forms.TextBox()
        Me.TextBox4NPI = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBox4NPI = New System.Windows.Forms.ComboBox()
        Me.TextBox1NPI = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.CheckBox2NPI = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox2NPI = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox2NPI = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox1NPI = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker2NPI = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1NPI = New System.Windows.Forms.DateTimePicker()
        Me.CantidadNPI = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox10NPI = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox9NPI = New System.Windows.Forms.TextBox()
        Me.Labelproy = New System.Windows.Forms.Label()
        Me.TextBoxproyNPI = New System.Windows.Forms.TextBox()
        Me.CheckBoxGuardiaNP = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox3NPI = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox11NPI = New System.Windows.Forms.TextBox()
        Me.TextBox8NPI = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox16NPI = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBoxpetbus = New System.Windows.Forms.PictureBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBoxpetbus = New System.Windows.Forms.TextBox()
        Me.CheckBox2Pedal = New System.Windows.Forms.CheckBox()
        Me.PictureBox1NPI = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox2NPI = New System.Windows.Forms.PictureBox()
        Me.DataGridView1NPI = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7sus.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBoxpetbus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1NPI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2NPI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1NPI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.ComboBox2NPIb)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.ListBoxempguvGC)
        Me.Panel1.Controls.Add(Me.Button1irpsc)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Labelimpre)
        Me.Panel1.Controls.Add(Me.TextBoximpre)
        Me.Panel1.Controls.Add(Me.CheckBoximpre)
        Me.Panel1.Controls.Add(Me.Panel7sus)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.TextBox21)
        Me.Panel1.Controls.Add(Me.MaskedTextBox10)
        Me.Panel1.Controls.Add(Me.MaskedTextBox9)
        Me.Panel1.Controls.Add(Me.Label33)
        Me.Panel1.Controls.Add(Me.TextBox20)
        Me.Panel1.Controls.Add(Me.MaskedTextBox8)
        Me.Panel1.Controls.Add(Me.MaskedTextBox7)
        Me.Panel1.Controls.Add(Me.TextBox19)
        Me.Panel1.Controls.Add(Me.MaskedTextBox6)
        Me.Panel1.Controls.Add(Me.MaskedTextBox5)
        Me.Panel1.Controls.Add(Me.TextBox18)
        Me.Panel1.Controls.Add(Me.MaskedTextBox4)
        Me.Panel1.Controls.Add(Me.MaskedTextBox3)
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.Controls.Add(Me.TextBox17)
        Me.Panel1.Controls.Add(Me.CheckBox5)
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.Panel10)
        Me.Panel1.Controls.Add(Me.Panel9)
        Me.Panel1.Controls.Add(Me.ListBox3NPI)
        Me.Panel1.Controls.Add(Me.Panel8)
        Me.Panel1.Controls.Add(Me.ListBox4NPI)
        Me.Panel1.Controls.Add(Me.Panel7)
        Me.Panel1.Controls.Add(Me.ListBox5NPI)
        Me.Panel1.Controls.Add(Me.Panel6)
        Me.Panel1.Controls.Add(Me.ListBox1NPI)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.ComboBox5NPI)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.TextBox15NPI)
        Me.Panel1.Controls.Add(Me.TextBox3NPI)
        Me.Panel1.Controls.Add(Me.ListBox6NPI)
        Me.Panel1.Controls.Add(Me.ListBox2NPI)
        Me.Panel1.Controls.Add(Me.CheckBox4NPI)
        Me.Panel1.Controls.Add(Me.CheckBox3NPI)
        Me.Panel1.Controls.Add(Me.ComboBox6NPI)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.TextBox7NPI)
        Me.Panel1.Controls.Add(Me.TextBox13NPI)
        Me.Panel1.Controls.Add(Me.TextBox14NPI)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.TextBox12NPI)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.TextBox6NPI)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.TextBox5NPI)
        Me.Panel1.Controls.Add(Me.TextBox4NPI)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.ComboBox4NPI)
        Me.Panel1.Controls.Add(Me.TextBox1NPI)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.CheckBox2NPI)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.TextBox2NPI)
        Me.Panel1.Controls.Add(Me.MaskedTextBox2NPI)
        Me.Panel1.Controls.Add(Me.MaskedTextBox1NPI)
        Me.Panel1.Controls.Add(Me.DateTimePicker2NPI)
        Me.Panel1.Controls.Add(Me.DateTimePicker1NPI)
        Me.Panel1.Controls.Add(Me.CantidadNPI)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.TextBox10NPI)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.TextBox9NPI)
        Me.Panel1.Controls.Add(Me.Labelproy)
        Me.Panel1.Controls.Add(Me.TextBoxproyNPI)
        Me.Panel1.Controls.Add(Me.CheckBoxGuardiaNP)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.ComboBox3NPI)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.TextBox11NPI)
        Me.Panel1.Controls.Add(Me.TextBox8NPI)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TextBox16NPI)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.ForeColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1372, 311)
        Me.Panel1.TabIndex = 0
        '
        'ComboBox2NPIb
        '
        Me.ComboBox2NPIb.FormattingEnabled = True
        Me.ComboBox2NPIb.Location = New System.Drawing.Point(13, 174)
        Me.ComboBox2NPIb.Name = "ComboBox2NPIb"
        Me.ComboBox2NPIb.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox2NPIb.TabIndex = 377
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label23.Location = New System.Drawing.Point(540, 259)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(13, 16)
        Me.Label23.TabIndex = 373
        Me.Label23.Text = "-"
        '
        'ListBoxempguvGC
        '
        Me.ListBoxempguvGC.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ListBoxempguvGC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxempguvGC.ForeColor = System.Drawing.Color.White
        Me.ListBoxempguvGC.FormattingEnabled = True
        Me.ListBoxempguvGC.ItemHeight = 16
        Me.ListBoxempguvGC.Location = New System.Drawing.Point(8, 29)
        Me.ListBoxempguvGC.Name = "ListBoxempguvGC"
        Me.ListBoxempguvGC.Size = New System.Drawing.Size(204, 116)
        Me.ListBoxempguvGC.TabIndex = 372
        '
        'Button1irpsc
        '
        Me.Button1irpsc.Location = New System.Drawing.Point(809, 251)
        Me.Button1irpsc.Name = "Button1irpsc"
        Me.Button1irpsc.Size = New System.Drawing.Size(150, 42)
        Me.Button1irpsc.TabIndex = 290
        Me.Button1irpsc.Text = "Ir Presencias sin cubir" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "con la última petición"
        Me.Button1irpsc.UseVisualStyleBackColor = True
        Me.Button1irpsc.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.BTNLARGOtfd
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(1073, 114)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(179, 30)
        Me.PictureBox1.TabIndex = 289
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'Labelimpre
        '
        Me.Labelimpre.AutoSize = True
        Me.Labelimpre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Labelimpre.ForeColor = System.Drawing.Color.Black
        Me.Labelimpre.Location = New System.Drawing.Point(313, 242)
        Me.Labelimpre.Name = "Labelimpre"
        Me.Labelimpre.Size = New System.Drawing.Size(106, 13)
        Me.Labelimpre.TabIndex = 288
        Me.Labelimpre.Text = "Motivo del imprevisto"
        Me.Labelimpre.Visible = False
        '
        'TextBoximpre
        '
        Me.TextBoximpre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoximpre.Location = New System.Drawing.Point(313, 259)
        Me.TextBoximpre.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoximpre.Name = "TextBoximpre"
        Me.TextBoximpre.Size = New System.Drawing.Size(163, 20)
        Me.TextBoximpre.TabIndex = 287
        Me.TextBoximpre.Visible = False
        '
        'CheckBoximpre
        '
        Me.CheckBoximpre.AutoSize = True
        Me.CheckBoximpre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBoximpre.ForeColor = System.Drawing.Color.Black
        Me.CheckBoximpre.Location = New System.Drawing.Point(227, 259)
        Me.CheckBoximpre.Name = "CheckBoximpre"
        Me.CheckBoximpre.Size = New System.Drawing.Size(74, 17)
        Me.CheckBoximpre.TabIndex = 286
        Me.CheckBoximpre.Text = "Imprevisto"
        Me.CheckBoximpre.UseVisualStyleBackColor = True
        '
        'Panel7sus
        '
        Me.Panel7sus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7sus.Controls.Add(Me.Label34)
        Me.Panel7sus.Controls.Add(Me.TextBox4sus)
        Me.Panel7sus.Controls.Add(Me.Label35)
        Me.Panel7sus.Controls.Add(Me.TextBox3sus)
        Me.Panel7sus.Controls.Add(Me.Label36)
        Me.Panel7sus.Controls.Add(Me.TextBox1sus)
        Me.Panel7sus.Controls.Add(Me.Label37)
        Me.Panel7sus.Controls.Add(Me.TextBox2sus)
        Me.Panel7sus.Location = New System.Drawing.Point(1073, 159)
        Me.Panel7sus.Name = "Panel7sus"
        Me.Panel7sus.Size = New System.Drawing.Size(294, 137)
        Me.Panel7sus.TabIndex = 285
        Me.Panel7sus.Visible = False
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
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label28.Location = New System.Drawing.Point(223, 215)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(279, 24)
        Me.Label28.TabIndex = 120
        Me.Label28.Text = "Ultimas peticiones realizadas"
        '
        'TextBox21
        '
        Me.TextBox21.Enabled = False
        Me.TextBox21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox21.ForeColor = System.Drawing.Color.Green
        Me.TextBox21.Location = New System.Drawing.Point(1024, 158)
        Me.TextBox21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(27, 20)
        Me.TextBox21.TabIndex = 227
        Me.TextBox21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox21.Visible = False
        '
        'MaskedTextBox10
        '
        Me.MaskedTextBox10.Location = New System.Drawing.Point(964, 158)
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
        Me.MaskedTextBox9.Location = New System.Drawing.Point(904, 158)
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
        Me.Label33.Location = New System.Drawing.Point(1032, 185)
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
        Me.TextBox20.Location = New System.Drawing.Point(1024, 133)
        Me.TextBox20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(27, 20)
        Me.TextBox20.TabIndex = 223
        Me.TextBox20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox20.Visible = False
        '
        'MaskedTextBox8
        '
        Me.MaskedTextBox8.Location = New System.Drawing.Point(964, 133)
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
        Me.MaskedTextBox7.Location = New System.Drawing.Point(904, 133)
        Me.MaskedTextBox7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox7.Mask = "00:00"
        Me.MaskedTextBox7.Name = "MaskedTextBox7"
        Me.MaskedTextBox7.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox7.TabIndex = 224
        Me.MaskedTextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox7.ValidatingType = GetType(Date)
        Me.MaskedTextBox7.Visible = False
        '
        'TextBox19
        '
        Me.TextBox19.Enabled = False
        Me.TextBox19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox19.ForeColor = System.Drawing.Color.Green
        Me.TextBox19.Location = New System.Drawing.Point(1024, 109)
        Me.TextBox19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(27, 20)
        Me.TextBox19.TabIndex = 220
        Me.TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox19.Visible = False
        '
        'MaskedTextBox6
        '
        Me.MaskedTextBox6.Location = New System.Drawing.Point(964, 109)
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
        Me.MaskedTextBox5.Location = New System.Drawing.Point(904, 109)
        Me.MaskedTextBox5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox5.Mask = "00:00"
        Me.MaskedTextBox5.Name = "MaskedTextBox5"
        Me.MaskedTextBox5.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox5.TabIndex = 221
        Me.MaskedTextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox5.ValidatingType = GetType(Date)
        Me.MaskedTextBox5.Visible = False
        '
        'TextBox18
        '
        Me.TextBox18.Enabled = False
        Me.TextBox18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox18.ForeColor = System.Drawing.Color.Green
        Me.TextBox18.Location = New System.Drawing.Point(1024, 85)
        Me.TextBox18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(27, 20)
        Me.TextBox18.TabIndex = 217
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox18.Visible = False
        '
        'MaskedTextBox4
        '
        Me.MaskedTextBox4.Location = New System.Drawing.Point(964, 85)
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
        Me.MaskedTextBox3.Location = New System.Drawing.Point(904, 85)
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
        Me.Label32.Location = New System.Drawing.Point(1011, 9)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(40, 13)
        Me.Label32.TabIndex = 216
        Me.Label32.Text = "Turnos"
        Me.Label32.Visible = False
        '
        'TextBox17
        '
        Me.TextBox17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox17.Location = New System.Drawing.Point(1012, 24)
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
        Me.CheckBox5.Location = New System.Drawing.Point(904, 27)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(99, 17)
        Me.CheckBox5.TabIndex = 214
        Me.CheckBox5.Text = "Jornada partida"
        Me.CheckBox5.UseVisualStyleBackColor = True
        Me.CheckBox5.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(234, 83)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(26, 13)
        Me.Label31.TabIndex = 213
        Me.Label31.Text = "Cod"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(234, 47)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(26, 13)
        Me.Label30.TabIndex = 212
        Me.Label30.Text = "Cod"
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.Black
        Me.Panel10.Location = New System.Drawing.Point(1064, 22)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(2, 200)
        Me.Panel10.TabIndex = 211
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.Black
        Me.Panel9.Location = New System.Drawing.Point(901, 23)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(2, 200)
        Me.Panel9.TabIndex = 210
        '
        'ListBox3NPI
        '
        Me.ListBox3NPI.FormattingEnabled = True
        Me.ListBox3NPI.Location = New System.Drawing.Point(270, 44)
        Me.ListBox3NPI.Name = "ListBox3NPI"
        Me.ListBox3NPI.Size = New System.Drawing.Size(222, 82)
        Me.ListBox3NPI.TabIndex = 1
        Me.ListBox3NPI.Visible = False
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Black
        Me.Panel8.Location = New System.Drawing.Point(751, 22)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(2, 200)
        Me.Panel8.TabIndex = 209
        '
        'ListBox4NPI
        '
        Me.ListBox4NPI.FormattingEnabled = True
        Me.ListBox4NPI.Location = New System.Drawing.Point(270, 83)
        Me.ListBox4NPI.Name = "ListBox4NPI"
        Me.ListBox4NPI.Size = New System.Drawing.Size(222, 82)
        Me.ListBox4NPI.TabIndex = 2
        Me.ListBox4NPI.Visible = False
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Black
        Me.Panel7.Location = New System.Drawing.Point(571, 21)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(2, 200)
        Me.Panel7.TabIndex = 208
        '
        'ListBox5NPI
        '
        Me.ListBox5NPI.FormattingEnabled = True
        Me.ListBox5NPI.Location = New System.Drawing.Point(270, 118)
        Me.ListBox5NPI.Name = "ListBox5NPI"
        Me.ListBox5NPI.Size = New System.Drawing.Size(223, 82)
        Me.ListBox5NPI.TabIndex = 3
        Me.ListBox5NPI.Visible = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Black
        Me.Panel6.Location = New System.Drawing.Point(218, 20)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(2, 182)
        Me.Panel6.TabIndex = 207
        '
        'ListBox1NPI
        '
        Me.ListBox1NPI.FormattingEnabled = True
        Me.ListBox1NPI.Location = New System.Drawing.Point(1119, 44)
        Me.ListBox1NPI.Name = "ListBox1NPI"
        Me.ListBox1NPI.Size = New System.Drawing.Size(230, 56)
        Me.ListBox1NPI.TabIndex = 205
        Me.ListBox1NPI.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label27.Location = New System.Drawing.Point(223, 121)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(110, 13)
        Me.Label27.TabIndex = 204
        Me.Label27.Text = "Linea de contratación"
        '
        'ComboBox5NPI
        '
        Me.ComboBox5NPI.FormattingEnabled = True
        Me.ComboBox5NPI.Location = New System.Drawing.Point(226, 135)
        Me.ComboBox5NPI.Name = "ComboBox5NPI"
        Me.ComboBox5NPI.Size = New System.Drawing.Size(339, 21)
        Me.ComboBox5NPI.TabIndex = 5
        Me.ComboBox5NPI.Text = "Selecciona un trabajo a efectuar"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(1290, 215)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(0, 16)
        Me.Label8.TabIndex = 178
        Me.Label8.Visible = False
        '
        'TextBox15NPI
        '
        Me.TextBox15NPI.Enabled = False
        Me.TextBox15NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox15NPI.Location = New System.Drawing.Point(226, 97)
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
        Me.TextBox3NPI.Location = New System.Drawing.Point(226, 61)
        Me.TextBox3NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3NPI.Name = "TextBox3NPI"
        Me.TextBox3NPI.Size = New System.Drawing.Size(40, 22)
        Me.TextBox3NPI.TabIndex = 175
        Me.TextBox3NPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListBox6NPI
        '
        Me.ListBox6NPI.FormattingEnabled = True
        Me.ListBox6NPI.Location = New System.Drawing.Point(759, 41)
        Me.ListBox6NPI.Name = "ListBox6NPI"
        Me.ListBox6NPI.Size = New System.Drawing.Size(132, 56)
        Me.ListBox6NPI.TabIndex = 155
        Me.ListBox6NPI.Visible = False
        '
        'ListBox2NPI
        '
        Me.ListBox2NPI.FormattingEnabled = True
        Me.ListBox2NPI.Location = New System.Drawing.Point(582, 41)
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
        Me.CheckBox4NPI.Location = New System.Drawing.Point(434, 282)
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
        Me.CheckBox3NPI.Location = New System.Drawing.Point(311, 282)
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
        Me.ComboBox6NPI.Location = New System.Drawing.Point(12, 255)
        Me.ComboBox6NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox6NPI.Name = "ComboBox6NPI"
        Me.ComboBox6NPI.Size = New System.Drawing.Size(105, 21)
        Me.ComboBox6NPI.TabIndex = 3
        Me.ComboBox6NPI.Text = "Restauracion"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(5, 240)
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
        Me.Label25.Location = New System.Drawing.Point(582, 152)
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
        Me.Label24.Location = New System.Drawing.Point(582, 113)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(56, 13)
        Me.Label24.TabIndex = 169
        Me.Label24.Text = "Dimension"
        Me.Label24.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(1116, 9)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(58, 13)
        Me.Label19.TabIndex = 167
        Me.Label19.Text = "Trabajador"
        Me.Label19.Visible = False
        '
        'TextBox7NPI
        '
        Me.TextBox7NPI.Enabled = False
        Me.TextBox7NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7NPI.Location = New System.Drawing.Point(1119, 26)
        Me.TextBox7NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox7NPI.Name = "TextBox7NPI"
        Me.TextBox7NPI.Size = New System.Drawing.Size(230, 20)
        Me.TextBox7NPI.TabIndex = 21
        Me.TextBox7NPI.Visible = False
        '
        'TextBox13NPI
        '
        Me.TextBox13NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox13NPI.Location = New System.Drawing.Point(582, 130)
        Me.TextBox13NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox13NPI.Name = "TextBox13NPI"
        Me.TextBox13NPI.Size = New System.Drawing.Size(163, 20)
        Me.TextBox13NPI.TabIndex = 10
        Me.TextBox13NPI.Visible = False
        '
        'TextBox14NPI
        '
        Me.TextBox14NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox14NPI.Location = New System.Drawing.Point(582, 169)
        Me.TextBox14NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox14NPI.Name = "TextBox14NPI"
        Me.TextBox14NPI.Size = New System.Drawing.Size(163, 20)
        Me.TextBox14NPI.TabIndex = 11
        Me.TextBox14NPI.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(582, 189)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 13)
        Me.Label10.TabIndex = 160
        Me.Label10.Text = "Servicio"
        Me.Label10.Visible = False
        '
        'TextBox12NPI
        '
        Me.TextBox12NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox12NPI.Location = New System.Drawing.Point(582, 206)
        Me.TextBox12NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox12NPI.Name = "TextBox12NPI"
        Me.TextBox12NPI.Size = New System.Drawing.Size(163, 20)
        Me.TextBox12NPI.TabIndex = 12
        Me.TextBox12NPI.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(223, 159)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(78, 13)
        Me.Label13.TabIndex = 158
        Me.Label13.Text = "Observaciones"
        '
        'TextBox6NPI
        '
        Me.TextBox6NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6NPI.Location = New System.Drawing.Point(226, 174)
        Me.TextBox6NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox6NPI.Multiline = True
        Me.TextBox6NPI.Name = "TextBox6NPI"
        Me.TextBox6NPI.Size = New System.Drawing.Size(336, 20)
        Me.TextBox6NPI.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(759, 6)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 13)
        Me.Label15.TabIndex = 154
        Me.Label15.Text = "Pedido por"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(582, 43)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(36, 13)
        Me.Label14.TabIndex = 153
        Me.Label14.Text = "Grupo"
        '
        'TextBox5NPI
        '
        Me.TextBox5NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5NPI.Location = New System.Drawing.Point(759, 21)
        Me.TextBox5NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox5NPI.Name = "TextBox5NPI"
        Me.TextBox5NPI.Size = New System.Drawing.Size(132, 20)
        Me.TextBox5NPI.TabIndex = 13
        '
        'TextBox4NPI
        '
        Me.TextBox4NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4NPI.Location = New System.Drawing.Point(582, 57)
        Me.TextBox4NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox4NPI.Name = "TextBox4NPI"
        Me.TextBox4NPI.Size = New System.Drawing.Size(163, 20)
        Me.TextBox4NPI.TabIndex = 8
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(583, 6)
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
        Me.Label11.Location = New System.Drawing.Point(760, 43)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 13)
        Me.Label11.TabIndex = 146
        Me.Label11.Text = "Tipo Contrato"
        '
        'ComboBox4NPI
        '
        Me.ComboBox4NPI.FormattingEnabled = True
        Me.ComboBox4NPI.Items.AddRange(New Object() {"FIJO/DISCONTINUO", "SUSTITUCION", "TEMPORAL", "INDEFINIDO", "PPNS", "DASJ"})
        Me.ComboBox4NPI.Location = New System.Drawing.Point(759, 57)
        Me.ComboBox4NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox4NPI.Name = "ComboBox4NPI"
        Me.ComboBox4NPI.Size = New System.Drawing.Size(132, 21)
        Me.ComboBox4NPI.TabIndex = 14
        Me.ComboBox4NPI.Text = "FIJO/DISCONTINUO"
        '
        'TextBox1NPI
        '
        Me.TextBox1NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1NPI.Location = New System.Drawing.Point(582, 22)
        Me.TextBox1NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1NPI.Name = "TextBox1NPI"
        Me.TextBox1NPI.Size = New System.Drawing.Size(163, 20)
        Me.TextBox1NPI.TabIndex = 7
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(1021, 47)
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
        Me.Label21.Location = New System.Drawing.Point(961, 47)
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
        Me.Label20.Location = New System.Drawing.Point(904, 47)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 13)
        Me.Label20.TabIndex = 125
        Me.Label20.Text = "Entrada"
        '
        'CheckBox2NPI
        '
        Me.CheckBox2NPI.AutoSize = True
        Me.CheckBox2NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox2NPI.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2NPI.Location = New System.Drawing.Point(759, 209)
        Me.CheckBox2NPI.Name = "CheckBox2NPI"
        Me.CheckBox2NPI.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox2NPI.TabIndex = 124
        Me.CheckBox2NPI.Text = "Sin fecha fin"
        Me.CheckBox2NPI.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(760, 164)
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
        Me.Label17.Location = New System.Drawing.Point(760, 123)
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
        Me.Label16.Location = New System.Drawing.Point(760, 84)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(43, 13)
        Me.Label16.TabIndex = 121
        Me.Label16.Text = "Nº PAX"
        '
        'TextBox2NPI
        '
        Me.TextBox2NPI.Enabled = False
        Me.TextBox2NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2NPI.ForeColor = System.Drawing.Color.Green
        Me.TextBox2NPI.Location = New System.Drawing.Point(1024, 61)
        Me.TextBox2NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2NPI.Name = "TextBox2NPI"
        Me.TextBox2NPI.Size = New System.Drawing.Size(27, 20)
        Me.TextBox2NPI.TabIndex = 17
        Me.TextBox2NPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MaskedTextBox2NPI
        '
        Me.MaskedTextBox2NPI.Location = New System.Drawing.Point(964, 61)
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
        Me.MaskedTextBox1NPI.Location = New System.Drawing.Point(904, 61)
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
        Me.DateTimePicker2NPI.Location = New System.Drawing.Point(759, 180)
        Me.DateTimePicker2NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker2NPI.Name = "DateTimePicker2NPI"
        Me.DateTimePicker2NPI.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker2NPI.TabIndex = 17
        '
        'DateTimePicker1NPI
        '
        Me.DateTimePicker1NPI.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1NPI.Location = New System.Drawing.Point(759, 140)
        Me.DateTimePicker1NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker1NPI.MinDate = New Date(2018, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker1NPI.Name = "DateTimePicker1NPI"
        Me.DateTimePicker1NPI.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker1NPI.TabIndex = 16
        '
        'CantidadNPI
        '
        Me.CantidadNPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CantidadNPI.Location = New System.Drawing.Point(759, 99)
        Me.CantidadNPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CantidadNPI.Name = "CantidadNPI"
        Me.CantidadNPI.Size = New System.Drawing.Size(35, 20)
        Me.CantidadNPI.TabIndex = 15
        Me.CantidadNPI.Text = "1"
        Me.CantidadNPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(269, 83)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 105
        Me.Label9.Text = "Categoría"
        '
        'TextBox10NPI
        '
        Me.TextBox10NPI.Enabled = False
        Me.TextBox10NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox10NPI.Location = New System.Drawing.Point(270, 97)
        Me.TextBox10NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox10NPI.Name = "TextBox10NPI"
        Me.TextBox10NPI.Size = New System.Drawing.Size(295, 22)
        Me.TextBox10NPI.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(269, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 13)
        Me.Label7.TabIndex = 100
        Me.Label7.Text = "Subcliente"
        '
        'TextBox9NPI
        '
        Me.TextBox9NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox9NPI.Location = New System.Drawing.Point(270, 61)
        Me.TextBox9NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox9NPI.Name = "TextBox9NPI"
        Me.TextBox9NPI.Size = New System.Drawing.Size(294, 22)
        Me.TextBox9NPI.TabIndex = 9
        '
        'Labelproy
        '
        Me.Labelproy.AutoSize = True
        Me.Labelproy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelproy.ForeColor = System.Drawing.Color.Black
        Me.Labelproy.Location = New System.Drawing.Point(582, 76)
        Me.Labelproy.Name = "Labelproy"
        Me.Labelproy.Size = New System.Drawing.Size(49, 13)
        Me.Labelproy.TabIndex = 96
        Me.Labelproy.Text = "Proyecto"
        '
        'TextBoxproyNPI
        '
        Me.TextBoxproyNPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxproyNPI.Location = New System.Drawing.Point(582, 90)
        Me.TextBoxproyNPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxproyNPI.Name = "TextBoxproyNPI"
        Me.TextBoxproyNPI.Size = New System.Drawing.Size(163, 22)
        Me.TextBoxproyNPI.TabIndex = 9
        '
        'CheckBoxGuardiaNP
        '
        Me.CheckBoxGuardiaNP.AutoSize = True
        Me.CheckBoxGuardiaNP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBoxGuardiaNP.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxGuardiaNP.Location = New System.Drawing.Point(909, 209)
        Me.CheckBoxGuardiaNP.Name = "CheckBoxGuardiaNP"
        Me.CheckBoxGuardiaNP.Size = New System.Drawing.Size(63, 17)
        Me.CheckBoxGuardiaNP.TabIndex = 5
        Me.CheckBoxGuardiaNP.Text = "Guardia"
        Me.CheckBoxGuardiaNP.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(6, 198)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 13)
        Me.Label5.TabIndex = 93
        Me.Label5.Text = "Pedido por"
        '
        'ComboBox3NPI
        '
        Me.ComboBox3NPI.FormattingEnabled = True
        Me.ComboBox3NPI.Items.AddRange(New Object() {"Telefono", "Email", "Aplicacion"})
        Me.ComboBox3NPI.Location = New System.Drawing.Point(12, 214)
        Me.ComboBox3NPI.Name = "ComboBox3NPI"
        Me.ComboBox3NPI.Size = New System.Drawing.Size(105, 21)
        Me.ComboBox3NPI.TabIndex = 2
        Me.ComboBox3NPI.Text = "Telefono"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(7, 157)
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
        Me.Label3.Location = New System.Drawing.Point(273, 6)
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
        Me.Label2.Location = New System.Drawing.Point(234, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 88
        Me.Label2.Text = "Cod"
        '
        'TextBox11NPI
        '
        Me.TextBox11NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11NPI.Location = New System.Drawing.Point(227, 23)
        Me.TextBox11NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11NPI.Name = "TextBox11NPI"
        Me.TextBox11NPI.Size = New System.Drawing.Size(39, 22)
        Me.TextBox11NPI.TabIndex = 4
        Me.TextBox11NPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox8NPI
        '
        Me.TextBox8NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8NPI.Location = New System.Drawing.Point(270, 23)
        Me.TextBox8NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8NPI.Name = "TextBox8NPI"
        Me.TextBox8NPI.Size = New System.Drawing.Size(294, 22)
        Me.TextBox8NPI.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(9, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Empresa"
        '
        'TextBox16NPI
        '
        Me.TextBox16NPI.Enabled = False
        Me.TextBox16NPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox16NPI.Location = New System.Drawing.Point(1068, 26)
        Me.TextBox16NPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox16NPI.Name = "TextBox16NPI"
        Me.TextBox16NPI.Size = New System.Drawing.Size(47, 20)
        Me.TextBox16NPI.TabIndex = 20
        Me.TextBox16NPI.Visible = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1359, 311)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 291)
        Me.Panel5.TabIndex = 125
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 311)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 291)
        Me.Panel3.TabIndex = 124
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.PictureBoxpetbus)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.TextBoxpetbus)
        Me.Panel2.Controls.Add(Me.CheckBox2Pedal)
        Me.Panel2.Controls.Add(Me.PictureBox1NPI)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.PictureBox2NPI)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(13, 567)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1346, 35)
        Me.Panel2.TabIndex = 127
        '
        'PictureBoxpetbus
        '
        Me.PictureBoxpetbus.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBoxpetbus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBoxpetbus.Location = New System.Drawing.Point(485, 10)
        Me.PictureBoxpetbus.Name = "PictureBoxpetbus"
        Me.PictureBoxpetbus.Size = New System.Drawing.Size(77, 22)
        Me.PictureBoxpetbus.TabIndex = 233
        Me.PictureBoxpetbus.TabStop = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label29.ForeColor = System.Drawing.Color.White
        Me.Label29.Location = New System.Drawing.Point(297, 13)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(89, 13)
        Me.Label29.TabIndex = 232
        Me.Label29.Text = "Petición a buscar"
        '
        'TextBoxpetbus
        '
        Me.TextBoxpetbus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxpetbus.Location = New System.Drawing.Point(392, 10)
        Me.TextBoxpetbus.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxpetbus.Name = "TextBoxpetbus"
        Me.TextBoxpetbus.Size = New System.Drawing.Size(87, 20)
        Me.TextBoxpetbus.TabIndex = 231
        '
        'CheckBox2Pedal
        '
        Me.CheckBox2Pedal.AutoSize = True
        Me.CheckBox2Pedal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox2Pedal.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2Pedal.Location = New System.Drawing.Point(919, 6)
        Me.CheckBox2Pedal.Name = "CheckBox2Pedal"
        Me.CheckBox2Pedal.Size = New System.Drawing.Size(109, 17)
        Me.CheckBox2Pedal.TabIndex = 230
        Me.CheckBox2Pedal.Text = "Crear como pedal"
        Me.CheckBox2Pedal.UseVisualStyleBackColor = True
        Me.CheckBox2Pedal.Visible = False
        '
        'PictureBox1NPI
        '
        Me.PictureBox1NPI.BackgroundImage = My.Resources.Resources.BTNCOPIAR
        Me.PictureBox1NPI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1NPI.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox1NPI.Location = New System.Drawing.Point(1146, 0)
        Me.PictureBox1NPI.Name = "PictureBox1NPI"
        Me.PictureBox1NPI.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox1NPI.TabIndex = 172
        Me.PictureBox1NPI.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(3, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(187, 29)
        Me.Label6.TabIndex = 120
        Me.Label6.Text = "Nueva petición"
        '
        'PictureBox2NPI
        '
        Me.PictureBox2NPI.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox2NPI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2NPI.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox2NPI.Location = New System.Drawing.Point(1246, 0)
        Me.PictureBox2NPI.Name = "PictureBox2NPI"
        Me.PictureBox2NPI.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox2NPI.TabIndex = 171
        Me.PictureBox2NPI.TabStop = False
        '
        'DataGridView1NPI
        '
        Me.DataGridView1NPI.AllowUserToAddRows = False
        Me.DataGridView1NPI.AllowUserToDeleteRows = False
        Me.DataGridView1NPI.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1NPI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1NPI.EnableHeadersVisualStyles = False
        Me.DataGridView1NPI.Location = New System.Drawing.Point(13, 311)
        Me.DataGridView1NPI.Name = "DataGridView1NPI"
        Me.DataGridView1NPI.ReadOnly = True
        Me.DataGridView1NPI.RowHeadersWidth = 5
        Me.DataGridView1NPI.Size = New System.Drawing.Size(1346, 256)
        Me.DataGridView1NPI.TabIndex = 132
        '
        'NuevaPeticion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1372, 602)
        Me.Controls.Add(Me.DataGridView1NPI)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "NuevaPeticion"
        Me.Text = "Nueva Petición"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7sus.ResumeLayout(False)
        Me.Panel7sus.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBoxpetbus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1NPI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2NPI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1NPI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
