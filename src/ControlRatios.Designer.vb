Partial Class ControlRatios
    Inherits System.Windows.Forms.Form

    'NOTE: the following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlRatios))
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePickerratios = New System.Windows.Forms.DateTimePicker()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBoxguardia = New System.Windows.Forms.CheckBox()
        Me.ListBoxempguvvr = New System.Windows.Forms.ListBox()
        Me.CheckBoxSinCli = New System.Windows.Forms.CheckBox()
        Me.Labeltotprod = New System.Windows.Forms.Label()
        Me.Labeltotcontra = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ListBox3VPETTr = New System.Windows.Forms.ListBox()
        Me.ListBoxrat = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxTTIrt = New System.Windows.Forms.TextBox()
        Me.TextBoxtrabrt = New System.Windows.Forms.TextBox()
        Me.CheckBoxdesagup = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTimePickerratios2 = New System.Windows.Forms.DateTimePicker()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PictureBox2CUPIS = New System.Windows.Forms.PictureBox()
        Me.Labelcentr = New System.Windows.Forms.Label()
        Me.ComboBoxcentrat = New System.Windows.Forms.ComboBox()
        Me.TextBox8VPETTr = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox11VPETTr = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1u = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button2u = New System.Windows.Forms.Button()
        Me.TextBoxbtrau = New System.Windows.Forms.TextBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.TextBoxbttiu = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.DataGridViewratios = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox2CUPIS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.DataGridViewratios, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 151)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 339)
        Me.Panel3.TabIndex = 285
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
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(329, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 239
        Me.Label6.Text = "Desde"
        '
        'DateTimePickerratios
        '
        Me.DateTimePickerratios.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerratios.Location = New System.Drawing.Point(332, 22)
        Me.DateTimePickerratios.Name = "DateTimePickerratios"
        Me.DateTimePickerratios.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickerratios.TabIndex = 68
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1233, 151)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 339)
        Me.Panel5.TabIndex = 286
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 490)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1246, 10)
        Me.Panel1.TabIndex = 287
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.CheckBoxguardia)
        Me.Panel2.Controls.Add(Me.ListBoxempguvvr)
        Me.Panel2.Controls.Add(Me.CheckBoxSinCli)
        Me.Panel2.Controls.Add(Me.Labeltotprod)
        Me.Panel2.Controls.Add(Me.Labeltotcontra)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.ListBox3VPETTr)
        Me.Panel2.Controls.Add(Me.ListBoxrat)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.TextBoxTTIrt)
        Me.Panel2.Controls.Add(Me.TextBoxtrabrt)
        Me.Panel2.Controls.Add(Me.CheckBoxdesagup)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.DateTimePickerratios2)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Labelcentr)
        Me.Panel2.Controls.Add(Me.ComboBoxcentrat)
        Me.Panel2.Controls.Add(Me.TextBox8VPETTr)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.TextBox11VPETTr)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Button1u)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.DateTimePickerratios)
        Me.Panel2.Controls.Add(Me.Panel7)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1246, 151)
        Me.Panel2.TabIndex = 284
        '
        'CheckBoxguardia
        '
        Me.CheckBoxguardia.AutoSize = True
        Me.CheckBoxguardia.Location = New System.Drawing.Point(15, 122)
        Me.CheckBoxguardia.Name = "CheckBoxguardia"
        Me.CheckBoxguardia.Size = New System.Drawing.Size(63, 17)
        Me.CheckBoxguardia.TabIndex = 436
        Me.CheckBoxguardia.Text = "Guardia"
        Me.CheckBoxguardia.UseVisualStyleBackColor = True
        '
        'ListBoxempguvvr
        '
        Me.ListBoxempguvvr.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ListBoxempguvvr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxempguvvr.ForeColor = System.Drawing.Color.White
        Me.ListBoxempguvvr.FormattingEnabled = True
        Me.ListBoxempguvvr.ItemHeight = 16
        Me.ListBoxempguvvr.Location = New System.Drawing.Point(13, 25)
        Me.ListBoxempguvvr.Name = "ListBoxempguvvr"
        Me.ListBoxempguvvr.Size = New System.Drawing.Size(175, 84)
        Me.ListBoxempguvvr.TabIndex = 368
        '
        'CheckBoxSinCli
        '
        Me.CheckBoxSinCli.AutoSize = True
        Me.CheckBoxSinCli.Location = New System.Drawing.Point(730, 20)
        Me.CheckBoxSinCli.Name = "CheckBoxSinCli"
        Me.CheckBoxSinCli.Size = New System.Drawing.Size(75, 17)
        Me.CheckBoxSinCli.TabIndex = 367
        Me.CheckBoxSinCli.Text = "Sin cliente"
        Me.CheckBoxSinCli.UseVisualStyleBackColor = True
        Me.CheckBoxSinCli.Visible = False
        '
        'Labeltotprod
        '
        Me.Labeltotprod.AutoSize = True
        Me.Labeltotprod.BackColor = System.Drawing.Color.Transparent
        Me.Labeltotprod.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labeltotprod.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labeltotprod.Location = New System.Drawing.Point(1112, 122)
        Me.Labeltotprod.Name = "Labeltotprod"
        Me.Labeltotprod.Size = New System.Drawing.Size(19, 19)
        Me.Labeltotprod.TabIndex = 366
        Me.Labeltotprod.Text = "0"
        '
        'Labeltotcontra
        '
        Me.Labeltotcontra.AutoSize = True
        Me.Labeltotcontra.BackColor = System.Drawing.Color.Transparent
        Me.Labeltotcontra.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labeltotcontra.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labeltotcontra.Location = New System.Drawing.Point(1060, 122)
        Me.Labeltotcontra.Name = "Labeltotcontra"
        Me.Labeltotcontra.Size = New System.Drawing.Size(19, 19)
        Me.Labeltotcontra.TabIndex = 364
        Me.Labeltotcontra.Text = "0"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1004, 67)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 362
        Me.Button1.Text = "Limpiar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ListBox3VPETTr
        '
        Me.ListBox3VPETTr.FormattingEnabled = True
        Me.ListBox3VPETTr.Location = New System.Drawing.Point(260, 79)
        Me.ListBox3VPETTr.Name = "ListBox3VPETTr"
        Me.ListBox3VPETTr.Size = New System.Drawing.Size(230, 69)
        Me.ListBox3VPETTr.TabIndex = 350
        Me.ListBox3VPETTr.Visible = False
        '
        'ListBoxrat
        '
        Me.ListBoxrat.FormattingEnabled = True
        Me.ListBoxrat.Location = New System.Drawing.Point(545, 79)
        Me.ListBoxrat.Name = "ListBoxrat"
        Me.ListBoxrat.Size = New System.Drawing.Size(205, 69)
        Me.ListBoxrat.TabIndex = 361
        Me.ListBoxrat.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(542, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 360
        Me.Label4.Text = "Trabajador"
        '
        'TextBoxTTIrt
        '
        Me.TextBoxTTIrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxTTIrt.Location = New System.Drawing.Point(500, 60)
        Me.TextBoxTTIrt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxTTIrt.Name = "TextBoxTTIrt"
        Me.TextBoxTTIrt.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxTTIrt.TabIndex = 358
        '
        'TextBoxtrabrt
        '
        Me.TextBoxtrabrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxtrabrt.Location = New System.Drawing.Point(545, 60)
        Me.TextBoxtrabrt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxtrabrt.Name = "TextBoxtrabrt"
        Me.TextBoxtrabrt.Size = New System.Drawing.Size(205, 20)
        Me.TextBoxtrabrt.TabIndex = 359
        '
        'CheckBoxdesagup
        '
        Me.CheckBoxdesagup.AutoSize = True
        Me.CheckBoxdesagup.Location = New System.Drawing.Point(508, 23)
        Me.CheckBoxdesagup.Name = "CheckBoxdesagup"
        Me.CheckBoxdesagup.Size = New System.Drawing.Size(81, 17)
        Me.CheckBoxdesagup.TabIndex = 357
        Me.CheckBoxdesagup.Text = "Desagrupar"
        Me.CheckBoxdesagup.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(417, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 356
        Me.Label2.Text = "Hasta"
        '
        'DateTimePickerratios2
        '
        Me.DateTimePickerratios2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerratios2.Location = New System.Drawing.Point(420, 22)
        Me.DateTimePickerratios2.Name = "DateTimePickerratios2"
        Me.DateTimePickerratios2.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickerratios2.TabIndex = 355
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.PictureBox2CUPIS)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1177, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(69, 151)
        Me.Panel4.TabIndex = 353
        '
        'PictureBox2CUPIS
        '
        Me.PictureBox2CUPIS.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox2CUPIS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2CUPIS.Location = New System.Drawing.Point(6, 93)
        Me.PictureBox2CUPIS.Name = "PictureBox2CUPIS"
        Me.PictureBox2CUPIS.Size = New System.Drawing.Size(51, 48)
        Me.PictureBox2CUPIS.TabIndex = 351
        Me.PictureBox2CUPIS.TabStop = False
        '
        'Labelcentr
        '
        Me.Labelcentr.AutoSize = True
        Me.Labelcentr.ForeColor = System.Drawing.Color.Black
        Me.Labelcentr.Location = New System.Drawing.Point(217, 5)
        Me.Labelcentr.Name = "Labelcentr"
        Me.Labelcentr.Size = New System.Drawing.Size(61, 13)
        Me.Labelcentr.TabIndex = 352
        Me.Labelcentr.Text = "Delegación"
        '
        'ComboBoxcentrat
        '
        Me.ComboBoxcentrat.FormattingEnabled = True
        Me.ComboBoxcentrat.Items.AddRange(New Object() {"Guadalajara", "Madrid", "Malaga", "Sevilla"})
        Me.ComboBoxcentrat.Location = New System.Drawing.Point(220, 21)
        Me.ComboBoxcentrat.Name = "ComboBoxcentrat"
        Me.ComboBoxcentrat.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxcentrat.TabIndex = 351
        Me.ComboBoxcentrat.Text = "Madrid"
        '
        'TextBox8VPETTr
        '
        Me.TextBox8VPETTr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8VPETTr.Location = New System.Drawing.Point(260, 60)
        Me.TextBox8VPETTr.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VPETTr.Name = "TextBox8VPETTr"
        Me.TextBox8VPETTr.Size = New System.Drawing.Size(230, 20)
        Me.TextBox8VPETTr.TabIndex = 349
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(221, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 346
        Me.Label5.Text = "Cliente"
        '
        'TextBox11VPETTr
        '
        Me.TextBox11VPETTr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11VPETTr.Location = New System.Drawing.Point(221, 60)
        Me.TextBox11VPETTr.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VPETTr.Name = "TextBox11VPETTr"
        Me.TextBox11VPETTr.Size = New System.Drawing.Size(39, 20)
        Me.TextBox11VPETTr.TabIndex = 345
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(766, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(208, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Control de ratios"
        '
        'Button1u
        '
        Me.Button1u.BackColor = System.Drawing.Color.Transparent
        Me.Button1u.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1u.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1u.FlatAppearance.BorderSize = 0
        Me.Button1u.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1u.Location = New System.Drawing.Point(624, 10)
        Me.Button1u.Name = "Button1u"
        Me.Button1u.Size = New System.Drawing.Size(100, 35)
        Me.Button1u.TabIndex = 84
        Me.Button1u.UseVisualStyleBackColor = False
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Panel7.Controls.Add(Me.Button2u)
        Me.Panel7.Controls.Add(Me.TextBoxbtrau)
        Me.Panel7.Controls.Add(Me.ListBox2)
        Me.Panel7.Controls.Add(Me.TextBoxbttiu)
        Me.Panel7.Controls.Add(Me.Label19)
        Me.Panel7.Controls.Add(Me.Label18)
        Me.Panel7.Location = New System.Drawing.Point(848, 6)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(323, 43)
        Me.Panel7.TabIndex = 354
        Me.Panel7.Visible = False
        '
        'Button2u
        '
        Me.Button2u.Location = New System.Drawing.Point(237, 16)
        Me.Button2u.Name = "Button2u"
        Me.Button2u.Size = New System.Drawing.Size(75, 23)
        Me.Button2u.TabIndex = 329
        Me.Button2u.Text = "Limpiar"
        Me.Button2u.UseVisualStyleBackColor = True
        '
        'TextBoxbtrau
        '
        Me.TextBoxbtrau.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxbtrau.Location = New System.Drawing.Point(83, 19)
        Me.TextBoxbtrau.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxbtrau.Name = "TextBoxbtrau"
        Me.TextBoxbtrau.Size = New System.Drawing.Size(148, 20)
        Me.TextBoxbtrau.TabIndex = 322
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(568, -29)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(205, 82)
        Me.ListBox2.TabIndex = 331
        Me.ListBox2.Visible = False
        '
        'TextBoxbttiu
        '
        Me.TextBoxbttiu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxbttiu.Location = New System.Drawing.Point(25, 19)
        Me.TextBoxbttiu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxbttiu.Name = "TextBoxbttiu"
        Me.TextBoxbttiu.Size = New System.Drawing.Size(52, 20)
        Me.TextBoxbttiu.TabIndex = 321
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(80, 5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(58, 13)
        Me.Label19.TabIndex = 326
        Me.Label19.Text = "Trabajador"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(22, 5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(24, 13)
        Me.Label18.TabIndex = 325
        Me.Label18.Text = "SYDANIA"
        '
        'DataGridViewratios
        '
        Me.DataGridViewratios.AllowUserToAddRows = False
        Me.DataGridViewratios.AllowUserToDeleteRows = False
        Me.DataGridViewratios.AllowUserToOrderColumns = True
        Me.DataGridViewratios.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewratios.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewratios.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewratios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewratios.EnableHeadersVisualStyles = False
        Me.DataGridViewratios.Location = New System.Drawing.Point(13, 151)
        Me.DataGridViewratios.Name = "DataGridViewratios"
        Me.DataGridViewratios.RowHeadersWidth = 25
        Me.DataGridViewratios.Size = New System.Drawing.Size(1220, 339)
        Me.DataGridViewratios.TabIndex = 289
        '
        'ControlRatios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1246, 500)
        Me.Controls.Add(Me.DataGridViewratios)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ControlRatios"
        Me.Text = "ControlRatios"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        CType(Me.PictureBox2CUPIS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.DataGridViewratios, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button1u As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerratios As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBox3VPETTr As System.Windows.Forms.ListBox
    Friend WithEvents TextBox8VPETTr As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox11VPETTr As System.Windows.Forms.TextBox
End Class
