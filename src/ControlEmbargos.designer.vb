<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlEmbargos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlEmbargos))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Buttonembf = New System.Windows.Forms.Button()
        Me.Buttonembm = New System.Windows.Forms.Button()
        Me.Panelemb1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CheckBoxembf = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePicker2AG2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1AG2 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBoxIGFechas = New System.Windows.Forms.CheckBox()
        Me.Buttonagact = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.labelagcant = New System.Windows.Forms.Label()
        Me.Panelfiltroeb = New System.Windows.Forms.Panel()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.TextBoxfexp = New System.Windows.Forms.TextBox()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.TextBoxforg = New System.Windows.Forms.TextBox()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.TextBoxftra = New System.Windows.Forms.TextBox()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.TextBoxftti = New System.Windows.Forms.TextBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.TextBoxemp = New System.Windows.Forms.TextBox()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxanoemb = New System.Windows.Forms.ComboBox()
        Me.ComboBoxmesemb = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Labeldetcan = New System.Windows.Forms.Label()
        Me.DataGridViewembdet = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DataGridViewembargos = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        Me.Panelemb1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panelfiltroeb.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel17.SuspendLayout()
        CType(Me.DataGridViewembdet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewembargos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Buttonembf)
        Me.Panel2.Controls.Add(Me.Buttonembm)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1106, 21)
        Me.Panel2.TabIndex = 1
        '
        'Buttonembf
        '
        Me.Buttonembf.Dock = System.Windows.Forms.DockStyle.Left
        Me.Buttonembf.Location = New System.Drawing.Point(20, 0)
        Me.Buttonembf.Name = "Buttonembf"
        Me.Buttonembf.Size = New System.Drawing.Size(68, 21)
        Me.Buttonembf.TabIndex = 1
        Me.Buttonembf.Text = "Filtro"
        Me.Buttonembf.UseVisualStyleBackColor = True
        '
        'Buttonembm
        '
        Me.Buttonembm.Dock = System.Windows.Forms.DockStyle.Left
        Me.Buttonembm.Location = New System.Drawing.Point(0, 0)
        Me.Buttonembm.Name = "Buttonembm"
        Me.Buttonembm.Size = New System.Drawing.Size(20, 21)
        Me.Buttonembm.TabIndex = 0
        Me.Buttonembm.Text = "-"
        Me.Buttonembm.UseVisualStyleBackColor = True
        '
        'Panelemb1
        '
        Me.Panelemb1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panelemb1.Controls.Add(Me.PictureBox1)
        Me.Panelemb1.Controls.Add(Me.CheckBoxembf)
        Me.Panelemb1.Controls.Add(Me.Label7)
        Me.Panelemb1.Controls.Add(Me.Label6)
        Me.Panelemb1.Controls.Add(Me.DateTimePicker2AG2)
        Me.Panelemb1.Controls.Add(Me.DateTimePicker1AG2)
        Me.Panelemb1.Controls.Add(Me.CheckBoxIGFechas)
        Me.Panelemb1.Controls.Add(Me.Buttonagact)
        Me.Panelemb1.Controls.Add(Me.Label25)
        Me.Panelemb1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panelemb1.Location = New System.Drawing.Point(0, 21)
        Me.Panelemb1.Name = "Panelemb1"
        Me.Panelemb1.Size = New System.Drawing.Size(1106, 100)
        Me.Panelemb1.TabIndex = 2
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(1033, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(61, 59)
        Me.PictureBox1.TabIndex = 335
        Me.PictureBox1.TabStop = False
        '
        'CheckBoxembf
        '
        Me.CheckBoxembf.AutoSize = True
        Me.CheckBoxembf.Checked = True
        Me.CheckBoxembf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxembf.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.CheckBoxembf.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.CheckBoxembf.Location = New System.Drawing.Point(197, 31)
        Me.CheckBoxembf.Name = "CheckBoxembf"
        Me.CheckBoxembf.Size = New System.Drawing.Size(141, 23)
        Me.CheckBoxembf.TabIndex = 330
        Me.CheckBoxembf.Text = "Ignorar fechas"
        Me.CheckBoxembf.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Museo Sans 900", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(105, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 16)
        Me.Label7.TabIndex = 334
        Me.Label7.Text = "Hasta"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Museo Sans 900", 9.749999!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(17, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 16)
        Me.Label6.TabIndex = 331
        Me.Label6.Text = "Desde"
        '
        'DateTimePicker2AG2
        '
        Me.DateTimePicker2AG2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2AG2.Location = New System.Drawing.Point(108, 31)
        Me.DateTimePicker2AG2.Name = "DateTimePicker2AG2"
        Me.DateTimePicker2AG2.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker2AG2.TabIndex = 333
        '
        'DateTimePicker1AG2
        '
        Me.DateTimePicker1AG2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1AG2.Location = New System.Drawing.Point(20, 31)
        Me.DateTimePicker1AG2.Name = "DateTimePicker1AG2"
        Me.DateTimePicker1AG2.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1AG2.TabIndex = 332
        '
        'CheckBoxIGFechas
        '
        Me.CheckBoxIGFechas.AutoSize = True
        Me.CheckBoxIGFechas.Checked = True
        Me.CheckBoxIGFechas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxIGFechas.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.CheckBoxIGFechas.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.CheckBoxIGFechas.Location = New System.Drawing.Point(769, 10)
        Me.CheckBoxIGFechas.Name = "CheckBoxIGFechas"
        Me.CheckBoxIGFechas.Size = New System.Drawing.Size(153, 23)
        Me.CheckBoxIGFechas.TabIndex = 308
        Me.CheckBoxIGFechas.Text = "Ver solo activos"
        Me.CheckBoxIGFechas.UseVisualStyleBackColor = True
        '
        'Buttonagact
        '
        Me.Buttonagact.BackColor = System.Drawing.Color.Transparent
        Me.Buttonagact.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Buttonagact.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonagact.FlatAppearance.BorderSize = 0
        Me.Buttonagact.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonagact.Location = New System.Drawing.Point(769, 39)
        Me.Buttonagact.Name = "Buttonagact"
        Me.Buttonagact.Size = New System.Drawing.Size(121, 43)
        Me.Buttonagact.TabIndex = 304
        Me.Buttonagact.UseVisualStyleBackColor = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label25.Location = New System.Drawing.Point(365, 3)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(257, 29)
        Me.Label25.TabIndex = 302
        Me.Label25.Text = "Control de embargos"
        '
        'labelagcant
        '
        Me.labelagcant.AutoSize = True
        Me.labelagcant.BackColor = System.Drawing.Color.Transparent
        Me.labelagcant.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelagcant.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.labelagcant.Location = New System.Drawing.Point(830, 3)
        Me.labelagcant.Name = "labelagcant"
        Me.labelagcant.Size = New System.Drawing.Size(19, 19)
        Me.labelagcant.TabIndex = 307
        Me.labelagcant.Text = "0"
        '
        'Panelfiltroeb
        '
        Me.Panelfiltroeb.BackColor = System.Drawing.Color.White
        Me.Panelfiltroeb.Controls.Add(Me.Panel15)
        Me.Panelfiltroeb.Controls.Add(Me.Panel13)
        Me.Panelfiltroeb.Controls.Add(Me.Panel11)
        Me.Panelfiltroeb.Controls.Add(Me.Panel7)
        Me.Panelfiltroeb.Controls.Add(Me.Panel9)
        Me.Panelfiltroeb.Controls.Add(Me.Panel3)
        Me.Panelfiltroeb.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panelfiltroeb.Location = New System.Drawing.Point(0, 121)
        Me.Panelfiltroeb.Name = "Panelfiltroeb"
        Me.Panelfiltroeb.Size = New System.Drawing.Size(1106, 25)
        Me.Panelfiltroeb.TabIndex = 5
        '
        'Panel15
        '
        Me.Panel15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel15.Controls.Add(Me.TextBoxfexp)
        Me.Panel15.Controls.Add(Me.Panel16)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel15.Location = New System.Drawing.Point(513, 0)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(109, 25)
        Me.Panel15.TabIndex = 18
        '
        'TextBoxfexp
        '
        Me.TextBoxfexp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxfexp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxfexp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxfexp.Location = New System.Drawing.Point(15, 0)
        Me.TextBoxfexp.Margin = New System.Windows.Forms.Padding(0)
        Me.TextBoxfexp.Name = "TextBoxfexp"
        Me.TextBoxfexp.Size = New System.Drawing.Size(92, 19)
        Me.TextBoxfexp.TabIndex = 14
        '
        'Panel16
        '
        Me.Panel16.BackgroundImage = My.Resources.Resources.igual
        Me.Panel16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel16.Location = New System.Drawing.Point(0, 0)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(15, 23)
        Me.Panel16.TabIndex = 13
        '
        'Panel13
        '
        Me.Panel13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel13.Controls.Add(Me.TextBoxforg)
        Me.Panel13.Controls.Add(Me.Panel14)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel13.Location = New System.Drawing.Point(353, 0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(160, 25)
        Me.Panel13.TabIndex = 16
        '
        'TextBoxforg
        '
        Me.TextBoxforg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxforg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxforg.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxforg.Location = New System.Drawing.Point(15, 0)
        Me.TextBoxforg.Margin = New System.Windows.Forms.Padding(0)
        Me.TextBoxforg.Name = "TextBoxforg"
        Me.TextBoxforg.Size = New System.Drawing.Size(143, 19)
        Me.TextBoxforg.TabIndex = 14
        '
        'Panel14
        '
        Me.Panel14.BackgroundImage = My.Resources.Resources.igual
        Me.Panel14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel14.Location = New System.Drawing.Point(0, 0)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(15, 23)
        Me.Panel14.TabIndex = 13
        '
        'Panel11
        '
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Controls.Add(Me.TextBoxftra)
        Me.Panel11.Controls.Add(Me.Panel12)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel11.Location = New System.Drawing.Point(147, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(206, 25)
        Me.Panel11.TabIndex = 15
        '
        'TextBoxftra
        '
        Me.TextBoxftra.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxftra.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxftra.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxftra.Location = New System.Drawing.Point(15, 0)
        Me.TextBoxftra.Margin = New System.Windows.Forms.Padding(0)
        Me.TextBoxftra.Name = "TextBoxftra"
        Me.TextBoxftra.Size = New System.Drawing.Size(189, 19)
        Me.TextBoxftra.TabIndex = 14
        '
        'Panel12
        '
        Me.Panel12.BackgroundImage = My.Resources.Resources.igual
        Me.Panel12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel12.Location = New System.Drawing.Point(0, 0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(15, 23)
        Me.Panel12.TabIndex = 13
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.TextBoxftti)
        Me.Panel7.Controls.Add(Me.Panel8)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel7.Location = New System.Drawing.Point(89, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(58, 25)
        Me.Panel7.TabIndex = 14
        '
        'TextBoxftti
        '
        Me.TextBoxftti.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxftti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxftti.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxftti.Location = New System.Drawing.Point(15, 0)
        Me.TextBoxftti.Margin = New System.Windows.Forms.Padding(0)
        Me.TextBoxftti.Name = "TextBoxftti"
        Me.TextBoxftti.Size = New System.Drawing.Size(41, 19)
        Me.TextBoxftti.TabIndex = 14
        '
        'Panel8
        '
        Me.Panel8.BackgroundImage = My.Resources.Resources.igual
        Me.Panel8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(15, 23)
        Me.Panel8.TabIndex = 13
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.TextBoxemp)
        Me.Panel9.Controls.Add(Me.Panel10)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel9.Location = New System.Drawing.Point(52, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(37, 25)
        Me.Panel9.TabIndex = 13
        '
        'TextBoxemp
        '
        Me.TextBoxemp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxemp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxemp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxemp.Location = New System.Drawing.Point(15, 0)
        Me.TextBoxemp.Margin = New System.Windows.Forms.Padding(0)
        Me.TextBoxemp.Name = "TextBoxemp"
        Me.TextBoxemp.Size = New System.Drawing.Size(20, 19)
        Me.TextBoxemp.TabIndex = 14
        '
        'Panel10
        '
        Me.Panel10.BackgroundImage = My.Resources.Resources.igual
        Me.Panel10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel10.Location = New System.Drawing.Point(0, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(15, 23)
        Me.Panel10.TabIndex = 13
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(52, 25)
        Me.Panel3.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 146)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(10, 473)
        Me.Panel4.TabIndex = 6
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1096, 146)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(10, 473)
        Me.Panel5.TabIndex = 7
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel6.Controls.Add(Me.Panel17)
        Me.Panel6.Controls.Add(Me.Labeldetcan)
        Me.Panel6.Controls.Add(Me.labelagcant)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(10, 554)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1086, 65)
        Me.Panel6.TabIndex = 8
        '
        'Panel17
        '
        Me.Panel17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel17.Controls.Add(Me.Label2)
        Me.Panel17.Controls.Add(Me.ComboBoxanoemb)
        Me.Panel17.Controls.Add(Me.ComboBoxmesemb)
        Me.Panel17.Controls.Add(Me.Label10)
        Me.Panel17.Controls.Add(Me.Label13)
        Me.Panel17.Controls.Add(Me.Button1)
        Me.Panel17.Location = New System.Drawing.Point(6, 6)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(583, 57)
        Me.Panel17.TabIndex = 336
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(3, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(251, 19)
        Me.Label2.TabIndex = 315
        Me.Label2.Text = "Aplicables el mes seleccionado"
        '
        'ComboBoxanoemb
        '
        Me.ComboBoxanoemb.FormattingEnabled = True
        Me.ComboBoxanoemb.Items.AddRange(New Object() {"2020", "2021", "2022", "2023", "2024", "2025"})
        Me.ComboBoxanoemb.Location = New System.Drawing.Point(395, 26)
        Me.ComboBoxanoemb.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBoxanoemb.Name = "ComboBoxanoemb"
        Me.ComboBoxanoemb.Size = New System.Drawing.Size(49, 21)
        Me.ComboBoxanoemb.TabIndex = 314
        Me.ComboBoxanoemb.Text = "2022"
        '
        'ComboBoxmesemb
        '
        Me.ComboBoxmesemb.FormattingEnabled = True
        Me.ComboBoxmesemb.Items.AddRange(New Object() {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO", "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"})
        Me.ComboBoxmesemb.Location = New System.Drawing.Point(282, 26)
        Me.ComboBoxmesemb.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBoxmesemb.Name = "ComboBoxmesemb"
        Me.ComboBoxmesemb.Size = New System.Drawing.Size(107, 21)
        Me.ComboBoxmesemb.TabIndex = 313
        Me.ComboBoxmesemb.Text = "ENERO"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(392, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 311
        Me.Label10.Text = "Año"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(279, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 13)
        Me.Label13.TabIndex = 312
        Me.Label13.Text = "Mes"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(459, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(107, 38)
        Me.Button1.TabIndex = 310
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Labeldetcan
        '
        Me.Labeldetcan.AutoSize = True
        Me.Labeldetcan.BackColor = System.Drawing.Color.Transparent
        Me.Labeldetcan.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labeldetcan.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labeldetcan.Location = New System.Drawing.Point(1045, 3)
        Me.Labeldetcan.Name = "Labeldetcan"
        Me.Labeldetcan.Size = New System.Drawing.Size(19, 19)
        Me.Labeldetcan.TabIndex = 309
        Me.Labeldetcan.Text = "0"
        '
        'DataGridViewembdet
        '
        Me.DataGridViewembdet.AllowUserToAddRows = False
        Me.DataGridViewembdet.AllowUserToDeleteRows = False
        Me.DataGridViewembdet.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewembdet.Dock = System.Windows.Forms.DockStyle.Right
        Me.DataGridViewembdet.Location = New System.Drawing.Point(901, 146)
        Me.DataGridViewembdet.Name = "DataGridViewembdet"
        Me.DataGridViewembdet.ReadOnly = True
        Me.DataGridViewembdet.RowHeadersVisible = False
        Me.DataGridViewembdet.Size = New System.Drawing.Size(195, 408)
        Me.DataGridViewembdet.TabIndex = 11
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(891, 146)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(10, 408)
        Me.Panel1.TabIndex = 12
        '
        'DataGridViewembargos
        '
        Me.DataGridViewembargos.AllowUserToAddRows = False
        Me.DataGridViewembargos.AllowUserToDeleteRows = False
        Me.DataGridViewembargos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewembargos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewembargos.Location = New System.Drawing.Point(10, 146)
        Me.DataGridViewembargos.Name = "DataGridViewembargos"
        Me.DataGridViewembargos.ReadOnly = True
        Me.DataGridViewembargos.Size = New System.Drawing.Size(881, 408)
        Me.DataGridViewembargos.TabIndex = 13
        '
        'ControlEmbargos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1106, 619)
        Me.Controls.Add(Me.DataGridViewembargos)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DataGridViewembdet)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panelfiltroeb)
        Me.Controls.Add(Me.Panelemb1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ControlEmbargos"
        Me.Text = "Control Embargos"
        Me.Panel2.ResumeLayout(False)
        Me.Panelemb1.ResumeLayout(False)
        Me.Panelemb1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panelfiltroeb.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel17.ResumeLayout(False)
        Me.Panel17.PerformLayout()
        CType(Me.DataGridViewembdet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewembargos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Buttonembf As System.Windows.Forms.Button
    Friend WithEvents Buttonembm As System.Windows.Forms.Button
    Friend WithEvents Panelemb1 As System.Windows.Forms.Panel
    Friend WithEvents Panelfiltroeb As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxemp As System.Windows.Forms.TextBox
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Buttonagact As System.Windows.Forms.Button
    Friend WithEvents labelagcant As System.Windows.Forms.Label
    Friend WithEvents DataGridViewembdet As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewembargos As System.Windows.Forms.DataGridView
    Friend WithEvents CheckBoxIGFechas As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxembf As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2AG2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1AG2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxftra As System.Windows.Forms.TextBox
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxftti As System.Windows.Forms.TextBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxfexp As System.Windows.Forms.TextBox
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxforg As System.Windows.Forms.TextBox
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Labeldetcan As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel17 As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents ComboBoxanoemb As ComboBox
    Friend WithEvents ComboBoxmesemb As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label2 As Label
End Class
