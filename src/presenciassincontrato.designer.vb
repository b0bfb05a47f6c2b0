Partial Class presenciassincontrato
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(presenciassincontrato))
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox8VPETTSC = New System.Windows.Forms.TextBox()
        Me.TextBox11VPETTSC = New System.Windows.Forms.TextBox()
        Me.ListBox1VPETTSC = New System.Windows.Forms.ListBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DataGridView1VPETTSC = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBoxguardia = New System.Windows.Forms.CheckBox()
        Me.ListBox3VPETTSC = New System.Windows.Forms.ListBox()
        Me.ListBoxempguvPS = New System.Windows.Forms.ListBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CheckBoxcatVPETTp = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBoxcatVPETTp = New System.Windows.Forms.ComboBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.TextBoxbproy = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox6br = New System.Windows.Forms.TextBox()
        Me.TextBox3br = New System.Windows.Forms.TextBox()
        Me.TextBox4br = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox5br = New System.Windows.Forms.TextBox()
        Me.TextBox7br = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.MaskedTextBox2RNPESC2 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox1RNPESC2 = New System.Windows.Forms.MaskedTextBox()
        Me.CheckBoxAgrup = New System.Windows.Forms.CheckBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button2VPETT = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button1VPETTSC = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.MaskedTextBox2RNPESC3 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox1RNPESC3 = New System.Windows.Forms.MaskedTextBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.TextBox1VPETTSC = New System.Windows.Forms.TextBox()
        Me.TextBox2VPETTSC = New System.Windows.Forms.TextBox()
        Me.DateTimePicker1VPETTSC = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2VPETTSC = New System.Windows.Forms.DateTimePicker()
        Me.LabelCliente = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBox1pzo = New System.Windows.Forms.PictureBox()
        Me.Button3pzo = New System.Windows.Forms.Button()
        Me.Button1lla = New System.Windows.Forms.Button()
        Me.Button1PRESC = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel4.SuspendLayout()
        CType(Me.DataGridView1VPETTSC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1pzo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBox3VPETTSC
        '
        Me.ComboBox3VPETTSC.FormattingEnabled = True
        Me.ComboBox3VPETTSC.Location = New System.Drawing.Point(433, 64)
        Me.ComboBox3VPETTSC.Name = "ComboBox3VPETTSC"
        Me.ComboBox3VPETTSC.Size = New System.Drawing.Size(247, 21)
        Me.ComboBox3VPETTSC.TabIndex = 293
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(430, 51)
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
        Me.Label10.Location = New System.Drawing.Point(159, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 256
        Me.Label10.Text = "Delegación"
        '
        'ComboBox2VPETTSC
        '
        Me.ComboBox2VPETTSC.FormattingEnabled = True
        Me.ComboBox2VPETTSC.Location = New System.Drawing.Point(162, 19)
        Me.ComboBox2VPETTSC.Name = "ComboBox2VPETTSC"
        Me.ComboBox2VPETTSC.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2VPETTSC.TabIndex = 252
        Me.ComboBox2VPETTSC.Text = "Madrid"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(728, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 246
        Me.Label4.Text = "Trabajador"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(197, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 241
        Me.Label2.Text = "Cliente"
        '
        'TextBox8VPETTSC
        '
        Me.TextBox8VPETTSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8VPETTSC.Location = New System.Drawing.Point(201, 64)
        Me.TextBox8VPETTSC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VPETTSC.Name = "TextBox8VPETTSC"
        Me.TextBox8VPETTSC.Size = New System.Drawing.Size(230, 20)
        Me.TextBox8VPETTSC.TabIndex = 238
        '
        'TextBox11VPETTSC
        '
        Me.TextBox11VPETTSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11VPETTSC.Location = New System.Drawing.Point(162, 64)
        Me.TextBox11VPETTSC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VPETTSC.Name = "TextBox11VPETTSC"
        Me.TextBox11VPETTSC.Size = New System.Drawing.Size(38, 20)
        Me.TextBox11VPETTSC.TabIndex = 237
        '
        'ListBox1VPETTSC
        '
        Me.ListBox1VPETTSC.FormattingEnabled = True
        Me.ListBox1VPETTSC.Location = New System.Drawing.Point(731, 83)
        Me.ListBox1VPETTSC.Name = "ListBox1VPETTSC"
        Me.ListBox1VPETTSC.Size = New System.Drawing.Size(205, 56)
        Me.ListBox1VPETTSC.TabIndex = 302
        Me.ListBox1VPETTSC.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(367, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 240
        Me.Label9.Text = "Hasta"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(279, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 239
        Me.Label6.Text = "Desde"
        '
        'DataGridView1VPETTSC
        '
        Me.DataGridView1VPETTSC.AllowUserToAddRows = False
        Me.DataGridView1VPETTSC.AllowUserToDeleteRows = False
        Me.DataGridView1VPETTSC.AllowUserToOrderColumns = True
        Me.DataGridView1VPETTSC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1VPETTSC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1VPETTSC.EnableHeadersVisualStyles = False
        Me.DataGridView1VPETTSC.Location = New System.Drawing.Point(13, 167)
        Me.DataGridView1VPETTSC.Name = "DataGridView1VPETTSC"
        Me.DataGridView1VPETTSC.RowHeadersVisible = False
        Me.DataGridView1VPETTSC.RowHeadersWidth = 20
        Me.DataGridView1VPETTSC.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1VPETTSC.Size = New System.Drawing.Size(1277, 440)
        Me.DataGridView1VPETTSC.TabIndex = 300
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.CheckBoxguardia)
        Me.Panel2.Controls.Add(Me.ListBox3VPETTSC)
        Me.Panel2.Controls.Add(Me.ListBoxempguvPS)
        Me.Panel2.Controls.Add(Me.ListBox1VPETTSC)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.CheckBoxcatVPETTp)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.ComboBoxcatVPETTp)
        Me.Panel2.Controls.Add(Me.Panel8)
        Me.Panel2.Controls.Add(Me.MaskedTextBox2RNPESC2)
        Me.Panel2.Controls.Add(Me.MaskedTextBox1RNPESC2)
        Me.Panel2.Controls.Add(Me.CheckBoxAgrup)
        Me.Panel2.Controls.Add(Me.Panel7)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Button1VPETTSC)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.MaskedTextBox2RNPESC3)
        Me.Panel2.Controls.Add(Me.MaskedTextBox1RNPESC3)
        Me.Panel2.Controls.Add(Me.ComboBox3VPETTSC)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.ComboBox2VPETTSC)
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
        Me.Panel2.Size = New System.Drawing.Size(1277, 167)
        Me.Panel2.TabIndex = 296
        '
        'CheckBoxguardia
        '
        Me.CheckBoxguardia.AutoSize = True
        Me.CheckBoxguardia.Location = New System.Drawing.Point(942, 129)
        Me.CheckBoxguardia.Name = "CheckBoxguardia"
        Me.CheckBoxguardia.Size = New System.Drawing.Size(63, 17)
        Me.CheckBoxguardia.TabIndex = 376
        Me.CheckBoxguardia.Text = "Guardia"
        Me.CheckBoxguardia.UseVisualStyleBackColor = True
        '
        'ListBox3VPETTSC
        '
        Me.ListBox3VPETTSC.FormattingEnabled = True
        Me.ListBox3VPETTSC.Location = New System.Drawing.Point(201, 83)
        Me.ListBox3VPETTSC.Name = "ListBox3VPETTSC"
        Me.ListBox3VPETTSC.Size = New System.Drawing.Size(230, 56)
        Me.ListBox3VPETTSC.TabIndex = 375
        Me.ListBox3VPETTSC.Visible = False
        '
        'ListBoxempguvPS
        '
        Me.ListBoxempguvPS.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ListBoxempguvPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxempguvPS.ForeColor = System.Drawing.Color.White
        Me.ListBoxempguvPS.FormattingEnabled = True
        Me.ListBoxempguvPS.ItemHeight = 16
        Me.ListBoxempguvPS.Location = New System.Drawing.Point(13, 9)
        Me.ListBoxempguvPS.Name = "ListBoxempguvPS"
        Me.ListBoxempguvPS.Size = New System.Drawing.Size(143, 100)
        Me.ListBoxempguvPS.TabIndex = 373
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(1189, 70)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 317
        Me.Label8.Text = "Hasta"
        Me.Label8.Visible = False
        '
        'CheckBoxcatVPETTp
        '
        Me.CheckBoxcatVPETTp.AutoSize = True
        Me.CheckBoxcatVPETTp.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxcatVPETTp.Location = New System.Drawing.Point(767, 21)
        Me.CheckBoxcatVPETTp.Name = "CheckBoxcatVPETTp"
        Me.CheckBoxcatVPETTp.Size = New System.Drawing.Size(98, 16)
        Me.CheckBoxcatVPETTp.TabIndex = 335
        Me.CheckBoxcatVPETTp.Text = "Ignorar categorías"
        Me.CheckBoxcatVPETTp.UseVisualStyleBackColor = True
        Me.CheckBoxcatVPETTp.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(1127, 70)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 13)
        Me.Label11.TabIndex = 316
        Me.Label11.Text = "Desde"
        Me.Label11.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(652, 4)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(105, 13)
        Me.Label23.TabIndex = 334
        Me.Label23.Text = "Grupo de categorías"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(1044, 89)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 13)
        Me.Label13.TabIndex = 315
        Me.Label13.Text = "Hora Entrada"
        Me.Label13.Visible = False
        '
        'ComboBoxcatVPETTp
        '
        Me.ComboBoxcatVPETTp.FormattingEnabled = True
        Me.ComboBoxcatVPETTp.Items.AddRange(New Object() {"Sala", "Cocina", "Pisos", "Otros"})
        Me.ComboBoxcatVPETTp.Location = New System.Drawing.Point(655, 18)
        Me.ComboBoxcatVPETTp.Name = "ComboBoxcatVPETTp"
        Me.ComboBoxcatVPETTp.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxcatVPETTp.TabIndex = 333
        Me.ComboBoxcatVPETTp.Text = "Sala"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Panel8.Controls.Add(Me.TextBoxbproy)
        Me.Panel8.Controls.Add(Me.Label24)
        Me.Panel8.Controls.Add(Me.Button2)
        Me.Panel8.Controls.Add(Me.TextBox6br)
        Me.Panel8.Controls.Add(Me.TextBox3br)
        Me.Panel8.Controls.Add(Me.TextBox4br)
        Me.Panel8.Controls.Add(Me.Label15)
        Me.Panel8.Controls.Add(Me.TextBox5br)
        Me.Panel8.Controls.Add(Me.TextBox7br)
        Me.Panel8.Controls.Add(Me.Label18)
        Me.Panel8.Controls.Add(Me.Label19)
        Me.Panel8.Controls.Add(Me.Label21)
        Me.Panel8.Controls.Add(Me.Label22)
        Me.Panel8.Location = New System.Drawing.Point(12, 115)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(774, 50)
        Me.Panel8.TabIndex = 332
        '
        'TextBoxbproy
        '
        Me.TextBoxbproy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxbproy.Location = New System.Drawing.Point(582, 19)
        Me.TextBoxbproy.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxbproy.Name = "TextBoxbproy"
        Me.TextBoxbproy.Size = New System.Drawing.Size(79, 20)
        Me.TextBoxbproy.TabIndex = 330
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(579, 5)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(49, 13)
        Me.Label24.TabIndex = 331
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
        'TextBox6br
        '
        Me.TextBox6br.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6br.Location = New System.Drawing.Point(455, 19)
        Me.TextBox6br.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox6br.Name = "TextBox6br"
        Me.TextBox6br.Size = New System.Drawing.Size(121, 20)
        Me.TextBox6br.TabIndex = 322
        '
        'TextBox3br
        '
        Me.TextBox3br.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3br.Location = New System.Drawing.Point(132, 19)
        Me.TextBox3br.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3br.Name = "TextBox3br"
        Me.TextBox3br.Size = New System.Drawing.Size(121, 20)
        Me.TextBox3br.TabIndex = 319
        '
        'TextBox4br
        '
        Me.TextBox4br.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4br.Location = New System.Drawing.Point(7, 19)
        Me.TextBox4br.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox4br.Name = "TextBox4br"
        Me.TextBox4br.Size = New System.Drawing.Size(121, 20)
        Me.TextBox4br.TabIndex = 320
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(256, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(54, 13)
        Me.Label15.TabIndex = 328
        Me.Label15.Text = "Categoría"
        '
        'TextBox5br
        '
        Me.TextBox5br.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5br.Location = New System.Drawing.Point(381, 19)
        Me.TextBox5br.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox5br.Name = "TextBox5br"
        Me.TextBox5br.Size = New System.Drawing.Size(68, 20)
        Me.TextBox5br.TabIndex = 321
        '
        'TextBox7br
        '
        Me.TextBox7br.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7br.Location = New System.Drawing.Point(254, 19)
        Me.TextBox7br.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox7br.Name = "TextBox7br"
        Me.TextBox7br.Size = New System.Drawing.Size(121, 20)
        Me.TextBox7br.TabIndex = 327
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(134, 5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(74, 13)
        Me.Label18.TabIndex = 323
        Me.Label18.Text = "Departamento"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(452, 5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(58, 13)
        Me.Label19.TabIndex = 326
        Me.Label19.Text = "Trabajador"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(4, 5)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(39, 13)
        Me.Label21.TabIndex = 324
        Me.Label21.Text = "Cliente"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(378, 5)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(24, 13)
        Me.Label22.TabIndex = 325
        Me.Label22.Text = "SYDANIA"
        '
        'MaskedTextBox2RNPESC2
        '
        Me.MaskedTextBox2RNPESC2.Location = New System.Drawing.Point(1180, 85)
        Me.MaskedTextBox2RNPESC2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox2RNPESC2.Mask = "00:00"
        Me.MaskedTextBox2RNPESC2.Name = "MaskedTextBox2RNPESC2"
        Me.MaskedTextBox2RNPESC2.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox2RNPESC2.TabIndex = 314
        Me.MaskedTextBox2RNPESC2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox2RNPESC2.ValidatingType = GetType(Date)
        Me.MaskedTextBox2RNPESC2.Visible = False
        '
        'MaskedTextBox1RNPESC2
        '
        Me.MaskedTextBox1RNPESC2.Location = New System.Drawing.Point(1120, 85)
        Me.MaskedTextBox1RNPESC2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox1RNPESC2.Mask = "00:00"
        Me.MaskedTextBox1RNPESC2.Name = "MaskedTextBox1RNPESC2"
        Me.MaskedTextBox1RNPESC2.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox1RNPESC2.TabIndex = 313
        Me.MaskedTextBox1RNPESC2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox1RNPESC2.ValidatingType = GetType(Date)
        Me.MaskedTextBox1RNPESC2.Visible = False
        '
        'CheckBoxAgrup
        '
        Me.CheckBoxAgrup.AutoSize = True
        Me.CheckBoxAgrup.Location = New System.Drawing.Point(942, 104)
        Me.CheckBoxAgrup.Name = "CheckBoxAgrup"
        Me.CheckBoxAgrup.Size = New System.Drawing.Size(121, 17)
        Me.CheckBoxAgrup.TabIndex = 305
        Me.CheckBoxAgrup.Text = "Agrupar por petición"
        Me.CheckBoxAgrup.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7.Controls.Add(Me.Button2VPETT)
        Me.Panel7.Location = New System.Drawing.Point(907, 4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(175, 52)
        Me.Panel7.TabIndex = 304
        '
        'Button2VPETT
        '
        Me.Button2VPETT.BackgroundImage = My.Resources.Resources.BTNLARGOCH
        Me.Button2VPETT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2VPETT.FlatAppearance.BorderSize = 0
        Me.Button2VPETT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2VPETT.Location = New System.Drawing.Point(12, 14)
        Me.Button2VPETT.Name = "Button2VPETT"
        Me.Button2VPETT.Size = New System.Drawing.Size(147, 23)
        Me.Button2VPETT.TabIndex = 305
        Me.Button2VPETT.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(604, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 299
        Me.Label3.Text = "Hasta"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(542, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 298
        Me.Label7.Text = "Desde"
        '
        'Button1VPETTSC
        '
        Me.Button1VPETTSC.BackColor = System.Drawing.Color.Transparent
        Me.Button1VPETTSC.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1VPETTSC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1VPETTSC.FlatAppearance.BorderSize = 0
        Me.Button1VPETTSC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1VPETTSC.Location = New System.Drawing.Point(938, 64)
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
        Me.Label20.Location = New System.Drawing.Point(459, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(70, 13)
        Me.Label20.TabIndex = 297
        Me.Label20.Text = "Hora Entrada"
        '
        'MaskedTextBox2RNPESC3
        '
        Me.MaskedTextBox2RNPESC3.Location = New System.Drawing.Point(595, 20)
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
        Me.MaskedTextBox1RNPESC3.Location = New System.Drawing.Point(535, 20)
        Me.MaskedTextBox1RNPESC3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox1RNPESC3.Mask = "00:00"
        Me.MaskedTextBox1RNPESC3.Name = "MaskedTextBox1RNPESC3"
        Me.MaskedTextBox1RNPESC3.Size = New System.Drawing.Size(54, 20)
        Me.MaskedTextBox1RNPESC3.TabIndex = 295
        Me.MaskedTextBox1RNPESC3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox1RNPESC3.ValidatingType = GetType(Date)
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
        'TextBox1VPETTSC
        '
        Me.TextBox1VPETTSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1VPETTSC.Location = New System.Drawing.Point(686, 64)
        Me.TextBox1VPETTSC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1VPETTSC.Name = "TextBox1VPETTSC"
        Me.TextBox1VPETTSC.Size = New System.Drawing.Size(44, 20)
        Me.TextBox1VPETTSC.TabIndex = 93
        '
        'TextBox2VPETTSC
        '
        Me.TextBox2VPETTSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2VPETTSC.Location = New System.Drawing.Point(731, 64)
        Me.TextBox2VPETTSC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2VPETTSC.Name = "TextBox2VPETTSC"
        Me.TextBox2VPETTSC.Size = New System.Drawing.Size(205, 20)
        Me.TextBox2VPETTSC.TabIndex = 94
        '
        'DateTimePicker1VPETTSC
        '
        Me.DateTimePicker1VPETTSC.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1VPETTSC.Location = New System.Drawing.Point(282, 19)
        Me.DateTimePicker1VPETTSC.Name = "DateTimePicker1VPETTSC"
        Me.DateTimePicker1VPETTSC.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1VPETTSC.TabIndex = 68
        '
        'DateTimePicker2VPETTSC
        '
        Me.DateTimePicker2VPETTSC.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2VPETTSC.Location = New System.Drawing.Point(370, 19)
        Me.DateTimePicker2VPETTSC.Name = "DateTimePicker2VPETTSC"
        Me.DateTimePicker2VPETTSC.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker2VPETTSC.TabIndex = 69
        '
        'LabelCliente
        '
        Me.LabelCliente.AutoSize = True
        Me.LabelCliente.Location = New System.Drawing.Point(198, 68)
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
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(144, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(287, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Ver peticiones sin cubir"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.PictureBox1pzo)
        Me.Panel1.Controls.Add(Me.Button3pzo)
        Me.Panel1.Controls.Add(Me.Button1lla)
        Me.Panel1.Controls.Add(Me.Button1PRESC)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 607)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1277, 35)
        Me.Panel1.TabIndex = 299
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(19, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(119, 23)
        Me.Button1.TabIndex = 396
        Me.Button1.Text = "Seleccionar todos"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PictureBox1pzo
        '
        Me.PictureBox1pzo.Location = New System.Drawing.Point(543, 6)
        Me.PictureBox1pzo.Name = "PictureBox1pzo"
        Me.PictureBox1pzo.Size = New System.Drawing.Size(45, 25)
        Me.PictureBox1pzo.TabIndex = 395
        Me.PictureBox1pzo.TabStop = False
        Me.PictureBox1pzo.Visible = False
        '
        'Button3pzo
        '
        Me.Button3pzo.BackColor = System.Drawing.Color.Transparent
        Me.Button3pzo.BackgroundImage = My.Resources.Resources.BTNLARGOapzo
        Me.Button3pzo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3pzo.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button3pzo.FlatAppearance.BorderSize = 0
        Me.Button3pzo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3pzo.Location = New System.Drawing.Point(692, 0)
        Me.Button3pzo.Name = "Button3pzo"
        Me.Button3pzo.Size = New System.Drawing.Size(195, 35)
        Me.Button3pzo.TabIndex = 394
        Me.Button3pzo.UseVisualStyleBackColor = False
        '
        'Button1lla
        '
        Me.Button1lla.BackColor = System.Drawing.Color.Transparent
        Me.Button1lla.BackgroundImage = My.Resources.Resources.BTNLARGOll
        Me.Button1lla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1lla.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1lla.FlatAppearance.BorderSize = 0
        Me.Button1lla.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1lla.Location = New System.Drawing.Point(887, 0)
        Me.Button1lla.Name = "Button1lla"
        Me.Button1lla.Size = New System.Drawing.Size(195, 35)
        Me.Button1lla.TabIndex = 392
        Me.Button1lla.UseVisualStyleBackColor = False
        '
        'Button1PRESC
        '
        Me.Button1PRESC.BackColor = System.Drawing.Color.Transparent
        Me.Button1PRESC.BackgroundImage = My.Resources.Resources.BTNLARGOGC2
        Me.Button1PRESC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1PRESC.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1PRESC.FlatAppearance.BorderSize = 0
        Me.Button1PRESC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1PRESC.Location = New System.Drawing.Point(1082, 0)
        Me.Button1PRESC.Name = "Button1PRESC"
        Me.Button1PRESC.Size = New System.Drawing.Size(195, 35)
        Me.Button1PRESC.TabIndex = 121
        Me.Button1PRESC.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1290, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 642)
        Me.Panel5.TabIndex = 298
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 642)
        Me.Panel3.TabIndex = 297
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'presenciassincontrato
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1303, 642)
        Me.Controls.Add(Me.DataGridView1VPETTSC)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "presenciassincontrato"
        Me.Text = "Presencias sin cubrir"
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.DataGridView1VPETTSC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1pzo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
