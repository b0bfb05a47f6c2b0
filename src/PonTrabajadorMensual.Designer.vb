Partial Class PonTrabajadorMensual
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PonTrabajadorMensual))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBox1P4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2P4 = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button4P4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label7cant = New System.Windows.Forms.Label()
        Me.DataGridViewRPNPTM = New System.Windows.Forms.DataGridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckBox1Libre = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox2ptm = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBoxcatVPETT = New System.Windows.Forms.CheckBox()
        Me.ComboBoxcatVPETTpt = New System.Windows.Forms.ComboBox()
        Me.CheckBox3ptm = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox2ptm = New System.Windows.Forms.CheckBox()
        Me.CheckBox1stra = New System.Windows.Forms.CheckBox()
        Me.Label4pt = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3pt = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBox1ptm = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2IA = New System.Windows.Forms.CheckBox()
        Me.CheckBox2vr = New System.Windows.Forms.CheckBox()
        Me.PictureBox1guatm = New System.Windows.Forms.PictureBox()
        Me.PictureBox1vp = New System.Windows.Forms.PictureBox()
        Me.LabelPTDEL = New System.Windows.Forms.Label()
        Me.ComboBox2NPIpt = New System.Windows.Forms.ComboBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox4VPETTSC = New System.Windows.Forms.ComboBox()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridViewRPNPTM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1guatm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1vp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.CheckBox1P4)
        Me.Panel2.Controls.Add(Me.CheckBox2P4)
        Me.Panel2.Location = New System.Drawing.Point(476, 89)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(199, 29)
        Me.Panel2.TabIndex = 385
        '
        'CheckBox1P4
        '
        Me.CheckBox1P4.AutoSize = True
        Me.CheckBox1P4.Enabled = False
        Me.CheckBox1P4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1P4.Location = New System.Drawing.Point(3, 6)
        Me.CheckBox1P4.Name = "CheckBox1P4"
        Me.CheckBox1P4.Size = New System.Drawing.Size(84, 16)
        Me.CheckBox1P4.TabIndex = 357
        Me.CheckBox1P4.Text = "Activar paso 4"
        Me.CheckBox1P4.UseVisualStyleBackColor = True
        '
        'CheckBox2P4
        '
        Me.CheckBox2P4.AutoSize = True
        Me.CheckBox2P4.Enabled = False
        Me.CheckBox2P4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2P4.Location = New System.Drawing.Point(111, 6)
        Me.CheckBox2P4.Name = "CheckBox2P4"
        Me.CheckBox2P4.Size = New System.Drawing.Size(84, 16)
        Me.CheckBox2P4.TabIndex = 358
        Me.CheckBox2P4.Text = "Activar paso 4"
        Me.CheckBox2P4.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(364, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 24)
        Me.Label7.TabIndex = 384
        Me.Label7.Text = "BUSCAR"
        '
        'Button4P4
        '
        Me.Button4P4.BackColor = System.Drawing.Color.SandyBrown
        Me.Button4P4.Enabled = False
        Me.Button4P4.Location = New System.Drawing.Point(692, 41)
        Me.Button4P4.Name = "Button4P4"
        Me.Button4P4.Size = New System.Drawing.Size(90, 47)
        Me.Button4P4.TabIndex = 383
        Me.Button4P4.Text = "Paso 4 nuevo fijo/discontinuo"
        Me.Button4P4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.SandyBrown
        Me.Button3.Enabled = False
        Me.Button3.Location = New System.Drawing.Point(584, 41)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 47)
        Me.Button3.TabIndex = 382
        Me.Button3.Text = "Paso 3 todas las categorías"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.SandyBrown
        Me.Button2.Enabled = False
        Me.Button2.Location = New System.Drawing.Point(476, 41)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 47)
        Me.Button2.TabIndex = 381
        Me.Button2.Text = "Paso 2 mismo grupo"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.SandyBrown
        Me.Button1.Location = New System.Drawing.Point(368, 41)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 48)
        Me.Button1.TabIndex = 380
        Me.Button1.Text = "Paso 1 misma categoría"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label7cant
        '
        Me.Label7cant.AutoSize = True
        Me.Label7cant.BackColor = System.Drawing.Color.Transparent
        Me.Label7cant.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7cant.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7cant.Location = New System.Drawing.Point(966, 142)
        Me.Label7cant.Name = "Label7cant"
        Me.Label7cant.Size = New System.Drawing.Size(15, 15)
        Me.Label7cant.TabIndex = 379
        Me.Label7cant.Text = "0"
        '
        'DataGridViewRPNPTM
        '
        Me.DataGridViewRPNPTM.AllowUserToAddRows = False
        Me.DataGridViewRPNPTM.AllowUserToDeleteRows = False
        Me.DataGridViewRPNPTM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewRPNPTM.EnableHeadersVisualStyles = False
        Me.DataGridViewRPNPTM.Location = New System.Drawing.Point(10, 173)
        Me.DataGridViewRPNPTM.Name = "DataGridViewRPNPTM"
        Me.DataGridViewRPNPTM.ReadOnly = True
        Me.DataGridViewRPNPTM.RowHeadersWidth = 30
        Me.DataGridViewRPNPTM.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewRPNPTM.Size = New System.Drawing.Size(1001, 321)
        Me.DataGridViewRPNPTM.TabIndex = 377
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(783, 86)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 15)
        Me.Label6.TabIndex = 376
        Me.Label6.Text = "Que ver"
        '
        'CheckBox1Libre
        '
        Me.CheckBox1Libre.AutoSize = True
        Me.CheckBox1Libre.Location = New System.Drawing.Point(786, 104)
        Me.CheckBox1Libre.Name = "CheckBox1Libre"
        Me.CheckBox1Libre.Size = New System.Drawing.Size(156, 17)
        Me.CheckBox1Libre.TabIndex = 368
        Me.CheckBox1Libre.Text = "Inculir con horas trabajadas"
        Me.CheckBox1Libre.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(4, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 373
        Me.Label4.Text = "Nombre Trabajador"
        '
        'TextBox2ptm
        '
        Me.TextBox2ptm.Location = New System.Drawing.Point(108, 108)
        Me.TextBox2ptm.Name = "TextBox2ptm"
        Me.TextBox2ptm.Size = New System.Drawing.Size(201, 20)
        Me.TextBox2ptm.TabIndex = 372
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(24, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 371
        Me.Label3.Text = "SYDANIA Trabajador"
        '
        'CheckBoxcatVPETT
        '
        Me.CheckBoxcatVPETT.AutoSize = True
        Me.CheckBoxcatVPETT.Enabled = False
        Me.CheckBoxcatVPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxcatVPETT.Location = New System.Drawing.Point(588, 130)
        Me.CheckBoxcatVPETT.Name = "CheckBoxcatVPETT"
        Me.CheckBoxcatVPETT.Size = New System.Drawing.Size(98, 16)
        Me.CheckBoxcatVPETT.TabIndex = 370
        Me.CheckBoxcatVPETT.Text = "Ignorar categorías"
        Me.CheckBoxcatVPETT.UseVisualStyleBackColor = True
        '
        'ComboBoxcatVPETTpt
        '
        Me.ComboBoxcatVPETTpt.Enabled = False
        Me.ComboBoxcatVPETTpt.FormattingEnabled = True
        Me.ComboBoxcatVPETTpt.Items.AddRange(New Object() {"Sala", "Cocina", "Pisos", "Otros"})
        Me.ComboBoxcatVPETTpt.Location = New System.Drawing.Point(476, 127)
        Me.ComboBoxcatVPETTpt.Name = "ComboBoxcatVPETTpt"
        Me.ComboBoxcatVPETTpt.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxcatVPETTpt.TabIndex = 369
        Me.ComboBoxcatVPETTpt.Text = "Sala"
        '
        'CheckBox3ptm
        '
        Me.CheckBox3ptm.AutoSize = True
        Me.CheckBox3ptm.Checked = True
        Me.CheckBox3ptm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3ptm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox3ptm.Location = New System.Drawing.Point(3, 7)
        Me.CheckBox3ptm.Name = "CheckBox3ptm"
        Me.CheckBox3ptm.Size = New System.Drawing.Size(103, 17)
        Me.CheckBox3ptm.TabIndex = 320
        Me.CheckBox3ptm.Text = "Fijo/Discontinuo"
        Me.CheckBox3ptm.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.CheckBox3ptm)
        Me.Panel1.Controls.Add(Me.CheckBox2ptm)
        Me.Panel1.Location = New System.Drawing.Point(835, 9)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(176, 54)
        Me.Panel1.TabIndex = 375
        Me.Panel1.Visible = False
        '
        'CheckBox2ptm
        '
        Me.CheckBox2ptm.AutoSize = True
        Me.CheckBox2ptm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2ptm.Location = New System.Drawing.Point(3, 26)
        Me.CheckBox2ptm.Name = "CheckBox2ptm"
        Me.CheckBox2ptm.Size = New System.Drawing.Size(133, 17)
        Me.CheckBox2ptm.TabIndex = 319
        Me.CheckBox2ptm.Text = "Todos los trabajadores"
        Me.CheckBox2ptm.UseVisualStyleBackColor = True
        '
        'CheckBox1stra
        '
        Me.CheckBox1stra.AutoSize = True
        Me.CheckBox1stra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1stra.Location = New System.Drawing.Point(795, 506)
        Me.CheckBox1stra.Name = "CheckBox1stra"
        Me.CheckBox1stra.Size = New System.Drawing.Size(91, 17)
        Me.CheckBox1stra.TabIndex = 374
        Me.CheckBox1stra.Text = "Sin trabajador"
        Me.CheckBox1stra.UseVisualStyleBackColor = True
        '
        'Label4pt
        '
        Me.Label4pt.AutoSize = True
        Me.Label4pt.BackColor = System.Drawing.Color.Transparent
        Me.Label4pt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4pt.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4pt.Location = New System.Drawing.Point(399, 142)
        Me.Label4pt.Name = "Label4pt"
        Me.Label4pt.Size = New System.Drawing.Size(12, 15)
        Me.Label4pt.TabIndex = 367
        Me.Label4pt.Text = "-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(345, 142)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 15)
        Me.Label5.TabIndex = 366
        Me.Label5.Text = "Hasta"
        '
        'Label3pt
        '
        Me.Label3pt.AutoSize = True
        Me.Label3pt.BackColor = System.Drawing.Color.Transparent
        Me.Label3pt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3pt.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3pt.Location = New System.Drawing.Point(277, 142)
        Me.Label3pt.Name = "Label3pt"
        Me.Label3pt.Size = New System.Drawing.Size(12, 15)
        Me.Label3pt.TabIndex = 365
        Me.Label3pt.Text = "-"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(223, 142)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 15)
        Me.Label2.TabIndex = 364
        Me.Label2.Text = "Desde"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(6, 497)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(208, 15)
        Me.Label1.TabIndex = 362
        Me.Label1.Text = "(Selecciona y al boton guardar)"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label29.Location = New System.Drawing.Point(14, 13)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(317, 24)
        Me.Label29.TabIndex = 361
        Me.Label29.Text = "Añadir trabajador fijo/discontinuo"
        '
        'TextBox1ptm
        '
        Me.TextBox1ptm.Location = New System.Drawing.Point(108, 81)
        Me.TextBox1ptm.Name = "TextBox1ptm"
        Me.TextBox1ptm.Size = New System.Drawing.Size(57, 20)
        Me.TextBox1ptm.TabIndex = 360
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(372, 97)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(84, 16)
        Me.CheckBox1.TabIndex = 359
        Me.CheckBox1.Text = "Activar paso 2"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2IA
        '
        Me.CheckBox2IA.AutoSize = True
        Me.CheckBox2IA.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2IA.Location = New System.Drawing.Point(786, 127)
        Me.CheckBox2IA.Name = "CheckBox2IA"
        Me.CheckBox2IA.Size = New System.Drawing.Size(93, 16)
        Me.CheckBox2IA.TabIndex = 386
        Me.CheckBox2IA.Text = "Ignorar actividad"
        Me.CheckBox2IA.UseVisualStyleBackColor = True
        '
        'CheckBox2vr
        '
        Me.CheckBox2vr.AutoSize = True
        Me.CheckBox2vr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2vr.Location = New System.Drawing.Point(786, 149)
        Me.CheckBox2vr.Name = "CheckBox2vr"
        Me.CheckBox2vr.Size = New System.Drawing.Size(100, 17)
        Me.CheckBox2vr.TabIndex = 389
        Me.CheckBox2vr.Text = "Ver rechazados"
        Me.CheckBox2vr.UseVisualStyleBackColor = True
        '
        'PictureBox1guatm
        '
        Me.PictureBox1guatm.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox1guatm.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1guatm.Location = New System.Drawing.Point(905, 500)
        Me.PictureBox1guatm.Name = "PictureBox1guatm"
        Me.PictureBox1guatm.Size = New System.Drawing.Size(106, 29)
        Me.PictureBox1guatm.TabIndex = 378
        Me.PictureBox1guatm.TabStop = False
        '
        'PictureBox1vp
        '
        Me.PictureBox1vp.BackgroundImage = My.Resources.Resources.BTNNEGROACT
        Me.PictureBox1vp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1vp.Location = New System.Drawing.Point(907, 69)
        Me.PictureBox1vp.Name = "PictureBox1vp"
        Me.PictureBox1vp.Size = New System.Drawing.Size(106, 29)
        Me.PictureBox1vp.TabIndex = 363
        Me.PictureBox1vp.TabStop = False
        Me.PictureBox1vp.Visible = False
        '
        'LabelPTDEL
        '
        Me.LabelPTDEL.AutoSize = True
        Me.LabelPTDEL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPTDEL.ForeColor = System.Drawing.Color.Black
        Me.LabelPTDEL.Location = New System.Drawing.Point(41, 139)
        Me.LabelPTDEL.Name = "LabelPTDEL"
        Me.LabelPTDEL.Size = New System.Drawing.Size(61, 13)
        Me.LabelPTDEL.TabIndex = 392
        Me.LabelPTDEL.Text = "Delegación"
        '
        'ComboBox2NPIpt
        '
        Me.ComboBox2NPIpt.FormattingEnabled = True
        Me.ComboBox2NPIpt.Items.AddRange(New Object() {"Guadalajara", "Madrid", "Malaga", "Sevilla"})
        Me.ComboBox2NPIpt.Location = New System.Drawing.Point(108, 136)
        Me.ComboBox2NPIpt.Name = "ComboBox2NPIpt"
        Me.ComboBox2NPIpt.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2NPIpt.TabIndex = 391
        Me.ComboBox2NPIpt.Text = "Madrid"
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(462, 500)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(197, 29)
        Me.Button4.TabIndex = 393
        Me.Button4.Text = "Buscar la mejor opción"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(54, 59)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 13)
        Me.Label17.TabIndex = 396
        Me.Label17.Text = "Empresa"
        '
        'ComboBox4VPETTSC
        '
        Me.ComboBox4VPETTSC.FormattingEnabled = True
        Me.ComboBox4VPETTSC.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS"})
        Me.ComboBox4VPETTSC.Location = New System.Drawing.Point(108, 54)
        Me.ComboBox4VPETTSC.Name = "ComboBox4VPETTSC"
        Me.ComboBox4VPETTSC.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox4VPETTSC.TabIndex = 394
        Me.ComboBox4VPETTSC.Text = "ETT"
        '
        'PonTrabajadorMensual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1021, 537)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.ComboBox4VPETTSC)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.LabelPTDEL)
        Me.Controls.Add(Me.ComboBox2NPIpt)
        Me.Controls.Add(Me.CheckBox2vr)
        Me.Controls.Add(Me.CheckBox2IA)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Button4P4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label7cant)
        Me.Controls.Add(Me.PictureBox1guatm)
        Me.Controls.Add(Me.DataGridViewRPNPTM)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CheckBox1Libre)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox2ptm)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CheckBoxcatVPETT)
        Me.Controls.Add(Me.ComboBoxcatVPETTpt)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CheckBox1stra)
        Me.Controls.Add(Me.Label4pt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3pt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1vp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.TextBox1ptm)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PonTrabajadorMensual"
        Me.Text = "Poner el Trabajador"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DataGridViewRPNPTM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1guatm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1vp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox1P4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2P4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button4P4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
