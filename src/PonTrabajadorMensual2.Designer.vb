Partial Class PonTrabajadorMensual2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PonTrabajadorMensual2))
        Me.Label7cant = New System.Windows.Forms.Label()
        Me.DataGridViewRPNPTM = New System.Windows.Forms.DataGridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckBox3ptm = New System.Windows.Forms.CheckBox()
        Me.CheckBox2ptm = New System.Windows.Forms.CheckBox()
        Me.CheckBox1stra = New System.Windows.Forms.CheckBox()
        Me.CheckBox1Libre = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox2ptm = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBoxcatVPETT = New System.Windows.Forms.CheckBox()
        Me.ComboBoxcatVPETTpt = New System.Windows.Forms.ComboBox()
        Me.Label4pt = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3pt = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBox1ptm = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CheckBox1P4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2P4 = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2IA = New System.Windows.Forms.CheckBox()
        Me.CheckBox2vr = New System.Windows.Forms.CheckBox()
        Me.PictureBox1guatm = New System.Windows.Forms.PictureBox()
        Me.PictureBox1vp = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox2NPIpt = New System.Windows.Forms.ComboBox()
        CType(Me.DataGridViewRPNPTM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1guatm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1vp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label7cant
        '
        Me.Label7cant.AutoSize = True
        Me.Label7cant.BackColor = System.Drawing.Color.Transparent
        Me.Label7cant.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7cant.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7cant.Location = New System.Drawing.Point(968, 145)
        Me.Label7cant.Name = "Label7cant"
        Me.Label7cant.Size = New System.Drawing.Size(15, 15)
        Me.Label7cant.TabIndex = 351
        Me.Label7cant.Text = "0"
        '
        'DataGridViewRPNPTM
        '
        Me.DataGridViewRPNPTM.AllowUserToAddRows = False
        Me.DataGridViewRPNPTM.AllowUserToDeleteRows = False
        Me.DataGridViewRPNPTM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewRPNPTM.EnableHeadersVisualStyles = False
        Me.DataGridViewRPNPTM.Location = New System.Drawing.Point(12, 176)
        Me.DataGridViewRPNPTM.Name = "DataGridViewRPNPTM"
        Me.DataGridViewRPNPTM.ReadOnly = True
        Me.DataGridViewRPNPTM.RowHeadersWidth = 30
        Me.DataGridViewRPNPTM.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewRPNPTM.Size = New System.Drawing.Size(1001, 321)
        Me.DataGridViewRPNPTM.TabIndex = 349
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(783, 81)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 15)
        Me.Label6.TabIndex = 348
        Me.Label6.Text = "Que ver"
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
        Me.CheckBox1stra.Location = New System.Drawing.Point(788, 513)
        Me.CheckBox1stra.Name = "CheckBox1stra"
        Me.CheckBox1stra.Size = New System.Drawing.Size(91, 17)
        Me.CheckBox1stra.TabIndex = 346
        Me.CheckBox1stra.Text = "Sin trabajador"
        Me.CheckBox1stra.UseVisualStyleBackColor = True
        '
        'CheckBox1Libre
        '
        Me.CheckBox1Libre.AutoSize = True
        Me.CheckBox1Libre.Location = New System.Drawing.Point(786, 99)
        Me.CheckBox1Libre.Name = "CheckBox1Libre"
        Me.CheckBox1Libre.Size = New System.Drawing.Size(156, 17)
        Me.CheckBox1Libre.TabIndex = 339
        Me.CheckBox1Libre.Text = "Inculir con horas trabajadas"
        Me.CheckBox1Libre.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.CheckBox3ptm)
        Me.Panel1.Controls.Add(Me.CheckBox2ptm)
        Me.Panel1.Location = New System.Drawing.Point(837, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(176, 54)
        Me.Panel1.TabIndex = 347
        Me.Panel1.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(17, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 345
        Me.Label4.Text = "Nombre Trabajador"
        '
        'TextBox2ptm
        '
        Me.TextBox2ptm.Location = New System.Drawing.Point(121, 85)
        Me.TextBox2ptm.Name = "TextBox2ptm"
        Me.TextBox2ptm.Size = New System.Drawing.Size(201, 20)
        Me.TextBox2ptm.TabIndex = 344
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(37, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 343
        Me.Label3.Text = "SYDANIA Trabajador"
        '
        'CheckBoxcatVPETT
        '
        Me.CheckBoxcatVPETT.AutoSize = True
        Me.CheckBoxcatVPETT.Enabled = False
        Me.CheckBoxcatVPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxcatVPETT.Location = New System.Drawing.Point(590, 133)
        Me.CheckBoxcatVPETT.Name = "CheckBoxcatVPETT"
        Me.CheckBoxcatVPETT.Size = New System.Drawing.Size(98, 16)
        Me.CheckBoxcatVPETT.TabIndex = 342
        Me.CheckBoxcatVPETT.Text = "Ignorar categorías"
        Me.CheckBoxcatVPETT.UseVisualStyleBackColor = True
        '
        'ComboBoxcatVPETTpt
        '
        Me.ComboBoxcatVPETTpt.Enabled = False
        Me.ComboBoxcatVPETTpt.FormattingEnabled = True
        Me.ComboBoxcatVPETTpt.Items.AddRange(New Object() {"Sala", "Cocina", "Pisos", "Otros"})
        Me.ComboBoxcatVPETTpt.Location = New System.Drawing.Point(478, 130)
        Me.ComboBoxcatVPETTpt.Name = "ComboBoxcatVPETTpt"
        Me.ComboBoxcatVPETTpt.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxcatVPETTpt.TabIndex = 340
        Me.ComboBoxcatVPETTpt.Text = "Sala"
        '
        'Label4pt
        '
        Me.Label4pt.AutoSize = True
        Me.Label4pt.BackColor = System.Drawing.Color.Transparent
        Me.Label4pt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4pt.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4pt.Location = New System.Drawing.Point(207, 145)
        Me.Label4pt.Name = "Label4pt"
        Me.Label4pt.Size = New System.Drawing.Size(12, 15)
        Me.Label4pt.TabIndex = 338
        Me.Label4pt.Text = "-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(157, 145)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 15)
        Me.Label5.TabIndex = 337
        Me.Label5.Text = "Hasta"
        '
        'Label3pt
        '
        Me.Label3pt.AutoSize = True
        Me.Label3pt.BackColor = System.Drawing.Color.Transparent
        Me.Label3pt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3pt.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3pt.Location = New System.Drawing.Point(69, 145)
        Me.Label3pt.Name = "Label3pt"
        Me.Label3pt.Size = New System.Drawing.Size(12, 15)
        Me.Label3pt.TabIndex = 336
        Me.Label3pt.Text = "-"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(15, 145)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 15)
        Me.Label2.TabIndex = 335
        Me.Label2.Text = "Desde"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(9, 503)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(208, 15)
        Me.Label1.TabIndex = 333
        Me.Label1.Text = "(Selecciona y al boton guardar)"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label29.Location = New System.Drawing.Point(16, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(317, 24)
        Me.Label29.TabIndex = 332
        Me.Label29.Text = "Añadir trabajador fijo/discontinuo"
        '
        'TextBox1ptm
        '
        Me.TextBox1ptm.Location = New System.Drawing.Point(121, 58)
        Me.TextBox1ptm.Name = "TextBox1ptm"
        Me.TextBox1ptm.Size = New System.Drawing.Size(57, 20)
        Me.TextBox1ptm.TabIndex = 331
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.SandyBrown
        Me.Button1.Location = New System.Drawing.Point(370, 44)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 48)
        Me.Button1.TabIndex = 352
        Me.Button1.Text = "Paso 1 misma categoría"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.SandyBrown
        Me.Button2.Enabled = False
        Me.Button2.Location = New System.Drawing.Point(478, 44)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 47)
        Me.Button2.TabIndex = 353
        Me.Button2.Text = "Paso 2 mismo grupo"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.SandyBrown
        Me.Button3.Enabled = False
        Me.Button3.Location = New System.Drawing.Point(586, 44)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 47)
        Me.Button3.TabIndex = 354
        Me.Button3.Text = "Paso 3 todas las categorías"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.SandyBrown
        Me.Button4.Enabled = False
        Me.Button4.Location = New System.Drawing.Point(694, 44)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(90, 47)
        Me.Button4.TabIndex = 355
        Me.Button4.Text = "Paso 4 nuevo fijo/discontinuo"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(366, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 24)
        Me.Label7.TabIndex = 356
        Me.Label7.Text = "BUSCAR"
        '
        'CheckBox1P4
        '
        Me.CheckBox1P4.AutoSize = True
        Me.CheckBox1P4.Enabled = False
        Me.CheckBox1P4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1P4.Location = New System.Drawing.Point(3, 5)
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
        Me.CheckBox2P4.Location = New System.Drawing.Point(108, 5)
        Me.CheckBox2P4.Name = "CheckBox2P4"
        Me.CheckBox2P4.Size = New System.Drawing.Size(84, 16)
        Me.CheckBox2P4.TabIndex = 358
        Me.CheckBox2P4.Text = "Activar paso 4"
        Me.CheckBox2P4.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.CheckBox1P4)
        Me.Panel2.Controls.Add(Me.CheckBox2P4)
        Me.Panel2.Location = New System.Drawing.Point(478, 92)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(193, 29)
        Me.Panel2.TabIndex = 359
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(370, 97)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(87, 16)
        Me.CheckBox1.TabIndex = 360
        Me.CheckBox1.Text = "Activar boton 2"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'CheckBox2IA
        '
        Me.CheckBox2IA.AutoSize = True
        Me.CheckBox2IA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2IA.Location = New System.Drawing.Point(786, 122)
        Me.CheckBox2IA.Name = "CheckBox2IA"
        Me.CheckBox2IA.Size = New System.Drawing.Size(105, 17)
        Me.CheckBox2IA.TabIndex = 387
        Me.CheckBox2IA.Text = "Ignorar actividad"
        Me.CheckBox2IA.UseVisualStyleBackColor = True
        '
        'CheckBox2vr
        '
        Me.CheckBox2vr.AutoSize = True
        Me.CheckBox2vr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2vr.Location = New System.Drawing.Point(786, 145)
        Me.CheckBox2vr.Name = "CheckBox2vr"
        Me.CheckBox2vr.Size = New System.Drawing.Size(100, 17)
        Me.CheckBox2vr.TabIndex = 388
        Me.CheckBox2vr.Text = "Ver rechazados"
        Me.CheckBox2vr.UseVisualStyleBackColor = True
        '
        'PictureBox1guatm
        '
        Me.PictureBox1guatm.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox1guatm.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1guatm.Location = New System.Drawing.Point(907, 503)
        Me.PictureBox1guatm.Name = "PictureBox1guatm"
        Me.PictureBox1guatm.Size = New System.Drawing.Size(106, 29)
        Me.PictureBox1guatm.TabIndex = 350
        Me.PictureBox1guatm.TabStop = False
        '
        'PictureBox1vp
        '
        Me.PictureBox1vp.BackgroundImage = My.Resources.Resources.BTNNEGROACT
        Me.PictureBox1vp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1vp.Location = New System.Drawing.Point(909, 72)
        Me.PictureBox1vp.Name = "PictureBox1vp"
        Me.PictureBox1vp.Size = New System.Drawing.Size(106, 29)
        Me.PictureBox1vp.TabIndex = 334
        Me.PictureBox1vp.TabStop = False
        Me.PictureBox1vp.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(54, 121)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(61, 13)
        Me.Label8.TabIndex = 394
        Me.Label8.Text = "Delegación"
        '
        'ComboBox2NPIpt
        '
        Me.ComboBox2NPIpt.FormattingEnabled = True
        Me.ComboBox2NPIpt.Items.AddRange(New Object() {"Guadalajara", "Madrid", "Malaga", "Sevilla"})
        Me.ComboBox2NPIpt.Location = New System.Drawing.Point(121, 118)
        Me.ComboBox2NPIpt.Name = "ComboBox2NPIpt"
        Me.ComboBox2NPIpt.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2NPIpt.TabIndex = 393
        Me.ComboBox2NPIpt.Text = "Madrid"
        '
        'PonTrabajadorMensual2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1027, 543)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ComboBox2NPIpt)
        Me.Controls.Add(Me.CheckBox2vr)
        Me.Controls.Add(Me.CheckBox2IA)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label7cant)
        Me.Controls.Add(Me.PictureBox1guatm)
        Me.Controls.Add(Me.DataGridViewRPNPTM)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CheckBox1stra)
        Me.Controls.Add(Me.CheckBox1Libre)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox2ptm)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CheckBoxcatVPETT)
        Me.Controls.Add(Me.ComboBoxcatVPETTpt)
        Me.Controls.Add(Me.Label4pt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3pt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1vp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.TextBox1ptm)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PonTrabajadorMensual2"
        Me.Text = "PonTrabajadorMensual2"
        CType(Me.DataGridViewRPNPTM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1guatm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1vp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label7cant As Label
    Friend WithEvents PictureBox1guatm As PictureBox
    Friend WithEvents DataGridViewRPNPTM As DataGridView
    Friend WithEvents Label6 As Label
    Friend WithEvents CheckBox3ptm As CheckBox
    Friend WithEvents CheckBox2ptm As CheckBox
    Friend WithEvents CheckBox1stra As CheckBox
    Friend WithEvents CheckBox1Libre As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox2ptm As TextBox
End Class
