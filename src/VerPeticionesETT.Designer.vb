Partial Class VerPeticionesETT
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VerPeticionesETT))
        Me.ListBox3VPETT = New System.Windows.Forms.ListBox()
        Me.DataGridView1VPETT = New System.Windows.Forms.DataGridView()
        Me.ComboBox3VPETT = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.CheckBox1VPETT = New System.Windows.Forms.CheckBox()
        Me.CheckBox3VPETT = New System.Windows.Forms.CheckBox()
        Me.CheckBox2VPETT = New System.Windows.Forms.CheckBox()
        Me.CheckBox6VPETT = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11VPETT = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13VPETT = New System.Windows.Forms.Label()
        Me.Label15VPETT = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox2VPETT = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ListBox1VPETT = New System.Windows.Forms.ListBox()
        Me.Button1VPETT = New System.Windows.Forms.Button()
        Me.Buttonexcluirt = New System.Windows.Forms.Button()
        Me.CheckBoxcancel = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Button2VPETT = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.TextBoxbproyvp = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.MaskedTextBox2RNPESC2 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox1RNPESC2 = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker2VPETT = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DateTimePicker1VPETT = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CheckBoxcatVPETT = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBoxcatVPETT = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox4VPETT = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox8VPETT = New System.Windows.Forms.TextBox()
        Me.TextBox11VPETT = New System.Windows.Forms.TextBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.TextBox1VPETT = New System.Windows.Forms.TextBox()
        Me.TextBox2VPETT = New System.Windows.Forms.TextBox()
        Me.LabelCliente = New System.Windows.Forms.Label()
        CType(Me.DataGridView1VPETT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListBox3VPETT
        '
        Me.ListBox3VPETT.FormattingEnabled = True
        Me.ListBox3VPETT.Location = New System.Drawing.Point(51, 81)
        Me.ListBox3VPETT.Name = "ListBox3VPETT"
        Me.ListBox3VPETT.Size = New System.Drawing.Size(230, 82)
        Me.ListBox3VPETT.TabIndex = 272
        Me.ListBox3VPETT.Visible = False
        '
        'DataGridView1VPETT
        '
        Me.DataGridView1VPETT.AllowUserToAddRows = False
        Me.DataGridView1VPETT.AllowUserToDeleteRows = False
        Me.DataGridView1VPETT.AllowUserToOrderColumns = True
        Me.DataGridView1VPETT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1VPETT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1VPETT.EnableHeadersVisualStyles = False
        Me.DataGridView1VPETT.Location = New System.Drawing.Point(13, 163)
        Me.DataGridView1VPETT.Name = "DataGridView1VPETT"
        Me.DataGridView1VPETT.ReadOnly = True
        Me.DataGridView1VPETT.RowHeadersWidth = 20
        Me.DataGridView1VPETT.Size = New System.Drawing.Size(1201, 415)
        Me.DataGridView1VPETT.TabIndex = 271
        '
        'ComboBox3VPETT
        '
        Me.ComboBox3VPETT.FormattingEnabled = True
        Me.ComboBox3VPETT.Location = New System.Drawing.Point(283, 62)
        Me.ComboBox3VPETT.Name = "ComboBox3VPETT"
        Me.ComboBox3VPETT.Size = New System.Drawing.Size(289, 21)
        Me.ComboBox3VPETT.TabIndex = 293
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
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.CheckBox1VPETT)
        Me.Panel6.Controls.Add(Me.CheckBox3VPETT)
        Me.Panel6.Controls.Add(Me.CheckBox2VPETT)
        Me.Panel6.Location = New System.Drawing.Point(689, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(187, 56)
        Me.Panel6.TabIndex = 262
        '
        'CheckBox1VPETT
        '
        Me.CheckBox1VPETT.AutoSize = True
        Me.CheckBox1VPETT.Location = New System.Drawing.Point(3, 36)
        Me.CheckBox1VPETT.Name = "CheckBox1VPETT"
        Me.CheckBox1VPETT.Size = New System.Drawing.Size(127, 17)
        Me.CheckBox1VPETT.TabIndex = 267
        Me.CheckBox1VPETT.Text = "Ver solo los contratos"
        Me.CheckBox1VPETT.UseVisualStyleBackColor = True
        '
        'CheckBox3VPETT
        '
        Me.CheckBox3VPETT.AutoSize = True
        Me.CheckBox3VPETT.Location = New System.Drawing.Point(3, 2)
        Me.CheckBox3VPETT.Name = "CheckBox3VPETT"
        Me.CheckBox3VPETT.Size = New System.Drawing.Size(134, 17)
        Me.CheckBox3VPETT.TabIndex = 75
        Me.CheckBox3VPETT.Text = "Ver solo las presencias"
        Me.CheckBox3VPETT.UseVisualStyleBackColor = True
        '
        'CheckBox2VPETT
        '
        Me.CheckBox2VPETT.AutoSize = True
        Me.CheckBox2VPETT.Location = New System.Drawing.Point(3, 19)
        Me.CheckBox2VPETT.Name = "CheckBox2VPETT"
        Me.CheckBox2VPETT.Size = New System.Drawing.Size(173, 17)
        Me.CheckBox2VPETT.TabIndex = 73
        Me.CheckBox2VPETT.Text = "Ver solo presencias pendientes"
        Me.CheckBox2VPETT.UseVisualStyleBackColor = True
        '
        'CheckBox6VPETT
        '
        Me.CheckBox6VPETT.AutoSize = True
        Me.CheckBox6VPETT.Location = New System.Drawing.Point(1151, 128)
        Me.CheckBox6VPETT.Name = "CheckBox6VPETT"
        Me.CheckBox6VPETT.Size = New System.Drawing.Size(63, 17)
        Me.CheckBox6VPETT.TabIndex = 265
        Me.CheckBox6VPETT.Text = "Guardia"
        Me.CheckBox6VPETT.UseVisualStyleBackColor = True
        Me.CheckBox6VPETT.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(239, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Ver peticiones ETT"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 578)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1201, 35)
        Me.Panel1.TabIndex = 270
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.BackgroundImage = My.Resources.Resources.BTNLARGOmff
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(435, 0)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(192, 35)
        Me.Button4.TabIndex = 334
        Me.Button4.UseVisualStyleBackColor = False
        Me.Button4.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNLARGOGC
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(739, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(169, 35)
        Me.Button1.TabIndex = 121
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1214, 163)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 450)
        Me.Panel5.TabIndex = 269
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 163)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 450)
        Me.Panel3.TabIndex = 268
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.Label11VPETT)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.Label13VPETT)
        Me.Panel4.Controls.Add(Me.Label15VPETT)
        Me.Panel4.Location = New System.Drawing.Point(882, 3)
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
        Me.Label16.Size = New System.Drawing.Size(81, 16)
        Me.Label16.TabIndex = 107
        Me.Label16.Text = "Sin Confirmar"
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
        'Label11VPETT
        '
        Me.Label11VPETT.AutoSize = True
        Me.Label11VPETT.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11VPETT.Location = New System.Drawing.Point(87, -1)
        Me.Label11VPETT.Name = "Label11VPETT"
        Me.Label11VPETT.Size = New System.Drawing.Size(14, 16)
        Me.Label11VPETT.TabIndex = 100
        Me.Label11VPETT.Text = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(3, 17)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(75, 16)
        Me.Label14.TabIndex = 101
        Me.Label14.Text = "Confirmadas"
        '
        'Label13VPETT
        '
        Me.Label13VPETT.AutoSize = True
        Me.Label13VPETT.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13VPETT.Location = New System.Drawing.Point(87, 17)
        Me.Label13VPETT.Name = "Label13VPETT"
        Me.Label13VPETT.Size = New System.Drawing.Size(14, 16)
        Me.Label13VPETT.TabIndex = 102
        Me.Label13VPETT.Text = "0"
        '
        'Label15VPETT
        '
        Me.Label15VPETT.AutoSize = True
        Me.Label15VPETT.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15VPETT.Location = New System.Drawing.Point(87, 35)
        Me.Label15VPETT.Name = "Label15VPETT"
        Me.Label15VPETT.Size = New System.Drawing.Size(14, 16)
        Me.Label15VPETT.TabIndex = 105
        Me.Label15VPETT.Text = "0"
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
        'ComboBox2VPETT
        '
        Me.ComboBox2VPETT.FormattingEnabled = True
        Me.ComboBox2VPETT.Location = New System.Drawing.Point(113, 22)
        Me.ComboBox2VPETT.Name = "ComboBox2VPETT"
        Me.ComboBox2VPETT.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2VPETT.TabIndex = 252
        Me.ComboBox2VPETT.Text = "Madrid"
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
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.ListBox1VPETT)
        Me.Panel2.Controls.Add(Me.Button1VPETT)
        Me.Panel2.Controls.Add(Me.Buttonexcluirt)
        Me.Panel2.Controls.Add(Me.CheckBoxcancel)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.Button2VPETT)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.Panel8)
        Me.Panel2.Controls.Add(Me.MaskedTextBox2RNPESC2)
        Me.Panel2.Controls.Add(Me.MaskedTextBox1RNPESC2)
        Me.Panel2.Controls.Add(Me.DateTimePicker2VPETT)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.DateTimePicker1VPETT)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.CheckBoxcatVPETT)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.ComboBoxcatVPETT)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.CheckBox6VPETT)
        Me.Panel2.Controls.Add(Me.ComboBox3VPETT)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.ComboBox2VPETT)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.ComboBox4VPETT)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TextBox8VPETT)
        Me.Panel2.Controls.Add(Me.TextBox11VPETT)
        Me.Panel2.Controls.Add(Me.PictureBox5)
        Me.Panel2.Controls.Add(Me.TextBox1VPETT)
        Me.Panel2.Controls.Add(Me.TextBox2VPETT)
        Me.Panel2.Controls.Add(Me.LabelCliente)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1227, 163)
        Me.Panel2.TabIndex = 267
        '
        'ListBox1VPETT
        '
        Me.ListBox1VPETT.FormattingEnabled = True
        Me.ListBox1VPETT.Location = New System.Drawing.Point(623, 81)
        Me.ListBox1VPETT.Name = "ListBox1VPETT"
        Me.ListBox1VPETT.Size = New System.Drawing.Size(205, 82)
        Me.ListBox1VPETT.TabIndex = 295
        Me.ListBox1VPETT.Visible = False
        '
        'Button1VPETT
        '
        Me.Button1VPETT.BackColor = System.Drawing.Color.Transparent
        Me.Button1VPETT.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1VPETT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1VPETT.FlatAppearance.BorderSize = 0
        Me.Button1VPETT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1VPETT.Location = New System.Drawing.Point(800, 117)
        Me.Button1VPETT.Name = "Button1VPETT"
        Me.Button1VPETT.Size = New System.Drawing.Size(100, 35)
        Me.Button1VPETT.TabIndex = 334
        Me.Button1VPETT.UseVisualStyleBackColor = False
        '
        'Buttonexcluirt
        '
        Me.Buttonexcluirt.BackColor = System.Drawing.Color.Transparent
        Me.Buttonexcluirt.BackgroundImage = My.Resources.Resources.BTNLARGOexl
        Me.Buttonexcluirt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonexcluirt.FlatAppearance.BorderSize = 0
        Me.Buttonexcluirt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonexcluirt.Location = New System.Drawing.Point(837, 62)
        Me.Buttonexcluirt.Name = "Buttonexcluirt"
        Me.Buttonexcluirt.Size = New System.Drawing.Size(192, 35)
        Me.Buttonexcluirt.TabIndex = 333
        Me.Buttonexcluirt.UseVisualStyleBackColor = False
        Me.Buttonexcluirt.Visible = False
        '
        'CheckBoxcancel
        '
        Me.CheckBoxcancel.AutoSize = True
        Me.CheckBoxcancel.Location = New System.Drawing.Point(1034, 128)
        Me.CheckBoxcancel.Name = "CheckBoxcancel"
        Me.CheckBoxcancel.Size = New System.Drawing.Size(100, 17)
        Me.CheckBoxcancel.TabIndex = 268
        Me.CheckBoxcancel.Text = "Ver cancelados"
        Me.CheckBoxcancel.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(1035, 14)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(152, 16)
        Me.Label23.TabIndex = 333
        Me.Label23.Text = "Selecciona solo presencias"
        '
        'Button2VPETT
        '
        Me.Button2VPETT.BackgroundImage = My.Resources.Resources.BTNLARGOCH
        Me.Button2VPETT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2VPETT.FlatAppearance.BorderSize = 0
        Me.Button2VPETT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2VPETT.Location = New System.Drawing.Point(1038, 33)
        Me.Button2VPETT.Name = "Button2VPETT"
        Me.Button2VPETT.Size = New System.Drawing.Size(147, 23)
        Me.Button2VPETT.TabIndex = 305
        Me.Button2VPETT.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(15, 91)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(113, 13)
        Me.Label21.TabIndex = 332
        Me.Label21.Text = "Búsqueda instantánea"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Panel8.Controls.Add(Me.TextBoxbproyvp)
        Me.Panel8.Controls.Add(Me.Label24)
        Me.Panel8.Controls.Add(Me.Button2)
        Me.Panel8.Controls.Add(Me.TextBox6)
        Me.Panel8.Controls.Add(Me.TextBox3)
        Me.Panel8.Controls.Add(Me.TextBox4)
        Me.Panel8.Controls.Add(Me.Label20)
        Me.Panel8.Controls.Add(Me.TextBox5)
        Me.Panel8.Controls.Add(Me.TextBox7)
        Me.Panel8.Controls.Add(Me.Label15)
        Me.Panel8.Controls.Add(Me.Label19)
        Me.Panel8.Controls.Add(Me.Label18)
        Me.Panel8.Controls.Add(Me.Label22)
        Me.Panel8.Location = New System.Drawing.Point(12, 107)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(755, 50)
        Me.Panel8.TabIndex = 331
        '
        'TextBoxbproyvp
        '
        Me.TextBoxbproyvp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxbproyvp.Location = New System.Drawing.Point(582, 20)
        Me.TextBoxbproyvp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxbproyvp.Name = "TextBoxbproyvp"
        Me.TextBoxbproyvp.Size = New System.Drawing.Size(79, 20)
        Me.TextBoxbproyvp.TabIndex = 332
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(579, 6)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(49, 13)
        Me.Label24.TabIndex = 333
        Me.Label24.Text = "Proyecto"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(667, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 329
        Me.Button2.Text = "Limpiar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox6
        '
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(455, 19)
        Me.TextBox6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(121, 20)
        Me.TextBox6.TabIndex = 322
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(132, 19)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(121, 20)
        Me.TextBox3.TabIndex = 319
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(7, 19)
        Me.TextBox4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(121, 20)
        Me.TextBox4.TabIndex = 320
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(256, 5)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(54, 13)
        Me.Label20.TabIndex = 328
        Me.Label20.Text = "Categoría"
        '
        'TextBox5
        '
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(381, 19)
        Me.TextBox5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(68, 20)
        Me.TextBox5.TabIndex = 321
        '
        'TextBox7
        '
        Me.TextBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7.Location = New System.Drawing.Point(254, 19)
        Me.TextBox7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(121, 20)
        Me.TextBox7.TabIndex = 327
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(134, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(74, 13)
        Me.Label15.TabIndex = 323
        Me.Label15.Text = "Departamento"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(452, 5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(58, 13)
        Me.Label19.TabIndex = 326
        Me.Label19.Text = "Trabajador"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(4, 5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(39, 13)
        Me.Label18.TabIndex = 324
        Me.Label18.Text = "Cliente"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(378, 5)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(24, 13)
        Me.Label22.TabIndex = 325
        Me.Label22.Text = "SYDANIA"
        '
        'MaskedTextBox2RNPESC2
        '
        Me.MaskedTextBox2RNPESC2.Location = New System.Drawing.Point(975, 127)
        Me.MaskedTextBox2RNPESC2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox2RNPESC2.Mask = "00:00"
        Me.MaskedTextBox2RNPESC2.Name = "MaskedTextBox2RNPESC2"
        Me.MaskedTextBox2RNPESC2.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox2RNPESC2.TabIndex = 305
        Me.MaskedTextBox2RNPESC2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox2RNPESC2.ValidatingType = GetType(Date)
        '
        'MaskedTextBox1RNPESC2
        '
        Me.MaskedTextBox1RNPESC2.Location = New System.Drawing.Point(915, 127)
        Me.MaskedTextBox1RNPESC2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox1RNPESC2.Mask = "00:00"
        Me.MaskedTextBox1RNPESC2.Name = "MaskedTextBox1RNPESC2"
        Me.MaskedTextBox1RNPESC2.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox1RNPESC2.TabIndex = 304
        Me.MaskedTextBox1RNPESC2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox1RNPESC2.ValidatingType = GetType(Date)
        '
        'DateTimePicker2VPETT
        '
        Me.DateTimePicker2VPETT.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2VPETT.Location = New System.Drawing.Point(313, 23)
        Me.DateTimePicker2VPETT.Name = "DateTimePicker2VPETT"
        Me.DateTimePicker2VPETT.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker2VPETT.TabIndex = 323
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(922, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 311
        Me.Label7.Text = "Desde"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(984, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 312
        Me.Label3.Text = "Hasta"
        '
        'DateTimePicker1VPETT
        '
        Me.DateTimePicker1VPETT.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1VPETT.Location = New System.Drawing.Point(225, 23)
        Me.DateTimePicker1VPETT.Name = "DateTimePicker1VPETT"
        Me.DateTimePicker1VPETT.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1VPETT.TabIndex = 322
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(222, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 324
        Me.Label6.Text = "Desde"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(222, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 13)
        Me.Label13.TabIndex = 326
        Me.Label13.Text = "Fecha"
        Me.Label13.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(310, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 325
        Me.Label9.Text = "Hasta"
        '
        'CheckBoxcatVPETT
        '
        Me.CheckBoxcatVPETT.AutoSize = True
        Me.CheckBoxcatVPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxcatVPETT.Location = New System.Drawing.Point(514, 25)
        Me.CheckBoxcatVPETT.Name = "CheckBoxcatVPETT"
        Me.CheckBoxcatVPETT.Size = New System.Drawing.Size(98, 16)
        Me.CheckBoxcatVPETT.TabIndex = 315
        Me.CheckBoxcatVPETT.Text = "Ignorar categorías"
        Me.CheckBoxcatVPETT.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(399, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(59, 13)
        Me.Label11.TabIndex = 314
        Me.Label11.Text = "Categorías"
        '
        'ComboBoxcatVPETT
        '
        Me.ComboBoxcatVPETT.FormattingEnabled = True
        Me.ComboBoxcatVPETT.Items.AddRange(New Object() {"Sala", "Cocina", "Pisos", "Otros"})
        Me.ComboBoxcatVPETT.Location = New System.Drawing.Point(402, 22)
        Me.ComboBoxcatVPETT.Name = "ComboBoxcatVPETT"
        Me.ComboBoxcatVPETT.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxcatVPETT.TabIndex = 313
        Me.ComboBoxcatVPETT.Text = "Sala"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(922, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.TabIndex = 310
        Me.Label8.Text = "Hora Entrada"
        '
        'ComboBox4VPETT
        '
        Me.ComboBox4VPETT.FormattingEnabled = True
        Me.ComboBox4VPETT.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "EVVOMEX", "GALVONOR"})
        Me.ComboBox4VPETT.Location = New System.Drawing.Point(13, 22)
        Me.ComboBox4VPETT.Name = "ComboBox4VPETT"
        Me.ComboBox4VPETT.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox4VPETT.TabIndex = 251
        Me.ComboBox4VPETT.Text = "ETT"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(620, 48)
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
        'TextBox8VPETT
        '
        Me.TextBox8VPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8VPETT.Location = New System.Drawing.Point(51, 62)
        Me.TextBox8VPETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VPETT.Name = "TextBox8VPETT"
        Me.TextBox8VPETT.Size = New System.Drawing.Size(230, 20)
        Me.TextBox8VPETT.TabIndex = 238
        '
        'TextBox11VPETT
        '
        Me.TextBox11VPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11VPETT.Location = New System.Drawing.Point(12, 62)
        Me.TextBox11VPETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VPETT.Name = "TextBox11VPETT"
        Me.TextBox11VPETT.Size = New System.Drawing.Size(38, 20)
        Me.TextBox11VPETT.TabIndex = 237
        '
        'PictureBox5
        '
        Me.PictureBox5.BackgroundImage = My.Resources.Resources.ayuda
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox5.Location = New System.Drawing.Point(1173, 74)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(41, 48)
        Me.PictureBox5.TabIndex = 148
        Me.PictureBox5.TabStop = False
        '
        'TextBox1VPETT
        '
        Me.TextBox1VPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1VPETT.Location = New System.Drawing.Point(578, 62)
        Me.TextBox1VPETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1VPETT.Name = "TextBox1VPETT"
        Me.TextBox1VPETT.Size = New System.Drawing.Size(44, 20)
        Me.TextBox1VPETT.TabIndex = 93
        '
        'TextBox2VPETT
        '
        Me.TextBox2VPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2VPETT.Location = New System.Drawing.Point(623, 62)
        Me.TextBox2VPETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2VPETT.Name = "TextBox2VPETT"
        Me.TextBox2VPETT.Size = New System.Drawing.Size(205, 20)
        Me.TextBox2VPETT.TabIndex = 94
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
        'VerPeticionesETT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(1227, 613)
        Me.Controls.Add(Me.ListBox3VPETT)
        Me.Controls.Add(Me.DataGridView1VPETT)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "VerPeticionesETT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ver Peticiones ETT"
        Me.TopMost = True
        CType(Me.DataGridView1VPETT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
