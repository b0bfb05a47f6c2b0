<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HistorialPeticionesCliente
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HistorialPeticionesCliente))
        Me.CheckBox6HPECL = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.CheckBox4HPECL = New System.Windows.Forms.CheckBox()
        Me.CheckBox3HPECL = New System.Windows.Forms.CheckBox()
        Me.CheckBox2HPECL = New System.Windows.Forms.CheckBox()
        Me.CheckBox1HPECL = New System.Windows.Forms.CheckBox()
        Me.CheckBox5HPECL = New System.Windows.Forms.CheckBox()
        Me.PictureBox2HPECL = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.DateTimePicker1HPECL = New System.Windows.Forms.DateTimePicker()
        Me.Labelproy = New System.Windows.Forms.Label()
        Me.TextBoxproyHPECL = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox3HPECL = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBox2HPECL = New System.Windows.Forms.ComboBox()
        Me.ComboBox1HPECL = New System.Windows.Forms.ComboBox()
        Me.DataGridHPECL = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox3HPECL = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox1HPECL = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.DateTimePicker2HPECL = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8HPECL = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox2HPECL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridHPECL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBox6HPECL
        '
        Me.CheckBox6HPECL.AutoSize = True
        Me.CheckBox6HPECL.Checked = True
        Me.CheckBox6HPECL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6HPECL.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox6HPECL.Location = New System.Drawing.Point(297, 80)
        Me.CheckBox6HPECL.Name = "CheckBox6HPECL"
        Me.CheckBox6HPECL.Size = New System.Drawing.Size(95, 16)
        Me.CheckBox6HPECL.TabIndex = 4
        Me.CheckBox6HPECL.Text = "Ignorar Categoria"
        Me.CheckBox6HPECL.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(822, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(78, 15)
        Me.Label12.TabIndex = 183
        Me.Label12.Text = "Estado Petición"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.CheckBox4HPECL)
        Me.Panel4.Controls.Add(Me.CheckBox3HPECL)
        Me.Panel4.Controls.Add(Me.CheckBox1HPECL)
        Me.Panel4.Location = New System.Drawing.Point(825, 26)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(166, 70)
        Me.Panel4.TabIndex = 182
        '
        'CheckBox4HPECL
        '
        Me.CheckBox4HPECL.AutoSize = True
        Me.CheckBox4HPECL.Checked = True
        Me.CheckBox4HPECL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox4HPECL.Location = New System.Drawing.Point(3, 47)
        Me.CheckBox4HPECL.Name = "CheckBox4HPECL"
        Me.CheckBox4HPECL.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox4HPECL.TabIndex = 13
        Me.CheckBox4HPECL.Text = "Ver Todas"
        Me.CheckBox4HPECL.UseVisualStyleBackColor = True
        '
        'CheckBox3HPECL
        '
        Me.CheckBox3HPECL.AutoSize = True
        Me.CheckBox3HPECL.Location = New System.Drawing.Point(3, 28)
        Me.CheckBox3HPECL.Name = "CheckBox3HPECL"
        Me.CheckBox3HPECL.Size = New System.Drawing.Size(158, 17)
        Me.CheckBox3HPECL.TabIndex = 12
        Me.CheckBox3HPECL.Text = "Ver Confirmadas por Privavia"
        Me.CheckBox3HPECL.UseVisualStyleBackColor = True
        '
        'CheckBox2HPECL
        '
        Me.CheckBox2HPECL.AutoSize = True
        Me.CheckBox2HPECL.Location = New System.Drawing.Point(839, 131)
        Me.CheckBox2HPECL.Name = "CheckBox2HPECL"
        Me.CheckBox2HPECL.Size = New System.Drawing.Size(88, 17)
        Me.CheckBox2HPECL.TabIndex = 10
        Me.CheckBox2HPECL.Text = "Ver Previsión"
        Me.CheckBox2HPECL.UseVisualStyleBackColor = True
        Me.CheckBox2HPECL.Visible = False
        '
        'CheckBox1HPECL
        '
        Me.CheckBox1HPECL.AutoSize = True
        Me.CheckBox1HPECL.Location = New System.Drawing.Point(4, 8)
        Me.CheckBox1HPECL.Name = "CheckBox1HPECL"
        Me.CheckBox1HPECL.Size = New System.Drawing.Size(96, 17)
        Me.CheckBox1HPECL.TabIndex = 11
        Me.CheckBox1HPECL.Text = "Ver Solicitadas"
        Me.CheckBox1HPECL.UseVisualStyleBackColor = True
        '
        'CheckBox5HPECL
        '
        Me.CheckBox5HPECL.AutoSize = True
        Me.CheckBox5HPECL.Checked = True
        Me.CheckBox5HPECL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5HPECL.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox5HPECL.Location = New System.Drawing.Point(685, 29)
        Me.CheckBox5HPECL.Name = "CheckBox5HPECL"
        Me.CheckBox5HPECL.Size = New System.Drawing.Size(114, 16)
        Me.CheckBox5HPECL.TabIndex = 2
        Me.CheckBox5HPECL.Text = "Ignorar Departamento"
        Me.CheckBox5HPECL.UseVisualStyleBackColor = True
        '
        'PictureBox2HPECL
        '
        Me.PictureBox2HPECL.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox2HPECL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2HPECL.Location = New System.Drawing.Point(1024, 131)
        Me.PictureBox2HPECL.Name = "PictureBox2HPECL"
        Me.PictureBox2HPECL.Size = New System.Drawing.Size(100, 35)
        Me.PictureBox2HPECL.TabIndex = 181
        Me.PictureBox2HPECL.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BackgroundImage = My.Resources.Resources.sg
        Me.PictureBox6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox6.Location = New System.Drawing.Point(1034, 20)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(90, 111)
        Me.PictureBox6.TabIndex = 180
        Me.PictureBox6.TabStop = False
        '
        'DateTimePicker1HPECL
        '
        Me.DateTimePicker1HPECL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1HPECL.Location = New System.Drawing.Point(398, 76)
        Me.DateTimePicker1HPECL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker1HPECL.MinDate = New Date(2018, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker1HPECL.Name = "DateTimePicker1HPECL"
        Me.DateTimePicker1HPECL.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker1HPECL.TabIndex = 5
        '
        'Labelproy
        '
        Me.Labelproy.AutoSize = True
        Me.Labelproy.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelproy.ForeColor = System.Drawing.Color.Black
        Me.Labelproy.Location = New System.Drawing.Point(594, 105)
        Me.Labelproy.Name = "Labelproy"
        Me.Labelproy.Size = New System.Drawing.Size(75, 15)
        Me.Labelproy.TabIndex = 96
        Me.Labelproy.Text = "Proyecto / O.S."
        '
        'TextBoxproyHPECL
        '
        Me.TextBoxproyHPECL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxproyHPECL.Location = New System.Drawing.Point(597, 125)
        Me.TextBoxproyHPECL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxproyHPECL.Name = "TextBoxproyHPECL"
        Me.TextBoxproyHPECL.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxproyHPECL.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(14, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 15)
        Me.Label5.TabIndex = 93
        Me.Label5.Text = "Categoría"
        '
        'ComboBox3HPECL
        '
        Me.ComboBox3HPECL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3HPECL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox3HPECL.FormattingEnabled = True
        Me.ComboBox3HPECL.Items.AddRange(New Object() {"Telefono", "Email"})
        Me.ComboBox3HPECL.Location = New System.Drawing.Point(17, 75)
        Me.ComboBox3HPECL.Name = "ComboBox3HPECL"
        Me.ComboBox3HPECL.Size = New System.Drawing.Size(274, 21)
        Me.ComboBox3HPECL.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(320, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 15)
        Me.Label4.TabIndex = 91
        Me.Label4.Text = "Departamento"
        '
        'ComboBox2HPECL
        '
        Me.ComboBox2HPECL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2HPECL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox2HPECL.FormattingEnabled = True
        Me.ComboBox2HPECL.Location = New System.Drawing.Point(323, 26)
        Me.ComboBox2HPECL.Name = "ComboBox2HPECL"
        Me.ComboBox2HPECL.Size = New System.Drawing.Size(356, 21)
        Me.ComboBox2HPECL.TabIndex = 1
        '
        'ComboBox1HPECL
        '
        Me.ComboBox1HPECL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1HPECL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox1HPECL.Location = New System.Drawing.Point(17, 26)
        Me.ComboBox1HPECL.Name = "ComboBox1HPECL"
        Me.ComboBox1HPECL.Size = New System.Drawing.Size(300, 21)
        Me.ComboBox1HPECL.Sorted = True
        Me.ComboBox1HPECL.TabIndex = 0
        '
        'DataGridHPECL
        '
        Me.DataGridHPECL.AllowUserToAddRows = False
        Me.DataGridHPECL.AllowUserToDeleteRows = False
        Me.DataGridHPECL.AllowUserToOrderColumns = True
        Me.DataGridHPECL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridHPECL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridHPECL.EnableHeadersVisualStyles = False
        Me.DataGridHPECL.Location = New System.Drawing.Point(13, 172)
        Me.DataGridHPECL.Name = "DataGridHPECL"
        Me.DataGridHPECL.ReadOnly = True
        Me.DataGridHPECL.RowHeadersWidth = 20
        Me.DataGridHPECL.Size = New System.Drawing.Size(1257, 410)
        Me.DataGridHPECL.TabIndex = 148
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.CheckBox6HPECL)
        Me.Panel1.Controls.Add(Me.CheckBox5HPECL)
        Me.Panel1.Controls.Add(Me.CheckBox2HPECL)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.PictureBox2HPECL)
        Me.Panel1.Controls.Add(Me.PictureBox6)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.TextBox3HPECL)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.TextBox1HPECL)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.DateTimePicker2HPECL)
        Me.Panel1.Controls.Add(Me.DateTimePicker1HPECL)
        Me.Panel1.Controls.Add(Me.Labelproy)
        Me.Panel1.Controls.Add(Me.TextBoxproyHPECL)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.ComboBox3HPECL)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.ComboBox2HPECL)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ComboBox1HPECL)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.ForeColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(13, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1257, 172)
        Me.Panel1.TabIndex = 144
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(306, 105)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(36, 15)
        Me.Label11.TabIndex = 179
        Me.Label11.Text = "Grupo"
        '
        'TextBox3HPECL
        '
        Me.TextBox3HPECL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3HPECL.Location = New System.Drawing.Point(309, 125)
        Me.TextBox3HPECL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3HPECL.Name = "TextBox3HPECL"
        Me.TextBox3HPECL.Size = New System.Drawing.Size(282, 20)
        Me.TextBox3HPECL.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(14, 105)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 15)
        Me.Label10.TabIndex = 177
        Me.Label10.Text = "Ubicación"
        '
        'TextBox1HPECL
        '
        Me.TextBox1HPECL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1HPECL.Location = New System.Drawing.Point(17, 124)
        Me.TextBox1HPECL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1HPECL.Name = "TextBox1HPECL"
        Me.TextBox1HPECL.Size = New System.Drawing.Size(286, 20)
        Me.TextBox1HPECL.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(9, 148)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 19)
        Me.Label7.TabIndex = 173
        Me.Label7.Text = "Peticiones "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(654, 151)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(12, 15)
        Me.Label3.TabIndex = 160
        Me.Label3.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(594, 151)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 15)
        Me.Label2.TabIndex = 159
        Me.Label2.Text = "Peticiones"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(490, 56)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(22, 15)
        Me.Label18.TabIndex = 123
        Me.Label18.Text = "Fin"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(395, 57)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(33, 15)
        Me.Label17.TabIndex = 122
        Me.Label17.Text = "Inicio"
        '
        'DateTimePicker2HPECL
        '
        Me.DateTimePicker2HPECL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2HPECL.Location = New System.Drawing.Point(493, 76)
        Me.DateTimePicker2HPECL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker2HPECL.Name = "DateTimePicker2HPECL"
        Me.DateTimePicker2HPECL.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker2HPECL.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(14, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Centro de trabajo"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label8HPECL)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(13, 582)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1257, 35)
        Me.Panel2.TabIndex = 147
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(583, 11)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 15)
        Me.Label9.TabIndex = 176
        Me.Label9.Text = "Petición seleccionada"
        '
        'Label8HPECL
        '
        Me.Label8HPECL.AutoSize = True
        Me.Label8HPECL.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8HPECL.ForeColor = System.Drawing.Color.Black
        Me.Label8HPECL.Location = New System.Drawing.Point(714, 11)
        Me.Label8HPECL.Name = "Label8HPECL"
        Me.Label8HPECL.Size = New System.Drawing.Size(54, 15)
        Me.Label8HPECL.TabIndex = 177
        Me.Label8HPECL.Text = "Ninguna"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(3, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(273, 29)
        Me.Label6.TabIndex = 120
        Me.Label6.Text = "Historial de Peticiones"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1270, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 617)
        Me.Panel5.TabIndex = 146
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 617)
        Me.Panel3.TabIndex = 145
        '
        'HistorialPeticionesCliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1283, 617)
        Me.Controls.Add(Me.DataGridHPECL)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "HistorialPeticionesCliente"
        Me.Text = "Historial de Peticiones de los Clientes"
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox2HPECL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridHPECL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CheckBox6HPECL As CheckBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents CheckBox4HPECL As CheckBox
    Friend WithEvents CheckBox3HPECL As CheckBox
    Friend WithEvents CheckBox2HPECL As CheckBox
    Friend WithEvents CheckBox1HPECL As CheckBox
    Friend WithEvents CheckBox5HPECL As CheckBox
    Friend WithEvents PictureBox2HPECL As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents DateTimePicker1HPECL As DateTimePicker
    Friend WithEvents Labelproy As Label
    Friend WithEvents TextBoxproyHPECL As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ComboBox3HPECL As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ComboBox2HPECL As ComboBox
    Friend WithEvents ComboBox1HPECL As ComboBox
    Friend WithEvents DataGridHPECL As DataGridView
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label11 As Label
    Friend WithEvents TextBox3HPECL As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents TextBox1HPECL As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents DateTimePicker2HPECL As DateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8HPECL As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
End Class
