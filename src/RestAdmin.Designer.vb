Partial Class RestAdmin
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RestAdmin))
        Me.CheckBox2RESADM = New System.Windows.Forms.CheckBox()
        Me.TextBox5RESADM = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox4RESADM = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CheckBox1RESADM = New System.Windows.Forms.CheckBox()
        Me.TextBox3RESADM = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox1RESADM = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DateTimePickerra2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerra1 = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1RESADM = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.DataGridView2RESADM = New System.Windows.Forms.DataGridView()
        Me.TextBox6RESADM = New System.Windows.Forms.TextBox()
        Me.ComboBox5RESADM = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ProgressBar1RESADM = New System.Windows.Forms.ProgressBar()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBoxpracticas = New System.Windows.Forms.CheckBox()
        Me.CheckBoxscRESADM = New System.Windows.Forms.CheckBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.CheckBox19RESADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox20RESADM = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.CheckBox14RESADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox13RESADM = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.ComboBox1RESADM = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.DateTimePicker4RESADM = New System.Windows.Forms.DateTimePicker()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.DateTimePicker3RESADM = New System.Windows.Forms.DateTimePicker()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox8RESADM = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CheckBoxemphoreca = New System.Windows.Forms.CheckBox()
        Me.CheckBox12RESADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox15RESADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox16RESADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox17RESADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox18RESADM = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.CheckBox11RESADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox10RESADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox9RESADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox5RESADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox6RESADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox7RESADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox8RESADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox4RESADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox3RESADM = New System.Windows.Forms.CheckBox()
        Me.TextBox7RESADM = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox2RESADM = New System.Windows.Forms.TextBox()
        Me.CheckBox1cancel = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox5RESADM = New System.Windows.Forms.PictureBox()
        Me.PictureBox4RESADM = New System.Windows.Forms.PictureBox()
        Me.PictureBox1RESADM = New System.Windows.Forms.PictureBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PictureBox3RESADM = New System.Windows.Forms.PictureBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.DataGridView1RESADM = New System.Windows.Forms.DataGridView()
        CType(Me.DataGridView2RESADM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox5RESADM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4RESADM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1RESADM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3RESADM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1RESADM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckBox2RESADM
        '
        Me.CheckBox2RESADM.AutoSize = True
        Me.CheckBox2RESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox2RESADM.Location = New System.Drawing.Point(12, 136)
        Me.CheckBox2RESADM.Name = "CheckBox2RESADM"
        Me.CheckBox2RESADM.Size = New System.Drawing.Size(93, 17)
        Me.CheckBox2RESADM.TabIndex = 8
        Me.CheckBox2RESADM.Text = "Mas de un dia"
        Me.CheckBox2RESADM.UseVisualStyleBackColor = True
        '
        'TextBox5RESADM
        '
        Me.TextBox5RESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5RESADM.Location = New System.Drawing.Point(12, 102)
        Me.TextBox5RESADM.Name = "TextBox5RESADM"
        Me.TextBox5RESADM.Size = New System.Drawing.Size(183, 20)
        Me.TextBox5RESADM.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.Location = New System.Drawing.Point(12, 86)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 13)
        Me.Label9.TabIndex = 65
        Me.Label9.Text = "Categoria"
        '
        'TextBox4RESADM
        '
        Me.TextBox4RESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4RESADM.Location = New System.Drawing.Point(255, 16)
        Me.TextBox4RESADM.Name = "TextBox4RESADM"
        Me.TextBox4RESADM.Size = New System.Drawing.Size(51, 20)
        Me.TextBox4RESADM.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.Location = New System.Drawing.Point(252, 1)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 13)
        Me.Label8.TabIndex = 63
        Me.Label8.Text = "Nº Cliente"
        '
        'CheckBox1RESADM
        '
        Me.CheckBox1RESADM.AutoSize = True
        Me.CheckBox1RESADM.Checked = True
        Me.CheckBox1RESADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1RESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox1RESADM.Location = New System.Drawing.Point(12, 157)
        Me.CheckBox1RESADM.Name = "CheckBox1RESADM"
        Me.CheckBox1RESADM.Size = New System.Drawing.Size(153, 17)
        Me.CheckBox1RESADM.TabIndex = 7
        Me.CheckBox1RESADM.Text = "Solo peticiones pendientes"
        Me.CheckBox1RESADM.UseVisualStyleBackColor = True
        '
        'TextBox3RESADM
        '
        Me.TextBox3RESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3RESADM.Location = New System.Drawing.Point(12, 57)
        Me.TextBox3RESADM.Name = "TextBox3RESADM"
        Me.TextBox3RESADM.Size = New System.Drawing.Size(50, 20)
        Me.TextBox3RESADM.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.Location = New System.Drawing.Point(12, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 60
        Me.Label7.Text = "Nº SYDANIA"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(312, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "Cliente"
        '
        'TextBox1RESADM
        '
        Me.TextBox1RESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1RESADM.Location = New System.Drawing.Point(206, 60)
        Me.TextBox1RESADM.Name = "TextBox1RESADM"
        Me.TextBox1RESADM.Size = New System.Drawing.Size(88, 20)
        Me.TextBox1RESADM.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(203, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "CPD"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(134, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = "Fecha hasta"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(12, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "Fecha desde"
        '
        'DateTimePickerra2
        '
        Me.DateTimePickerra2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerra2.Location = New System.Drawing.Point(137, 17)
        Me.DateTimePickerra2.Name = "DateTimePickerra2"
        Me.DateTimePickerra2.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePickerra2.TabIndex = 1
        '
        'DateTimePickerra1
        '
        Me.DateTimePickerra1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerra1.Location = New System.Drawing.Point(12, 17)
        Me.DateTimePickerra1.Name = "DateTimePickerra1"
        Me.DateTimePickerra1.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePickerra1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(517, 158)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 13)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "Peticiones seleccionadas"
        '
        'Label1RESADM
        '
        Me.Label1RESADM.AutoSize = True
        Me.Label1RESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1RESADM.Location = New System.Drawing.Point(650, 158)
        Me.Label1RESADM.Name = "Label1RESADM"
        Me.Label1RESADM.Size = New System.Drawing.Size(13, 13)
        Me.Label1RESADM.TabIndex = 49
        Me.Label1RESADM.Text = "0"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(524, 15)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(21, 22)
        Me.Button4.TabIndex = 91
        Me.Button4.Text = "X"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'DataGridView2RESADM
        '
        Me.DataGridView2RESADM.AllowUserToAddRows = False
        Me.DataGridView2RESADM.AllowUserToDeleteRows = False
        Me.DataGridView2RESADM.BackgroundColor = System.Drawing.Color.DarkSeaGreen
        Me.DataGridView2RESADM.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGridView2RESADM.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView2RESADM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2RESADM.ColumnHeadersVisible = False
        Me.DataGridView2RESADM.Location = New System.Drawing.Point(312, 39)
        Me.DataGridView2RESADM.Name = "DataGridView2RESADM"
        Me.DataGridView2RESADM.ReadOnly = True
        Me.DataGridView2RESADM.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView2RESADM.RowHeadersVisible = False
        Me.DataGridView2RESADM.RowHeadersWidth = 5
        Me.DataGridView2RESADM.Size = New System.Drawing.Size(280, 77)
        Me.DataGridView2RESADM.TabIndex = 90
        Me.DataGridView2RESADM.Visible = False
        '
        'TextBox6RESADM
        '
        Me.TextBox6RESADM.Location = New System.Drawing.Point(312, 16)
        Me.TextBox6RESADM.Name = "TextBox6RESADM"
        Me.TextBox6RESADM.Size = New System.Drawing.Size(209, 20)
        Me.TextBox6RESADM.TabIndex = 89
        '
        'ComboBox5RESADM
        '
        Me.ComboBox5RESADM.FormattingEnabled = True
        Me.ComboBox5RESADM.Items.AddRange(New Object() {"TODAS", "Guadalajara", "Malaga", "Sevilla", "Madrid", "Barcelona", "Valencia", "Bilbao"})
        Me.ComboBox5RESADM.Location = New System.Drawing.Point(312, 56)
        Me.ComboBox5RESADM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5RESADM.Name = "ComboBox5RESADM"
        Me.ComboBox5RESADM.Size = New System.Drawing.Size(138, 21)
        Me.ComboBox5RESADM.TabIndex = 96
        Me.ComboBox5RESADM.Text = "TODAS"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(312, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 97
        Me.Label10.Text = "Delegación"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(731, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(74, 13)
        Me.Label11.TabIndex = 95
        Me.Label11.Text = "Departamento"
        '
        'ProgressBar1RESADM
        '
        Me.ProgressBar1RESADM.Location = New System.Drawing.Point(3, 118)
        Me.ProgressBar1RESADM.Name = "ProgressBar1RESADM"
        Me.ProgressBar1RESADM.Size = New System.Drawing.Size(196, 21)
        Me.ProgressBar1RESADM.TabIndex = 99
        Me.ProgressBar1RESADM.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(918, 100)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(0, 13)
        Me.Label12.TabIndex = 100
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Location = New System.Drawing.Point(468, 54)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(105, 25)
        Me.Button5.TabIndex = 101
        Me.Button5.Text = "Convertir a pedal"
        Me.Button5.UseVisualStyleBackColor = False
        Me.Button5.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.CheckBoxpracticas)
        Me.Panel2.Controls.Add(Me.CheckBoxscRESADM)
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.Panel8)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.DataGridView2RESADM)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.Panel7)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.CheckBox4RESADM)
        Me.Panel2.Controls.Add(Me.CheckBox3RESADM)
        Me.Panel2.Controls.Add(Me.TextBox7RESADM)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.TextBox2RESADM)
        Me.Panel2.Controls.Add(Me.Button5)
        Me.Panel2.Controls.Add(Me.Label1RESADM)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.DateTimePickerra1)
        Me.Panel2.Controls.Add(Me.DateTimePickerra2)
        Me.Panel2.Controls.Add(Me.ComboBox5RESADM)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Controls.Add(Me.TextBox1RESADM)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.TextBox6RESADM)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.TextBox3RESADM)
        Me.Panel2.Controls.Add(Me.CheckBox1RESADM)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.TextBox4RESADM)
        Me.Panel2.Controls.Add(Me.CheckBox2RESADM)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.TextBox5RESADM)
        Me.Panel2.Controls.Add(Me.CheckBox1cancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1180, 182)
        Me.Panel2.TabIndex = 119
        '
        'CheckBoxpracticas
        '
        Me.CheckBoxpracticas.AutoSize = True
        Me.CheckBoxpracticas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBoxpracticas.Location = New System.Drawing.Point(441, 126)
        Me.CheckBoxpracticas.Name = "CheckBoxpracticas"
        Me.CheckBoxpracticas.Size = New System.Drawing.Size(151, 17)
        Me.CheckBoxpracticas.TabIndex = 164
        Me.CheckBoxpracticas.Text = "Contratos practicas Educa"
        Me.CheckBoxpracticas.UseVisualStyleBackColor = True
        '
        'CheckBoxscRESADM
        '
        Me.CheckBoxscRESADM.AutoSize = True
        Me.CheckBoxscRESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBoxscRESADM.Location = New System.Drawing.Point(111, 137)
        Me.CheckBoxscRESADM.Name = "CheckBoxscRESADM"
        Me.CheckBoxscRESADM.Size = New System.Drawing.Size(87, 17)
        Me.CheckBoxscRESADM.TabIndex = 162
        Me.CheckBoxscRESADM.Text = "Sin confirmar"
        Me.CheckBoxscRESADM.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel9.Controls.Add(Me.CheckBox19RESADM)
        Me.Panel9.Controls.Add(Me.CheckBox20RESADM)
        Me.Panel9.Location = New System.Drawing.Point(838, 103)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(112, 54)
        Me.Panel9.TabIndex = 160
        '
        'CheckBox19RESADM
        '
        Me.CheckBox19RESADM.AutoSize = True
        Me.CheckBox19RESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox19RESADM.Location = New System.Drawing.Point(3, 8)
        Me.CheckBox19RESADM.Name = "CheckBox19RESADM"
        Me.CheckBox19RESADM.Size = New System.Drawing.Size(71, 17)
        Me.CheckBox19RESADM.TabIndex = 158
        Me.CheckBox19RESADM.Text = "Ver todas"
        Me.CheckBox19RESADM.UseVisualStyleBackColor = True
        '
        'CheckBox20RESADM
        '
        Me.CheckBox20RESADM.AutoSize = True
        Me.CheckBox20RESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox20RESADM.Location = New System.Drawing.Point(3, 28)
        Me.CheckBox20RESADM.Name = "CheckBox20RESADM"
        Me.CheckBox20RESADM.Size = New System.Drawing.Size(102, 17)
        Me.CheckBox20RESADM.TabIndex = 157
        Me.CheckBox20RESADM.Text = "Solo pendientes"
        Me.CheckBox20RESADM.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(835, 87)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(70, 13)
        Me.Label23.TabIndex = 161
        Me.Label23.Text = "Asignaciones"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel8.Controls.Add(Me.CheckBox14RESADM)
        Me.Panel8.Controls.Add(Me.CheckBox13RESADM)
        Me.Panel8.Location = New System.Drawing.Point(838, 15)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(112, 54)
        Me.Panel8.TabIndex = 154
        '
        'CheckBox14RESADM
        '
        Me.CheckBox14RESADM.AutoSize = True
        Me.CheckBox14RESADM.Checked = True
        Me.CheckBox14RESADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox14RESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox14RESADM.Location = New System.Drawing.Point(3, 8)
        Me.CheckBox14RESADM.Name = "CheckBox14RESADM"
        Me.CheckBox14RESADM.Size = New System.Drawing.Size(98, 17)
        Me.CheckBox14RESADM.TabIndex = 158
        Me.CheckBox14RESADM.Text = "Inicio Actividad"
        Me.CheckBox14RESADM.UseVisualStyleBackColor = True
        '
        'CheckBox13RESADM
        '
        Me.CheckBox13RESADM.AutoSize = True
        Me.CheckBox13RESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox13RESADM.Location = New System.Drawing.Point(3, 28)
        Me.CheckBox13RESADM.Name = "CheckBox13RESADM"
        Me.CheckBox13RESADM.Size = New System.Drawing.Size(87, 17)
        Me.CheckBox13RESADM.TabIndex = 157
        Me.CheckBox13RESADM.Text = "Fin Actividad"
        Me.CheckBox13RESADM.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(835, 3)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(36, 13)
        Me.Label22.TabIndex = 159
        Me.Label22.Text = "ERTE"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(959, 1)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(159, 13)
        Me.Label21.TabIndex = 156
        Me.Label21.Text = "Datos para poner CPD/Contrato"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7.Controls.Add(Me.ComboBox1RESADM)
        Me.Panel7.Controls.Add(Me.Label24)
        Me.Panel7.Controls.Add(Me.DateTimePicker4RESADM)
        Me.Panel7.Controls.Add(Me.Label16)
        Me.Panel7.Controls.Add(Me.DateTimePicker3RESADM)
        Me.Panel7.Controls.Add(Me.Label18)
        Me.Panel7.Controls.Add(Me.TextBox8RESADM)
        Me.Panel7.Controls.Add(Me.Label17)
        Me.Panel7.Controls.Add(Me.ProgressBar1RESADM)
        Me.Panel7.Location = New System.Drawing.Point(962, 15)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(206, 145)
        Me.Panel7.TabIndex = 153
        '
        'ComboBox1RESADM
        '
        Me.ComboBox1RESADM.FormattingEnabled = True
        Me.ComboBox1RESADM.Items.AddRange(New Object() {"Guadalajara", "Malaga", "Sevilla", "Madrid", "Barcelona", "Valencia", "Bilbao"})
        Me.ComboBox1RESADM.Location = New System.Drawing.Point(49, 91)
        Me.ComboBox1RESADM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox1RESADM.Name = "ComboBox1RESADM"
        Me.ComboBox1RESADM.Size = New System.Drawing.Size(138, 21)
        Me.ComboBox1RESADM.TabIndex = 150
        Me.ComboBox1RESADM.Text = "Madrid"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(49, 78)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(61, 13)
        Me.Label24.TabIndex = 151
        Me.Label24.Text = "Delegación"
        '
        'DateTimePicker4RESADM
        '
        Me.DateTimePicker4RESADM.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker4RESADM.Location = New System.Drawing.Point(3, 55)
        Me.DateTimePicker4RESADM.Name = "DateTimePicker4RESADM"
        Me.DateTimePicker4RESADM.Size = New System.Drawing.Size(86, 20)
        Me.DateTimePicker4RESADM.TabIndex = 148
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(69, 13)
        Me.Label16.TabIndex = 145
        Me.Label16.Text = "Fecha desde"
        '
        'DateTimePicker3RESADM
        '
        Me.DateTimePicker3RESADM.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker3RESADM.Location = New System.Drawing.Point(3, 16)
        Me.DateTimePicker3RESADM.Name = "DateTimePicker3RESADM"
        Me.DateTimePicker3RESADM.Size = New System.Drawing.Size(86, 20)
        Me.DateTimePicker3RESADM.TabIndex = 144
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 39)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(66, 13)
        Me.Label18.TabIndex = 149
        Me.Label18.Text = "Fecha hasta"
        '
        'TextBox8RESADM
        '
        Me.TextBox8RESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8RESADM.Location = New System.Drawing.Point(3, 92)
        Me.TextBox8RESADM.Name = "TextBox8RESADM"
        Me.TextBox8RESADM.Size = New System.Drawing.Size(40, 20)
        Me.TextBox8RESADM.TabIndex = 146
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(3, 78)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(39, 13)
        Me.Label17.TabIndex = 147
        Me.Label17.Text = "Cliente"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(203, 139)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(91, 13)
        Me.Label15.TabIndex = 155
        Me.Label15.Text = "Datos para copiar"
        Me.Label15.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.CheckBoxemphoreca)
        Me.Panel3.Controls.Add(Me.CheckBox12RESADM)
        Me.Panel3.Controls.Add(Me.CheckBox15RESADM)
        Me.Panel3.Controls.Add(Me.CheckBox16RESADM)
        Me.Panel3.Controls.Add(Me.CheckBox17RESADM)
        Me.Panel3.Controls.Add(Me.CheckBox18RESADM)
        Me.Panel3.Location = New System.Drawing.Point(611, 17)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(86, 124)
        Me.Panel3.TabIndex = 154
        '
        'CheckBoxemphoreca
        '
        Me.CheckBoxemphoreca.AutoSize = True
        Me.CheckBoxemphoreca.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBoxemphoreca.Location = New System.Drawing.Point(3, 98)
        Me.CheckBoxemphoreca.Name = "CheckBoxemphoreca"
        Me.CheckBoxemphoreca.Size = New System.Drawing.Size(56, 19)
        Me.CheckBoxemphoreca.TabIndex = 144
        Me.CheckBoxemphoreca.Text = "Horeca"
        Me.CheckBoxemphoreca.UseVisualStyleBackColor = True
        '
        'CheckBox12RESADM
        '
        Me.CheckBox12RESADM.AutoSize = True
        Me.CheckBox12RESADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox12RESADM.Location = New System.Drawing.Point(3, 4)
        Me.CheckBox12RESADM.Name = "CheckBox12RESADM"
        Me.CheckBox12RESADM.Size = New System.Drawing.Size(66, 19)
        Me.CheckBox12RESADM.TabIndex = 143
        Me.CheckBox12RESADM.Text = "Al Detalle"
        Me.CheckBox12RESADM.UseVisualStyleBackColor = True
        '
        'CheckBox15RESADM
        '
        Me.CheckBox15RESADM.AutoSize = True
        Me.CheckBox15RESADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox15RESADM.Location = New System.Drawing.Point(3, 23)
        Me.CheckBox15RESADM.Name = "CheckBox15RESADM"
        Me.CheckBox15RESADM.Size = New System.Drawing.Size(52, 19)
        Me.CheckBox15RESADM.TabIndex = 140
        Me.CheckBox15RESADM.Text = "Educa"
        Me.CheckBox15RESADM.UseVisualStyleBackColor = True
        '
        'CheckBox16RESADM
        '
        Me.CheckBox16RESADM.AutoSize = True
        Me.CheckBox16RESADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox16RESADM.Location = New System.Drawing.Point(3, 80)
        Me.CheckBox16RESADM.Name = "CheckBox16RESADM"
        Me.CheckBox16RESADM.Size = New System.Drawing.Size(53, 19)
        Me.CheckBox16RESADM.TabIndex = 139
        Me.CheckBox16RESADM.Text = "Riarys"
        Me.CheckBox16RESADM.UseVisualStyleBackColor = True
        '
        'CheckBox17RESADM
        '
        Me.CheckBox17RESADM.AutoSize = True
        Me.CheckBox17RESADM.Checked = True
        Me.CheckBox17RESADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox17RESADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox17RESADM.Location = New System.Drawing.Point(3, 42)
        Me.CheckBox17RESADM.Name = "CheckBox17RESADM"
        Me.CheckBox17RESADM.Size = New System.Drawing.Size(42, 19)
        Me.CheckBox17RESADM.TabIndex = 112
        Me.CheckBox17RESADM.Text = "ETT"
        Me.CheckBox17RESADM.UseVisualStyleBackColor = True
        '
        'CheckBox18RESADM
        '
        Me.CheckBox18RESADM.AutoSize = True
        Me.CheckBox18RESADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox18RESADM.Location = New System.Drawing.Point(3, 61)
        Me.CheckBox18RESADM.Name = "CheckBox18RESADM"
        Me.CheckBox18RESADM.Size = New System.Drawing.Size(76, 19)
        Me.CheckBox18RESADM.TabIndex = 138
        Me.CheckBox18RESADM.Text = "Outsourcing"
        Me.CheckBox18RESADM.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(608, 3)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(48, 13)
        Me.Label19.TabIndex = 153
        Me.Label19.Text = "Empresa"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.CheckBox11RESADM)
        Me.Panel4.Controls.Add(Me.CheckBox10RESADM)
        Me.Panel4.Controls.Add(Me.CheckBox9RESADM)
        Me.Panel4.Controls.Add(Me.CheckBox5RESADM)
        Me.Panel4.Controls.Add(Me.CheckBox6RESADM)
        Me.Panel4.Controls.Add(Me.CheckBox7RESADM)
        Me.Panel4.Controls.Add(Me.CheckBox8RESADM)
        Me.Panel4.Location = New System.Drawing.Point(733, 17)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(95, 140)
        Me.Panel4.TabIndex = 152
        '
        'CheckBox11RESADM
        '
        Me.CheckBox11RESADM.AutoSize = True
        Me.CheckBox11RESADM.Checked = True
        Me.CheckBox11RESADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox11RESADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox11RESADM.Location = New System.Drawing.Point(3, 21)
        Me.CheckBox11RESADM.Name = "CheckBox11RESADM"
        Me.CheckBox11RESADM.Size = New System.Drawing.Size(55, 19)
        Me.CheckBox11RESADM.TabIndex = 143
        Me.CheckBox11RESADM.Text = "Cocina"
        Me.CheckBox11RESADM.UseVisualStyleBackColor = True
        '
        'CheckBox10RESADM
        '
        Me.CheckBox10RESADM.AutoSize = True
        Me.CheckBox10RESADM.Checked = True
        Me.CheckBox10RESADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox10RESADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox10RESADM.Location = New System.Drawing.Point(3, 116)
        Me.CheckBox10RESADM.Name = "CheckBox10RESADM"
        Me.CheckBox10RESADM.Size = New System.Drawing.Size(54, 19)
        Me.CheckBox10RESADM.TabIndex = 142
        Me.CheckBox10RESADM.Text = "RRHH"
        Me.CheckBox10RESADM.UseVisualStyleBackColor = True
        '
        'CheckBox9RESADM
        '
        Me.CheckBox9RESADM.AutoSize = True
        Me.CheckBox9RESADM.Checked = True
        Me.CheckBox9RESADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox9RESADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox9RESADM.Location = New System.Drawing.Point(3, 97)
        Me.CheckBox9RESADM.Name = "CheckBox9RESADM"
        Me.CheckBox9RESADM.Size = New System.Drawing.Size(65, 19)
        Me.CheckBox9RESADM.TabIndex = 141
        Me.CheckBox9RESADM.Text = "Pisos AD"
        Me.CheckBox9RESADM.UseVisualStyleBackColor = True
        '
        'CheckBox5RESADM
        '
        Me.CheckBox5RESADM.AutoSize = True
        Me.CheckBox5RESADM.Checked = True
        Me.CheckBox5RESADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5RESADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox5RESADM.Location = New System.Drawing.Point(3, 78)
        Me.CheckBox5RESADM.Name = "CheckBox5RESADM"
        Me.CheckBox5RESADM.Size = New System.Drawing.Size(64, 19)
        Me.CheckBox5RESADM.TabIndex = 140
        Me.CheckBox5RESADM.Text = "Pisos PP"
        Me.CheckBox5RESADM.UseVisualStyleBackColor = True
        '
        'CheckBox6RESADM
        '
        Me.CheckBox6RESADM.AutoSize = True
        Me.CheckBox6RESADM.Checked = True
        Me.CheckBox6RESADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6RESADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox6RESADM.Location = New System.Drawing.Point(3, 59)
        Me.CheckBox6RESADM.Name = "CheckBox6RESADM"
        Me.CheckBox6RESADM.Size = New System.Drawing.Size(66, 19)
        Me.CheckBox6RESADM.TabIndex = 139
        Me.CheckBox6RESADM.Text = "Pisos NH"
        Me.CheckBox6RESADM.UseVisualStyleBackColor = True
        '
        'CheckBox7RESADM
        '
        Me.CheckBox7RESADM.AutoSize = True
        Me.CheckBox7RESADM.Checked = True
        Me.CheckBox7RESADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox7RESADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox7RESADM.Location = New System.Drawing.Point(3, 2)
        Me.CheckBox7RESADM.Name = "CheckBox7RESADM"
        Me.CheckBox7RESADM.Size = New System.Drawing.Size(81, 19)
        Me.CheckBox7RESADM.TabIndex = 112
        Me.CheckBox7RESADM.Text = "Restauracion"
        Me.CheckBox7RESADM.UseVisualStyleBackColor = True
        '
        'CheckBox8RESADM
        '
        Me.CheckBox8RESADM.AutoSize = True
        Me.CheckBox8RESADM.Checked = True
        Me.CheckBox8RESADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox8RESADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox8RESADM.Location = New System.Drawing.Point(3, 40)
        Me.CheckBox8RESADM.Name = "CheckBox8RESADM"
        Me.CheckBox8RESADM.Size = New System.Drawing.Size(68, 19)
        Me.CheckBox8RESADM.TabIndex = 138
        Me.CheckBox8RESADM.Text = "Pisos ETT"
        Me.CheckBox8RESADM.UseVisualStyleBackColor = True
        '
        'CheckBox4RESADM
        '
        Me.CheckBox4RESADM.AutoSize = True
        Me.CheckBox4RESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox4RESADM.Location = New System.Drawing.Point(787, 163)
        Me.CheckBox4RESADM.Name = "CheckBox4RESADM"
        Me.CheckBox4RESADM.Size = New System.Drawing.Size(100, 17)
        Me.CheckBox4RESADM.TabIndex = 151
        Me.CheckBox4RESADM.Text = "Pend. Modificar"
        Me.CheckBox4RESADM.UseVisualStyleBackColor = True
        Me.CheckBox4RESADM.Visible = False
        '
        'CheckBox3RESADM
        '
        Me.CheckBox3RESADM.AutoSize = True
        Me.CheckBox3RESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox3RESADM.Location = New System.Drawing.Point(893, 163)
        Me.CheckBox3RESADM.Name = "CheckBox3RESADM"
        Me.CheckBox3RESADM.Size = New System.Drawing.Size(93, 17)
        Me.CheckBox3RESADM.TabIndex = 150
        Me.CheckBox3RESADM.Text = "Ver los errores"
        Me.CheckBox3RESADM.UseVisualStyleBackColor = True
        Me.CheckBox3RESADM.Visible = False
        '
        'TextBox7RESADM
        '
        Me.TextBox7RESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7RESADM.Location = New System.Drawing.Point(204, 152)
        Me.TextBox7RESADM.Name = "TextBox7RESADM"
        Me.TextBox7RESADM.Size = New System.Drawing.Size(305, 22)
        Me.TextBox7RESADM.TabIndex = 141
        Me.TextBox7RESADM.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(393, 125)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(0, 16)
        Me.Label14.TabIndex = 140
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(203, 86)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 14)
        Me.Label13.TabIndex = 103
        Me.Label13.Text = "Petición"
        '
        'TextBox2RESADM
        '
        Me.TextBox2RESADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2RESADM.Location = New System.Drawing.Point(206, 102)
        Me.TextBox2RESADM.Name = "TextBox2RESADM"
        Me.TextBox2RESADM.Size = New System.Drawing.Size(86, 20)
        Me.TextBox2RESADM.TabIndex = 102
        '
        'CheckBox1cancel
        '
        Me.CheckBox1cancel.AutoSize = True
        Me.CheckBox1cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBox1cancel.Location = New System.Drawing.Point(312, 105)
        Me.CheckBox1cancel.Name = "CheckBox1cancel"
        Me.CheckBox1cancel.Size = New System.Drawing.Size(116, 17)
        Me.CheckBox1cancel.TabIndex = 163
        Me.CheckBox1cancel.Text = "Ver los cancelados"
        Me.CheckBox1cancel.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.PictureBox5RESADM)
        Me.Panel1.Controls.Add(Me.PictureBox4RESADM)
        Me.Panel1.Controls.Add(Me.PictureBox1RESADM)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.PictureBox3RESADM)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 449)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1154, 35)
        Me.Panel1.TabIndex = 128
        '
        'PictureBox5RESADM
        '
        Me.PictureBox5RESADM.BackgroundImage = My.Resources.Resources.BTNNEGROleyenda
        Me.PictureBox5RESADM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox5RESADM.Location = New System.Drawing.Point(652, 0)
        Me.PictureBox5RESADM.Name = "PictureBox5RESADM"
        Me.PictureBox5RESADM.Size = New System.Drawing.Size(103, 36)
        Me.PictureBox5RESADM.TabIndex = 123
        Me.PictureBox5RESADM.TabStop = False
        '
        'PictureBox4RESADM
        '
        Me.PictureBox4RESADM.BackgroundImage = My.Resources.Resources.BTNLARGOPoner
        Me.PictureBox4RESADM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox4RESADM.Location = New System.Drawing.Point(761, 0)
        Me.PictureBox4RESADM.Name = "PictureBox4RESADM"
        Me.PictureBox4RESADM.Size = New System.Drawing.Size(176, 36)
        Me.PictureBox4RESADM.TabIndex = 122
        Me.PictureBox4RESADM.TabStop = False
        '
        'PictureBox1RESADM
        '
        Me.PictureBox1RESADM.BackgroundImage = My.Resources.Resources.BTNNEGROreservar
        Me.PictureBox1RESADM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1RESADM.Location = New System.Drawing.Point(943, -1)
        Me.PictureBox1RESADM.Name = "PictureBox1RESADM"
        Me.PictureBox1RESADM.Size = New System.Drawing.Size(103, 36)
        Me.PictureBox1RESADM.TabIndex = 121
        Me.PictureBox1RESADM.TabStop = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label20.Location = New System.Drawing.Point(3, 3)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(213, 29)
        Me.Label20.TabIndex = 120
        Me.Label20.Text = "Cerrar Peticiones"
        '
        'PictureBox3RESADM
        '
        Me.PictureBox3RESADM.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox3RESADM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3RESADM.Location = New System.Drawing.Point(1052, -1)
        Me.PictureBox3RESADM.Name = "PictureBox3RESADM"
        Me.PictureBox3RESADM.Size = New System.Drawing.Size(103, 36)
        Me.PictureBox3RESADM.TabIndex = 22
        Me.PictureBox3RESADM.TabStop = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1167, 182)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 302)
        Me.Panel5.TabIndex = 127
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(0, 182)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(13, 302)
        Me.Panel6.TabIndex = 126
        '
        'DataGridView1RESADM
        '
        Me.DataGridView1RESADM.AllowUserToAddRows = False
        Me.DataGridView1RESADM.AllowUserToDeleteRows = False
        Me.DataGridView1RESADM.AllowUserToOrderColumns = True
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.DataGridView1RESADM.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView1RESADM.BackgroundColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1RESADM.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridView1RESADM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1RESADM.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridView1RESADM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1RESADM.EnableHeadersVisualStyles = False
        Me.DataGridView1RESADM.Location = New System.Drawing.Point(13, 182)
        Me.DataGridView1RESADM.Name = "DataGridView1RESADM"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1RESADM.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridView1RESADM.RowHeadersWidth = 25
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.DataGridView1RESADM.RowsDefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridView1RESADM.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.Gainsboro
        Me.DataGridView1RESADM.Size = New System.Drawing.Size(1154, 267)
        Me.DataGridView1RESADM.TabIndex = 129
        '
        'RestAdmin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(1180, 484)
        Me.Controls.Add(Me.DataGridView1RESADM)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "RestAdmin"
        Me.Text = "Cerrar Peticiones"
        CType(Me.DataGridView2RESADM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox5RESADM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4RESADM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1RESADM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3RESADM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1RESADM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
