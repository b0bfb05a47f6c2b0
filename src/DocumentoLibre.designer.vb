Partial Class DocumentoLibre
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentoLibre))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBoxTipoDoc = New System.Windows.Forms.ComboBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBoxcuerpo2 = New System.Windows.Forms.RichTextBox()
        Me.CheckBoxguardia = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ListBoxempguvpp = New System.Windows.Forms.ListBox()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBoxnombdoc = New System.Windows.Forms.TextBox()
        Me.RichTextBoxtitulo = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimePickerdocfech = New System.Windows.Forms.DateTimePicker()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.CheckBoxestruc = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ListBoxtradoc = New System.Windows.Forms.ListBox()
        Me.TextBoxdocnomtra = New System.Windows.Forms.TextBox()
        Me.TextBoxdocttitra = New System.Windows.Forms.TextBox()
        Me.CheckBoxsinlogo = New System.Windows.Forms.CheckBox()
        Me.Buttonmesant = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.CheckBoxfirtraemp = New System.Windows.Forms.CheckBox()
        Me.CheckBoxfirtra = New System.Windows.Forms.CheckBox()
        Me.Buttonvisualiza = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ButtonCliDes = New System.Windows.Forms.Button()
        Me.Buttondiasdes = New System.Windows.Forms.Button()
        Me.Panelmasivo = New System.Windows.Forms.Panel()
        Me.LabIDCategoria = New System.Windows.Forms.Label()
        Me.Panel1des = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBoxhordes = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBoxconthas = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBoxcontdes = New System.Windows.Forms.TextBox()
        Me.TexIDCategoria = New System.Windows.Forms.TextBox()
        Me.CheckBoxDesInc = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DateTimePickerpreshasta = New System.Windows.Forms.DateTimePicker()
        Me.BtnMasivo = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DateTimePickerpredes = New System.Windows.Forms.DateTimePicker()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBox1VFCI = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CheckBoxVinculante = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.RichTextBoxcuerpo = New System.Windows.Forms.RichTextBox()
        Me.CheckBoxtrabs = New System.Windows.Forms.CheckBox()
        Me.TextBoxtrabComas = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panelmasivo.SuspendLayout()
        Me.Panel1des.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.ComboBoxTipoDoc)
        Me.Panel1.Controls.Add(Me.RichTextBox1)
        Me.Panel1.Controls.Add(Me.RichTextBoxcuerpo2)
        Me.Panel1.Controls.Add(Me.CheckBoxguardia)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.ComboBox2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.ListBoxempguvpp)
        Me.Panel1.Controls.Add(Me.Panel10)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1203, 117)
        Me.Panel1.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label13.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label13.Location = New System.Drawing.Point(366, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(142, 16)
        Me.Label13.TabIndex = 345
        Me.Label13.Text = "Tipo de documento"
        '
        'ComboBoxTipoDoc
        '
        Me.ComboBoxTipoDoc.FormattingEnabled = True
        Me.ComboBoxTipoDoc.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS", "HORECA"})
        Me.ComboBoxTipoDoc.Location = New System.Drawing.Point(369, 64)
        Me.ComboBoxTipoDoc.Name = "ComboBoxTipoDoc"
        Me.ComboBoxTipoDoc.Size = New System.Drawing.Size(271, 21)
        Me.ComboBoxTipoDoc.TabIndex = 344
        Me.ComboBoxTipoDoc.Text = "Selecciona tipo documento"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(199, 93)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(12, 10)
        Me.RichTextBox1.TabIndex = 343
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.Visible = False
        '
        'RichTextBoxcuerpo2
        '
        Me.RichTextBoxcuerpo2.Location = New System.Drawing.Point(181, 93)
        Me.RichTextBoxcuerpo2.Name = "RichTextBoxcuerpo2"
        Me.RichTextBoxcuerpo2.Size = New System.Drawing.Size(12, 10)
        Me.RichTextBoxcuerpo2.TabIndex = 342
        Me.RichTextBoxcuerpo2.Text = ""
        Me.RichTextBoxcuerpo2.Visible = False
        '
        'CheckBoxguardia
        '
        Me.CheckBoxguardia.AutoSize = True
        Me.CheckBoxguardia.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.CheckBoxguardia.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.CheckBoxguardia.Location = New System.Drawing.Point(184, 64)
        Me.CheckBoxguardia.Name = "CheckBoxguardia"
        Me.CheckBoxguardia.Size = New System.Drawing.Size(82, 20)
        Me.CheckBoxguardia.TabIndex = 266
        Me.CheckBoxguardia.Text = "Guardia"
        Me.CheckBoxguardia.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label14.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label14.Location = New System.Drawing.Point(181, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 16)
        Me.Label14.TabIndex = 341
        Me.Label14.Text = "Delegación"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(181, 37)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2.TabIndex = 340
        Me.ComboBox2.Text = "Madrid"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 16)
        Me.Label3.TabIndex = 339
        Me.Label3.Text = "Empresa"
        '
        'ListBoxempguvpp
        '
        Me.ListBoxempguvpp.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ListBoxempguvpp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxempguvpp.ForeColor = System.Drawing.Color.White
        Me.ListBoxempguvpp.FormattingEnabled = True
        Me.ListBoxempguvpp.ItemHeight = 16
        Me.ListBoxempguvpp.Location = New System.Drawing.Point(15, 27)
        Me.ListBoxempguvpp.Name = "ListBoxempguvpp"
        Me.ListBoxempguvpp.Size = New System.Drawing.Size(160, 84)
        Me.ListBoxempguvpp.TabIndex = 336
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.TextBoxtrabComas)
        Me.Panel10.Controls.Add(Me.CheckBoxtrabs)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel10.Location = New System.Drawing.Point(737, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(466, 117)
        Me.Panel10.TabIndex = 123
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(365, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(286, 24)
        Me.Label6.TabIndex = 122
        Me.Label6.Text = "Documento para el trabajador"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(569, 147)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(120, 23)
        Me.Button5.TabIndex = 348
        Me.Button5.Text = "Fecha"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(569, 118)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(120, 23)
        Me.Button6.TabIndex = 347
        Me.Button6.Text = "Empresa"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(569, 89)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(120, 23)
        Me.Button4.TabIndex = 346
        Me.Button4.Text = "DNI/NIE "
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(569, 63)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(120, 23)
        Me.Button3.TabIndex = 345
        Me.Button3.Text = "Nombre completo"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(569, 37)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 23)
        Me.Button2.TabIndex = 344
        Me.Button2.Text = "Nombre trabajador"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(565, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 20)
        Me.Label5.TabIndex = 123
        Me.Label5.Text = "Atajos"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel8)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(15, 667)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1178, 10)
        Me.Panel3.TabIndex = 2
        '
        'Panel8
        '
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel8.Location = New System.Drawing.Point(1013, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(165, 10)
        Me.Panel8.TabIndex = 294
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1193, 117)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(10, 560)
        Me.Panel4.TabIndex = 2
        '
        'Panel5
        '
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(0, 117)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(15, 560)
        Me.Panel5.TabIndex = 2
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label11)
        Me.Panel6.Controls.Add(Me.Label10)
        Me.Panel6.Controls.Add(Me.TextBoxnombdoc)
        Me.Panel6.Controls.Add(Me.RichTextBoxtitulo)
        Me.Panel6.Controls.Add(Me.Label1)
        Me.Panel6.Controls.Add(Me.DateTimePickerdocfech)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(15, 117)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1178, 80)
        Me.Panel6.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label11.Location = New System.Drawing.Point(379, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 16)
        Me.Label11.TabIndex = 338
        Me.Label11.Text = "Fecha"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label10.Location = New System.Drawing.Point(570, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(169, 16)
        Me.Label10.TabIndex = 337
        Me.Label10.Text = "Nombre del documento"
        Me.Label10.Visible = False
        '
        'TextBoxnombdoc
        '
        Me.TextBoxnombdoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxnombdoc.Location = New System.Drawing.Point(573, 50)
        Me.TextBoxnombdoc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxnombdoc.Name = "TextBoxnombdoc"
        Me.TextBoxnombdoc.Size = New System.Drawing.Size(205, 20)
        Me.TextBoxnombdoc.TabIndex = 336
        Me.TextBoxnombdoc.Visible = False
        '
        'RichTextBoxtitulo
        '
        Me.RichTextBoxtitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxtitulo.Location = New System.Drawing.Point(10, 41)
        Me.RichTextBoxtitulo.MaxLength = 50
        Me.RichTextBoxtitulo.Name = "RichTextBoxtitulo"
        Me.RichTextBoxtitulo.Size = New System.Drawing.Size(508, 31)
        Me.RichTextBoxtitulo.TabIndex = 123
        Me.RichTextBoxtitulo.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 24)
        Me.Label1.TabIndex = 122
        Me.Label1.Text = "Título"
        '
        'DateTimePickerdocfech
        '
        Me.DateTimePickerdocfech.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerdocfech.Location = New System.Drawing.Point(436, 16)
        Me.DateTimePickerdocfech.Name = "DateTimePickerdocfech"
        Me.DateTimePickerdocfech.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickerdocfech.TabIndex = 256
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.CheckBoxestruc)
        Me.Panel9.Controls.Add(Me.Label15)
        Me.Panel9.Controls.Add(Me.ListBoxtradoc)
        Me.Panel9.Controls.Add(Me.TextBoxdocnomtra)
        Me.Panel9.Controls.Add(Me.TextBoxdocttitra)
        Me.Panel9.Location = New System.Drawing.Point(696, 35)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(292, 106)
        Me.Panel9.TabIndex = 124
        '
        'CheckBoxestruc
        '
        Me.CheckBoxestruc.AutoSize = True
        Me.CheckBoxestruc.ForeColor = System.Drawing.Color.White
        Me.CheckBoxestruc.Location = New System.Drawing.Point(138, 10)
        Me.CheckBoxestruc.Name = "CheckBoxestruc"
        Me.CheckBoxestruc.Size = New System.Drawing.Size(104, 17)
        Me.CheckBoxestruc.TabIndex = 270
        Me.CheckBoxestruc.Text = "Incluir estructura"
        Me.CheckBoxestruc.UseVisualStyleBackColor = True
        Me.CheckBoxestruc.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(55, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(86, 16)
        Me.Label15.TabIndex = 342
        Me.Label15.Text = "Trabajador"
        '
        'ListBoxtradoc
        '
        Me.ListBoxtradoc.FormattingEnabled = True
        Me.ListBoxtradoc.Location = New System.Drawing.Point(58, 47)
        Me.ListBoxtradoc.Name = "ListBoxtradoc"
        Me.ListBoxtradoc.Size = New System.Drawing.Size(205, 56)
        Me.ListBoxtradoc.TabIndex = 335
        Me.ListBoxtradoc.Visible = False
        '
        'TextBoxdocnomtra
        '
        Me.TextBoxdocnomtra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxdocnomtra.Location = New System.Drawing.Point(58, 29)
        Me.TextBoxdocnomtra.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxdocnomtra.Name = "TextBoxdocnomtra"
        Me.TextBoxdocnomtra.Size = New System.Drawing.Size(205, 20)
        Me.TextBoxdocnomtra.TabIndex = 333
        '
        'TextBoxdocttitra
        '
        Me.TextBoxdocttitra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxdocttitra.Location = New System.Drawing.Point(13, 29)
        Me.TextBoxdocttitra.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxdocttitra.Name = "TextBoxdocttitra"
        Me.TextBoxdocttitra.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxdocttitra.TabIndex = 332
        '
        'CheckBoxsinlogo
        '
        Me.CheckBoxsinlogo.AutoSize = True
        Me.CheckBoxsinlogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CheckBoxsinlogo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.CheckBoxsinlogo.ForeColor = System.Drawing.Color.White
        Me.CheckBoxsinlogo.Location = New System.Drawing.Point(573, 245)
        Me.CheckBoxsinlogo.Name = "CheckBoxsinlogo"
        Me.CheckBoxsinlogo.Size = New System.Drawing.Size(97, 20)
        Me.CheckBoxsinlogo.TabIndex = 345
        Me.CheckBoxsinlogo.Text = "SIN LOGO"
        Me.CheckBoxsinlogo.UseVisualStyleBackColor = True
        '
        'Buttonmesant
        '
        Me.Buttonmesant.BackColor = System.Drawing.Color.Transparent
        Me.Buttonmesant.BackgroundImage = My.Resources.Resources.BTNLARGOedf
        Me.Buttonmesant.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonmesant.FlatAppearance.BorderSize = 0
        Me.Buttonmesant.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonmesant.Location = New System.Drawing.Point(569, 349)
        Me.Buttonmesant.Name = "Buttonmesant"
        Me.Buttonmesant.Size = New System.Drawing.Size(221, 38)
        Me.Buttonmesant.TabIndex = 293
        Me.Buttonmesant.UseVisualStyleBackColor = False
        Me.Buttonmesant.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(6, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(225, 24)
        Me.Label2.TabIndex = 124
        Me.Label2.Text = "Cuerpo del documento"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.CheckBoxfirtraemp)
        Me.Panel7.Controls.Add(Me.CheckBoxfirtra)
        Me.Panel7.Controls.Add(Me.Label2)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(15, 197)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1178, 30)
        Me.Panel7.TabIndex = 4
        '
        'CheckBoxfirtraemp
        '
        Me.CheckBoxfirtraemp.AutoSize = True
        Me.CheckBoxfirtraemp.Location = New System.Drawing.Point(379, 9)
        Me.CheckBoxfirtraemp.Name = "CheckBoxfirtraemp"
        Me.CheckBoxfirtraemp.Size = New System.Drawing.Size(152, 17)
        Me.CheckBoxfirtraemp.TabIndex = 269
        Me.CheckBoxfirtraemp.Text = "Firma trabajador y empresa"
        Me.CheckBoxfirtraemp.UseVisualStyleBackColor = True
        '
        'CheckBoxfirtra
        '
        Me.CheckBoxfirtra.AutoSize = True
        Me.CheckBoxfirtra.Location = New System.Drawing.Point(246, 9)
        Me.CheckBoxfirtra.Name = "CheckBoxfirtra"
        Me.CheckBoxfirtra.Size = New System.Drawing.Size(122, 17)
        Me.CheckBoxfirtra.TabIndex = 268
        Me.CheckBoxfirtra.Text = "Solo firma trabajador"
        Me.CheckBoxfirtra.UseVisualStyleBackColor = True
        '
        'Buttonvisualiza
        '
        Me.Buttonvisualiza.BackColor = System.Drawing.Color.Transparent
        Me.Buttonvisualiza.BackgroundImage = My.Resources.Resources.BTNNEGROvis
        Me.Buttonvisualiza.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonvisualiza.FlatAppearance.BorderSize = 0
        Me.Buttonvisualiza.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonvisualiza.Location = New System.Drawing.Point(573, 271)
        Me.Buttonvisualiza.Name = "Buttonvisualiza"
        Me.Buttonvisualiza.Size = New System.Drawing.Size(116, 35)
        Me.Buttonvisualiza.TabIndex = 336
        Me.Buttonvisualiza.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ButtonCliDes)
        Me.Panel2.Controls.Add(Me.Buttondiasdes)
        Me.Panel2.Controls.Add(Me.Panelmasivo)
        Me.Panel2.Controls.Add(Me.CheckBoxVinculante)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.ProgressBar1)
        Me.Panel2.Controls.Add(Me.Buttonvisualiza)
        Me.Panel2.Controls.Add(Me.Button5)
        Me.Panel2.Controls.Add(Me.CheckBoxsinlogo)
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Controls.Add(Me.RichTextBoxcuerpo)
        Me.Panel2.Controls.Add(Me.Buttonmesant)
        Me.Panel2.Controls.Add(Me.Button6)
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(15, 227)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1178, 440)
        Me.Panel2.TabIndex = 5
        '
        'ButtonCliDes
        '
        Me.ButtonCliDes.Location = New System.Drawing.Point(573, 176)
        Me.ButtonCliDes.Name = "ButtonCliDes"
        Me.ButtonCliDes.Size = New System.Drawing.Size(120, 23)
        Me.ButtonCliDes.TabIndex = 354
        Me.ButtonCliDes.Text = "Cliente"
        Me.ButtonCliDes.UseVisualStyleBackColor = True
        '
        'Buttondiasdes
        '
        Me.Buttondiasdes.Location = New System.Drawing.Point(573, 205)
        Me.Buttondiasdes.Name = "Buttondiasdes"
        Me.Buttondiasdes.Size = New System.Drawing.Size(120, 23)
        Me.Buttondiasdes.TabIndex = 353
        Me.Buttondiasdes.Text = "Dias con descansos"
        Me.Buttondiasdes.UseVisualStyleBackColor = True
        Me.Buttondiasdes.Visible = False
        '
        'Panelmasivo
        '
        Me.Panelmasivo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panelmasivo.Controls.Add(Me.LabIDCategoria)
        Me.Panelmasivo.Controls.Add(Me.Panel1des)
        Me.Panelmasivo.Controls.Add(Me.TexIDCategoria)
        Me.Panelmasivo.Controls.Add(Me.CheckBoxDesInc)
        Me.Panelmasivo.Controls.Add(Me.Label9)
        Me.Panelmasivo.Controls.Add(Me.DateTimePickerpreshasta)
        Me.Panelmasivo.Controls.Add(Me.BtnMasivo)
        Me.Panelmasivo.Controls.Add(Me.Label8)
        Me.Panelmasivo.Controls.Add(Me.DateTimePickerpredes)
        Me.Panelmasivo.Controls.Add(Me.Label12)
        Me.Panelmasivo.Controls.Add(Me.ComboBox1VFCI)
        Me.Panelmasivo.Controls.Add(Me.Label7)
        Me.Panelmasivo.Location = New System.Drawing.Point(742, 144)
        Me.Panelmasivo.Name = "Panelmasivo"
        Me.Panelmasivo.Size = New System.Drawing.Size(411, 199)
        Me.Panelmasivo.TabIndex = 352
        Me.Panelmasivo.Visible = False
        '
        'LabIDCategoria
        '
        Me.LabIDCategoria.AutoSize = True
        Me.LabIDCategoria.BackColor = System.Drawing.Color.Transparent
        Me.LabIDCategoria.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabIDCategoria.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LabIDCategoria.Location = New System.Drawing.Point(7, 167)
        Me.LabIDCategoria.Name = "LabIDCategoria"
        Me.LabIDCategoria.Size = New System.Drawing.Size(170, 16)
        Me.LabIDCategoria.TabIndex = 347
        Me.LabIDCategoria.Text = "ID Categoría (0=Todos)"
        '
        'Panel1des
        '
        Me.Panel1des.Controls.Add(Me.Label18)
        Me.Panel1des.Controls.Add(Me.TextBoxhordes)
        Me.Panel1des.Controls.Add(Me.Label17)
        Me.Panel1des.Controls.Add(Me.TextBoxconthas)
        Me.Panel1des.Controls.Add(Me.Label16)
        Me.Panel1des.Controls.Add(Me.TextBoxcontdes)
        Me.Panel1des.Location = New System.Drawing.Point(138, 46)
        Me.Panel1des.Name = "Panel1des"
        Me.Panel1des.Size = New System.Drawing.Size(255, 85)
        Me.Panel1des.TabIndex = 347
        Me.Panel1des.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label18.Location = New System.Drawing.Point(3, 50)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(138, 16)
        Me.Label18.TabIndex = 345
        Me.Label18.Text = "Tiempor descanso"
        '
        'TextBoxhordes
        '
        Me.TextBoxhordes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxhordes.Location = New System.Drawing.Point(179, 49)
        Me.TextBoxhordes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxhordes.Name = "TextBoxhordes"
        Me.TextBoxhordes.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxhordes.TabIndex = 344
        Me.TextBoxhordes.Text = "30"
        Me.TextBoxhordes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label17.Location = New System.Drawing.Point(3, 27)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(152, 16)
        Me.Label17.TabIndex = 343
        Me.Label17.Text = "Horas contrato hasta"
        '
        'TextBoxconthas
        '
        Me.TextBoxconthas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxconthas.Location = New System.Drawing.Point(179, 26)
        Me.TextBoxconthas.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxconthas.Name = "TextBoxconthas"
        Me.TextBoxconthas.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxconthas.TabIndex = 342
        Me.TextBoxconthas.Text = "8"
        Me.TextBoxconthas.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label16.Location = New System.Drawing.Point(3, 4)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(158, 16)
        Me.Label16.TabIndex = 341
        Me.Label16.Text = "Horas contrato desde"
        '
        'TextBoxcontdes
        '
        Me.TextBoxcontdes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxcontdes.Location = New System.Drawing.Point(179, 3)
        Me.TextBoxcontdes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxcontdes.Name = "TextBoxcontdes"
        Me.TextBoxcontdes.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxcontdes.TabIndex = 333
        Me.TextBoxcontdes.Text = "8"
        Me.TextBoxcontdes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TexIDCategoria
        '
        Me.TexIDCategoria.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TexIDCategoria.Location = New System.Drawing.Point(183, 166)
        Me.TexIDCategoria.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TexIDCategoria.Name = "TexIDCategoria"
        Me.TexIDCategoria.Size = New System.Drawing.Size(44, 20)
        Me.TexIDCategoria.TabIndex = 346
        Me.TexIDCategoria.Text = "0"
        Me.TexIDCategoria.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxDesInc
        '
        Me.CheckBoxDesInc.AutoSize = True
        Me.CheckBoxDesInc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CheckBoxDesInc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.CheckBoxDesInc.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxDesInc.Location = New System.Drawing.Point(132, 24)
        Me.CheckBoxDesInc.Name = "CheckBoxDesInc"
        Me.CheckBoxDesInc.Size = New System.Drawing.Size(222, 20)
        Me.CheckBoxDesInc.TabIndex = 346
        Me.CheckBoxDesInc.Text = "Con descansos incompletos"
        Me.CheckBoxDesInc.UseVisualStyleBackColor = True
        Me.CheckBoxDesInc.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label9.Location = New System.Drawing.Point(4, 115)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(120, 16)
        Me.Label9.TabIndex = 342
        Me.Label9.Text = "Presencia hasta"
        '
        'DateTimePickerpreshasta
        '
        Me.DateTimePickerpreshasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerpreshasta.Location = New System.Drawing.Point(7, 134)
        Me.DateTimePickerpreshasta.Name = "DateTimePickerpreshasta"
        Me.DateTimePickerpreshasta.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickerpreshasta.TabIndex = 341
        '
        'BtnMasivo
        '
        Me.BtnMasivo.BackColor = System.Drawing.Color.Transparent
        Me.BtnMasivo.BackgroundImage = My.Resources.Resources.BTNNEGROENVIAR
        Me.BtnMasivo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnMasivo.FlatAppearance.BorderSize = 0
        Me.BtnMasivo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnMasivo.Location = New System.Drawing.Point(277, 151)
        Me.BtnMasivo.Name = "BtnMasivo"
        Me.BtnMasivo.Size = New System.Drawing.Size(116, 35)
        Me.BtnMasivo.TabIndex = 337
        Me.BtnMasivo.UseVisualStyleBackColor = False
        Me.BtnMasivo.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label8.Location = New System.Drawing.Point(4, 73)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(126, 16)
        Me.Label8.TabIndex = 340
        Me.Label8.Text = "Presencia desde"
        '
        'DateTimePickerpredes
        '
        Me.DateTimePickerpredes.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerpredes.Location = New System.Drawing.Point(7, 92)
        Me.DateTimePickerpredes.Name = "DateTimePickerpredes"
        Me.DateTimePickerpredes.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickerpredes.TabIndex = 339
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label12.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label12.Location = New System.Drawing.Point(4, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 16)
        Me.Label12.TabIndex = 305
        Me.Label12.Text = "Empresa"
        '
        'ComboBox1VFCI
        '
        Me.ComboBox1VFCI.FormattingEnabled = True
        Me.ComboBox1VFCI.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS", "HORECA"})
        Me.ComboBox1VFCI.Location = New System.Drawing.Point(7, 40)
        Me.ComboBox1VFCI.Name = "ComboBox1VFCI"
        Me.ComboBox1VFCI.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox1VFCI.TabIndex = 304
        Me.ComboBox1VFCI.Text = "ETT"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(211, 20)
        Me.Label7.TabIndex = 124
        Me.Label7.Text = "Envio masivo a empresas"
        '
        'CheckBoxVinculante
        '
        Me.CheckBoxVinculante.AutoSize = True
        Me.CheckBoxVinculante.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CheckBoxVinculante.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.CheckBoxVinculante.ForeColor = System.Drawing.Color.White
        Me.CheckBoxVinculante.Location = New System.Drawing.Point(796, 359)
        Me.CheckBoxVinculante.Name = "CheckBoxVinculante"
        Me.CheckBoxVinculante.Size = New System.Drawing.Size(241, 20)
        Me.CheckBoxVinculante.TabIndex = 351
        Me.CheckBoxVinculante.Text = "Obligatorio firmar para trabajar"
        Me.CheckBoxVinculante.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(1093, 375)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(19, 20)
        Me.Label4.TabIndex = 350
        Me.Label4.Text = "0"
        Me.Label4.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(549, 398)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(604, 16)
        Me.ProgressBar1.TabIndex = 349
        Me.ProgressBar1.Visible = False
        '
        'RichTextBoxcuerpo
        '
        Me.RichTextBoxcuerpo.AcceptsTab = True
        Me.RichTextBoxcuerpo.AutoWordSelection = True
        Me.RichTextBoxcuerpo.EnableAutoDragDrop = True
        Me.RichTextBoxcuerpo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxcuerpo.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxcuerpo.Name = "RichTextBoxcuerpo"
        Me.RichTextBoxcuerpo.Size = New System.Drawing.Size(543, 414)
        Me.RichTextBoxcuerpo.TabIndex = 125
        Me.RichTextBoxcuerpo.Text = ""
        '
        'CheckBoxtrabs
        '
        Me.CheckBoxtrabs.AutoSize = True
        Me.CheckBoxtrabs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CheckBoxtrabs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.CheckBoxtrabs.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxtrabs.Location = New System.Drawing.Point(3, 8)
        Me.CheckBoxtrabs.Name = "CheckBoxtrabs"
        Me.CheckBoxtrabs.Size = New System.Drawing.Size(380, 20)
        Me.CheckBoxtrabs.TabIndex = 347
        Me.CheckBoxtrabs.Text = "Solo ciertos trabajadres (SYDANIA separados por coma)"
        Me.CheckBoxtrabs.UseVisualStyleBackColor = True
        '
        'TextBoxtrabComas
        '
        Me.TextBoxtrabComas.Location = New System.Drawing.Point(3, 34)
        Me.TextBoxtrabComas.Multiline = True
        Me.TextBoxtrabComas.Name = "TextBoxtrabComas"
        Me.TextBoxtrabComas.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxtrabComas.Size = New System.Drawing.Size(442, 77)
        Me.TextBoxtrabComas.TabIndex = 348
        Me.TextBoxtrabComas.Visible = False
        '
        'DocumentoLibre
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1203, 677)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DocumentoLibre"
        Me.Text = "Documento Libre"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panelmasivo.ResumeLayout(False)
        Me.Panelmasivo.PerformLayout()
        Me.Panel1des.ResumeLayout(False)
        Me.Panel1des.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
