<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CuadranteCursosPRL
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ListBox3VPETTt = New System.Windows.Forms.ListBox()
        Me.Button1VPETT = New System.Windows.Forms.Button()
        Me.DateTimePicker2cur = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1cur = New System.Windows.Forms.DateTimePicker()
        Me.Labeldescc = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Labelhastcc = New System.Windows.Forms.Label()
        Me.CheckBoxigcatcu = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBoxcatcu = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBoxcentcu = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox4empcu = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DataGridViewcntcurc = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelCliente = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Labelentre = New System.Windows.Forms.Label()
        Me.CheckBoxsincontra2 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxVerclicc = New System.Windows.Forms.CheckBox()
        Me.CheckBoxestructura = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CheckBoxvertodoscu = New System.Windows.Forms.CheckBox()
        Me.CheckBoxsoloactvtc = New System.Windows.Forms.CheckBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.CheckBoxetodos = New System.Windows.Forms.CheckBox()
        Me.CheckBoxefin = New System.Windows.Forms.CheckBox()
        Me.CheckBoxeprog = New System.Windows.Forms.CheckBox()
        Me.CheckBoxesin = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ListBox1VPETTact = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1VPETTact = New System.Windows.Forms.TextBox()
        Me.TextBox2VPETTact = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.TextBox11VPETTt = New System.Windows.Forms.TextBox()
        Me.TextBox8VPETTt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DataGridViewCONTCUR = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridViewcntcurc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.DataGridViewCONTCUR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(301, 64)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(48, 20)
        Me.Button2.TabIndex = 420
        Me.Button2.Text = "Limpiar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ListBox3VPETTt
        '
        Me.ListBox3VPETTt.FormattingEnabled = True
        Me.ListBox3VPETTt.Location = New System.Drawing.Point(8, 83)
        Me.ListBox3VPETTt.Name = "ListBox3VPETTt"
        Me.ListBox3VPETTt.Size = New System.Drawing.Size(287, 56)
        Me.ListBox3VPETTt.TabIndex = 417
        Me.ListBox3VPETTt.Visible = False
        '
        'Button1VPETT
        '
        Me.Button1VPETT.BackColor = System.Drawing.Color.Transparent
        Me.Button1VPETT.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1VPETT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1VPETT.FlatAppearance.BorderSize = 0
        Me.Button1VPETT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1VPETT.Location = New System.Drawing.Point(443, 129)
        Me.Button1VPETT.Name = "Button1VPETT"
        Me.Button1VPETT.Size = New System.Drawing.Size(100, 35)
        Me.Button1VPETT.TabIndex = 412
        Me.Button1VPETT.UseVisualStyleBackColor = False
        '
        'DateTimePicker2cur
        '
        Me.DateTimePicker2cur.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2cur.Location = New System.Drawing.Point(324, 33)
        Me.DateTimePicker2cur.Name = "DateTimePicker2cur"
        Me.DateTimePicker2cur.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker2cur.TabIndex = 405
        Me.DateTimePicker2cur.Visible = False
        '
        'DateTimePicker1cur
        '
        Me.DateTimePicker1cur.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1cur.Location = New System.Drawing.Point(236, 33)
        Me.DateTimePicker1cur.Name = "DateTimePicker1cur"
        Me.DateTimePicker1cur.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1cur.TabIndex = 404
        Me.DateTimePicker1cur.Visible = False
        '
        'Labeldescc
        '
        Me.Labeldescc.AutoSize = True
        Me.Labeldescc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labeldescc.Location = New System.Drawing.Point(233, 19)
        Me.Labeldescc.Name = "Labeldescc"
        Me.Labeldescc.Size = New System.Drawing.Size(38, 13)
        Me.Labeldescc.TabIndex = 406
        Me.Labeldescc.Text = "Desde"
        Me.Labeldescc.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(233, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 13)
        Me.Label13.TabIndex = 408
        Me.Label13.Text = "Fecha"
        Me.Label13.Visible = False
        '
        'Labelhastcc
        '
        Me.Labelhastcc.AutoSize = True
        Me.Labelhastcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelhastcc.Location = New System.Drawing.Point(321, 19)
        Me.Labelhastcc.Name = "Labelhastcc"
        Me.Labelhastcc.Size = New System.Drawing.Size(35, 13)
        Me.Labelhastcc.TabIndex = 407
        Me.Labelhastcc.Text = "Hasta"
        Me.Labelhastcc.Visible = False
        '
        'CheckBoxigcatcu
        '
        Me.CheckBoxigcatcu.AutoSize = True
        Me.CheckBoxigcatcu.Checked = True
        Me.CheckBoxigcatcu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxigcatcu.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxigcatcu.Location = New System.Drawing.Point(413, 59)
        Me.CheckBoxigcatcu.Name = "CheckBoxigcatcu"
        Me.CheckBoxigcatcu.Size = New System.Drawing.Size(98, 16)
        Me.CheckBoxigcatcu.TabIndex = 403
        Me.CheckBoxigcatcu.Text = "Ignorar categorías"
        Me.CheckBoxigcatcu.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(410, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(59, 13)
        Me.Label11.TabIndex = 402
        Me.Label11.Text = "Categorías"
        '
        'ComboBoxcatcu
        '
        Me.ComboBoxcatcu.FormattingEnabled = True
        Me.ComboBoxcatcu.Items.AddRange(New Object() {"Sala", "Cocina", "Pisos", "Otros"})
        Me.ComboBoxcatcu.Location = New System.Drawing.Point(413, 32)
        Me.ComboBoxcatcu.Name = "ComboBoxcatcu"
        Me.ComboBoxcatcu.Size = New System.Drawing.Size(130, 21)
        Me.ComboBoxcatcu.TabIndex = 401
        Me.ComboBoxcatcu.Text = "Sala"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(121, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 400
        Me.Label10.Text = "Delegación"
        '
        'ComboBoxcentcu
        '
        Me.ComboBoxcentcu.FormattingEnabled = True
        Me.ComboBoxcentcu.Items.AddRange(New Object() {"Madrid", "Sevilla", "Malaga", "Barcelona", "Bilbao", "Valencia"})
        Me.ComboBoxcentcu.Location = New System.Drawing.Point(124, 32)
        Me.ComboBoxcentcu.Name = "ComboBoxcentcu"
        Me.ComboBoxcentcu.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxcentcu.TabIndex = 399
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
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(321, 684)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1004, 47)
        Me.Panel2.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(12, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(261, 29)
        Me.Label7.TabIndex = 121
        Me.Label7.Text = "Control de los cursos"
        '
        'DataGridViewcntcurc
        '
        Me.DataGridViewcntcurc.AllowUserToAddRows = False
        Me.DataGridViewcntcurc.AllowUserToDeleteRows = False
        Me.DataGridViewcntcurc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewcntcurc.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridViewcntcurc.Location = New System.Drawing.Point(14, 217)
        Me.DataGridViewcntcurc.Name = "DataGridViewcntcurc"
        Me.DataGridViewcntcurc.RowHeadersVisible = False
        Me.DataGridViewcntcurc.Size = New System.Drawing.Size(307, 514)
        Me.DataGridViewcntcurc.TabIndex = 13
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1325, 217)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(10, 514)
        Me.Panel4.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(5, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(363, 13)
        Me.Label5.TabIndex = 418
        Me.Label5.Text = "(Tanto los cursos como los trabajadores que estan en ese cliente trabajado)"
        '
        'LabelCliente
        '
        Me.LabelCliente.AutoSize = True
        Me.LabelCliente.ForeColor = System.Drawing.Color.White
        Me.LabelCliente.Location = New System.Drawing.Point(5, 12)
        Me.LabelCliente.Name = "LabelCliente"
        Me.LabelCliente.Size = New System.Drawing.Size(299, 13)
        Me.LabelCliente.TabIndex = 416
        Me.LabelCliente.Text = "Si pones cliente, solo salen los cursos asociados a ese cliente"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Labelentre)
        Me.Panel1.Controls.Add(Me.CheckBoxsincontra2)
        Me.Panel1.Controls.Add(Me.CheckBoxVerclicc)
        Me.Panel1.Controls.Add(Me.CheckBoxestructura)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.CheckBoxvertodoscu)
        Me.Panel1.Controls.Add(Me.CheckBoxsoloactvtc)
        Me.Panel1.Controls.Add(Me.Panel6)
        Me.Panel1.Controls.Add(Me.ListBox1VPETTact)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TextBox1VPETTact)
        Me.Panel1.Controls.Add(Me.TextBox2VPETTact)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Button1VPETT)
        Me.Panel1.Controls.Add(Me.DateTimePicker2cur)
        Me.Panel1.Controls.Add(Me.DateTimePicker1cur)
        Me.Panel1.Controls.Add(Me.Labeldescc)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Labelhastcc)
        Me.Panel1.Controls.Add(Me.CheckBoxigcatcu)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.ComboBoxcatcu)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.ComboBoxcentcu)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.ComboBox4empcu)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(14, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1321, 217)
        Me.Panel1.TabIndex = 9
        '
        'Labelentre
        '
        Me.Labelentre.AutoSize = True
        Me.Labelentre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelentre.Location = New System.Drawing.Point(321, 78)
        Me.Labelentre.Name = "Labelentre"
        Me.Labelentre.Size = New System.Drawing.Size(174, 13)
        Me.Labelentre.TabIndex = 446
        Me.Labelentre.Text = "(Desde es la fecha de la entrevista)"
        Me.Labelentre.Visible = False
        '
        'CheckBoxsincontra2
        '
        Me.CheckBoxsincontra2.AutoSize = True
        Me.CheckBoxsincontra2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxsincontra2.Location = New System.Drawing.Point(242, 77)
        Me.CheckBoxsincontra2.Name = "CheckBoxsincontra2"
        Me.CheckBoxsincontra2.Size = New System.Drawing.Size(73, 16)
        Me.CheckBoxsincontra2.TabIndex = 445
        Me.CheckBoxsincontra2.Text = "Sin contrato"
        Me.CheckBoxsincontra2.UseVisualStyleBackColor = True
        '
        'CheckBoxVerclicc
        '
        Me.CheckBoxVerclicc.AutoSize = True
        Me.CheckBoxVerclicc.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxVerclicc.Location = New System.Drawing.Point(443, 107)
        Me.CheckBoxVerclicc.Name = "CheckBoxVerclicc"
        Me.CheckBoxVerclicc.Size = New System.Drawing.Size(77, 16)
        Me.CheckBoxVerclicc.TabIndex = 441
        Me.CheckBoxVerclicc.Text = "Ver el cliente"
        Me.CheckBoxVerclicc.UseVisualStyleBackColor = True
        '
        'CheckBoxestructura
        '
        Me.CheckBoxestructura.AutoSize = True
        Me.CheckBoxestructura.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxestructura.Location = New System.Drawing.Point(443, 170)
        Me.CheckBoxestructura.Name = "CheckBoxestructura"
        Me.CheckBoxestructura.Size = New System.Drawing.Size(176, 16)
        Me.CheckBoxestructura.TabIndex = 440
        Me.CheckBoxestructura.Text = "Solo estructura (Todas las empresas)"
        Me.CheckBoxestructura.UseVisualStyleBackColor = True
        Me.CheckBoxestructura.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(324, 102)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 20)
        Me.Button1.TabIndex = 438
        Me.Button1.Text = "Limpiar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CheckBoxvertodoscu
        '
        Me.CheckBoxvertodoscu.AutoSize = True
        Me.CheckBoxvertodoscu.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxvertodoscu.Location = New System.Drawing.Point(324, 59)
        Me.CheckBoxvertodoscu.Name = "CheckBoxvertodoscu"
        Me.CheckBoxvertodoscu.Size = New System.Drawing.Size(49, 16)
        Me.CheckBoxvertodoscu.TabIndex = 437
        Me.CheckBoxvertodoscu.Text = "Todos"
        Me.CheckBoxvertodoscu.UseVisualStyleBackColor = True
        '
        'CheckBoxsoloactvtc
        '
        Me.CheckBoxsoloactvtc.AutoSize = True
        Me.CheckBoxsoloactvtc.Checked = True
        Me.CheckBoxsoloactvtc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxsoloactvtc.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxsoloactvtc.Location = New System.Drawing.Point(243, 59)
        Me.CheckBoxsoloactvtc.Name = "CheckBoxsoloactvtc"
        Me.CheckBoxsoloactvtc.Size = New System.Drawing.Size(75, 16)
        Me.CheckBoxsoloactvtc.TabIndex = 436
        Me.CheckBoxsoloactvtc.Text = "Solo activos"
        Me.CheckBoxsoloactvtc.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkGreen
        Me.Panel6.Controls.Add(Me.CheckBoxetodos)
        Me.Panel6.Controls.Add(Me.CheckBoxefin)
        Me.Panel6.Controls.Add(Me.CheckBoxeprog)
        Me.Panel6.Controls.Add(Me.CheckBoxesin)
        Me.Panel6.Controls.Add(Me.Label3)
        Me.Panel6.Location = New System.Drawing.Point(949, 18)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(200, 146)
        Me.Panel6.TabIndex = 426
        '
        'CheckBoxetodos
        '
        Me.CheckBoxetodos.AutoSize = True
        Me.CheckBoxetodos.Checked = True
        Me.CheckBoxetodos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxetodos.ForeColor = System.Drawing.Color.White
        Me.CheckBoxetodos.Location = New System.Drawing.Point(16, 107)
        Me.CheckBoxetodos.Name = "CheckBoxetodos"
        Me.CheckBoxetodos.Size = New System.Drawing.Size(71, 17)
        Me.CheckBoxetodos.TabIndex = 420
        Me.CheckBoxetodos.Text = "Ver todos"
        Me.CheckBoxetodos.UseVisualStyleBackColor = True
        '
        'CheckBoxefin
        '
        Me.CheckBoxefin.AutoSize = True
        Me.CheckBoxefin.ForeColor = System.Drawing.Color.White
        Me.CheckBoxefin.Location = New System.Drawing.Point(16, 84)
        Me.CheckBoxefin.Name = "CheckBoxefin"
        Me.CheckBoxefin.Size = New System.Drawing.Size(94, 17)
        Me.CheckBoxefin.TabIndex = 419
        Me.CheckBoxefin.Text = "Ver finalizados"
        Me.CheckBoxefin.UseVisualStyleBackColor = True
        '
        'CheckBoxeprog
        '
        Me.CheckBoxeprog.AutoSize = True
        Me.CheckBoxeprog.ForeColor = System.Drawing.Color.White
        Me.CheckBoxeprog.Location = New System.Drawing.Point(16, 61)
        Me.CheckBoxeprog.Name = "CheckBoxeprog"
        Me.CheckBoxeprog.Size = New System.Drawing.Size(153, 17)
        Me.CheckBoxeprog.TabIndex = 418
        Me.CheckBoxeprog.Text = "Ver en progreso sin acabar"
        Me.CheckBoxeprog.UseVisualStyleBackColor = True
        '
        'CheckBoxesin
        '
        Me.CheckBoxesin.AutoSize = True
        Me.CheckBoxesin.ForeColor = System.Drawing.Color.White
        Me.CheckBoxesin.Location = New System.Drawing.Point(16, 39)
        Me.CheckBoxesin.Name = "CheckBoxesin"
        Me.CheckBoxesin.Size = New System.Drawing.Size(101, 17)
        Me.CheckBoxesin.TabIndex = 417
        Me.CheckBoxesin.Text = "Ver sin empezar"
        Me.CheckBoxesin.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(13, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(141, 13)
        Me.Label3.TabIndex = 416
        Me.Label3.Text = "ESTADO DE LOS CURSOS"
        '
        'ListBox1VPETTact
        '
        Me.ListBox1VPETTact.FormattingEnabled = True
        Me.ListBox1VPETTact.Location = New System.Drawing.Point(68, 121)
        Me.ListBox1VPETTact.Name = "ListBox1VPETTact"
        Me.ListBox1VPETTact.Size = New System.Drawing.Size(250, 82)
        Me.ListBox1VPETTact.TabIndex = 425
        Me.ListBox1VPETTact.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(65, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 424
        Me.Label4.Text = "Trabajador"
        '
        'TextBox1VPETTact
        '
        Me.TextBox1VPETTact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1VPETTact.Location = New System.Drawing.Point(23, 102)
        Me.TextBox1VPETTact.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1VPETTact.Name = "TextBox1VPETTact"
        Me.TextBox1VPETTact.Size = New System.Drawing.Size(44, 20)
        Me.TextBox1VPETTact.TabIndex = 422
        '
        'TextBox2VPETTact
        '
        Me.TextBox2VPETTact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2VPETTact.Location = New System.Drawing.Point(68, 102)
        Me.TextBox2VPETTact.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2VPETTact.Name = "TextBox2VPETTact"
        Me.TextBox2VPETTact.Size = New System.Drawing.Size(250, 20)
        Me.TextBox2VPETTact.TabIndex = 423
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkGreen
        Me.Panel5.Controls.Add(Me.Button2)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.ListBox3VPETTt)
        Me.Panel5.Controls.Add(Me.LabelCliente)
        Me.Panel5.Controls.Add(Me.TextBox11VPETTt)
        Me.Panel5.Controls.Add(Me.TextBox8VPETTt)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Location = New System.Drawing.Point(572, 19)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(371, 146)
        Me.Panel5.TabIndex = 421
        '
        'TextBox11VPETTt
        '
        Me.TextBox11VPETTt.Enabled = False
        Me.TextBox11VPETTt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11VPETTt.Location = New System.Drawing.Point(314, 102)
        Me.TextBox11VPETTt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VPETTt.Name = "TextBox11VPETTt"
        Me.TextBox11VPETTt.Size = New System.Drawing.Size(35, 20)
        Me.TextBox11VPETTt.TabIndex = 413
        '
        'TextBox8VPETTt
        '
        Me.TextBox8VPETTt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8VPETTt.Location = New System.Drawing.Point(8, 64)
        Me.TextBox8VPETTt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VPETTt.Name = "TextBox8VPETTt"
        Me.TextBox8VPETTt.Size = New System.Drawing.Size(287, 20)
        Me.TextBox8VPETTt.TabIndex = 414
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(4, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 415
        Me.Label2.Text = "Cliente"
        '
        'Panel7
        '
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(14, 731)
        Me.Panel7.TabIndex = 14
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(321, 217)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(11, 467)
        Me.Panel3.TabIndex = 17
        '
        'DataGridViewCONTCUR
        '
        Me.DataGridViewCONTCUR.AllowUserToAddRows = False
        Me.DataGridViewCONTCUR.AllowUserToDeleteRows = False
        Me.DataGridViewCONTCUR.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewCONTCUR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewCONTCUR.Location = New System.Drawing.Point(332, 217)
        Me.DataGridViewCONTCUR.Name = "DataGridViewCONTCUR"
        Me.DataGridViewCONTCUR.ReadOnly = True
        Me.DataGridViewCONTCUR.RowHeadersWidth = 25
        Me.DataGridViewCONTCUR.Size = New System.Drawing.Size(993, 467)
        Me.DataGridViewCONTCUR.TabIndex = 18
        '
        'CuadranteCursosPRL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1335, 731)
        Me.Controls.Add(Me.DataGridViewCONTCUR)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.DataGridViewcntcurc)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel7)
        Me.Name = "CuadranteCursosPRL"
        Me.Text = "CuadranteCursosPRL"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DataGridViewcntcurc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.DataGridViewCONTCUR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button2 As Button
    Friend WithEvents ListBox3VPETTt As ListBox
    Friend WithEvents Button1VPETT As Button
    Friend WithEvents DateTimePicker2cur As DateTimePicker
    Friend WithEvents DateTimePicker1cur As DateTimePicker
    Friend WithEvents Labeldescc As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Labelhastcc As Label
    Friend WithEvents CheckBoxigcatcu As CheckBox
    Friend WithEvents Label11 As Label
    Friend WithEvents ComboBoxcatcu As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents ComboBoxcentcu As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents ComboBox4empcu As ComboBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents DataGridViewcntcurc As DataGridView
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents LabelCliente As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Labelentre As Label
    Friend WithEvents CheckBoxsincontra2 As CheckBox
    Friend WithEvents CheckBoxVerclicc As CheckBox
    Friend WithEvents CheckBoxestructura As CheckBox
    Friend WithEvents Button1 As Button
    Friend WithEvents CheckBoxvertodoscu As CheckBox
    Friend WithEvents CheckBoxsoloactvtc As CheckBox
    Friend WithEvents Panel6 As Panel
    Friend WithEvents CheckBoxetodos As CheckBox
    Friend WithEvents CheckBoxefin As CheckBox
    Friend WithEvents CheckBoxeprog As CheckBox
    Friend WithEvents CheckBoxesin As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ListBox1VPETTact As ListBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox1VPETTact As TextBox
    Friend WithEvents TextBox2VPETTact As TextBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents TextBox11VPETTt As TextBox
    Friend WithEvents TextBox8VPETTt As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents DataGridViewCONTCUR As DataGridView
End Class
