Partial Class VerPeticionesPisos
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VerPeticionesPisos))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ButRepCont = New System.Windows.Forms.Button()
        Me.ListBoxempguvpp = New System.Windows.Forms.ListBox()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.Buttonturnos = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Buttonexcluir = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.CheckBoxcatVPETTp = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBoxcatVPETTp = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxguardia = New System.Windows.Forms.CheckBox()
        Me.CheckBox7conett = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPendientes = New System.Windows.Forms.CheckBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox8PP = New System.Windows.Forms.TextBox()
        Me.TextBox11PP = New System.Windows.Forms.TextBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.DateTimePicker1VPPIS = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2VPPIS = New System.Windows.Forms.DateTimePicker()
        Me.LabelCliente = New System.Windows.Forms.Label()
        Me.Panelbudvpp = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Labelselecemp = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridViewVerPetPis = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panelbudvpp.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridViewVerPetPis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.ButRepCont)
        Me.Panel2.Controls.Add(Me.ListBoxempguvpp)
        Me.Panel2.Controls.Add(Me.ListBox3)
        Me.Panel2.Controls.Add(Me.Buttonturnos)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Buttonexcluir)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.CheckBoxcatVPETTp)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.ComboBoxcatVPETTp)
        Me.Panel2.Controls.Add(Me.ComboBox3)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Controls.Add(Me.ListBox1)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.ComboBox2)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.TextBox8PP)
        Me.Panel2.Controls.Add(Me.TextBox11PP)
        Me.Panel2.Controls.Add(Me.PictureBox5)
        Me.Panel2.Controls.Add(Me.TextBox1)
        Me.Panel2.Controls.Add(Me.TextBox2)
        Me.Panel2.Controls.Add(Me.DateTimePicker1VPPIS)
        Me.Panel2.Controls.Add(Me.DateTimePicker2VPPIS)
        Me.Panel2.Controls.Add(Me.LabelCliente)
        Me.Panel2.Controls.Add(Me.Panelbudvpp)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1218, 169)
        Me.Panel2.TabIndex = 3
        '
        'ButRepCont
        '
        Me.ButRepCont.BackColor = System.Drawing.Color.Transparent
        Me.ButRepCont.BackgroundImage = My.Resources.Resources.BTNLARGOCopiarCOnt
        Me.ButRepCont.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButRepCont.FlatAppearance.BorderSize = 0
        Me.ButRepCont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButRepCont.Location = New System.Drawing.Point(859, 133)
        Me.ButRepCont.Name = "ButRepCont"
        Me.ButRepCont.Size = New System.Drawing.Size(149, 30)
        Me.ButRepCont.TabIndex = 336
        Me.ButRepCont.UseVisualStyleBackColor = False
        '
        'ListBoxempguvpp
        '
        Me.ListBoxempguvpp.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ListBoxempguvpp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxempguvpp.ForeColor = System.Drawing.Color.White
        Me.ListBoxempguvpp.FormattingEnabled = True
        Me.ListBoxempguvpp.ItemHeight = 16
        Me.ListBoxempguvpp.Location = New System.Drawing.Point(13, 9)
        Me.ListBoxempguvpp.Name = "ListBoxempguvpp"
        Me.ListBoxempguvpp.Size = New System.Drawing.Size(160, 84)
        Me.ListBoxempguvpp.TabIndex = 335
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.Location = New System.Drawing.Point(224, 81)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(190, 82)
        Me.ListBox3.TabIndex = 266
        Me.ListBox3.Visible = False
        '
        'Buttonturnos
        '
        Me.Buttonturnos.BackColor = System.Drawing.Color.Transparent
        Me.Buttonturnos.BackgroundImage = My.Resources.Resources.BTNNEGROturnos
        Me.Buttonturnos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonturnos.FlatAppearance.BorderSize = 0
        Me.Buttonturnos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonturnos.Location = New System.Drawing.Point(774, 24)
        Me.Buttonturnos.Name = "Buttonturnos"
        Me.Buttonturnos.Size = New System.Drawing.Size(64, 26)
        Me.Buttonturnos.TabIndex = 334
        Me.Buttonturnos.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Transparent
        Me.Button3.BackgroundImage = My.Resources.Resources.BTNLARGOmff
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Location = New System.Drawing.Point(1014, 104)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(175, 25)
        Me.Button3.TabIndex = 333
        Me.Button3.UseVisualStyleBackColor = False
        Me.Button3.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(650, 13)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 35)
        Me.Button1.TabIndex = 84
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Buttonexcluir
        '
        Me.Buttonexcluir.BackColor = System.Drawing.Color.Transparent
        Me.Buttonexcluir.BackgroundImage = My.Resources.Resources.BTNLARGOexl
        Me.Buttonexcluir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonexcluir.FlatAppearance.BorderSize = 0
        Me.Buttonexcluir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonexcluir.Location = New System.Drawing.Point(857, 104)
        Me.Buttonexcluir.Name = "Buttonexcluir"
        Me.Buttonexcluir.Size = New System.Drawing.Size(151, 27)
        Me.Buttonexcluir.TabIndex = 332
        Me.Buttonexcluir.UseVisualStyleBackColor = False
        Me.Buttonexcluir.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(10, 104)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(113, 13)
        Me.Label21.TabIndex = 330
        Me.Label21.Text = "Búsqueda instantánea"
        '
        'CheckBoxcatVPETTp
        '
        Me.CheckBoxcatVPETTp.AutoSize = True
        Me.CheckBoxcatVPETTp.Checked = True
        Me.CheckBoxcatVPETTp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxcatVPETTp.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxcatVPETTp.Location = New System.Drawing.Point(367, 44)
        Me.CheckBoxcatVPETTp.Name = "CheckBoxcatVPETTp"
        Me.CheckBoxcatVPETTp.Size = New System.Drawing.Size(98, 16)
        Me.CheckBoxcatVPETTp.TabIndex = 318
        Me.CheckBoxcatVPETTp.Text = "Ignorar categorías"
        Me.CheckBoxcatVPETTp.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(358, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 317
        Me.Label3.Text = "Categorías"
        '
        'ComboBoxcatVPETTp
        '
        Me.ComboBoxcatVPETTp.FormattingEnabled = True
        Me.ComboBoxcatVPETTp.Items.AddRange(New Object() {"Sala", "Cocina", "Pisos", "Otros"})
        Me.ComboBoxcatVPETTp.Location = New System.Drawing.Point(361, 21)
        Me.ComboBoxcatVPETTp.Name = "ComboBoxcatVPETTp"
        Me.ComboBoxcatVPETTp.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxcatVPETTp.TabIndex = 316
        Me.ComboBoxcatVPETTp.Text = "Pisos"
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(420, 61)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(205, 21)
        Me.ComboBox3.TabIndex = 293
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(487, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 294
        Me.Label5.Text = "Subcliente"
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.CheckBox1)
        Me.Panel6.Controls.Add(Me.CheckBoxguardia)
        Me.Panel6.Controls.Add(Me.CheckBox7conett)
        Me.Panel6.Controls.Add(Me.CheckBox3)
        Me.Panel6.Controls.Add(Me.CheckBoxPendientes)
        Me.Panel6.Location = New System.Drawing.Point(854, 9)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(187, 90)
        Me.Panel6.TabIndex = 262
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(3, 36)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(127, 17)
        Me.CheckBox1.TabIndex = 267
        Me.CheckBox1.Text = "Ver solo los contratos"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBoxguardia
        '
        Me.CheckBoxguardia.AutoSize = True
        Me.CheckBoxguardia.Location = New System.Drawing.Point(3, 53)
        Me.CheckBoxguardia.Name = "CheckBoxguardia"
        Me.CheckBoxguardia.Size = New System.Drawing.Size(63, 17)
        Me.CheckBoxguardia.TabIndex = 265
        Me.CheckBoxguardia.Text = "Guardia"
        Me.CheckBoxguardia.UseVisualStyleBackColor = True
        '
        'CheckBox7conett
        '
        Me.CheckBox7conett.AutoSize = True
        Me.CheckBox7conett.Checked = True
        Me.CheckBox7conett.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox7conett.Location = New System.Drawing.Point(3, 70)
        Me.CheckBox7conett.Name = "CheckBox7conett"
        Me.CheckBox7conett.Size = New System.Drawing.Size(159, 17)
        Me.CheckBox7conett.TabIndex = 266
        Me.CheckBox7conett.Text = "Añadir ETT (Solo un cliente)"
        Me.CheckBox7conett.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(3, 2)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(134, 17)
        Me.CheckBox3.TabIndex = 75
        Me.CheckBox3.Text = "Ver solo las presencias"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBoxPendientes
        '
        Me.CheckBoxPendientes.AutoSize = True
        Me.CheckBoxPendientes.Location = New System.Drawing.Point(3, 19)
        Me.CheckBoxPendientes.Name = "CheckBoxPendientes"
        Me.CheckBoxPendientes.Size = New System.Drawing.Size(173, 17)
        Me.CheckBoxPendientes.TabIndex = 73
        Me.CheckBoxPendientes.Text = "Ver solo presencias pendientes"
        Me.CheckBoxPendientes.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(676, 81)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(168, 82)
        Me.ListBox1.TabIndex = 331
        Me.ListBox1.Visible = False
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Location = New System.Drawing.Point(1059, 9)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(124, 89)
        Me.Panel4.TabIndex = 261
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 35)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 15)
        Me.Label16.TabIndex = 107
        Me.Label16.Text = "Sin Confirmar"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(3, 2)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(39, 15)
        Me.Label12.TabIndex = 99
        Me.Label12.Text = "Totales"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(87, -1)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(12, 15)
        Me.Label11.TabIndex = 100
        Me.Label11.Text = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(3, 17)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(66, 15)
        Me.Label14.TabIndex = 101
        Me.Label14.Text = "Confirmadas"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(87, 17)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(12, 15)
        Me.Label13.TabIndex = 102
        Me.Label13.Text = "0"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(87, 35)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(12, 15)
        Me.Label15.TabIndex = 105
        Me.Label15.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(246, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 256
        Me.Label10.Text = "Delegación"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(249, 21)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2.TabIndex = 252
        Me.ComboBox2.Text = "Madrid"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(173, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 13)
        Me.Label17.TabIndex = 253
        Me.Label17.Text = "Empresa"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(673, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 246
        Me.Label4.Text = "Trabajador"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(221, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 241
        Me.Label2.Text = "Cliente"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(559, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 240
        Me.Label9.Text = "Hasta"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(471, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 239
        Me.Label6.Text = "Desde"
        '
        'TextBox8PP
        '
        Me.TextBox8PP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8PP.Location = New System.Drawing.Point(225, 61)
        Me.TextBox8PP.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8PP.Name = "TextBox8PP"
        Me.TextBox8PP.Size = New System.Drawing.Size(190, 20)
        Me.TextBox8PP.TabIndex = 238
        '
        'TextBox11PP
        '
        Me.TextBox11PP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11PP.Location = New System.Drawing.Point(186, 61)
        Me.TextBox11PP.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11PP.Name = "TextBox11PP"
        Me.TextBox11PP.Size = New System.Drawing.Size(38, 20)
        Me.TextBox11PP.TabIndex = 237
        '
        'PictureBox5
        '
        Me.PictureBox5.BackgroundImage = My.Resources.Resources.int2
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox5.Location = New System.Drawing.Point(814, -2)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(24, 22)
        Me.PictureBox5.TabIndex = 148
        Me.PictureBox5.TabStop = False
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(631, 62)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(44, 20)
        Me.TextBox1.TabIndex = 93
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(676, 62)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(168, 20)
        Me.TextBox2.TabIndex = 94
        '
        'DateTimePicker1VPPIS
        '
        Me.DateTimePicker1VPPIS.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1VPPIS.Location = New System.Drawing.Point(474, 21)
        Me.DateTimePicker1VPPIS.Name = "DateTimePicker1VPPIS"
        Me.DateTimePicker1VPPIS.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1VPPIS.TabIndex = 68
        '
        'DateTimePicker2VPPIS
        '
        Me.DateTimePicker2VPPIS.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2VPPIS.Location = New System.Drawing.Point(562, 21)
        Me.DateTimePicker2VPPIS.Name = "DateTimePicker2VPPIS"
        Me.DateTimePicker2VPPIS.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker2VPPIS.TabIndex = 69
        '
        'LabelCliente
        '
        Me.LabelCliente.AutoSize = True
        Me.LabelCliente.Location = New System.Drawing.Point(222, 65)
        Me.LabelCliente.Name = "LabelCliente"
        Me.LabelCliente.Size = New System.Drawing.Size(39, 13)
        Me.LabelCliente.TabIndex = 264
        Me.LabelCliente.Text = "Label5"
        '
        'Panelbudvpp
        '
        Me.Panelbudvpp.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Panelbudvpp.Controls.Add(Me.Button2)
        Me.Panelbudvpp.Controls.Add(Me.TextBox6)
        Me.Panelbudvpp.Controls.Add(Me.TextBox3)
        Me.Panelbudvpp.Controls.Add(Me.TextBox4)
        Me.Panelbudvpp.Controls.Add(Me.Label20)
        Me.Panelbudvpp.Controls.Add(Me.TextBox5)
        Me.Panelbudvpp.Controls.Add(Me.TextBox7)
        Me.Panelbudvpp.Controls.Add(Me.Label7)
        Me.Panelbudvpp.Controls.Add(Me.Label19)
        Me.Panelbudvpp.Controls.Add(Me.Label8)
        Me.Panelbudvpp.Controls.Add(Me.Label18)
        Me.Panelbudvpp.Location = New System.Drawing.Point(13, 119)
        Me.Panelbudvpp.Name = "Panelbudvpp"
        Me.Panelbudvpp.Size = New System.Drawing.Size(677, 50)
        Me.Panelbudvpp.TabIndex = 329
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(582, 17)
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
        Me.Label20.ForeColor = System.Drawing.Color.White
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
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(134, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 13)
        Me.Label7.TabIndex = 323
        Me.Label7.Text = "Departamento"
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
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(4, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 13)
        Me.Label8.TabIndex = 324
        Me.Label8.Text = "Cliente"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(378, 5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(24, 13)
        Me.Label18.TabIndex = 325
        Me.Label18.Text = "SYDANIA"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1205, 169)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 437)
        Me.Panel5.TabIndex = 122
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 169)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 437)
        Me.Panel3.TabIndex = 121
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Labelselecemp)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 571)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1192, 35)
        Me.Panel1.TabIndex = 247
        '
        'Labelselecemp
        '
        Me.Labelselecemp.AutoSize = True
        Me.Labelselecemp.BackColor = System.Drawing.Color.Transparent
        Me.Labelselecemp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelselecemp.ForeColor = System.Drawing.Color.White
        Me.Labelselecemp.Location = New System.Drawing.Point(706, 9)
        Me.Labelselecemp.Name = "Labelselecemp"
        Me.Labelselecemp.Size = New System.Drawing.Size(11, 15)
        Me.Labelselecemp.TabIndex = 336
        Me.Labelselecemp.Text = "-"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.BackgroundImage = My.Resources.Resources.BTNLARGOau
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(442, 1)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(192, 32)
        Me.Button4.TabIndex = 335
        Me.Button4.UseVisualStyleBackColor = False
        Me.Button4.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(373, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Ver peticiones de habitaciones"
        '
        'DataGridViewVerPetPis
        '
        Me.DataGridViewVerPetPis.AllowUserToAddRows = False
        Me.DataGridViewVerPetPis.AllowUserToDeleteRows = False
        Me.DataGridViewVerPetPis.AllowUserToOrderColumns = True
        Me.DataGridViewVerPetPis.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewVerPetPis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewVerPetPis.EnableHeadersVisualStyles = False
        Me.DataGridViewVerPetPis.Location = New System.Drawing.Point(13, 169)
        Me.DataGridViewVerPetPis.Name = "DataGridViewVerPetPis"
        Me.DataGridViewVerPetPis.RowHeadersWidth = 25
        Me.DataGridViewVerPetPis.Size = New System.Drawing.Size(1192, 402)
        Me.DataGridViewVerPetPis.TabIndex = 268
        '
        'VerPeticionesPisos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1218, 606)
        Me.Controls.Add(Me.DataGridViewVerPetPis)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "VerPeticionesPisos"
        Me.Text = "Ver Peticiones"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panelbudvpp.ResumeLayout(False)
        Me.Panelbudvpp.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridViewVerPetPis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Buttonturnos As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxcatVPETTp As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxcatVPETTp As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox7conett As System.Windows.Forms.CheckBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelCliente As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
