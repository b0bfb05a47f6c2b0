Partial Class ListadoCursos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ListadoCursos))
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.ProgressBarevcur = New System.Windows.Forms.ProgressBar()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.CheckBox5ncul = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBox3ncul = New System.Windows.Forms.CheckBox()
        Me.CheckBox2ncul = New System.Windows.Forms.CheckBox()
        Me.CheckBox1ncul = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox1ncul = New System.Windows.Forms.TextBox()
        Me.PictureBox1ncul = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePicker1ncul = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1ncul = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox2ncul = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox4ncul = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ListBox1VPETTl = New System.Windows.Forms.ListBox()
        Me.TextBox2VPETTl = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox1VPETTl = New System.Windows.Forms.TextBox()
        Me.ComboBox4VPETTl = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Labelproces = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Labelpend = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DataGridView2ncul = New System.Windows.Forms.DataGridView()
        Me.PictureBox2CUPIS = New System.Windows.Forms.PictureBox()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1ncul, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2ncul, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2CUPIS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Controls.Add(Me.PictureBox2CUPIS)
        Me.Panel3.Controls.Add(Me.PictureBox4)
        Me.Panel3.Controls.Add(Me.ProgressBarevcur)
        Me.Panel3.Controls.Add(Me.PictureBox3)
        Me.Panel3.Controls.Add(Me.CheckBox5ncul)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.CheckBox3ncul)
        Me.Panel3.Controls.Add(Me.CheckBox2ncul)
        Me.Panel3.Controls.Add(Me.CheckBox1ncul)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.TextBox1ncul)
        Me.Panel3.Controls.Add(Me.PictureBox1ncul)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.DateTimePicker1ncul)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.ComboBox1ncul)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.ComboBox2ncul)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Controls.Add(Me.ComboBox4ncul)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1249, 131)
        Me.Panel3.TabIndex = 174
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImage = My.Resources.Resources.BTNLARGOnortrapng
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox4.Location = New System.Drawing.Point(424, 64)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(171, 35)
        Me.PictureBox4.TabIndex = 301
        Me.PictureBox4.TabStop = False
        '
        'ProgressBarevcur
        '
        Me.ProgressBarevcur.Location = New System.Drawing.Point(615, 106)
        Me.ProgressBarevcur.Name = "ProgressBarevcur"
        Me.ProgressBarevcur.Size = New System.Drawing.Size(159, 10)
        Me.ProgressBarevcur.TabIndex = 300
        Me.ProgressBarevcur.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = My.Resources.Resources.BTNNEGROenvdip
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3.Location = New System.Drawing.Point(615, 65)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(103, 35)
        Me.PictureBox3.TabIndex = 298
        Me.PictureBox3.TabStop = False
        '
        'CheckBox5ncul
        '
        Me.CheckBox5ncul.AutoSize = True
        Me.CheckBox5ncul.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox5ncul.Location = New System.Drawing.Point(703, 39)
        Me.CheckBox5ncul.Name = "CheckBox5ncul"
        Me.CheckBox5ncul.Size = New System.Drawing.Size(78, 16)
        Me.CheckBox5ncul.TabIndex = 278
        Me.CheckBox5ncul.Text = "Ignorar fecha"
        Me.CheckBox5ncul.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(1223, 115)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 13)
        Me.Label2.TabIndex = 277
        Me.Label2.Text = "0"
        '
        'CheckBox3ncul
        '
        Me.CheckBox3ncul.AutoSize = True
        Me.CheckBox3ncul.Checked = True
        Me.CheckBox3ncul.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3ncul.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox3ncul.Location = New System.Drawing.Point(104, 20)
        Me.CheckBox3ncul.Name = "CheckBox3ncul"
        Me.CheckBox3ncul.Size = New System.Drawing.Size(99, 16)
        Me.CheckBox3ncul.TabIndex = 276
        Me.CheckBox3ncul.Text = "Ignorar Promoción"
        Me.CheckBox3ncul.UseVisualStyleBackColor = True
        '
        'CheckBox2ncul
        '
        Me.CheckBox2ncul.AutoSize = True
        Me.CheckBox2ncul.Checked = True
        Me.CheckBox2ncul.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2ncul.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2ncul.Location = New System.Drawing.Point(304, 19)
        Me.CheckBox2ncul.Name = "CheckBox2ncul"
        Me.CheckBox2ncul.Size = New System.Drawing.Size(95, 16)
        Me.CheckBox2ncul.TabIndex = 275
        Me.CheckBox2ncul.Text = "Ignorar tipo curso"
        Me.CheckBox2ncul.UseVisualStyleBackColor = True
        '
        'CheckBox1ncul
        '
        Me.CheckBox1ncul.AutoSize = True
        Me.CheckBox1ncul.Checked = True
        Me.CheckBox1ncul.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1ncul.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1ncul.Location = New System.Drawing.Point(505, 20)
        Me.CheckBox1ncul.Name = "CheckBox1ncul"
        Me.CheckBox1ncul.Size = New System.Drawing.Size(90, 16)
        Me.CheckBox1ncul.TabIndex = 274
        Me.CheckBox1ncul.Text = "Ignorar Profesor"
        Me.CheckBox1ncul.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 273
        Me.Label3.Text = "Nombre del curso"
        '
        'TextBox1ncul
        '
        Me.TextBox1ncul.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1ncul.Location = New System.Drawing.Point(13, 79)
        Me.TextBox1ncul.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1ncul.Name = "TextBox1ncul"
        Me.TextBox1ncul.Size = New System.Drawing.Size(260, 20)
        Me.TextBox1ncul.TabIndex = 272
        '
        'PictureBox1ncul
        '
        Me.PictureBox1ncul.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox1ncul.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1ncul.Location = New System.Drawing.Point(304, 65)
        Me.PictureBox1ncul.Name = "PictureBox1ncul"
        Me.PictureBox1ncul.Size = New System.Drawing.Size(103, 35)
        Me.PictureBox1ncul.TabIndex = 271
        Me.PictureBox1ncul.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(612, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 13)
        Me.Label6.TabIndex = 265
        Me.Label6.Text = "Fecha"
        '
        'DateTimePicker1ncul
        '
        Me.DateTimePicker1ncul.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1ncul.Location = New System.Drawing.Point(615, 37)
        Me.DateTimePicker1ncul.Name = "DateTimePicker1ncul"
        Me.DateTimePicker1ncul.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1ncul.TabIndex = 263
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(410, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 262
        Me.Label1.Text = "Profesor/a"
        '
        'ComboBox1ncul
        '
        Me.ComboBox1ncul.FormattingEnabled = True
        Me.ComboBox1ncul.Location = New System.Drawing.Point(413, 36)
        Me.ComboBox1ncul.Name = "ComboBox1ncul"
        Me.ComboBox1ncul.Size = New System.Drawing.Size(182, 21)
        Me.ComboBox1ncul.TabIndex = 261
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(210, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 13)
        Me.Label10.TabIndex = 260
        Me.Label10.Text = "Tipo de curso"
        '
        'ComboBox2ncul
        '
        Me.ComboBox2ncul.FormattingEnabled = True
        Me.ComboBox2ncul.Location = New System.Drawing.Point(213, 36)
        Me.ComboBox2ncul.Name = "ComboBox2ncul"
        Me.ComboBox2ncul.Size = New System.Drawing.Size(181, 21)
        Me.ComboBox2ncul.TabIndex = 258
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(12, 23)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(57, 13)
        Me.Label17.TabIndex = 259
        Me.Label17.Text = "Promoción"
        '
        'ComboBox4ncul
        '
        Me.ComboBox4ncul.FormattingEnabled = True
        Me.ComboBox4ncul.Location = New System.Drawing.Point(13, 36)
        Me.ComboBox4ncul.Name = "ComboBox4ncul"
        Me.ComboBox4ncul.Size = New System.Drawing.Size(181, 21)
        Me.ComboBox4ncul.TabIndex = 257
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.ListBox1VPETTl)
        Me.Panel2.Controls.Add(Me.TextBox2VPETTl)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.TextBox1VPETTl)
        Me.Panel2.Controls.Add(Me.ComboBox4VPETTl)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Location = New System.Drawing.Point(787, 11)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(420, 88)
        Me.Panel2.TabIndex = 297
        '
        'ListBox1VPETTl
        '
        Me.ListBox1VPETTl.FormattingEnabled = True
        Me.ListBox1VPETTl.Location = New System.Drawing.Point(178, 42)
        Me.ListBox1VPETTl.Name = "ListBox1VPETTl"
        Me.ListBox1VPETTl.Size = New System.Drawing.Size(202, 43)
        Me.ListBox1VPETTl.TabIndex = 296
        Me.ListBox1VPETTl.Visible = False
        '
        'TextBox2VPETTl
        '
        Me.TextBox2VPETTl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2VPETTl.Location = New System.Drawing.Point(178, 23)
        Me.TextBox2VPETTl.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2VPETTl.Name = "TextBox2VPETTl"
        Me.TextBox2VPETTl.Size = New System.Drawing.Size(202, 20)
        Me.TextBox2VPETTl.TabIndex = 280
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(30, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 283
        Me.Label5.Text = "Empresa"
        Me.Label5.Visible = False
        '
        'TextBox1VPETTl
        '
        Me.TextBox1VPETTl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1VPETTl.Location = New System.Drawing.Point(133, 23)
        Me.TextBox1VPETTl.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1VPETTl.Name = "TextBox1VPETTl"
        Me.TextBox1VPETTl.Size = New System.Drawing.Size(41, 20)
        Me.TextBox1VPETTl.TabIndex = 279
        '
        'ComboBox4VPETTl
        '
        Me.ComboBox4VPETTl.FormattingEnabled = True
        Me.ComboBox4VPETTl.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "GALVONOR", "EDUCA"})
        Me.ComboBox4VPETTl.Location = New System.Drawing.Point(31, 23)
        Me.ComboBox4VPETTl.Name = "ComboBox4VPETTl"
        Me.ComboBox4VPETTl.Size = New System.Drawing.Size(93, 21)
        Me.ComboBox4VPETTl.TabIndex = 282
        Me.ComboBox4VPETTl.Text = "ETT"
        Me.ComboBox4VPETTl.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(175, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 281
        Me.Label4.Text = "Trabajador"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Labelproces)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Labelpend)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 496)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1223, 35)
        Me.Panel1.TabIndex = 180
        '
        'Labelproces
        '
        Me.Labelproces.AutoSize = True
        Me.Labelproces.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelproces.Location = New System.Drawing.Point(569, 13)
        Me.Labelproces.Name = "Labelproces"
        Me.Labelproces.Size = New System.Drawing.Size(13, 13)
        Me.Labelproces.TabIndex = 277
        Me.Labelproces.Text = "0"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(434, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(127, 13)
        Me.Label11.TabIndex = 276
        Me.Label11.Text = "Trabajadores procesados"
        '
        'Labelpend
        '
        Me.Labelpend.AutoSize = True
        Me.Labelpend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelpend.Location = New System.Drawing.Point(398, 13)
        Me.Labelpend.Name = "Labelpend"
        Me.Labelpend.Size = New System.Drawing.Size(13, 13)
        Me.Labelpend.TabIndex = 275
        Me.Labelpend.Text = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(209, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(183, 13)
        Me.Label7.TabIndex = 274
        Me.Label7.Text = "Trabajadores pendientes de procesar"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.BTNLARGOPAGOCURSO
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Location = New System.Drawing.Point(911, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(203, 35)
        Me.PictureBox2.TabIndex = 273
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.BTNNEGROMOD
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(1120, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 35)
        Me.PictureBox1.TabIndex = 272
        Me.PictureBox1.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(3, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(162, 29)
        Me.Label15.TabIndex = 120
        Me.Label15.Text = "Nuevo Curso"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1236, 131)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 400)
        Me.Panel5.TabIndex = 179
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 131)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(13, 400)
        Me.Panel4.TabIndex = 178
        '
        'DataGridView2ncul
        '
        Me.DataGridView2ncul.AllowUserToAddRows = False
        Me.DataGridView2ncul.AllowUserToDeleteRows = False
        Me.DataGridView2ncul.AllowUserToOrderColumns = True
        Me.DataGridView2ncul.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2ncul.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2ncul.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2ncul.EnableHeadersVisualStyles = False
        Me.DataGridView2ncul.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridView2ncul.Location = New System.Drawing.Point(13, 131)
        Me.DataGridView2ncul.Name = "DataGridView2ncul"
        Me.DataGridView2ncul.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2ncul.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridView2ncul.RowHeadersWidth = 25
        Me.DataGridView2ncul.Size = New System.Drawing.Size(1223, 365)
        Me.DataGridView2ncul.TabIndex = 181
        '
        'PictureBox2CUPIS
        '
        Me.PictureBox2CUPIS.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox2CUPIS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2CUPIS.Location = New System.Drawing.Point(730, 64)
        Me.PictureBox2CUPIS.Name = "PictureBox2CUPIS"
        Me.PictureBox2CUPIS.Size = New System.Drawing.Size(44, 35)
        Me.PictureBox2CUPIS.TabIndex = 373
        Me.PictureBox2CUPIS.TabStop = False
        '
        'ListadoCursos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1249, 531)
        Me.Controls.Add(Me.DataGridView2ncul)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ListadoCursos"
        Me.Text = "ListadoCursos"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1ncul, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2ncul, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2CUPIS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
