Partial Class ControlEntregas
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlEntregas))
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxsobsu = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.PictureBox2expy = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DateTimePickerENTUNIF = New System.Windows.Forms.DateTimePicker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DataGridViewLisUnfd = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TextBoxtxtmarca = New System.Windows.Forms.TextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxeuprecio = New System.Windows.Forms.TextBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBoxufcant = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.ComboBoxuftalla = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.ComboBoxufsexo = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.ComboBoxgtprenda = New System.Windows.Forms.ComboBox()
        Me.DataGridViewverdisp = New System.Windows.Forms.DataGridView()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.DataGridViewentu = New System.Windows.Forms.DataGridView()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.CheckBoxSegManoE = New System.Windows.Forms.CheckBox()
        Me.CheckBoxnuevoE = New System.Windows.Forms.CheckBox()
        Me.Panel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewLisUnfd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewverdisp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.DataGridViewentu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1402, 48)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 739)
        Me.Panel5.TabIndex = 283
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 48)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 739)
        Me.Panel3.TabIndex = 282
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(90, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 21)
        Me.Label5.TabIndex = 291
        Me.Label5.Text = "Observación"
        '
        'TextBoxsobsu
        '
        Me.TextBoxsobsu.Location = New System.Drawing.Point(94, 90)
        Me.TextBoxsobsu.Name = "TextBoxsobsu"
        Me.TextBoxsobsu.Size = New System.Drawing.Size(334, 20)
        Me.TextBoxsobsu.TabIndex = 6
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1415, 48)
        Me.Panel2.TabIndex = 281
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNNEGROACT
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(258, 7)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(121, 35)
        Me.Button1.TabIndex = 343
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Button5)
        Me.Panel6.Controls.Add(Me.PictureBox2expy)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(1253, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(162, 48)
        Me.Panel6.TabIndex = 342
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Transparent
        Me.Button5.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNrojoELIMINAR
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Location = New System.Drawing.Point(12, 10)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(100, 35)
        Me.Button5.TabIndex = 342
        Me.Button5.UseVisualStyleBackColor = False
        '
        'PictureBox2expy
        '
        Me.PictureBox2expy.BackgroundImage = Global.BelteLio.My.Resources.Resources.excel1
        Me.PictureBox2expy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2expy.Location = New System.Drawing.Point(118, 13)
        Me.PictureBox2expy.Name = "PictureBox2expy"
        Me.PictureBox2expy.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2expy.TabIndex = 285
        Me.PictureBox2expy.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(8, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(244, 29)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Control de entregas"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(6, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 21)
        Me.Label3.TabIndex = 332
        Me.Label3.Text = "Fecha"
        '
        'DateTimePickerENTUNIF
        '
        Me.DateTimePickerENTUNIF.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerENTUNIF.Location = New System.Drawing.Point(6, 90)
        Me.DateTimePickerENTUNIF.Name = "DateTimePickerENTUNIF"
        Me.DateTimePickerENTUNIF.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickerENTUNIF.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 787)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1415, 10)
        Me.Panel1.TabIndex = 284
        '
        'DataGridViewLisUnfd
        '
        Me.DataGridViewLisUnfd.AllowUserToAddRows = False
        Me.DataGridViewLisUnfd.AllowUserToDeleteRows = False
        Me.DataGridViewLisUnfd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewLisUnfd.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGridViewLisUnfd.EnableHeadersVisualStyles = False
        Me.DataGridViewLisUnfd.Location = New System.Drawing.Point(13, 48)
        Me.DataGridViewLisUnfd.Name = "DataGridViewLisUnfd"
        Me.DataGridViewLisUnfd.ReadOnly = True
        Me.DataGridViewLisUnfd.RowHeadersWidth = 25
        Me.DataGridViewLisUnfd.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewLisUnfd.Size = New System.Drawing.Size(1389, 259)
        Me.DataGridViewLisUnfd.TabIndex = 287
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Controls.Add(Me.Panel9)
        Me.Panel4.Controls.Add(Me.TextBoxtxtmarca)
        Me.Panel4.Controls.Add(Me.Button4)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.TextBoxeuprecio)
        Me.Panel4.Controls.Add(Me.Panel8)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.DateTimePickerENTUNIF)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.TextBoxsobsu)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label39)
        Me.Panel4.Controls.Add(Me.TextBoxufcant)
        Me.Panel4.Controls.Add(Me.Label38)
        Me.Panel4.Controls.Add(Me.ComboBoxuftalla)
        Me.Panel4.Controls.Add(Me.Label37)
        Me.Panel4.Controls.Add(Me.ComboBoxufsexo)
        Me.Panel4.Controls.Add(Me.Label36)
        Me.Panel4.Controls.Add(Me.ComboBoxgtprenda)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(13, 307)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1389, 145)
        Me.Panel4.TabIndex = 288
        '
        'TextBoxtxtmarca
        '
        Me.TextBoxtxtmarca.Enabled = False
        Me.TextBoxtxtmarca.Location = New System.Drawing.Point(459, 31)
        Me.TextBoxtxtmarca.Name = "TextBoxtxtmarca"
        Me.TextBoxtxtmarca.Size = New System.Drawing.Size(151, 20)
        Me.TextBoxtxtmarca.TabIndex = 370
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNLARGOdisp
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(667, 23)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(176, 35)
        Me.Button4.TabIndex = 287
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(433, 69)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 19)
        Me.Label7.TabIndex = 369
        Me.Label7.Text = "Precio"
        '
        'TextBoxeuprecio
        '
        Me.TextBoxeuprecio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxeuprecio.Location = New System.Drawing.Point(435, 90)
        Me.TextBoxeuprecio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxeuprecio.Name = "TextBoxeuprecio"
        Me.TextBoxeuprecio.Size = New System.Drawing.Size(57, 20)
        Me.TextBoxeuprecio.TabIndex = 368
        Me.TextBoxeuprecio.Text = "0"
        Me.TextBoxeuprecio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.PictureBox1)
        Me.Panel8.Controls.Add(Me.Button3)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel8.Location = New System.Drawing.Point(1237, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(152, 145)
        Me.Panel8.TabIndex = 367
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = Global.BelteLio.My.Resources.Resources.excel1
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(109, 107)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 341
        Me.PictureBox1.TabStop = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Transparent
        Me.Button3.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNrojoELIMINAR
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Location = New System.Drawing.Point(3, 107)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 35)
        Me.Button3.TabIndex = 341
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(638, 122)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(215, 19)
        Me.Label6.TabIndex = 365
        Me.Label6.Text = "Entregado en el día de hoy"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(6, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 19)
        Me.Label4.TabIndex = 364
        Me.Label4.Text = "Diponibilidad"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(455, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 19)
        Me.Label2.TabIndex = 363
        Me.Label2.Text = "Marca"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label39.Location = New System.Drawing.Point(614, 10)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(47, 19)
        Me.Label39.TabIndex = 361
        Me.Label39.Text = "Cant"
        '
        'TextBoxufcant
        '
        Me.TextBoxufcant.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxufcant.Location = New System.Drawing.Point(616, 31)
        Me.TextBoxufcant.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxufcant.Name = "TextBoxufcant"
        Me.TextBoxufcant.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxufcant.TabIndex = 360
        Me.TextBoxufcant.Text = "1"
        Me.TextBoxufcant.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label38.Location = New System.Drawing.Point(389, 11)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(46, 19)
        Me.Label38.TabIndex = 359
        Me.Label38.Text = "Talla"
        '
        'ComboBoxuftalla
        '
        Me.ComboBoxuftalla.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxuftalla.FormattingEnabled = True
        Me.ComboBoxuftalla.Location = New System.Drawing.Point(393, 31)
        Me.ComboBoxuftalla.Name = "ComboBoxuftalla"
        Me.ComboBoxuftalla.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxuftalla.Sorted = True
        Me.ComboBoxuftalla.TabIndex = 358
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label37.Location = New System.Drawing.Point(287, 11)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(46, 19)
        Me.Label37.TabIndex = 357
        Me.Label37.Text = "Sexo"
        '
        'ComboBoxufsexo
        '
        Me.ComboBoxufsexo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxufsexo.FormattingEnabled = True
        Me.ComboBoxufsexo.Items.AddRange(New Object() {"FEMENINO", "MASCULINO"})
        Me.ComboBoxufsexo.Location = New System.Drawing.Point(291, 31)
        Me.ComboBoxufsexo.Name = "ComboBoxufsexo"
        Me.ComboBoxufsexo.Size = New System.Drawing.Size(96, 21)
        Me.ComboBoxufsexo.Sorted = True
        Me.ComboBoxufsexo.TabIndex = 356
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label36.Location = New System.Drawing.Point(2, 11)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(64, 19)
        Me.Label36.TabIndex = 355
        Me.Label36.Text = "Prenda"
        '
        'ComboBoxgtprenda
        '
        Me.ComboBoxgtprenda.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxgtprenda.FormattingEnabled = True
        Me.ComboBoxgtprenda.Items.AddRange(New Object() {"ALDETALLE", "ETT", "OUTSOURCING", "RIARYS"})
        Me.ComboBoxgtprenda.Location = New System.Drawing.Point(6, 31)
        Me.ComboBoxgtprenda.Name = "ComboBoxgtprenda"
        Me.ComboBoxgtprenda.Size = New System.Drawing.Size(279, 21)
        Me.ComboBoxgtprenda.Sorted = True
        Me.ComboBoxgtprenda.TabIndex = 354
        '
        'DataGridViewverdisp
        '
        Me.DataGridViewverdisp.AllowUserToAddRows = False
        Me.DataGridViewverdisp.AllowUserToDeleteRows = False
        Me.DataGridViewverdisp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewverdisp.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridViewverdisp.EnableHeadersVisualStyles = False
        Me.DataGridViewverdisp.Location = New System.Drawing.Point(13, 452)
        Me.DataGridViewverdisp.Name = "DataGridViewverdisp"
        Me.DataGridViewverdisp.ReadOnly = True
        Me.DataGridViewverdisp.RowHeadersWidth = 25
        Me.DataGridViewverdisp.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewverdisp.Size = New System.Drawing.Size(527, 335)
        Me.DataGridViewverdisp.TabIndex = 290
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel7.Controls.Add(Me.Label9)
        Me.Panel7.Controls.Add(Me.Label8)
        Me.Panel7.Controls.Add(Me.Button2)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel7.Location = New System.Drawing.Point(540, 452)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(115, 335)
        Me.Panel7.TabIndex = 291
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Museo Sans 900", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label9.Location = New System.Drawing.Point(3, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(114, 13)
        Me.Label9.TabIndex = 372
        Me.Label9.Text = "al movil para firmar"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Museo Sans 900", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label8.Location = New System.Drawing.Point(3, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(108, 13)
        Me.Label8.TabIndex = 371
        Me.Label8.Text = "Al añadir se manda"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNNEGROANADIR
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(6, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 35)
        Me.Button2.TabIndex = 286
        Me.Button2.UseVisualStyleBackColor = False
        '
        'DataGridViewentu
        '
        Me.DataGridViewentu.AllowUserToAddRows = False
        Me.DataGridViewentu.AllowUserToDeleteRows = False
        Me.DataGridViewentu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewentu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewentu.EnableHeadersVisualStyles = False
        Me.DataGridViewentu.Location = New System.Drawing.Point(655, 452)
        Me.DataGridViewentu.Name = "DataGridViewentu"
        Me.DataGridViewentu.ReadOnly = True
        Me.DataGridViewentu.RowHeadersWidth = 25
        Me.DataGridViewentu.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewentu.Size = New System.Drawing.Size(747, 335)
        Me.DataGridViewentu.TabIndex = 292
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel9.Controls.Add(Me.CheckBoxSegManoE)
        Me.Panel9.Controls.Add(Me.CheckBoxnuevoE)
        Me.Panel9.Location = New System.Drawing.Point(498, 69)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(112, 44)
        Me.Panel9.TabIndex = 371
        '
        'CheckBoxSegManoE
        '
        Me.CheckBoxSegManoE.AutoSize = True
        Me.CheckBoxSegManoE.Font = New System.Drawing.Font("Courgette", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxSegManoE.Location = New System.Drawing.Point(3, 18)
        Me.CheckBoxSegManoE.Name = "CheckBoxSegManoE"
        Me.CheckBoxSegManoE.Size = New System.Drawing.Size(108, 18)
        Me.CheckBoxSegManoE.TabIndex = 358
        Me.CheckBoxSegManoE.Text = "Segunda mano"
        Me.CheckBoxSegManoE.UseVisualStyleBackColor = True
        '
        'CheckBoxnuevoE
        '
        Me.CheckBoxnuevoE.AutoSize = True
        Me.CheckBoxnuevoE.Checked = True
        Me.CheckBoxnuevoE.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxnuevoE.Font = New System.Drawing.Font("Courgette", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxnuevoE.Location = New System.Drawing.Point(3, 1)
        Me.CheckBoxnuevoE.Name = "CheckBoxnuevoE"
        Me.CheckBoxnuevoE.Size = New System.Drawing.Size(62, 18)
        Me.CheckBoxnuevoE.TabIndex = 357
        Me.CheckBoxnuevoE.Text = "Nuevo"
        Me.CheckBoxnuevoE.UseVisualStyleBackColor = True
        '
        'ControlEntregas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1415, 797)
        Me.Controls.Add(Me.DataGridViewentu)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.DataGridViewverdisp)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.DataGridViewLisUnfd)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ControlEntregas"
        Me.Text = "Control Entregas"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewLisUnfd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewverdisp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.DataGridViewentu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
