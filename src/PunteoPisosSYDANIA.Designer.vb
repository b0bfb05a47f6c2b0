Partial Class PunteoPisosSYDANIA
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PunteoPisosSYDANIA))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PictureBox1bs = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ComboBox5ano = New System.Windows.Forms.ComboBox()
        Me.ComboBox7mes = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox2del = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox3emp = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.wrk = New System.ComponentModel.BackgroundWorker()
        Me.DataGridView2sinc = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DataGridView3sina = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.DataGridView1fac = New System.Windows.Forms.DataGridView()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.DataGridView4Bloq = New System.Windows.Forms.DataGridView()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PictureBox4PREP = New System.Windows.Forms.PictureBox()
        Me.PictureBox3PREP = New System.Windows.Forms.PictureBox()
        Me.DataGridView1sinbl = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1bs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView2sinc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.DataGridView3sina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.DataGridView1fac, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView4Bloq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox4PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1sinbl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 543)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1093, 35)
        Me.Panel1.TabIndex = 133
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(831, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(82, 29)
        Me.PictureBox1.TabIndex = 284
        Me.PictureBox1.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(3, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(236, 29)
        Me.Label15.TabIndex = 120
        Me.Label15.Text = "Punteo Pisos a SYDANIA"
        '
        'PictureBox1bs
        '
        Me.PictureBox1bs.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox1bs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1bs.Location = New System.Drawing.Point(786, 12)
        Me.PictureBox1bs.Name = "PictureBox1bs"
        Me.PictureBox1bs.Size = New System.Drawing.Size(103, 37)
        Me.PictureBox1bs.TabIndex = 22
        Me.PictureBox1bs.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.PictureBox1bs)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.ProgressBar1)
        Me.Panel2.Controls.Add(Me.ComboBox5ano)
        Me.Panel2.Controls.Add(Me.ComboBox7mes)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ComboBox2del)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.ComboBox3emp)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1093, 100)
        Me.Panel2.TabIndex = 130
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(12, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(196, 20)
        Me.Label4.TabIndex = 120
        Me.Label4.Text = "Presencias sin conciliar"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(15, 52)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(95, 22)
        Me.Button1.TabIndex = 278
        Me.Button1.Text = "2 centimos"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.Location = New System.Drawing.Point(599, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(13, 13)
        Me.Label11.TabIndex = 277
        Me.Label11.Text = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.Location = New System.Drawing.Point(379, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(10, 13)
        Me.Label8.TabIndex = 276
        Me.Label8.Text = "-"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.Location = New System.Drawing.Point(380, 58)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(10, 13)
        Me.Label9.TabIndex = 275
        Me.Label9.Text = "-"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.Location = New System.Drawing.Point(306, 75)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 13)
        Me.Label7.TabIndex = 274
        Me.Label7.Text = "Procesando:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(307, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 273
        Me.Label6.Text = "Procesando:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(544, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 271
        Me.Label3.Text = "Progreso"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(393, 25)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(369, 23)
        Me.ProgressBar1.TabIndex = 121
        '
        'ComboBox5ano
        '
        Me.ComboBox5ano.FormattingEnabled = True
        Me.ComboBox5ano.Items.AddRange(New Object() {"2020", "2021", "2022", "2023", "2024", "2025", "2026", "2027"})
        Me.ComboBox5ano.Location = New System.Drawing.Point(338, 25)
        Me.ComboBox5ano.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5ano.Name = "ComboBox5ano"
        Me.ComboBox5ano.Size = New System.Drawing.Size(49, 21)
        Me.ComboBox5ano.TabIndex = 256
        Me.ComboBox5ano.Text = "2023"
        '
        'ComboBox7mes
        '
        Me.ComboBox7mes.FormattingEnabled = True
        Me.ComboBox7mes.Items.AddRange(New Object() {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO", "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"})
        Me.ComboBox7mes.Location = New System.Drawing.Point(225, 25)
        Me.ComboBox7mes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox7mes.Name = "ComboBox7mes"
        Me.ComboBox7mes.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox7mes.TabIndex = 255
        Me.ComboBox7mes.Text = "ENERO"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(335, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 253
        Me.Label10.Text = "Año"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(222, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 13)
        Me.Label13.TabIndex = 254
        Me.Label13.Text = "Mes"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(112, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 184
        Me.Label1.Text = "Delegación"
        '
        'ComboBox2del
        '
        Me.ComboBox2del.FormattingEnabled = True
        Me.ComboBox2del.Location = New System.Drawing.Point(115, 25)
        Me.ComboBox2del.Name = "ComboBox2del"
        Me.ComboBox2del.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2del.TabIndex = 182
        Me.ComboBox2del.Text = "Madrid"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 183
        Me.Label2.Text = "Empresa"
        '
        'ComboBox3emp
        '
        Me.ComboBox3emp.FormattingEnabled = True
        Me.ComboBox3emp.Items.AddRange(New Object() {"EVVOMEX", "OUTSOURCING", "GALVONOR", "HORECA"})
        Me.ComboBox3emp.Location = New System.Drawing.Point(15, 25)
        Me.ComboBox3emp.Name = "ComboBox3emp"
        Me.ComboBox3emp.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox3emp.TabIndex = 181
        Me.ComboBox3emp.Text = "EVVOMEX"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(-1, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(191, 20)
        Me.Label5.TabIndex = 272
        Me.Label5.Text = "Presencias conciliadas"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1080, 100)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 443)
        Me.Panel5.TabIndex = 135
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 100)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 443)
        Me.Panel3.TabIndex = 134
        '
        'DataGridView2sinc
        '
        Me.DataGridView2sinc.AllowUserToAddRows = False
        Me.DataGridView2sinc.AllowUserToDeleteRows = False
        Me.DataGridView2sinc.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2sinc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2sinc.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGridView2sinc.EnableHeadersVisualStyles = False
        Me.DataGridView2sinc.Location = New System.Drawing.Point(13, 100)
        Me.DataGridView2sinc.Name = "DataGridView2sinc"
        Me.DataGridView2sinc.RowHeadersVisible = False
        Me.DataGridView2sinc.RowHeadersWidth = 4
        Me.DataGridView2sinc.Size = New System.Drawing.Size(1067, 102)
        Me.DataGridView2sinc.TabIndex = 323
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(13, 202)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1067, 27)
        Me.Panel4.TabIndex = 324
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label12.Location = New System.Drawing.Point(-1, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(189, 20)
        Me.Label12.TabIndex = 120
        Me.Label12.Text = "Presencias sin asignar"
        '
        'DataGridView3sina
        '
        Me.DataGridView3sina.AllowUserToAddRows = False
        Me.DataGridView3sina.AllowUserToDeleteRows = False
        Me.DataGridView3sina.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3sina.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3sina.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGridView3sina.EnableHeadersVisualStyles = False
        Me.DataGridView3sina.Location = New System.Drawing.Point(13, 229)
        Me.DataGridView3sina.Name = "DataGridView3sina"
        Me.DataGridView3sina.RowHeadersVisible = False
        Me.DataGridView3sina.RowHeadersWidth = 4
        Me.DataGridView3sina.Size = New System.Drawing.Size(1067, 96)
        Me.DataGridView3sina.TabIndex = 325
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel6.Controls.Add(Me.Label17)
        Me.Panel6.Controls.Add(Me.Label14)
        Me.Panel6.Controls.Add(Me.Label5)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(13, 325)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1067, 26)
        Me.Panel6.TabIndex = 326
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label17.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label17.Location = New System.Drawing.Point(815, 10)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(119, 13)
        Me.Label17.TabIndex = 291
        Me.Label17.Text = "Clientes Facturados"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label14.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label14.Location = New System.Drawing.Point(586, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(194, 13)
        Me.Label14.TabIndex = 290
        Me.Label14.Text = "Clientes punteados y bloqueados"
        '
        'DataGridView1fac
        '
        Me.DataGridView1fac.AllowUserToAddRows = False
        Me.DataGridView1fac.AllowUserToDeleteRows = False
        Me.DataGridView1fac.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1fac.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1fac.Dock = System.Windows.Forms.DockStyle.Right
        Me.DataGridView1fac.EnableHeadersVisualStyles = False
        Me.DataGridView1fac.Location = New System.Drawing.Point(849, 351)
        Me.DataGridView1fac.Name = "DataGridView1fac"
        Me.DataGridView1fac.RowHeadersVisible = False
        Me.DataGridView1fac.RowHeadersWidth = 4
        Me.DataGridView1fac.Size = New System.Drawing.Size(231, 192)
        Me.DataGridView1fac.TabIndex = 330
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel8.Controls.Add(Me.PictureBox2)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel8.Location = New System.Drawing.Point(805, 351)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(44, 192)
        Me.Panel8.TabIndex = 331
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Location = New System.Drawing.Point(0, 71)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(42, 25)
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        '
        'DataGridView4Bloq
        '
        Me.DataGridView4Bloq.AllowUserToAddRows = False
        Me.DataGridView4Bloq.AllowUserToDeleteRows = False
        Me.DataGridView4Bloq.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView4Bloq.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView4Bloq.Dock = System.Windows.Forms.DockStyle.Right
        Me.DataGridView4Bloq.EnableHeadersVisualStyles = False
        Me.DataGridView4Bloq.Location = New System.Drawing.Point(559, 351)
        Me.DataGridView4Bloq.Name = "DataGridView4Bloq"
        Me.DataGridView4Bloq.RowHeadersVisible = False
        Me.DataGridView4Bloq.RowHeadersWidth = 4
        Me.DataGridView4Bloq.Size = New System.Drawing.Size(246, 192)
        Me.DataGridView4Bloq.TabIndex = 332
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel7.Controls.Add(Me.PictureBox4PREP)
        Me.Panel7.Controls.Add(Me.PictureBox3PREP)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel7.Location = New System.Drawing.Point(476, 351)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(83, 192)
        Me.Panel7.TabIndex = 333
        '
        'PictureBox4PREP
        '
        Me.PictureBox4PREP.BackgroundImage = My.Resources.Resources.pasarrojo
        Me.PictureBox4PREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4PREP.Location = New System.Drawing.Point(0, 109)
        Me.PictureBox4PREP.Name = "PictureBox4PREP"
        Me.PictureBox4PREP.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox4PREP.TabIndex = 7
        Me.PictureBox4PREP.TabStop = False
        Me.PictureBox4PREP.Visible = False
        '
        'PictureBox3PREP
        '
        Me.PictureBox3PREP.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBox3PREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox3PREP.Location = New System.Drawing.Point(0, 44)
        Me.PictureBox3PREP.Name = "PictureBox3PREP"
        Me.PictureBox3PREP.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox3PREP.TabIndex = 6
        Me.PictureBox3PREP.TabStop = False
        '
        'DataGridView1sinbl
        '
        Me.DataGridView1sinbl.AllowUserToAddRows = False
        Me.DataGridView1sinbl.AllowUserToDeleteRows = False
        Me.DataGridView1sinbl.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1sinbl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1sinbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1sinbl.EnableHeadersVisualStyles = False
        Me.DataGridView1sinbl.Location = New System.Drawing.Point(13, 351)
        Me.DataGridView1sinbl.Name = "DataGridView1sinbl"
        Me.DataGridView1sinbl.RowHeadersVisible = False
        Me.DataGridView1sinbl.RowHeadersWidth = 4
        Me.DataGridView1sinbl.Size = New System.Drawing.Size(463, 192)
        Me.DataGridView1sinbl.TabIndex = 334
        '
        'PunteoPisosSYDANIA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1093, 578)
        Me.Controls.Add(Me.DataGridView1sinbl)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.DataGridView4Bloq)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.DataGridView1fac)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.DataGridView3sina)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.DataGridView2sinc)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PunteoPisosSYDANIA"
        Me.Text = "Punteo Pisos a SYDANIA"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1bs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DataGridView2sinc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.DataGridView3sina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.DataGridView1fac, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView4Bloq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        CType(Me.PictureBox4PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1sinbl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents Label15 As Label
    Friend WithEvents PictureBox1bs As PictureBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents ComboBox5ano As ComboBox
    Friend WithEvents ComboBox7mes As ComboBox
    Friend WithEvents Label10 As Label
End Class
