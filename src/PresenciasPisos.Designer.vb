Partial Class PresenciasPisos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PresenciasPisos))
        Me.Label10PREP = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1PREP = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TextBoxprecom = New System.Windows.Forms.TextBox()
        Me.Labelprescom = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.ComboBox5PREP = New System.Windows.Forms.ComboBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17PREP = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label24PREP = New System.Windows.Forms.Label()
        Me.Label5PREP = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12PREP = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8PREP = New System.Windows.Forms.Label()
        Me.Label6PREP = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label14PREP = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PictureBox4PREP = New System.Windows.Forms.PictureBox()
        Me.PictureBox3PREP = New System.Windows.Forms.PictureBox()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.DataGridView3PREP = New System.Windows.Forms.DataGridView()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ComboBox2PREP = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.PictureBox2PREP = New System.Windows.Forms.PictureBox()
        Me.DataGridView1PREP = New System.Windows.Forms.DataGridView()
        Me.DataGridView2PREP = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox4PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        CType(Me.DataGridView3PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.PictureBox2PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label10PREP
        '
        Me.Label10PREP.AutoSize = True
        Me.Label10PREP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10PREP.Location = New System.Drawing.Point(95, 33)
        Me.Label10PREP.Name = "Label10PREP"
        Me.Label10PREP.Size = New System.Drawing.Size(12, 16)
        Me.Label10PREP.TabIndex = 89
        Me.Label10PREP.Text = "-"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(211, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 20)
        Me.Label3.TabIndex = 86
        Me.Label3.Text = "Fecha:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 16)
        Me.Label1.TabIndex = 84
        Me.Label1.Text = "Trabajador:"
        '
        'ComboBox1PREP
        '
        Me.ComboBox1PREP.FormattingEnabled = True
        Me.ComboBox1PREP.Items.AddRange(New Object() {"Habitaciones", "Horas", "Complementos"})
        Me.ComboBox1PREP.Location = New System.Drawing.Point(8, 101)
        Me.ComboBox1PREP.Name = "ComboBox1PREP"
        Me.ComboBox1PREP.Size = New System.Drawing.Size(354, 21)
        Me.ComboBox1PREP.TabIndex = 108
        Me.ComboBox1PREP.Text = "Selecciona trabajo"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 13)
        Me.Label2.TabIndex = 109
        Me.Label2.Text = "Trabajo efectuado"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.TextBoxprecom)
        Me.Panel2.Controls.Add(Me.Labelprescom)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.PictureBox5)
        Me.Panel2.Controls.Add(Me.Panel7)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Label14PREP)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label10PREP)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1108, 213)
        Me.Panel2.TabIndex = 113
        '
        'TextBoxprecom
        '
        Me.TextBoxprecom.Enabled = False
        Me.TextBoxprecom.Location = New System.Drawing.Point(502, 22)
        Me.TextBoxprecom.Multiline = True
        Me.TextBoxprecom.Name = "TextBoxprecom"
        Me.TextBoxprecom.Size = New System.Drawing.Size(437, 42)
        Me.TextBoxprecom.TabIndex = 210
        Me.TextBoxprecom.Visible = False
        '
        'Labelprescom
        '
        Me.Labelprescom.AutoSize = True
        Me.Labelprescom.BackColor = System.Drawing.Color.Transparent
        Me.Labelprescom.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelprescom.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Labelprescom.Location = New System.Drawing.Point(498, 0)
        Me.Labelprescom.Name = "Labelprescom"
        Me.Labelprescom.Size = New System.Drawing.Size(103, 19)
        Me.Labelprescom.TabIndex = 209
        Me.Labelprescom.Text = "Comentario"
        Me.Labelprescom.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.BTNNEGROSALIR
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(975, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(120, 48)
        Me.PictureBox1.TabIndex = 208
        Me.PictureBox1.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackgroundImage = My.Resources.Resources.sg
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox5.Location = New System.Drawing.Point(515, 113)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(86, 64)
        Me.PictureBox5.TabIndex = 8
        Me.PictureBox5.TabStop = False
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7.Controls.Add(Me.ComboBox1PREP)
        Me.Panel7.Controls.Add(Me.Label28)
        Me.Panel7.Controls.Add(Me.Label18)
        Me.Panel7.Controls.Add(Me.Label26)
        Me.Panel7.Controls.Add(Me.Label2)
        Me.Panel7.Controls.Add(Me.Label3)
        Me.Panel7.Controls.Add(Me.ComboBox5PREP)
        Me.Panel7.Location = New System.Drawing.Point(13, 70)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(483, 140)
        Me.Panel7.TabIndex = 207
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label28.Location = New System.Drawing.Point(5, 42)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(110, 13)
        Me.Label28.TabIndex = 206
        Me.Label28.Text = "Linea de contratación"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(271, 15)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(15, 20)
        Me.Label18.TabIndex = 125
        Me.Label18.Text = "-"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label26.Location = New System.Drawing.Point(4, 15)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(136, 19)
        Me.Label26.TabIndex = 121
        Me.Label26.Text = "Tipos de trabajo"
        '
        'ComboBox5PREP
        '
        Me.ComboBox5PREP.FormattingEnabled = True
        Me.ComboBox5PREP.Location = New System.Drawing.Point(8, 56)
        Me.ComboBox5PREP.Name = "ComboBox5PREP"
        Me.ComboBox5PREP.Size = New System.Drawing.Size(354, 21)
        Me.ComboBox5PREP.TabIndex = 205
        Me.ComboBox5PREP.Text = "Selecciona un trabajo a efectuar"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.Label25)
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.Label17PREP)
        Me.Panel4.Controls.Add(Me.Label27)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.Label24PREP)
        Me.Panel4.Controls.Add(Me.Label5PREP)
        Me.Panel4.Controls.Add(Me.Label23)
        Me.Panel4.Controls.Add(Me.Label22)
        Me.Panel4.Controls.Add(Me.Label21)
        Me.Panel4.Controls.Add(Me.Label20)
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.Label12PREP)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.Label8PREP)
        Me.Panel4.Controls.Add(Me.Label6PREP)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Location = New System.Drawing.Point(620, 70)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(475, 137)
        Me.Panel4.TabIndex = 120
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(114, 59)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(54, 13)
        Me.Label25.TabIndex = 124
        Me.Label25.Text = "Peso total"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(234, 59)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(63, 13)
        Me.Label16.TabIndex = 124
        Me.Label16.Text = "Horas Cont."
        '
        'Label17PREP
        '
        Me.Label17PREP.AutoSize = True
        Me.Label17PREP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17PREP.Location = New System.Drawing.Point(303, 59)
        Me.Label17PREP.Name = "Label17PREP"
        Me.Label17PREP.Size = New System.Drawing.Size(14, 13)
        Me.Label17PREP.TabIndex = 123
        Me.Label17PREP.Text = "0"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label27.Location = New System.Drawing.Point(3, 14)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(168, 19)
        Me.Label27.TabIndex = 126
        Me.Label27.Text = "Trabajos verificados"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(233, 43)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(58, 13)
        Me.Label13.TabIndex = 119
        Me.Label13.Text = "Ratio hotel"
        '
        'Label24PREP
        '
        Me.Label24PREP.AutoSize = True
        Me.Label24PREP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24PREP.Location = New System.Drawing.Point(73, 60)
        Me.Label24PREP.Name = "Label24PREP"
        Me.Label24PREP.Size = New System.Drawing.Size(14, 13)
        Me.Label24PREP.TabIndex = 123
        Me.Label24PREP.Text = "0"
        Me.Label24PREP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5PREP
        '
        Me.Label5PREP.AutoSize = True
        Me.Label5PREP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5PREP.Location = New System.Drawing.Point(302, 43)
        Me.Label5PREP.Name = "Label5PREP"
        Me.Label5PREP.Size = New System.Drawing.Size(14, 13)
        Me.Label5PREP.TabIndex = 118
        Me.Label5PREP.Text = "0"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(5, 60)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(69, 13)
        Me.Label23.TabIndex = 122
        Me.Label23.Text = "Habitaciones"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(5, 90)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(148, 13)
        Me.Label22.TabIndex = 121
        Me.Label22.Text = "-----------------------------------------------"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(114, 103)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(45, 15)
        Me.Label21.TabIndex = 120
        Me.Label21.Text = "Horas"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(114, 76)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(35, 13)
        Me.Label20.TabIndex = 119
        Me.Label20.Text = "Horas"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(114, 42)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(49, 13)
        Me.Label19.TabIndex = 118
        Me.Label19.Text = "Cantidad"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(5, 103)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(39, 15)
        Me.Label11.TabIndex = 117
        Me.Label11.Text = "Total"
        '
        'Label12PREP
        '
        Me.Label12PREP.AutoSize = True
        Me.Label12PREP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12PREP.Location = New System.Drawing.Point(72, 103)
        Me.Label12PREP.Name = "Label12PREP"
        Me.Label12PREP.Size = New System.Drawing.Size(15, 15)
        Me.Label12PREP.TabIndex = 116
        Me.Label12PREP.Text = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 13)
        Me.Label7.TabIndex = 113
        Me.Label7.Text = "Habitaciones"
        '
        'Label8PREP
        '
        Me.Label8PREP.AutoSize = True
        Me.Label8PREP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8PREP.Location = New System.Drawing.Point(73, 42)
        Me.Label8PREP.Name = "Label8PREP"
        Me.Label8PREP.Size = New System.Drawing.Size(14, 13)
        Me.Label8PREP.TabIndex = 112
        Me.Label8PREP.Text = "0"
        '
        'Label6PREP
        '
        Me.Label6PREP.AutoSize = True
        Me.Label6PREP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6PREP.Location = New System.Drawing.Point(73, 76)
        Me.Label6PREP.Name = "Label6PREP"
        Me.Label6PREP.Size = New System.Drawing.Size(14, 13)
        Me.Label6PREP.TabIndex = 114
        Me.Label6PREP.Text = "0"
        Me.Label6PREP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(5, 77)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 115
        Me.Label9.Text = "Horas"
        '
        'Label14PREP
        '
        Me.Label14PREP.AutoSize = True
        Me.Label14PREP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14PREP.Location = New System.Drawing.Point(68, 13)
        Me.Label14PREP.Name = "Label14PREP"
        Me.Label14PREP.Size = New System.Drawing.Size(12, 16)
        Me.Label14PREP.TabIndex = 122
        Me.Label14PREP.Text = "-"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 16)
        Me.Label4.TabIndex = 121
        Me.Label4.Text = "Cliente:"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 213)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 392)
        Me.Panel3.TabIndex = 117
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1095, 213)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 392)
        Me.Panel5.TabIndex = 119
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(3, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(197, 29)
        Me.Label15.TabIndex = 120
        Me.Label15.Text = "Parte de trabajo"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 605)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1108, 35)
        Me.Panel1.TabIndex = 116
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel6.Controls.Add(Me.PictureBox4PREP)
        Me.Panel6.Controls.Add(Me.PictureBox3PREP)
        Me.Panel6.Location = New System.Drawing.Point(496, 213)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(120, 205)
        Me.Panel6.TabIndex = 121
        '
        'PictureBox4PREP
        '
        Me.PictureBox4PREP.BackgroundImage = My.Resources.Resources.pasarrojo
        Me.PictureBox4PREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4PREP.Location = New System.Drawing.Point(15, 110)
        Me.PictureBox4PREP.Name = "PictureBox4PREP"
        Me.PictureBox4PREP.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox4PREP.TabIndex = 7
        Me.PictureBox4PREP.TabStop = False
        '
        'PictureBox3PREP
        '
        Me.PictureBox3PREP.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBox3PREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox3PREP.Location = New System.Drawing.Point(15, 68)
        Me.PictureBox3PREP.Name = "PictureBox3PREP"
        Me.PictureBox3PREP.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox3PREP.TabIndex = 6
        Me.PictureBox3PREP.TabStop = False
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.DataGridView3PREP)
        Me.Panel10.Controls.Add(Me.Panel8)
        Me.Panel10.Controls.Add(Me.Panel9)
        Me.Panel10.Location = New System.Drawing.Point(13, 412)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(603, 193)
        Me.Panel10.TabIndex = 124
        '
        'DataGridView3PREP
        '
        Me.DataGridView3PREP.AllowUserToAddRows = False
        Me.DataGridView3PREP.AllowUserToDeleteRows = False
        Me.DataGridView3PREP.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3PREP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3PREP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3PREP.EnableHeadersVisualStyles = False
        Me.DataGridView3PREP.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridView3PREP.Location = New System.Drawing.Point(0, 92)
        Me.DataGridView3PREP.Name = "DataGridView3PREP"
        Me.DataGridView3PREP.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3PREP.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView3PREP.RowHeadersWidth = 25
        Me.DataGridView3PREP.Size = New System.Drawing.Size(483, 101)
        Me.DataGridView3PREP.TabIndex = 128
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.DarkOrange
        Me.Panel8.Controls.Add(Me.Label31)
        Me.Panel8.Controls.Add(Me.Label30)
        Me.Panel8.Controls.Add(Me.ComboBox2PREP)
        Me.Panel8.Controls.Add(Me.Label29)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(483, 92)
        Me.Panel8.TabIndex = 127
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Blue
        Me.Label31.Location = New System.Drawing.Point(-1, 25)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(311, 19)
        Me.Label31.TabIndex = 209
        Me.Label31.Text = "(Solo bajo petición expresa del cliente)"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label30.Location = New System.Drawing.Point(0, 54)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(110, 13)
        Me.Label30.TabIndex = 208
        Me.Label30.Text = "Linea de contratación"
        '
        'ComboBox2PREP
        '
        Me.ComboBox2PREP.Enabled = False
        Me.ComboBox2PREP.FormattingEnabled = True
        Me.ComboBox2PREP.Location = New System.Drawing.Point(3, 68)
        Me.ComboBox2PREP.Name = "ComboBox2PREP"
        Me.ComboBox2PREP.Size = New System.Drawing.Size(354, 21)
        Me.ComboBox2PREP.TabIndex = 207
        Me.ComboBox2PREP.Text = "Selecciona un trabajo a efectuar"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label29.Location = New System.Drawing.Point(-1, 9)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(315, 19)
        Me.Label29.TabIndex = 120
        Me.Label29.Text = "Servicio adicional facturable solicitado"
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.DarkOrange
        Me.Panel9.Controls.Add(Me.PictureBox2PREP)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel9.Location = New System.Drawing.Point(483, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(120, 193)
        Me.Panel9.TabIndex = 126
        '
        'PictureBox2PREP
        '
        Me.PictureBox2PREP.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBox2PREP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2PREP.Location = New System.Drawing.Point(15, 92)
        Me.PictureBox2PREP.Name = "PictureBox2PREP"
        Me.PictureBox2PREP.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox2PREP.TabIndex = 6
        Me.PictureBox2PREP.TabStop = False
        '
        'DataGridView1PREP
        '
        Me.DataGridView1PREP.AllowUserToAddRows = False
        Me.DataGridView1PREP.AllowUserToDeleteRows = False
        Me.DataGridView1PREP.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1PREP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1PREP.EnableHeadersVisualStyles = False
        Me.DataGridView1PREP.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridView1PREP.Location = New System.Drawing.Point(13, 213)
        Me.DataGridView1PREP.Name = "DataGridView1PREP"
        Me.DataGridView1PREP.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1PREP.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1PREP.RowHeadersWidth = 25
        Me.DataGridView1PREP.Size = New System.Drawing.Size(483, 205)
        Me.DataGridView1PREP.TabIndex = 125
        '
        'DataGridView2PREP
        '
        Me.DataGridView2PREP.AllowUserToAddRows = False
        Me.DataGridView2PREP.AllowUserToDeleteRows = False
        Me.DataGridView2PREP.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2PREP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2PREP.EnableHeadersVisualStyles = False
        Me.DataGridView2PREP.Location = New System.Drawing.Point(616, 213)
        Me.DataGridView2PREP.Name = "DataGridView2PREP"
        Me.DataGridView2PREP.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView2PREP.RowHeadersVisible = False
        Me.DataGridView2PREP.RowHeadersWidth = 5
        Me.DataGridView2PREP.Size = New System.Drawing.Size(479, 392)
        Me.DataGridView2PREP.TabIndex = 120
        '
        'PresenciasPisos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1108, 640)
        Me.ControlBox = False
        Me.Controls.Add(Me.DataGridView1PREP)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.DataGridView2PREP)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PresenciasPisos"
        Me.Text = "Parte de trabajo"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox4PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        CType(Me.DataGridView3PREP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        CType(Me.PictureBox2PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2PREP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
