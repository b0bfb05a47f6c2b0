<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SubirPreciosN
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
        Me.Button1n = New System.Windows.Forms.Button()
        Me.DataGridViewsubpren = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxconlabn = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxcovn = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxCliNOn = New System.Windows.Forms.TextBox()
        Me.ProgressBarspn = New System.Windows.Forms.ProgressBar()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBoxincren = New System.Windows.Forms.TextBox()
        Me.labelempn = New System.Windows.Forms.Label()
        Me.PictureBox1CCLIn = New System.Windows.Forms.PictureBox()
        Me.ComboBoxspempn = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBoxigfecha = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBoxcatbus = New System.Windows.Forms.TextBox()
        Me.DateTimePickercontfecha = New System.Windows.Forms.DateTimePicker()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxcliSI = New System.Windows.Forms.TextBox()
        Me.CheckBoxsiesnull = New System.Windows.Forms.CheckBox()
        Me.Labelfin = New System.Windows.Forms.Label()
        Me.DateTimePickerb2 = New System.Windows.Forms.DateTimePicker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DateTimePickersbi = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickersp2 = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button4n = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        CType(Me.DataGridViewsubpren, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox1CCLIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1n
        '
        Me.Button1n.BackColor = System.Drawing.Color.Transparent
        Me.Button1n.BackgroundImage = My.Resources.Resources.BTNNEGROACT
        Me.Button1n.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1n.FlatAppearance.BorderSize = 0
        Me.Button1n.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1n.Location = New System.Drawing.Point(14, 25)
        Me.Button1n.Name = "Button1n"
        Me.Button1n.Size = New System.Drawing.Size(110, 40)
        Me.Button1n.TabIndex = 308
        Me.Button1n.UseVisualStyleBackColor = False
        '
        'DataGridViewsubpren
        '
        Me.DataGridViewsubpren.AllowUserToAddRows = False
        Me.DataGridViewsubpren.AllowUserToDeleteRows = False
        Me.DataGridViewsubpren.AllowUserToOrderColumns = True
        Me.DataGridViewsubpren.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridViewsubpren.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewsubpren.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewsubpren.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewsubpren.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewsubpren.EnableHeadersVisualStyles = False
        Me.DataGridViewsubpren.Location = New System.Drawing.Point(13, 127)
        Me.DataGridViewsubpren.Name = "DataGridViewsubpren"
        Me.DataGridViewsubpren.ReadOnly = True
        Me.DataGridViewsubpren.RowHeadersWidth = 25
        Me.DataGridViewsubpren.RowTemplate.Height = 20
        Me.DataGridViewsubpren.Size = New System.Drawing.Size(1396, 579)
        Me.DataGridViewsubpren.TabIndex = 316
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(0, 127)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(13, 579)
        Me.Panel6.TabIndex = 313
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(587, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 13)
        Me.Label6.TabIndex = 318
        Me.Label6.Text = "Ejemp 1.1 = 10%"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(587, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 317
        Me.Label1.Text = "Ejemp 1.05 = 05%"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(127, 103)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 13)
        Me.Label5.TabIndex = 316
        Me.Label5.Text = "todos separados por coma"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(218, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 13)
        Me.Label4.TabIndex = 315
        Me.Label4.Text = "Convenio laboral"
        '
        'TextBoxconlabn
        '
        Me.TextBoxconlabn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxconlabn.Location = New System.Drawing.Point(220, 76)
        Me.TextBoxconlabn.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxconlabn.Name = "TextBoxconlabn"
        Me.TextBoxconlabn.Size = New System.Drawing.Size(84, 20)
        Me.TextBoxconlabn.TabIndex = 314
        Me.TextBoxconlabn.Text = "0"
        Me.TextBoxconlabn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(137, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 313
        Me.Label3.Text = "Convenio"
        '
        'TextBoxcovn
        '
        Me.TextBoxcovn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxcovn.Location = New System.Drawing.Point(130, 76)
        Me.TextBoxcovn.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxcovn.Name = "TextBoxcovn"
        Me.TextBoxcovn.Size = New System.Drawing.Size(84, 20)
        Me.TextBoxcovn.TabIndex = 312
        Me.TextBoxcovn.Text = "0"
        Me.TextBoxcovn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(137, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 311
        Me.Label2.Text = "Clientes no"
        '
        'TextBoxCliNOn
        '
        Me.TextBoxCliNOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxCliNOn.Location = New System.Drawing.Point(130, 30)
        Me.TextBoxCliNOn.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxCliNOn.Name = "TextBoxCliNOn"
        Me.TextBoxCliNOn.Size = New System.Drawing.Size(84, 20)
        Me.TextBoxCliNOn.TabIndex = 310
        Me.TextBoxCliNOn.Text = "0"
        Me.TextBoxCliNOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ProgressBarspn
        '
        Me.ProgressBarspn.Location = New System.Drawing.Point(570, 9)
        Me.ProgressBarspn.Name = "ProgressBarspn"
        Me.ProgressBarspn.Size = New System.Drawing.Size(817, 23)
        Me.ProgressBarspn.TabIndex = 295
        Me.ProgressBarspn.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Controls.Add(Me.ProgressBarspn)
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 706)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1409, 44)
        Me.Panel3.TabIndex = 315
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label20.Location = New System.Drawing.Point(3, 3)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(267, 29)
        Me.Label20.TabIndex = 120
        Me.Label20.Text = "Subir precios nóminas"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label19.Location = New System.Drawing.Point(597, 12)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(54, 13)
        Me.Label19.TabIndex = 307
        Me.Label19.Text = "Icremento"
        '
        'TextBoxincren
        '
        Me.TextBoxincren.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxincren.Location = New System.Drawing.Point(590, 29)
        Me.TextBoxincren.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxincren.Name = "TextBoxincren"
        Me.TextBoxincren.Size = New System.Drawing.Size(65, 20)
        Me.TextBoxincren.TabIndex = 306
        Me.TextBoxincren.Text = "0"
        Me.TextBoxincren.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'labelempn
        '
        Me.labelempn.AutoSize = True
        Me.labelempn.ForeColor = System.Drawing.Color.Black
        Me.labelempn.Location = New System.Drawing.Point(46, 103)
        Me.labelempn.Name = "labelempn"
        Me.labelempn.Size = New System.Drawing.Size(13, 13)
        Me.labelempn.TabIndex = 305
        Me.labelempn.Text = "0"
        '
        'PictureBox1CCLIn
        '
        Me.PictureBox1CCLIn.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox1CCLIn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1CCLIn.Location = New System.Drawing.Point(482, 10)
        Me.PictureBox1CCLIn.Name = "PictureBox1CCLIn"
        Me.PictureBox1CCLIn.Size = New System.Drawing.Size(45, 40)
        Me.PictureBox1CCLIn.TabIndex = 304
        Me.PictureBox1CCLIn.TabStop = False
        '
        'ComboBoxspempn
        '
        Me.ComboBoxspempn.FormattingEnabled = True
        Me.ComboBoxspempn.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS", "HORECA"})
        Me.ComboBoxspempn.Location = New System.Drawing.Point(14, 29)
        Me.ComboBoxspempn.Name = "ComboBoxspempn"
        Me.ComboBoxspempn.Size = New System.Drawing.Size(110, 21)
        Me.ComboBoxspempn.TabIndex = 302
        Me.ComboBoxspempn.Text = "ETT"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(1212, 122)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(14, 16)
        Me.Label11.TabIndex = 151
        Me.Label11.Text = "0"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1409, 127)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 623)
        Me.Panel5.TabIndex = 314
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.CheckBoxigfecha)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.TextBoxcatbus)
        Me.Panel2.Controls.Add(Me.DateTimePickercontfecha)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.TextBoxcliSI)
        Me.Panel2.Controls.Add(Me.CheckBoxsiesnull)
        Me.Panel2.Controls.Add(Me.Labelfin)
        Me.Panel2.Controls.Add(Me.DateTimePickerb2)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.TextBoxconlabn)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.TextBoxcovn)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TextBoxCliNOn)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.TextBoxincren)
        Me.Panel2.Controls.Add(Me.labelempn)
        Me.Panel2.Controls.Add(Me.PictureBox1CCLIn)
        Me.Panel2.Controls.Add(Me.Button4n)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.ComboBoxspempn)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1422, 127)
        Me.Panel2.TabIndex = 312
        '
        'CheckBoxigfecha
        '
        Me.CheckBoxigfecha.AutoSize = True
        Me.CheckBoxigfecha.Location = New System.Drawing.Point(340, 102)
        Me.CheckBoxigfecha.Name = "CheckBoxigfecha"
        Me.CheckBoxigfecha.Size = New System.Drawing.Size(89, 17)
        Me.CheckBoxigfecha.TabIndex = 335
        Me.CheckBoxigfecha.Text = "Ignorar fecha"
        Me.CheckBoxigfecha.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(47, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 334
        Me.Label10.Text = "Categoría"
        '
        'TextBoxcatbus
        '
        Me.TextBoxcatbus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxcatbus.Location = New System.Drawing.Point(40, 75)
        Me.TextBoxcatbus.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxcatbus.Name = "TextBoxcatbus"
        Me.TextBoxcatbus.Size = New System.Drawing.Size(84, 20)
        Me.TextBoxcatbus.TabIndex = 333
        Me.TextBoxcatbus.Text = "0"
        Me.TextBoxcatbus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DateTimePickercontfecha
        '
        Me.DateTimePickercontfecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickercontfecha.Location = New System.Drawing.Point(1077, 30)
        Me.DateTimePickercontfecha.Name = "DateTimePickercontfecha"
        Me.DateTimePickercontfecha.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickercontfecha.TabIndex = 331
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(1074, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(137, 15)
        Me.Label13.TabIndex = 332
        Me.Label13.Text = "Contratos desde que fecha"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.Location = New System.Drawing.Point(227, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 330
        Me.Label9.Text = "Clientes si"
        '
        'TextBoxcliSI
        '
        Me.TextBoxcliSI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxcliSI.Location = New System.Drawing.Point(220, 30)
        Me.TextBoxcliSI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxcliSI.Name = "TextBoxcliSI"
        Me.TextBoxcliSI.Size = New System.Drawing.Size(84, 20)
        Me.TextBoxcliSI.TabIndex = 329
        Me.TextBoxcliSI.Text = "0"
        Me.TextBoxcliSI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxsiesnull
        '
        Me.CheckBoxsiesnull.AutoSize = True
        Me.CheckBoxsiesnull.Checked = True
        Me.CheckBoxsiesnull.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxsiesnull.Location = New System.Drawing.Point(428, 78)
        Me.CheckBoxsiesnull.Name = "CheckBoxsiesnull"
        Me.CheckBoxsiesnull.Size = New System.Drawing.Size(115, 17)
        Me.CheckBoxsiesnull.TabIndex = 328
        Me.CheckBoxsiesnull.Text = "Fecha fin es NULL"
        Me.CheckBoxsiesnull.UseVisualStyleBackColor = True
        '
        'Labelfin
        '
        Me.Labelfin.AutoSize = True
        Me.Labelfin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Labelfin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelfin.Location = New System.Drawing.Point(337, 62)
        Me.Labelfin.Name = "Labelfin"
        Me.Labelfin.Size = New System.Drawing.Size(23, 15)
        Me.Labelfin.TabIndex = 327
        Me.Labelfin.Text = "Fin"
        '
        'DateTimePickerb2
        '
        Me.DateTimePickerb2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerb2.Location = New System.Drawing.Point(340, 76)
        Me.DateTimePickerb2.Name = "DateTimePickerb2"
        Me.DateTimePickerb2.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickerb2.TabIndex = 326
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Button1n)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.DateTimePickersbi)
        Me.Panel1.Controls.Add(Me.DateTimePickersp2)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Location = New System.Drawing.Point(696, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(316, 100)
        Me.Panel1.TabIndex = 323
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(215, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 15)
        Me.Label8.TabIndex = 322
        Me.Label8.Text = "Fin"
        '
        'DateTimePickersbi
        '
        Me.DateTimePickersbi.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickersbi.Location = New System.Drawing.Point(130, 36)
        Me.DateTimePickersbi.Name = "DateTimePickersbi"
        Me.DateTimePickersbi.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickersbi.TabIndex = 319
        '
        'DateTimePickersp2
        '
        Me.DateTimePickersp2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickersp2.Location = New System.Drawing.Point(218, 36)
        Me.DateTimePickersp2.Name = "DateTimePickersp2"
        Me.DateTimePickersp2.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickersp2.TabIndex = 321
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(127, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 15)
        Me.Label7.TabIndex = 320
        Me.Label7.Text = "Inicio"
        '
        'Button4n
        '
        Me.Button4n.BackColor = System.Drawing.Color.Transparent
        Me.Button4n.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button4n.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4n.FlatAppearance.BorderSize = 0
        Me.Button4n.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4n.Location = New System.Drawing.Point(330, 9)
        Me.Button4n.Name = "Button4n"
        Me.Button4n.Size = New System.Drawing.Size(110, 40)
        Me.Button4n.TabIndex = 127
        Me.Button4n.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(11, 13)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 13)
        Me.Label12.TabIndex = 303
        Me.Label12.Text = "Empresa"
        '
        'SubirPreciosN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1422, 750)
        Me.Controls.Add(Me.DataGridViewsubpren)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "SubirPreciosN"
        Me.Text = "SubirPreciosN"
        CType(Me.DataGridViewsubpren, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox1CCLIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1n As Button
    Friend WithEvents DataGridViewsubpren As DataGridView
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxconlabn As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxcovn As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxCliNOn As TextBox
    Friend WithEvents ProgressBarspn As ProgressBar
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label20 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents TextBoxincren As TextBox
    Friend WithEvents labelempn As Label
    Friend WithEvents PictureBox1CCLIn As PictureBox
    Friend WithEvents ComboBoxspempn As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Button4n As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents CheckBoxsiesnull As CheckBox
    Friend WithEvents Labelfin As Label
    Friend WithEvents DateTimePickerb2 As DateTimePicker
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents DateTimePickersbi As DateTimePicker
    Friend WithEvents DateTimePickersp2 As DateTimePicker
    Friend WithEvents Label7 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBoxcliSI As TextBox
    Friend WithEvents DateTimePickercontfecha As DateTimePicker
    Friend WithEvents Label13 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents TextBoxcatbus As TextBox
    Friend WithEvents CheckBoxigfecha As CheckBox
End Class
