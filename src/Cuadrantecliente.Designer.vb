Partial Class Cuadrantecliente
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Cuadrantecliente))
        Me.PictureBox1CCLI = New System.Windows.Forms.PictureBox()
        Me.CheckBox3CCLI = New System.Windows.Forms.CheckBox()
        Me.CheckBox4CCLI = New System.Windows.Forms.CheckBox()
        Me.CheckBox1CCLI = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox7CCLI = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CheckBox6CCLI = New System.Windows.Forms.CheckBox()
        Me.CheckBox5CCLI = New System.Windows.Forms.CheckBox()
        Me.PictureBox2CCLI = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ComboBox5CCLI = New System.Windows.Forms.ComboBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.CheckBox2CCLI = New System.Windows.Forms.CheckBox()
        Me.DataGridVPCUA = New System.Windows.Forms.DataGridView()
        Me.ProgressBar1CCLI = New System.Windows.Forms.ProgressBar()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox3CCLI = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBox2CCLI = New System.Windows.Forms.ComboBox()
        Me.ComboBox1CCLI = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label16totales = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CheckBox10CCLI = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ComboBoxCuCentro = New System.Windows.Forms.ComboBox()
        CType(Me.PictureBox1CCLI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2CCLI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridVPCUA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1CCLI
        '
        Me.PictureBox1CCLI.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox1CCLI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1CCLI.Location = New System.Drawing.Point(853, 33)
        Me.PictureBox1CCLI.Name = "PictureBox1CCLI"
        Me.PictureBox1CCLI.Size = New System.Drawing.Size(40, 35)
        Me.PictureBox1CCLI.TabIndex = 278
        Me.PictureBox1CCLI.TabStop = False
        '
        'CheckBox3CCLI
        '
        Me.CheckBox3CCLI.AutoSize = True
        Me.CheckBox3CCLI.Checked = True
        Me.CheckBox3CCLI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3CCLI.Location = New System.Drawing.Point(3, 60)
        Me.CheckBox3CCLI.Name = "CheckBox3CCLI"
        Me.CheckBox3CCLI.Size = New System.Drawing.Size(96, 17)
        Me.CheckBox3CCLI.TabIndex = 273
        Me.CheckBox3CCLI.Text = "Ver verificadas"
        Me.CheckBox3CCLI.UseVisualStyleBackColor = True
        '
        'CheckBox4CCLI
        '
        Me.CheckBox4CCLI.AutoSize = True
        Me.CheckBox4CCLI.Checked = True
        Me.CheckBox4CCLI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox4CCLI.Location = New System.Drawing.Point(3, 42)
        Me.CheckBox4CCLI.Name = "CheckBox4CCLI"
        Me.CheckBox4CCLI.Size = New System.Drawing.Size(97, 17)
        Me.CheckBox4CCLI.TabIndex = 272
        Me.CheckBox4CCLI.Text = "Ver pendientes"
        Me.CheckBox4CCLI.UseVisualStyleBackColor = True
        '
        'CheckBox1CCLI
        '
        Me.CheckBox1CCLI.AutoSize = True
        Me.CheckBox1CCLI.Checked = True
        Me.CheckBox1CCLI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1CCLI.Location = New System.Drawing.Point(3, 23)
        Me.CheckBox1CCLI.Name = "CheckBox1CCLI"
        Me.CheckBox1CCLI.Size = New System.Drawing.Size(126, 17)
        Me.CheckBox1CCLI.TabIndex = 271
        Me.CheckBox1CCLI.Text = "Añadir nocturnidades"
        Me.CheckBox1CCLI.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.999999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label10.Location = New System.Drawing.Point(1121, 100)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(15, 15)
        Me.Label10.TabIndex = 276
        Me.Label10.Text = "0"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.999999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label11.Location = New System.Drawing.Point(882, 100)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(233, 15)
        Me.Label11.TabIndex = 275
        Me.Label11.Text = "Total horas pendientes de verificar:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.999999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label8.Location = New System.Drawing.Point(1044, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(15, 15)
        Me.Label8.TabIndex = 274
        Me.Label8.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.999999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label9.Location = New System.Drawing.Point(882, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(156, 15)
        Me.Label9.TabIndex = 273
        Me.Label9.Text = "Total horas verificadas:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label14.Location = New System.Drawing.Point(292, 102)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(15, 20)
        Me.Label14.TabIndex = 272
        Me.Label14.Text = "-"
        Me.Label14.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3.Location = New System.Drawing.Point(217, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 20)
        Me.Label3.TabIndex = 271
        Me.Label3.Text = "Centro:"
        Me.Label3.Visible = False
        '
        'ComboBox7CCLI
        '
        Me.ComboBox7CCLI.FormattingEnabled = True
        Me.ComboBox7CCLI.Items.AddRange(New Object() {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO", "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"})
        Me.ComboBox7CCLI.Location = New System.Drawing.Point(17, 66)
        Me.ComboBox7CCLI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox7CCLI.Name = "ComboBox7CCLI"
        Me.ComboBox7CCLI.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox7CCLI.TabIndex = 259
        Me.ComboBox7CCLI.Text = "ENERO"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(127, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 257
        Me.Label2.Text = "Año"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(14, 50)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 13)
        Me.Label13.TabIndex = 258
        Me.Label13.Text = "Mes"
        '
        'CheckBox6CCLI
        '
        Me.CheckBox6CCLI.AutoSize = True
        Me.CheckBox6CCLI.Checked = True
        Me.CheckBox6CCLI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6CCLI.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox6CCLI.Location = New System.Drawing.Point(261, 50)
        Me.CheckBox6CCLI.Name = "CheckBox6CCLI"
        Me.CheckBox6CCLI.Size = New System.Drawing.Size(95, 16)
        Me.CheckBox6CCLI.TabIndex = 185
        Me.CheckBox6CCLI.Text = "Ignorar Categoria"
        Me.CheckBox6CCLI.UseVisualStyleBackColor = True
        '
        'CheckBox5CCLI
        '
        Me.CheckBox5CCLI.AutoSize = True
        Me.CheckBox5CCLI.Checked = True
        Me.CheckBox5CCLI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5CCLI.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox5CCLI.Location = New System.Drawing.Point(501, 8)
        Me.CheckBox5CCLI.Name = "CheckBox5CCLI"
        Me.CheckBox5CCLI.Size = New System.Drawing.Size(114, 16)
        Me.CheckBox5CCLI.TabIndex = 184
        Me.CheckBox5CCLI.Text = "Ignorar Departamento"
        Me.CheckBox5CCLI.UseVisualStyleBackColor = True
        '
        'PictureBox2CCLI
        '
        Me.PictureBox2CCLI.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox2CCLI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2CCLI.Location = New System.Drawing.Point(513, 84)
        Me.PictureBox2CCLI.Name = "PictureBox2CCLI"
        Me.PictureBox2CCLI.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox2CCLI.TabIndex = 181
        Me.PictureBox2CCLI.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 125)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 392)
        Me.Panel3.TabIndex = 151
        '
        'ComboBox5CCLI
        '
        Me.ComboBox5CCLI.FormattingEnabled = True
        Me.ComboBox5CCLI.Items.AddRange(New Object() {"2021", "2022", "2023", "2024", "2025"})
        Me.ComboBox5CCLI.Location = New System.Drawing.Point(130, 66)
        Me.ComboBox5CCLI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5CCLI.Name = "ComboBox5CCLI"
        Me.ComboBox5CCLI.Size = New System.Drawing.Size(49, 21)
        Me.ComboBox5CCLI.TabIndex = 260
        Me.ComboBox5CCLI.Text = "2022"
        '
        'CheckBox2CCLI
        '
        Me.CheckBox2CCLI.AutoSize = True
        Me.CheckBox2CCLI.Checked = True
        Me.CheckBox2CCLI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2CCLI.Location = New System.Drawing.Point(3, 5)
        Me.CheckBox2CCLI.Name = "CheckBox2CCLI"
        Me.CheckBox2CCLI.Size = New System.Drawing.Size(117, 17)
        Me.CheckBox2CCLI.TabIndex = 270
        Me.CheckBox2CCLI.Text = "Añadir el trabajador"
        Me.CheckBox2CCLI.UseVisualStyleBackColor = True
        '
        'DataGridVPCUA
        '
        Me.DataGridVPCUA.AllowUserToAddRows = False
        Me.DataGridVPCUA.AllowUserToDeleteRows = False
        Me.DataGridVPCUA.AllowUserToOrderColumns = True
        Me.DataGridVPCUA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVPCUA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridVPCUA.EnableHeadersVisualStyles = False
        Me.DataGridVPCUA.Location = New System.Drawing.Point(0, 125)
        Me.DataGridVPCUA.Name = "DataGridVPCUA"
        Me.DataGridVPCUA.ReadOnly = True
        Me.DataGridVPCUA.RowHeadersWidth = 20
        Me.DataGridVPCUA.Size = New System.Drawing.Size(1197, 392)
        Me.DataGridVPCUA.TabIndex = 154
        '
        'ProgressBar1CCLI
        '
        Me.ProgressBar1CCLI.Location = New System.Drawing.Point(452, 6)
        Me.ProgressBar1CCLI.Name = "ProgressBar1CCLI"
        Me.ProgressBar1CCLI.Size = New System.Drawing.Size(508, 17)
        Me.ProgressBar1CCLI.TabIndex = 279
        Me.ProgressBar1CCLI.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(3, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(249, 29)
        Me.Label6.TabIndex = 120
        Me.Label6.Text = "Cuadrante operativo"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(204, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 15)
        Me.Label5.TabIndex = 93
        Me.Label5.Text = "Categoría"
        '
        'ComboBox3CCLI
        '
        Me.ComboBox3CCLI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3CCLI.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox3CCLI.FormattingEnabled = True
        Me.ComboBox3CCLI.Items.AddRange(New Object() {"Telefono", "Email"})
        Me.ComboBox3CCLI.Location = New System.Drawing.Point(207, 68)
        Me.ComboBox3CCLI.Name = "ComboBox3CCLI"
        Me.ComboBox3CCLI.Size = New System.Drawing.Size(274, 21)
        Me.ComboBox3CCLI.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(424, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 15)
        Me.Label4.TabIndex = 91
        Me.Label4.Text = "Departamento"
        '
        'ComboBox2CCLI
        '
        Me.ComboBox2CCLI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2CCLI.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox2CCLI.FormattingEnabled = True
        Me.ComboBox2CCLI.Location = New System.Drawing.Point(427, 26)
        Me.ComboBox2CCLI.Name = "ComboBox2CCLI"
        Me.ComboBox2CCLI.Size = New System.Drawing.Size(262, 21)
        Me.ComboBox2CCLI.TabIndex = 1
        '
        'ComboBox1CCLI
        '
        Me.ComboBox1CCLI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1CCLI.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox1CCLI.FormattingEnabled = True
        Me.ComboBox1CCLI.Location = New System.Drawing.Point(142, 26)
        Me.ComboBox1CCLI.Name = "ComboBox1CCLI"
        Me.ComboBox1CCLI.Size = New System.Drawing.Size(279, 21)
        Me.ComboBox1CCLI.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.ProgressBar1CCLI)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 517)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1197, 35)
        Me.Panel2.TabIndex = 153
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(6, 102)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 20)
        Me.Label7.TabIndex = 173
        Me.Label7.Text = "Cuadrante"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(139, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Centro de trabajo"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.ComboBoxCuCentro)
        Me.Panel1.Controls.Add(Me.Label16totales)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.CheckBox10CCLI)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.PictureBox1CCLI)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.ComboBox5CCLI)
        Me.Panel1.Controls.Add(Me.ComboBox7CCLI)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.CheckBox6CCLI)
        Me.Panel1.Controls.Add(Me.CheckBox5CCLI)
        Me.Panel1.Controls.Add(Me.PictureBox2CCLI)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.ComboBox3CCLI)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.ComboBox2CCLI)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ComboBox1CCLI)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.ForeColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1197, 125)
        Me.Panel1.TabIndex = 150
        '
        'Label16totales
        '
        Me.Label16totales.AutoSize = True
        Me.Label16totales.BackColor = System.Drawing.Color.Transparent
        Me.Label16totales.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.999999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16totales.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label16totales.Location = New System.Drawing.Point(1121, 7)
        Me.Label16totales.Name = "Label16totales"
        Me.Label16totales.Size = New System.Drawing.Size(15, 15)
        Me.Label16totales.TabIndex = 285
        Me.Label16totales.Text = "0"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.999999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label17.Location = New System.Drawing.Point(919, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(179, 15)
        Me.Label17.TabIndex = 284
        Me.Label17.Text = "Total horas seleccionadas:"
        '
        'CheckBox10CCLI
        '
        Me.CheckBox10CCLI.AutoSize = True
        Me.CheckBox10CCLI.Location = New System.Drawing.Point(513, 60)
        Me.CheckBox10CCLI.Name = "CheckBox10CCLI"
        Me.CheckBox10CCLI.Size = New System.Drawing.Size(122, 17)
        Me.CheckBox10CCLI.TabIndex = 282
        Me.CheckBox10CCLI.Text = "Agrupar por poyecto"
        Me.CheckBox10CCLI.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(697, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 15)
        Me.Label15.TabIndex = 281
        Me.Label15.Text = "Datos a mostrar"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.CheckBox3CCLI)
        Me.Panel4.Controls.Add(Me.CheckBox4CCLI)
        Me.Panel4.Controls.Add(Me.CheckBox1CCLI)
        Me.Panel4.Controls.Add(Me.CheckBox2CCLI)
        Me.Panel4.Location = New System.Drawing.Point(695, 26)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(138, 81)
        Me.Panel4.TabIndex = 280
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.Location = New System.Drawing.Point(899, 43)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(24, 13)
        Me.Label12.TabIndex = 279
        Me.Label12.Text = "0 %"
        Me.Label12.Visible = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1197, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 552)
        Me.Panel5.TabIndex = 152
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(14, 7)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 15)
        Me.Label16.TabIndex = 287
        Me.Label16.Text = "Delegación"
        '
        'ComboBoxCuCentro
        '
        Me.ComboBoxCuCentro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCuCentro.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxCuCentro.FormattingEnabled = True
        Me.ComboBoxCuCentro.Items.AddRange(New Object() {"Barcelona", "Madrid", "Malaga", "Sevilla"})
        Me.ComboBoxCuCentro.Location = New System.Drawing.Point(17, 26)
        Me.ComboBoxCuCentro.Name = "ComboBoxCuCentro"
        Me.ComboBoxCuCentro.Size = New System.Drawing.Size(119, 21)
        Me.ComboBoxCuCentro.TabIndex = 286
        '
        'Cuadrantecliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1210, 552)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.DataGridVPCUA)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Cuadrantecliente"
        Me.Text = "Cuadrante operativo ETT"
        CType(Me.PictureBox1CCLI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2CCLI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridVPCUA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PictureBox1CCLI As PictureBox
    Friend WithEvents CheckBox3CCLI As CheckBox
End Class
