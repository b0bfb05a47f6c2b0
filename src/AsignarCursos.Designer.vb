<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AsignarCursos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AsignarCursos))
        Me.ListBox1VPETTac = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1VPETTac = New System.Windows.Forms.TextBox()
        Me.TextBox2VPETTac = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ListBox3VPETTac = New System.Windows.Forms.ListBox()
        Me.TextBox11VPETTac = New System.Windows.Forms.TextBox()
        Me.TextBox8VPETTac = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelCliente = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBoxcatcu = New System.Windows.Forms.ComboBox()
        Me.Labeldel = New System.Windows.Forms.Label()
        Me.ComboBoxcentcu = New System.Windows.Forms.ComboBox()
        Me.CheckBoxigcatcu = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ComboBox4empcu = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Labelentre = New System.Windows.Forms.Label()
        Me.CheckBoxsincontra = New System.Windows.Forms.CheckBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label4p = New System.Windows.Forms.Label()
        Me.TextBoxubipre = New System.Windows.Forms.TextBox()
        Me.Label3p = New System.Windows.Forms.Label()
        Me.ComboBoxprof = New System.Windows.Forms.ComboBox()
        Me.DateTimePickerfinpre = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerdespre = New System.Windows.Forms.DateTimePicker()
        Me.Label1p = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2p = New System.Windows.Forms.Label()
        Me.CheckBoxpresencial = New System.Windows.Forms.CheckBox()
        Me.CheckBoxestructura = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.CheckBoxverclicur = New System.Windows.Forms.CheckBox()
        Me.BtnBuscarCursos = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Labelconttra = New System.Windows.Forms.Label()
        Me.CheckBoxvertodoscu = New System.Windows.Forms.CheckBox()
        Me.CheckBoxsoloactv = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker2cur = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1cur = New System.Windows.Forms.DateTimePicker()
        Me.Labelcudes = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Labelhascu = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxtrnif = New System.Windows.Forms.TextBox()
        Me.DataGridViewcurasig = New System.Windows.Forms.DataGridView()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PictureBox4PREP = New System.Windows.Forms.PictureBox()
        Me.PictureBox3PREP = New System.Windows.Forms.PictureBox()
        Me.DataGridViewaccursos = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.DataGridViewtracur = New System.Windows.Forms.DataGridView()
        Me.Panel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.DataGridViewcurasig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox4PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewaccursos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewtracur, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListBox1VPETTac
        '
        Me.ListBox1VPETTac.FormattingEnabled = True
        Me.ListBox1VPETTac.Location = New System.Drawing.Point(63, 120)
        Me.ListBox1VPETTac.Name = "ListBox1VPETTac"
        Me.ListBox1VPETTac.Size = New System.Drawing.Size(250, 69)
        Me.ListBox1VPETTac.TabIndex = 425
        Me.ListBox1VPETTac.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(76, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 424
        Me.Label4.Text = "Trabajador"
        '
        'TextBox1VPETTac
        '
        Me.TextBox1VPETTac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1VPETTac.Location = New System.Drawing.Point(18, 101)
        Me.TextBox1VPETTac.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1VPETTac.Name = "TextBox1VPETTac"
        Me.TextBox1VPETTac.Size = New System.Drawing.Size(44, 20)
        Me.TextBox1VPETTac.TabIndex = 422
        '
        'TextBox2VPETTac
        '
        Me.TextBox2VPETTac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2VPETTac.Location = New System.Drawing.Point(63, 101)
        Me.TextBox2VPETTac.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2VPETTac.Name = "TextBox2VPETTac"
        Me.TextBox2VPETTac.Size = New System.Drawing.Size(250, 20)
        Me.TextBox2VPETTac.TabIndex = 423
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkGreen
        Me.Panel5.Controls.Add(Me.Button2)
        Me.Panel5.Controls.Add(Me.ListBox3VPETTac)
        Me.Panel5.Controls.Add(Me.TextBox11VPETTac)
        Me.Panel5.Controls.Add(Me.TextBox8VPETTac)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.LabelCliente)
        Me.Panel5.Location = New System.Drawing.Point(552, 32)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(371, 111)
        Me.Panel5.TabIndex = 421
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(255, 23)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(48, 20)
        Me.Button2.TabIndex = 419
        Me.Button2.Text = "Limpiar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ListBox3VPETTac
        '
        Me.ListBox3VPETTac.FormattingEnabled = True
        Me.ListBox3VPETTac.Location = New System.Drawing.Point(19, 43)
        Me.ListBox3VPETTac.Name = "ListBox3VPETTac"
        Me.ListBox3VPETTac.Size = New System.Drawing.Size(230, 56)
        Me.ListBox3VPETTac.TabIndex = 417
        Me.ListBox3VPETTac.Visible = False
        '
        'TextBox11VPETTac
        '
        Me.TextBox11VPETTac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11VPETTac.Location = New System.Drawing.Point(319, 50)
        Me.TextBox11VPETTac.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VPETTac.Name = "TextBox11VPETTac"
        Me.TextBox11VPETTac.Size = New System.Drawing.Size(38, 20)
        Me.TextBox11VPETTac.TabIndex = 413
        Me.TextBox11VPETTac.Visible = False
        '
        'TextBox8VPETTac
        '
        Me.TextBox8VPETTac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8VPETTac.Location = New System.Drawing.Point(19, 24)
        Me.TextBox8VPETTac.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VPETTac.Name = "TextBox8VPETTac"
        Me.TextBox8VPETTac.Size = New System.Drawing.Size(230, 20)
        Me.TextBox8VPETTac.TabIndex = 414
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(15, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 415
        Me.Label2.Text = "Cliente"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(4, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(363, 13)
        Me.Label5.TabIndex = 421
        Me.Label5.Text = "(Tanto los cursos como los trabajadores que estan en ese cliente trabajado)"
        '
        'LabelCliente
        '
        Me.LabelCliente.AutoSize = True
        Me.LabelCliente.ForeColor = System.Drawing.Color.White
        Me.LabelCliente.Location = New System.Drawing.Point(4, 59)
        Me.LabelCliente.Name = "LabelCliente"
        Me.LabelCliente.Size = New System.Drawing.Size(299, 13)
        Me.LabelCliente.TabIndex = 420
        Me.LabelCliente.Text = "Si pones cliente, solo salen los cursos asociados a ese cliente"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(233, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(59, 13)
        Me.Label11.TabIndex = 402
        Me.Label11.Text = "Categorías"
        '
        'ComboBoxcatcu
        '
        Me.ComboBoxcatcu.FormattingEnabled = True
        Me.ComboBoxcatcu.Items.AddRange(New Object() {"Sala", "Cocina", "Pisos", "Otros"})
        Me.ComboBoxcatcu.Location = New System.Drawing.Point(236, 32)
        Me.ComboBoxcatcu.Name = "ComboBoxcatcu"
        Me.ComboBoxcatcu.Size = New System.Drawing.Size(130, 21)
        Me.ComboBoxcatcu.TabIndex = 401
        Me.ComboBoxcatcu.Text = "Sala"
        '
        'Labeldel
        '
        Me.Labeldel.AutoSize = True
        Me.Labeldel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Labeldel.ForeColor = System.Drawing.Color.Black
        Me.Labeldel.Location = New System.Drawing.Point(121, 18)
        Me.Labeldel.Name = "Labeldel"
        Me.Labeldel.Size = New System.Drawing.Size(61, 13)
        Me.Labeldel.TabIndex = 400
        Me.Labeldel.Text = "Delegación"
        '
        'ComboBoxcentcu
        '
        Me.ComboBoxcentcu.FormattingEnabled = True
        Me.ComboBoxcentcu.Location = New System.Drawing.Point(124, 32)
        Me.ComboBoxcentcu.Name = "ComboBoxcentcu"
        Me.ComboBoxcentcu.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxcentcu.TabIndex = 399
        Me.ComboBoxcentcu.Text = "Madrid"
        '
        'CheckBoxigcatcu
        '
        Me.CheckBoxigcatcu.AutoSize = True
        Me.CheckBoxigcatcu.Checked = True
        Me.CheckBoxigcatcu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxigcatcu.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxigcatcu.Location = New System.Drawing.Point(236, 59)
        Me.CheckBoxigcatcu.Name = "CheckBoxigcatcu"
        Me.CheckBoxigcatcu.Size = New System.Drawing.Size(98, 16)
        Me.CheckBoxigcatcu.TabIndex = 403
        Me.CheckBoxigcatcu.Text = "Ignorar categorías"
        Me.CheckBoxigcatcu.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(647, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(262, 29)
        Me.Label7.TabIndex = 121
        Me.Label7.Text = "Asignación de cursos"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(19, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 13)
        Me.Label17.TabIndex = 398
        Me.Label17.Text = "Empresa"
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1517, 215)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(10, 604)
        Me.Panel4.TabIndex = 9
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 215)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(11, 604)
        Me.Panel3.TabIndex = 8
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 819)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1527, 28)
        Me.Panel2.TabIndex = 7
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(272, 0)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(110, 23)
        Me.Button4.TabIndex = 122
        Me.Button4.Text = "Seleccionar todos"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'ComboBox4empcu
        '
        Me.ComboBox4empcu.FormattingEnabled = True
        Me.ComboBox4empcu.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS", "HORECA"})
        Me.ComboBox4empcu.Location = New System.Drawing.Point(22, 32)
        Me.ComboBox4empcu.Name = "ComboBox4empcu"
        Me.ComboBox4empcu.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox4empcu.TabIndex = 397
        Me.ComboBox4empcu.Text = "ETT"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CheckBoxverclicur)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.BtnBuscarCursos)
        Me.Panel1.Controls.Add(Me.Labelentre)
        Me.Panel1.Controls.Add(Me.CheckBoxsincontra)
        Me.Panel1.Controls.Add(Me.Panel9)
        Me.Panel1.Controls.Add(Me.CheckBoxestructura)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Panel8)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Labelconttra)
        Me.Panel1.Controls.Add(Me.CheckBoxvertodoscu)
        Me.Panel1.Controls.Add(Me.CheckBoxsoloactv)
        Me.Panel1.Controls.Add(Me.DateTimePicker2cur)
        Me.Panel1.Controls.Add(Me.DateTimePicker1cur)
        Me.Panel1.Controls.Add(Me.Labelcudes)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Labelhascu)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.ListBox1VPETTac)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TextBox1VPETTac)
        Me.Panel1.Controls.Add(Me.TextBox2VPETTac)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.CheckBoxigcatcu)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.ComboBoxcatcu)
        Me.Panel1.Controls.Add(Me.Labeldel)
        Me.Panel1.Controls.Add(Me.ComboBoxcentcu)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.ComboBox4empcu)
        Me.Panel1.Controls.Add(Me.TextBoxtrnif)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1527, 215)
        Me.Panel1.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 451
        Me.Label1.Text = "Candidato"
        '
        'Labelentre
        '
        Me.Labelentre.AutoSize = True
        Me.Labelentre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelentre.Location = New System.Drawing.Point(372, 125)
        Me.Labelentre.Name = "Labelentre"
        Me.Labelentre.Size = New System.Drawing.Size(174, 13)
        Me.Labelentre.TabIndex = 442
        Me.Labelentre.Text = "(Desde es la fecha de la entrevista)"
        Me.Labelentre.Visible = False
        '
        'CheckBoxsincontra
        '
        Me.CheckBoxsincontra.AutoSize = True
        Me.CheckBoxsincontra.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxsincontra.Location = New System.Drawing.Point(382, 106)
        Me.CheckBoxsincontra.Name = "CheckBoxsincontra"
        Me.CheckBoxsincontra.Size = New System.Drawing.Size(73, 16)
        Me.CheckBoxsincontra.TabIndex = 441
        Me.CheckBoxsincontra.Text = "Sin contrato"
        Me.CheckBoxsincontra.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Label4p)
        Me.Panel9.Controls.Add(Me.TextBoxubipre)
        Me.Panel9.Controls.Add(Me.Label3p)
        Me.Panel9.Controls.Add(Me.ComboBoxprof)
        Me.Panel9.Controls.Add(Me.DateTimePickerfinpre)
        Me.Panel9.Controls.Add(Me.DateTimePickerdespre)
        Me.Panel9.Controls.Add(Me.Label1p)
        Me.Panel9.Controls.Add(Me.Label9)
        Me.Panel9.Controls.Add(Me.Label2p)
        Me.Panel9.Controls.Add(Me.CheckBoxpresencial)
        Me.Panel9.Location = New System.Drawing.Point(929, 32)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(214, 147)
        Me.Panel9.TabIndex = 440
        '
        'Label4p
        '
        Me.Label4p.AutoSize = True
        Me.Label4p.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4p.Location = New System.Drawing.Point(10, 103)
        Me.Label4p.Name = "Label4p"
        Me.Label4p.Size = New System.Drawing.Size(55, 13)
        Me.Label4p.TabIndex = 451
        Me.Label4p.Text = "Ubicación"
        Me.Label4p.Visible = False
        '
        'TextBoxubipre
        '
        Me.TextBoxubipre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxubipre.Location = New System.Drawing.Point(13, 117)
        Me.TextBoxubipre.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxubipre.Name = "TextBoxubipre"
        Me.TextBoxubipre.Size = New System.Drawing.Size(182, 20)
        Me.TextBoxubipre.TabIndex = 450
        Me.TextBoxubipre.Visible = False
        '
        'Label3p
        '
        Me.Label3p.AutoSize = True
        Me.Label3p.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3p.ForeColor = System.Drawing.Color.Black
        Me.Label3p.Location = New System.Drawing.Point(10, 64)
        Me.Label3p.Name = "Label3p"
        Me.Label3p.Size = New System.Drawing.Size(46, 13)
        Me.Label3p.TabIndex = 449
        Me.Label3p.Text = "Profesor"
        Me.Label3p.Visible = False
        '
        'ComboBoxprof
        '
        Me.ComboBoxprof.FormattingEnabled = True
        Me.ComboBoxprof.Items.AddRange(New Object() {"Sala", "Cocina", "Pisos", "Otros"})
        Me.ComboBoxprof.Location = New System.Drawing.Point(13, 78)
        Me.ComboBoxprof.Name = "ComboBoxprof"
        Me.ComboBoxprof.Size = New System.Drawing.Size(130, 21)
        Me.ComboBoxprof.TabIndex = 448
        Me.ComboBoxprof.Visible = False
        '
        'DateTimePickerfinpre
        '
        Me.DateTimePickerfinpre.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerfinpre.Location = New System.Drawing.Point(101, 43)
        Me.DateTimePickerfinpre.Name = "DateTimePickerfinpre"
        Me.DateTimePickerfinpre.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePickerfinpre.TabIndex = 444
        Me.DateTimePickerfinpre.Visible = False
        '
        'DateTimePickerdespre
        '
        Me.DateTimePickerdespre.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerdespre.Location = New System.Drawing.Point(13, 43)
        Me.DateTimePickerdespre.Name = "DateTimePickerdespre"
        Me.DateTimePickerdespre.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickerdespre.TabIndex = 443
        Me.DateTimePickerdespre.Visible = False
        '
        'Label1p
        '
        Me.Label1p.AutoSize = True
        Me.Label1p.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1p.Location = New System.Drawing.Point(10, 29)
        Me.Label1p.Name = "Label1p"
        Me.Label1p.Size = New System.Drawing.Size(38, 13)
        Me.Label1p.TabIndex = 445
        Me.Label1p.Text = "Desde"
        Me.Label1p.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(10, 28)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 13)
        Me.Label9.TabIndex = 447
        Me.Label9.Text = "Fecha"
        Me.Label9.Visible = False
        '
        'Label2p
        '
        Me.Label2p.AutoSize = True
        Me.Label2p.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2p.Location = New System.Drawing.Point(98, 29)
        Me.Label2p.Name = "Label2p"
        Me.Label2p.Size = New System.Drawing.Size(35, 13)
        Me.Label2p.TabIndex = 446
        Me.Label2p.Text = "Hasta"
        Me.Label2p.Visible = False
        '
        'CheckBoxpresencial
        '
        Me.CheckBoxpresencial.AutoSize = True
        Me.CheckBoxpresencial.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxpresencial.Location = New System.Drawing.Point(13, 7)
        Me.CheckBoxpresencial.Name = "CheckBoxpresencial"
        Me.CheckBoxpresencial.Size = New System.Drawing.Size(93, 16)
        Me.CheckBoxpresencial.TabIndex = 442
        Me.CheckBoxpresencial.Text = "Curso presencial"
        Me.CheckBoxpresencial.UseVisualStyleBackColor = True
        '
        'CheckBoxestructura
        '
        Me.CheckBoxestructura.AutoSize = True
        Me.CheckBoxestructura.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxestructura.Location = New System.Drawing.Point(552, 149)
        Me.CheckBoxestructura.Name = "CheckBoxestructura"
        Me.CheckBoxestructura.Size = New System.Drawing.Size(86, 16)
        Me.CheckBoxestructura.TabIndex = 439
        Me.CheckBoxestructura.Text = "Solo estructura"
        Me.CheckBoxestructura.UseVisualStyleBackColor = True
        Me.CheckBoxestructura.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(12, 192)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(160, 20)
        Me.Label6.TabIndex = 438
        Me.Label6.Text = "Cursos disponibles"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Label8)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel8.Location = New System.Drawing.Point(1149, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(378, 215)
        Me.Panel8.TabIndex = 437
        '
        'CheckBoxverclicur
        '
        Me.CheckBoxverclicur.AutoSize = True
        Me.CheckBoxverclicur.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxverclicur.Location = New System.Drawing.Point(451, 190)
        Me.CheckBoxverclicur.Name = "CheckBoxverclicur"
        Me.CheckBoxverclicur.Size = New System.Drawing.Size(77, 16)
        Me.CheckBoxverclicur.TabIndex = 440
        Me.CheckBoxverclicur.Text = "Ver el cliente"
        Me.CheckBoxverclicur.UseVisualStyleBackColor = True
        '
        'BtnBuscarCursos
        '
        Me.BtnBuscarCursos.BackColor = System.Drawing.Color.Transparent
        Me.BtnBuscarCursos.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.BtnBuscarCursos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnBuscarCursos.FlatAppearance.BorderSize = 0
        Me.BtnBuscarCursos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnBuscarCursos.Location = New System.Drawing.Point(441, 141)
        Me.BtnBuscarCursos.Name = "BtnBuscarCursos"
        Me.BtnBuscarCursos.Size = New System.Drawing.Size(105, 43)
        Me.BtnBuscarCursos.TabIndex = 428
        Me.BtnBuscarCursos.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label8.Location = New System.Drawing.Point(3, 192)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(152, 20)
        Me.Label8.TabIndex = 427
        Me.Label8.Text = "Cursos asignados"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(319, 101)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(48, 20)
        Me.Button3.TabIndex = 420
        Me.Button3.Text = "Limpiar"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Labelconttra
        '
        Me.Labelconttra.AutoSize = True
        Me.Labelconttra.BackColor = System.Drawing.Color.Transparent
        Me.Labelconttra.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelconttra.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelconttra.Location = New System.Drawing.Point(408, 192)
        Me.Labelconttra.Name = "Labelconttra"
        Me.Labelconttra.Size = New System.Drawing.Size(19, 20)
        Me.Labelconttra.TabIndex = 436
        Me.Labelconttra.Text = "0"
        '
        'CheckBoxvertodoscu
        '
        Me.CheckBoxvertodoscu.AutoSize = True
        Me.CheckBoxvertodoscu.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxvertodoscu.Location = New System.Drawing.Point(382, 82)
        Me.CheckBoxvertodoscu.Name = "CheckBoxvertodoscu"
        Me.CheckBoxvertodoscu.Size = New System.Drawing.Size(102, 16)
        Me.CheckBoxvertodoscu.TabIndex = 435
        Me.CheckBoxvertodoscu.Text = "Todos con contrato"
        Me.CheckBoxvertodoscu.UseVisualStyleBackColor = True
        '
        'CheckBoxsoloactv
        '
        Me.CheckBoxsoloactv.AutoSize = True
        Me.CheckBoxsoloactv.Checked = True
        Me.CheckBoxsoloactv.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxsoloactv.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxsoloactv.Location = New System.Drawing.Point(382, 58)
        Me.CheckBoxsoloactv.Name = "CheckBoxsoloactv"
        Me.CheckBoxsoloactv.Size = New System.Drawing.Size(75, 16)
        Me.CheckBoxsoloactv.TabIndex = 434
        Me.CheckBoxsoloactv.Text = "Solo activos"
        Me.CheckBoxsoloactv.UseVisualStyleBackColor = True
        '
        'DateTimePicker2cur
        '
        Me.DateTimePicker2cur.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2cur.Location = New System.Drawing.Point(463, 32)
        Me.DateTimePicker2cur.Name = "DateTimePicker2cur"
        Me.DateTimePicker2cur.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker2cur.TabIndex = 429
        '
        'DateTimePicker1cur
        '
        Me.DateTimePicker1cur.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1cur.Location = New System.Drawing.Point(375, 32)
        Me.DateTimePicker1cur.Name = "DateTimePicker1cur"
        Me.DateTimePicker1cur.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1cur.TabIndex = 428
        '
        'Labelcudes
        '
        Me.Labelcudes.AutoSize = True
        Me.Labelcudes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelcudes.Location = New System.Drawing.Point(372, 18)
        Me.Labelcudes.Name = "Labelcudes"
        Me.Labelcudes.Size = New System.Drawing.Size(38, 13)
        Me.Labelcudes.TabIndex = 430
        Me.Labelcudes.Text = "Desde"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(372, 17)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 13)
        Me.Label13.TabIndex = 432
        Me.Label13.Text = "Fecha"
        Me.Label13.Visible = False
        '
        'Labelhascu
        '
        Me.Labelhascu.AutoSize = True
        Me.Labelhascu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelhascu.Location = New System.Drawing.Point(460, 18)
        Me.Labelhascu.Name = "Labelhascu"
        Me.Labelhascu.Size = New System.Drawing.Size(35, 13)
        Me.Labelhascu.TabIndex = 431
        Me.Labelhascu.Text = "Hasta"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3.Location = New System.Drawing.Point(268, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 20)
        Me.Label3.TabIndex = 122
        Me.Label3.Text = "Trabajadores"
        '
        'TextBoxtrnif
        '
        Me.TextBoxtrnif.Enabled = False
        Me.TextBoxtrnif.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxtrnif.Location = New System.Drawing.Point(16, 125)
        Me.TextBoxtrnif.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxtrnif.Name = "TextBoxtrnif"
        Me.TextBoxtrnif.Size = New System.Drawing.Size(95, 20)
        Me.TextBoxtrnif.TabIndex = 450
        Me.TextBoxtrnif.Visible = False
        '
        'DataGridViewcurasig
        '
        Me.DataGridViewcurasig.AllowUserToAddRows = False
        Me.DataGridViewcurasig.AllowUserToDeleteRows = False
        Me.DataGridViewcurasig.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewcurasig.Dock = System.Windows.Forms.DockStyle.Right
        Me.DataGridViewcurasig.Location = New System.Drawing.Point(936, 215)
        Me.DataGridViewcurasig.Name = "DataGridViewcurasig"
        Me.DataGridViewcurasig.ReadOnly = True
        Me.DataGridViewcurasig.RowHeadersVisible = False
        Me.DataGridViewcurasig.Size = New System.Drawing.Size(581, 604)
        Me.DataGridViewcurasig.TabIndex = 15
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.PictureBox4PREP)
        Me.Panel7.Controls.Add(Me.PictureBox3PREP)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel7.Location = New System.Drawing.Point(864, 215)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(72, 604)
        Me.Panel7.TabIndex = 16
        '
        'PictureBox4PREP
        '
        Me.PictureBox4PREP.BackgroundImage = My.Resources.Resources.pasarrojo
        Me.PictureBox4PREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4PREP.Location = New System.Drawing.Point(3, 321)
        Me.PictureBox4PREP.Name = "PictureBox4PREP"
        Me.PictureBox4PREP.Size = New System.Drawing.Size(66, 30)
        Me.PictureBox4PREP.TabIndex = 9
        Me.PictureBox4PREP.TabStop = False
        '
        'PictureBox3PREP
        '
        Me.PictureBox3PREP.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBox3PREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox3PREP.Location = New System.Drawing.Point(3, 87)
        Me.PictureBox3PREP.Name = "PictureBox3PREP"
        Me.PictureBox3PREP.Size = New System.Drawing.Size(66, 27)
        Me.PictureBox3PREP.TabIndex = 8
        Me.PictureBox3PREP.TabStop = False
        '
        'DataGridViewaccursos
        '
        Me.DataGridViewaccursos.AllowUserToAddRows = False
        Me.DataGridViewaccursos.AllowUserToDeleteRows = False
        Me.DataGridViewaccursos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewaccursos.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridViewaccursos.Location = New System.Drawing.Point(11, 215)
        Me.DataGridViewaccursos.Name = "DataGridViewaccursos"
        Me.DataGridViewaccursos.RowHeadersVisible = False
        Me.DataGridViewaccursos.Size = New System.Drawing.Size(243, 604)
        Me.DataGridViewaccursos.TabIndex = 18
        '
        'Panel6
        '
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(254, 215)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(18, 604)
        Me.Panel6.TabIndex = 19
        '
        'DataGridViewtracur
        '
        Me.DataGridViewtracur.AllowUserToAddRows = False
        Me.DataGridViewtracur.AllowUserToDeleteRows = False
        Me.DataGridViewtracur.AllowUserToOrderColumns = True
        Me.DataGridViewtracur.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewtracur.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewtracur.Location = New System.Drawing.Point(272, 215)
        Me.DataGridViewtracur.Name = "DataGridViewtracur"
        Me.DataGridViewtracur.RowHeadersVisible = False
        Me.DataGridViewtracur.Size = New System.Drawing.Size(592, 604)
        Me.DataGridViewtracur.TabIndex = 20
        '
        'AsignarCursos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1527, 847)
        Me.Controls.Add(Me.DataGridViewtracur)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.DataGridViewaccursos)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.DataGridViewcurasig)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AsignarCursos"
        Me.Text = "Asignar Cursos"
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.DataGridViewcurasig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        CType(Me.PictureBox4PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewaccursos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewtracur, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
