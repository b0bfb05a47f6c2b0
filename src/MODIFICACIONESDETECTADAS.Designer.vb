<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Modificacionesdetectadas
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Modificacionesdetectadas))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CheckBoxreal = New System.Windows.Forms.CheckBox()
        Me.DateTimePickerFREAL = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox4MODDT = New System.Windows.Forms.CheckBox()
        Me.CheckBox3MODDT = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.DataGridView2MODDT = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.DateTimePickerMD1 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerMD2 = New System.Windows.Forms.DateTimePicker()
        Me.ComboBox5MODDT = New System.Windows.Forms.ComboBox()
        Me.Button6MODDT = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TextBox1MODDT = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TextBox6MODDT = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBox3MODDT = New System.Windows.Forms.TextBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TextBox4MODDT = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.DataGridView1MODDT = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView2MODDT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1MODDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.CheckBoxreal)
        Me.Panel2.Controls.Add(Me.DateTimePickerFREAL)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.DataGridView2MODDT)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Controls.Add(Me.DateTimePickerMD1)
        Me.Panel2.Controls.Add(Me.DateTimePickerMD2)
        Me.Panel2.Controls.Add(Me.ComboBox5MODDT)
        Me.Panel2.Controls.Add(Me.Button6MODDT)
        Me.Panel2.Controls.Add(Me.Label27)
        Me.Panel2.Controls.Add(Me.Label28)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.Label31)
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Controls.Add(Me.TextBox1MODDT)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.TextBox6MODDT)
        Me.Panel2.Controls.Add(Me.Label33)
        Me.Panel2.Controls.Add(Me.TextBox3MODDT)
        Me.Panel2.Controls.Add(Me.PictureBox4)
        Me.Panel2.Controls.Add(Me.Label34)
        Me.Panel2.Controls.Add(Me.TextBox4MODDT)
        Me.Panel2.Controls.Add(Me.Label36)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1237, 213)
        Me.Panel2.TabIndex = 204
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(289, 153)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(102, 13)
        Me.Label5.TabIndex = 159
        Me.Label5.Text = "omite desde - hasta)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(276, 134)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(130, 13)
        Me.Label4.TabIndex = 158
        Me.Label4.Text = "(Solo busca Fecha fin real"
        '
        'CheckBoxreal
        '
        Me.CheckBoxreal.AutoSize = True
        Me.CheckBoxreal.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxreal.Location = New System.Drawing.Point(279, 114)
        Me.CheckBoxreal.Name = "CheckBoxreal"
        Me.CheckBoxreal.Size = New System.Drawing.Size(120, 19)
        Me.CheckBoxreal.TabIndex = 141
        Me.CheckBoxreal.Text = "Activar fecha fin real"
        Me.CheckBoxreal.UseVisualStyleBackColor = True
        '
        'DateTimePickerFREAL
        '
        Me.DateTimePickerFREAL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerFREAL.Location = New System.Drawing.Point(156, 113)
        Me.DateTimePickerFREAL.Name = "DateTimePickerFREAL"
        Me.DateTimePickerFREAL.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePickerFREAL.TabIndex = 156
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(153, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 157
        Me.Label3.Text = "Fecha fin real"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(950, 105)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 15)
        Me.Label2.TabIndex = 155
        Me.Label2.Text = "Diferencias"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.CheckBox4MODDT)
        Me.Panel1.Controls.Add(Me.CheckBox3MODDT)
        Me.Panel1.Location = New System.Drawing.Point(948, 123)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(79, 51)
        Me.Panel1.TabIndex = 154
        '
        'CheckBox4MODDT
        '
        Me.CheckBox4MODDT.AutoSize = True
        Me.CheckBox4MODDT.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox4MODDT.Location = New System.Drawing.Point(3, 21)
        Me.CheckBox4MODDT.Name = "CheckBox4MODDT"
        Me.CheckBox4MODDT.Size = New System.Drawing.Size(68, 19)
        Me.CheckBox4MODDT.TabIndex = 140
        Me.CheckBox4MODDT.Text = "Resueltas"
        Me.CheckBox4MODDT.UseVisualStyleBackColor = True
        '
        'CheckBox3MODDT
        '
        Me.CheckBox3MODDT.AutoSize = True
        Me.CheckBox3MODDT.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox3MODDT.Location = New System.Drawing.Point(3, 3)
        Me.CheckBox3MODDT.Name = "CheckBox3MODDT"
        Me.CheckBox3MODDT.Size = New System.Drawing.Size(72, 19)
        Me.CheckBox3MODDT.TabIndex = 139
        Me.CheckBox3MODDT.Text = "Pendientes"
        Me.CheckBox3MODDT.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(550, 158)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(0, 16)
        Me.Label14.TabIndex = 153
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(599, 12)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(0, 16)
        Me.Label22.TabIndex = 140
        '
        'DataGridView2MODDT
        '
        Me.DataGridView2MODDT.AllowUserToAddRows = False
        Me.DataGridView2MODDT.AllowUserToDeleteRows = False
        Me.DataGridView2MODDT.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGridView2MODDT.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView2MODDT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2MODDT.ColumnHeadersVisible = False
        Me.DataGridView2MODDT.Location = New System.Drawing.Point(551, 12)
        Me.DataGridView2MODDT.Name = "DataGridView2MODDT"
        Me.DataGridView2MODDT.ReadOnly = True
        Me.DataGridView2MODDT.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView2MODDT.RowHeadersVisible = False
        Me.DataGridView2MODDT.RowHeadersWidth = 5
        Me.DataGridView2MODDT.Size = New System.Drawing.Size(280, 77)
        Me.DataGridView2MODDT.TabIndex = 90
        Me.DataGridView2MODDT.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(175, 179)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 16)
        Me.Label1.TabIndex = 49
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(918, 100)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(0, 13)
        Me.Label25.TabIndex = 100
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(18, 179)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(151, 13)
        Me.Label26.TabIndex = 50
        Me.Label26.Text = "Peticiones seleccionadas"
        '
        'DateTimePickerMD1
        '
        Me.DateTimePickerMD1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerMD1.Location = New System.Drawing.Point(12, 17)
        Me.DateTimePickerMD1.Name = "DateTimePickerMD1"
        Me.DateTimePickerMD1.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePickerMD1.TabIndex = 0
        '
        'DateTimePickerMD2
        '
        Me.DateTimePickerMD2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerMD2.Location = New System.Drawing.Point(137, 17)
        Me.DateTimePickerMD2.Name = "DateTimePickerMD2"
        Me.DateTimePickerMD2.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePickerMD2.TabIndex = 1
        '
        'ComboBox5MODDT
        '
        Me.ComboBox5MODDT.FormattingEnabled = True
        Me.ComboBox5MODDT.Items.AddRange(New Object() {"TODAS", "Guadalajara", "Malaga", "Sevilla", "Madrid", "Bilbao", "Valencia", "Barcelona"})
        Me.ComboBox5MODDT.Location = New System.Drawing.Point(12, 112)
        Me.ComboBox5MODDT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5MODDT.Name = "ComboBox5MODDT"
        Me.ComboBox5MODDT.Size = New System.Drawing.Size(138, 21)
        Me.ComboBox5MODDT.TabIndex = 96
        Me.ComboBox5MODDT.Text = "TODAS"
        '
        'Button6MODDT
        '
        Me.Button6MODDT.BackColor = System.Drawing.Color.Transparent
        Me.Button6MODDT.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button6MODDT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button6MODDT.FlatAppearance.BorderSize = 0
        Me.Button6MODDT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6MODDT.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6MODDT.ForeColor = System.Drawing.Color.White
        Me.Button6MODDT.Location = New System.Drawing.Point(898, 20)
        Me.Button6MODDT.Name = "Button6MODDT"
        Me.Button6MODDT.Size = New System.Drawing.Size(123, 49)
        Me.Button6MODDT.TabIndex = 9
        Me.Button6MODDT.UseVisualStyleBackColor = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(9, 94)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(60, 14)
        Me.Label27.TabIndex = 97
        Me.Label27.Text = "Delegación"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(12, 2)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(69, 13)
        Me.Label28.TabIndex = 54
        Me.Label28.Text = "Fecha desde"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(134, 3)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(66, 13)
        Me.Label30.TabIndex = 55
        Me.Label30.Text = "Fecha hasta"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(71, 40)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(98, 14)
        Me.Label31.TabIndex = 56
        Me.Label31.Text = "Nombre o apellidos"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(524, 15)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(21, 22)
        Me.Button4.TabIndex = 91
        Me.Button4.Text = "X"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'TextBox1MODDT
        '
        Me.TextBox1MODDT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1MODDT.Location = New System.Drawing.Point(71, 57)
        Me.TextBox1MODDT.Name = "TextBox1MODDT"
        Me.TextBox1MODDT.Size = New System.Drawing.Size(235, 20)
        Me.TextBox1MODDT.TabIndex = 3
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(312, 3)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(39, 14)
        Me.Label32.TabIndex = 58
        Me.Label32.Text = "Cliente"
        '
        'TextBox6MODDT
        '
        Me.TextBox6MODDT.Location = New System.Drawing.Point(312, 16)
        Me.TextBox6MODDT.Name = "TextBox6MODDT"
        Me.TextBox6MODDT.Size = New System.Drawing.Size(209, 20)
        Me.TextBox6MODDT.TabIndex = 89
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(12, 40)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(36, 14)
        Me.Label33.TabIndex = 60
        Me.Label33.Text = "Nº SYDANIA"
        '
        'TextBox3MODDT
        '
        Me.TextBox3MODDT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3MODDT.Location = New System.Drawing.Point(15, 57)
        Me.TextBox3MODDT.Name = "TextBox3MODDT"
        Me.TextBox3MODDT.Size = New System.Drawing.Size(50, 20)
        Me.TextBox3MODDT.TabIndex = 2
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImage = My.Resources.Resources.R_Y_G21
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4.Location = New System.Drawing.Point(1109, 11)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(107, 111)
        Me.PictureBox4.TabIndex = 70
        Me.PictureBox4.TabStop = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(252, 2)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(54, 14)
        Me.Label34.TabIndex = 63
        Me.Label34.Text = "Nº Cliente"
        '
        'TextBox4MODDT
        '
        Me.TextBox4MODDT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4MODDT.Location = New System.Drawing.Point(255, 16)
        Me.TextBox4MODDT.Name = "TextBox4MODDT"
        Me.TextBox4MODDT.Size = New System.Drawing.Size(51, 20)
        Me.TextBox4MODDT.TabIndex = 4
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(508, 134)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(365, 32)
        Me.Label36.TabIndex = 142
        Me.Label36.Text = "Modificaciones Detectadas"
        '
        'DataGridView1MODDT
        '
        Me.DataGridView1MODDT.AllowUserToAddRows = False
        Me.DataGridView1MODDT.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.DataGridView1MODDT.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1MODDT.BackgroundColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1MODDT.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1MODDT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1MODDT.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1MODDT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1MODDT.Location = New System.Drawing.Point(0, 213)
        Me.DataGridView1MODDT.Name = "DataGridView1MODDT"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1MODDT.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1MODDT.RowHeadersWidth = 20
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.DataGridView1MODDT.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView1MODDT.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.Gainsboro
        Me.DataGridView1MODDT.Size = New System.Drawing.Size(1237, 475)
        Me.DataGridView1MODDT.TabIndex = 206
        '
        'Modificacionesdetectadas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1237, 688)
        Me.Controls.Add(Me.DataGridView1MODDT)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Modificacionesdetectadas"
        Me.Text = "Modificaciones Detectadas"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridView2MODDT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1MODDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label22 As Label
    Friend WithEvents DataGridView2MODDT As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents DateTimePickerMD1 As DateTimePicker
    Friend WithEvents DateTimePickerMD2 As DateTimePicker
    Friend WithEvents ComboBox5MODDT As ComboBox
    Friend WithEvents Button6MODDT As Button
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents TextBox1MODDT As TextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents TextBox6MODDT As TextBox
    Friend WithEvents Label33 As Label
    Friend WithEvents TextBox3MODDT As TextBox
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents Label34 As Label
    Friend WithEvents TextBox4MODDT As TextBox
    Friend WithEvents Label36 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents CheckBox4MODDT As CheckBox
    Friend WithEvents CheckBox3MODDT As CheckBox
    Friend WithEvents DataGridView1MODDT As DataGridView
    Friend WithEvents CheckBoxreal As CheckBox
    Friend WithEvents DateTimePickerFREAL As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
End Class
