Partial Class VerificarPeticiones
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VerificarPeticiones))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button6VPADM = New System.Windows.Forms.Button()
        Me.Button2VPADM = New System.Windows.Forms.Button()
        Me.Button4VPADM = New System.Windows.Forms.Button()
        Me.DataGridView1VPADM = New System.Windows.Forms.DataGridView()
        Me.ComboBox5VPADM = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox3VPADM = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox4VPADM = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4VPADM = New System.Windows.Forms.Label()
        Me.DateTimePicker1VPADM = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2VPADM = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBox4VPADM = New System.Windows.Forms.CheckBox()
        Me.Button1VPADM = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox4VPADM = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBox1VPADM = New System.Windows.Forms.ComboBox()
        Me.Button3VPADM = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label6totalesvp = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.CheckBox11VPADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox10VPADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox9VPADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox5VPADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox6VPADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox7VPADM = New System.Windows.Forms.CheckBox()
        Me.CheckBox8VPADM = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox1VPADM = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1VPADM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Button6VPADM)
        Me.Panel1.Controls.Add(Me.Button2VPADM)
        Me.Panel1.Controls.Add(Me.Button4VPADM)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 589)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1293, 45)
        Me.Panel1.TabIndex = 92
        '
        'Button6VPADM
        '
        Me.Button6VPADM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button6VPADM.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6VPADM.Location = New System.Drawing.Point(185, 9)
        Me.Button6VPADM.Name = "Button6VPADM"
        Me.Button6VPADM.Size = New System.Drawing.Size(171, 29)
        Me.Button6VPADM.TabIndex = 123
        Me.Button6VPADM.Text = "Marcar todos como NO recibidos"
        Me.Button6VPADM.UseVisualStyleBackColor = False
        '
        'Button2VPADM
        '
        Me.Button2VPADM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button2VPADM.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2VPADM.Location = New System.Drawing.Point(8, 9)
        Me.Button2VPADM.Name = "Button2VPADM"
        Me.Button2VPADM.Size = New System.Drawing.Size(171, 29)
        Me.Button2VPADM.TabIndex = 122
        Me.Button2VPADM.Text = "Marcar todos como recibidos"
        Me.Button2VPADM.UseVisualStyleBackColor = False
        '
        'Button4VPADM
        '
        Me.Button4VPADM.BackColor = System.Drawing.Color.LightGray
        Me.Button4VPADM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button4VPADM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4VPADM.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button4VPADM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4VPADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4VPADM.ForeColor = System.Drawing.Color.Black
        Me.Button4VPADM.Location = New System.Drawing.Point(1187, 0)
        Me.Button4VPADM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button4VPADM.Name = "Button4VPADM"
        Me.Button4VPADM.Size = New System.Drawing.Size(106, 45)
        Me.Button4VPADM.TabIndex = 43
        Me.Button4VPADM.Text = "SALIR"
        Me.Button4VPADM.UseVisualStyleBackColor = False
        '
        'DataGridView1VPADM
        '
        Me.DataGridView1VPADM.AllowUserToAddRows = False
        Me.DataGridView1VPADM.AllowUserToDeleteRows = False
        Me.DataGridView1VPADM.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1VPADM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1VPADM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1VPADM.Location = New System.Drawing.Point(0, 112)
        Me.DataGridView1VPADM.Name = "DataGridView1VPADM"
        Me.DataGridView1VPADM.RowHeadersWidth = 15
        Me.DataGridView1VPADM.Size = New System.Drawing.Size(1293, 477)
        Me.DataGridView1VPADM.TabIndex = 115
        '
        'ComboBox5VPADM
        '
        Me.ComboBox5VPADM.FormattingEnabled = True
        Me.ComboBox5VPADM.Items.AddRange(New Object() {"Madrid", "Guadalajara", "Malaga", "Sevilla", "Barcelona", "Bilbao", "Valencia"})
        Me.ComboBox5VPADM.Location = New System.Drawing.Point(17, 33)
        Me.ComboBox5VPADM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5VPADM.Name = "ComboBox5VPADM"
        Me.ComboBox5VPADM.Size = New System.Drawing.Size(114, 21)
        Me.ComboBox5VPADM.TabIndex = 106
        Me.ComboBox5VPADM.Text = "Madrid"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(14, 13)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(54, 16)
        Me.Label18.TabIndex = 107
        Me.Label18.Text = "Delegación"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(770, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 16)
        Me.Label8.TabIndex = 105
        Me.Label8.Text = "SUBCLIENTE"
        Me.Label8.Visible = False
        '
        'ComboBox3VPADM
        '
        Me.ComboBox3VPADM.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ComboBox3VPADM.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBox3VPADM.FormattingEnabled = True
        Me.ComboBox3VPADM.Location = New System.Drawing.Point(773, 30)
        Me.ComboBox3VPADM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox3VPADM.Name = "ComboBox3VPADM"
        Me.ComboBox3VPADM.Size = New System.Drawing.Size(185, 21)
        Me.ComboBox3VPADM.TabIndex = 103
        Me.ComboBox3VPADM.Text = "Selecciona un subcliente"
        Me.ComboBox3VPADM.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(578, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 16)
        Me.Label3.TabIndex = 104
        Me.Label3.Text = "CLIENTE"
        '
        'ComboBox4VPADM
        '
        Me.ComboBox4VPADM.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ComboBox4VPADM.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBox4VPADM.FormattingEnabled = True
        Me.ComboBox4VPADM.Location = New System.Drawing.Point(581, 31)
        Me.ComboBox4VPADM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox4VPADM.Name = "ComboBox4VPADM"
        Me.ComboBox4VPADM.Size = New System.Drawing.Size(186, 21)
        Me.ComboBox4VPADM.TabIndex = 102
        Me.ComboBox4VPADM.Text = "Selecciona un cliente"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(882, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 16)
        Me.Label2.TabIndex = 116
        Me.Label2.Text = "Cantidad"
        '
        'Label4VPADM
        '
        Me.Label4VPADM.AutoSize = True
        Me.Label4VPADM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4VPADM.ForeColor = System.Drawing.Color.Black
        Me.Label4VPADM.Location = New System.Drawing.Point(949, 78)
        Me.Label4VPADM.Name = "Label4VPADM"
        Me.Label4VPADM.Size = New System.Drawing.Size(0, 16)
        Me.Label4VPADM.TabIndex = 117
        '
        'DateTimePicker1VPADM
        '
        Me.DateTimePicker1VPADM.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1VPADM.Location = New System.Drawing.Point(17, 78)
        Me.DateTimePicker1VPADM.Name = "DateTimePicker1VPADM"
        Me.DateTimePicker1VPADM.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker1VPADM.TabIndex = 118
        '
        'DateTimePicker2VPADM
        '
        Me.DateTimePicker2VPADM.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2VPADM.Location = New System.Drawing.Point(123, 78)
        Me.DateTimePicker2VPADM.Name = "DateTimePicker2VPADM"
        Me.DateTimePicker2VPADM.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker2VPADM.TabIndex = 119
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 16)
        Me.Label5.TabIndex = 121
        Me.Label5.Text = "Desde"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(120, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 16)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Hasta"
        '
        'CheckBox4VPADM
        '
        Me.CheckBox4VPADM.AutoSize = True
        Me.CheckBox4VPADM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.CheckBox4VPADM.Location = New System.Drawing.Point(414, 60)
        Me.CheckBox4VPADM.Name = "CheckBox4VPADM"
        Me.CheckBox4VPADM.Size = New System.Drawing.Size(139, 20)
        Me.CheckBox4VPADM.TabIndex = 122
        Me.CheckBox4VPADM.Text = "Todos los clientes"
        Me.CheckBox4VPADM.UseVisualStyleBackColor = True
        '
        'Button1VPADM
        '
        Me.Button1VPADM.BackColor = System.Drawing.Color.YellowGreen
        Me.Button1VPADM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button1VPADM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1VPADM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1VPADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1VPADM.ForeColor = System.Drawing.Color.Black
        Me.Button1VPADM.Location = New System.Drawing.Point(1087, 61)
        Me.Button1VPADM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button1VPADM.Name = "Button1VPADM"
        Me.Button1VPADM.Size = New System.Drawing.Size(124, 36)
        Me.Button1VPADM.TabIndex = 45
        Me.Button1VPADM.Text = "BUSCAR"
        Me.Button1VPADM.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(521, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 14)
        Me.Label6.TabIndex = 126
        Me.Label6.Text = "Nº Cliente"
        '
        'TextBox4VPADM
        '
        Me.TextBox4VPADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4VPADM.Location = New System.Drawing.Point(524, 31)
        Me.TextBox4VPADM.Name = "TextBox4VPADM"
        Me.TextBox4VPADM.Size = New System.Drawing.Size(48, 20)
        Me.TextBox4VPADM.TabIndex = 125
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(683, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 16)
        Me.Label7.TabIndex = 128
        Me.Label7.Text = "Que tipo de datos ver"
        '
        'ComboBox1VPADM
        '
        Me.ComboBox1VPADM.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ComboBox1VPADM.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBox1VPADM.FormattingEnabled = True
        Me.ComboBox1VPADM.Items.AddRange(New Object() {"Ver todos", "Pendientes de recibir", "Pendientes de verificar", "Recibidos", "Verificados"})
        Me.ComboBox1VPADM.Location = New System.Drawing.Point(686, 73)
        Me.ComboBox1VPADM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox1VPADM.Name = "ComboBox1VPADM"
        Me.ComboBox1VPADM.Size = New System.Drawing.Size(173, 21)
        Me.ComboBox1VPADM.TabIndex = 127
        Me.ComboBox1VPADM.Text = "Ver todos"
        '
        'Button3VPADM
        '
        Me.Button3VPADM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button3VPADM.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3VPADM.Location = New System.Drawing.Point(414, 26)
        Me.Button3VPADM.Name = "Button3VPADM"
        Me.Button3VPADM.Size = New System.Drawing.Size(101, 27)
        Me.Button3VPADM.TabIndex = 125
        Me.Button3VPADM.Text = "Actualizar clientes"
        Me.Button3VPADM.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label6totalesvp)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.TextBox1VPADM)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Button1VPADM)
        Me.Panel2.Controls.Add(Me.Button3VPADM)
        Me.Panel2.Controls.Add(Me.ComboBox5VPADM)
        Me.Panel2.Controls.Add(Me.ComboBox1VPADM)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.TextBox4VPADM)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.ComboBox3VPADM)
        Me.Panel2.Controls.Add(Me.CheckBox4VPADM)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ComboBox4VPADM)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.DateTimePicker2VPADM)
        Me.Panel2.Controls.Add(Me.Label4VPADM)
        Me.Panel2.Controls.Add(Me.DateTimePicker1VPADM)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1293, 112)
        Me.Panel2.TabIndex = 123
        '
        'Label6totalesvp
        '
        Me.Label6totalesvp.AutoSize = True
        Me.Label6totalesvp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6totalesvp.Location = New System.Drawing.Point(1183, 17)
        Me.Label6totalesvp.Name = "Label6totalesvp"
        Me.Label6totalesvp.Size = New System.Drawing.Size(19, 20)
        Me.Label6totalesvp.TabIndex = 155
        Me.Label6totalesvp.Text = "0"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.CheckBox11VPADM)
        Me.Panel4.Controls.Add(Me.CheckBox10VPADM)
        Me.Panel4.Controls.Add(Me.CheckBox9VPADM)
        Me.Panel4.Controls.Add(Me.CheckBox5VPADM)
        Me.Panel4.Controls.Add(Me.CheckBox6VPADM)
        Me.Panel4.Controls.Add(Me.CheckBox7VPADM)
        Me.Panel4.Controls.Add(Me.CheckBox8VPADM)
        Me.Panel4.Location = New System.Drawing.Point(241, 9)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(165, 91)
        Me.Panel4.TabIndex = 154
        '
        'CheckBox11VPADM
        '
        Me.CheckBox11VPADM.AutoSize = True
        Me.CheckBox11VPADM.Checked = True
        Me.CheckBox11VPADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox11VPADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox11VPADM.Location = New System.Drawing.Point(3, 6)
        Me.CheckBox11VPADM.Name = "CheckBox11VPADM"
        Me.CheckBox11VPADM.Size = New System.Drawing.Size(55, 19)
        Me.CheckBox11VPADM.TabIndex = 143
        Me.CheckBox11VPADM.Text = "Cocina"
        Me.CheckBox11VPADM.UseVisualStyleBackColor = True
        '
        'CheckBox10VPADM
        '
        Me.CheckBox10VPADM.AutoSize = True
        Me.CheckBox10VPADM.Checked = True
        Me.CheckBox10VPADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox10VPADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox10VPADM.Location = New System.Drawing.Point(3, 45)
        Me.CheckBox10VPADM.Name = "CheckBox10VPADM"
        Me.CheckBox10VPADM.Size = New System.Drawing.Size(54, 19)
        Me.CheckBox10VPADM.TabIndex = 142
        Me.CheckBox10VPADM.Text = "RRHH"
        Me.CheckBox10VPADM.UseVisualStyleBackColor = True
        '
        'CheckBox9VPADM
        '
        Me.CheckBox9VPADM.AutoSize = True
        Me.CheckBox9VPADM.Checked = True
        Me.CheckBox9VPADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox9VPADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox9VPADM.Location = New System.Drawing.Point(90, 6)
        Me.CheckBox9VPADM.Name = "CheckBox9VPADM"
        Me.CheckBox9VPADM.Size = New System.Drawing.Size(65, 19)
        Me.CheckBox9VPADM.TabIndex = 141
        Me.CheckBox9VPADM.Text = "Pisos AD"
        Me.CheckBox9VPADM.UseVisualStyleBackColor = True
        '
        'CheckBox5VPADM
        '
        Me.CheckBox5VPADM.AutoSize = True
        Me.CheckBox5VPADM.Checked = True
        Me.CheckBox5VPADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5VPADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox5VPADM.Location = New System.Drawing.Point(90, 64)
        Me.CheckBox5VPADM.Name = "CheckBox5VPADM"
        Me.CheckBox5VPADM.Size = New System.Drawing.Size(64, 19)
        Me.CheckBox5VPADM.TabIndex = 140
        Me.CheckBox5VPADM.Text = "Pisos PP"
        Me.CheckBox5VPADM.UseVisualStyleBackColor = True
        '
        'CheckBox6VPADM
        '
        Me.CheckBox6VPADM.AutoSize = True
        Me.CheckBox6VPADM.Checked = True
        Me.CheckBox6VPADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6VPADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox6VPADM.Location = New System.Drawing.Point(90, 45)
        Me.CheckBox6VPADM.Name = "CheckBox6VPADM"
        Me.CheckBox6VPADM.Size = New System.Drawing.Size(66, 19)
        Me.CheckBox6VPADM.TabIndex = 139
        Me.CheckBox6VPADM.Text = "Pisos NH"
        Me.CheckBox6VPADM.UseVisualStyleBackColor = True
        '
        'CheckBox7VPADM
        '
        Me.CheckBox7VPADM.AutoSize = True
        Me.CheckBox7VPADM.Checked = True
        Me.CheckBox7VPADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox7VPADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox7VPADM.Location = New System.Drawing.Point(3, 26)
        Me.CheckBox7VPADM.Name = "CheckBox7VPADM"
        Me.CheckBox7VPADM.Size = New System.Drawing.Size(81, 19)
        Me.CheckBox7VPADM.TabIndex = 112
        Me.CheckBox7VPADM.Text = "Restauracion"
        Me.CheckBox7VPADM.UseVisualStyleBackColor = True
        '
        'CheckBox8VPADM
        '
        Me.CheckBox8VPADM.AutoSize = True
        Me.CheckBox8VPADM.Checked = True
        Me.CheckBox8VPADM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox8VPADM.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox8VPADM.Location = New System.Drawing.Point(90, 26)
        Me.CheckBox8VPADM.Name = "CheckBox8VPADM"
        Me.CheckBox8VPADM.Size = New System.Drawing.Size(68, 19)
        Me.CheckBox8VPADM.TabIndex = 138
        Me.CheckBox8VPADM.Text = "Pisos ETT"
        Me.CheckBox8VPADM.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(601, -25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 15)
        Me.Label11.TabIndex = 153
        Me.Label11.Text = "Departamento"
        '
        'TextBox1VPADM
        '
        Me.TextBox1VPADM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1VPADM.Location = New System.Drawing.Point(616, 77)
        Me.TextBox1VPADM.Name = "TextBox1VPADM"
        Me.TextBox1VPADM.Size = New System.Drawing.Size(48, 20)
        Me.TextBox1VPADM.TabIndex = 132
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(613, 62)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 14)
        Me.Label10.TabIndex = 133
        Me.Label10.Text = "Nº SYDANIA"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.CheckBox1.Location = New System.Drawing.Point(964, 31)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(117, 20)
        Me.CheckBox1.TabIndex = 131
        Me.CheckBox1.Text = "Sin subcliente"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(412, 83)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(198, 19)
        Me.Label9.TabIndex = 130
        Me.Label9.Text = "VERIFICAR PETICIONES"
        '
        'VerificarPeticiones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1293, 634)
        Me.Controls.Add(Me.DataGridView1VPADM)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "VerificarPeticiones"
        Me.Text = "Verificar Peticiones"
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataGridView1VPADM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Button4VPADM As Button
End Class
