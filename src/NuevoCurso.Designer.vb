<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NuevoCurso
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NuevoCurso))
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox2NPIc = New System.Windows.Forms.TextBox()
        Me.MaskedTextBox2NPIc = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox1NPIc = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBoxhoras = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DateTimePickercupi = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickercupf = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DateTimePickercuti = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickercutf = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox1obcu = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox1ncu = New System.Windows.Forms.TextBox()
        Me.PictureBox1ncu = New System.Windows.Forms.PictureBox()
        Me.CheckBox2ncu = New System.Windows.Forms.CheckBox()
        Me.CheckBox1ncu = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox2ncu = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePicker1ncu = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2ncu = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1ncu = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox2ncu = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox4ncu = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DataGridView2ncu = New System.Windows.Forms.DataGridView()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox1ncu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView2ncu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.Label22)
        Me.Panel3.Controls.Add(Me.Label21)
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Controls.Add(Me.TextBox2NPIc)
        Me.Panel3.Controls.Add(Me.MaskedTextBox2NPIc)
        Me.Panel3.Controls.Add(Me.MaskedTextBox1NPIc)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.TextBoxhoras)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.DateTimePickercupi)
        Me.Panel3.Controls.Add(Me.DateTimePickercupf)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.DateTimePickercuti)
        Me.Panel3.Controls.Add(Me.DateTimePickercutf)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.TextBox1obcu)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.TextBox1ncu)
        Me.Panel3.Controls.Add(Me.PictureBox1ncu)
        Me.Panel3.Controls.Add(Me.CheckBox2ncu)
        Me.Panel3.Controls.Add(Me.CheckBox1ncu)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.TextBox2ncu)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.DateTimePicker1ncu)
        Me.Panel3.Controls.Add(Me.DateTimePicker2ncu)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.ComboBox1ncu)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.ComboBox2ncu)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Controls.Add(Me.ComboBox4ncu)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(969, 182)
        Me.Panel3.TabIndex = 173
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(802, 158)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(142, 13)
        Me.Label14.TabIndex = 292
        Me.Label14.Text = "Horario de las practicas"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(900, 120)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(35, 13)
        Me.Label22.TabIndex = 291
        Me.Label22.Text = "Horas"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(852, 120)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(36, 13)
        Me.Label21.TabIndex = 290
        Me.Label21.Text = "Salida"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(802, 120)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 13)
        Me.Label20.TabIndex = 289
        Me.Label20.Text = "Entrada"
        '
        'TextBox2NPIc
        '
        Me.TextBox2NPIc.Enabled = False
        Me.TextBox2NPIc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2NPIc.ForeColor = System.Drawing.Color.Green
        Me.TextBox2NPIc.Location = New System.Drawing.Point(903, 134)
        Me.TextBox2NPIc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2NPIc.Name = "TextBox2NPIc"
        Me.TextBox2NPIc.Size = New System.Drawing.Size(27, 20)
        Me.TextBox2NPIc.TabIndex = 286
        Me.TextBox2NPIc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MaskedTextBox2NPIc
        '
        Me.MaskedTextBox2NPIc.Location = New System.Drawing.Point(852, 134)
        Me.MaskedTextBox2NPIc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox2NPIc.Mask = "00:00"
        Me.MaskedTextBox2NPIc.Name = "MaskedTextBox2NPIc"
        Me.MaskedTextBox2NPIc.Size = New System.Drawing.Size(45, 20)
        Me.MaskedTextBox2NPIc.TabIndex = 288
        Me.MaskedTextBox2NPIc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox2NPIc.ValidatingType = GetType(Date)
        '
        'MaskedTextBox1NPIc
        '
        Me.MaskedTextBox1NPIc.Location = New System.Drawing.Point(802, 134)
        Me.MaskedTextBox1NPIc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaskedTextBox1NPIc.Mask = "00:00"
        Me.MaskedTextBox1NPIc.Name = "MaskedTextBox1NPIc"
        Me.MaskedTextBox1NPIc.Size = New System.Drawing.Size(44, 20)
        Me.MaskedTextBox1NPIc.TabIndex = 287
        Me.MaskedTextBox1NPIc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaskedTextBox1NPIc.ValidatingType = GetType(Date)
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(710, 62)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(81, 13)
        Me.Label13.TabIndex = 285
        Me.Label13.Text = "Horas del curso"
        '
        'TextBoxhoras
        '
        Me.TextBoxhoras.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxhoras.Location = New System.Drawing.Point(713, 76)
        Me.TextBoxhoras.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxhoras.Name = "TextBoxhoras"
        Me.TextBoxhoras.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxhoras.TabIndex = 284
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(710, 120)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 13)
        Me.Label11.TabIndex = 283
        Me.Label11.Text = "Fin practicas"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(622, 120)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(78, 13)
        Me.Label12.TabIndex = 282
        Me.Label12.Text = "Inicio practicas"
        '
        'DateTimePickercupi
        '
        Me.DateTimePickercupi.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickercupi.Location = New System.Drawing.Point(625, 134)
        Me.DateTimePickercupi.Name = "DateTimePickercupi"
        Me.DateTimePickercupi.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickercupi.TabIndex = 280
        '
        'DateTimePickercupf
        '
        Me.DateTimePickercupf.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickercupf.Location = New System.Drawing.Point(713, 134)
        Me.DateTimePickercupf.Name = "DateTimePickercupf"
        Me.DateTimePickercupf.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePickercupf.TabIndex = 281
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(511, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 13)
        Me.Label7.TabIndex = 279
        Me.Label7.Text = "Fin teoria"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(423, 120)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(61, 13)
        Me.Label8.TabIndex = 278
        Me.Label8.Text = "Inicio teoria"
        '
        'DateTimePickercuti
        '
        Me.DateTimePickercuti.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickercuti.Location = New System.Drawing.Point(426, 134)
        Me.DateTimePickercuti.Name = "DateTimePickercuti"
        Me.DateTimePickercuti.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePickercuti.TabIndex = 276
        '
        'DateTimePickercutf
        '
        Me.DateTimePickercutf.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickercutf.Location = New System.Drawing.Point(514, 134)
        Me.DateTimePickercutf.Name = "DateTimePickercutf"
        Me.DateTimePickercutf.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePickercutf.TabIndex = 277
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 13)
        Me.Label5.TabIndex = 275
        Me.Label5.Text = "Observaciones"
        '
        'TextBox1obcu
        '
        Me.TextBox1obcu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1obcu.Location = New System.Drawing.Point(13, 119)
        Me.TextBox1obcu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1obcu.Multiline = True
        Me.TextBox1obcu.Name = "TextBox1obcu"
        Me.TextBox1obcu.Size = New System.Drawing.Size(394, 35)
        Me.TextBox1obcu.TabIndex = 274
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 273
        Me.Label3.Text = "Nombre del curso"
        '
        'TextBox1ncu
        '
        Me.TextBox1ncu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1ncu.Location = New System.Drawing.Point(13, 79)
        Me.TextBox1ncu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1ncu.Name = "TextBox1ncu"
        Me.TextBox1ncu.Size = New System.Drawing.Size(260, 20)
        Me.TextBox1ncu.TabIndex = 272
        '
        'PictureBox1ncu
        '
        Me.PictureBox1ncu.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.PictureBox1ncu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1ncu.Location = New System.Drawing.Point(827, 61)
        Me.PictureBox1ncu.Name = "PictureBox1ncu"
        Me.PictureBox1ncu.Size = New System.Drawing.Size(103, 35)
        Me.PictureBox1ncu.TabIndex = 271
        Me.PictureBox1ncu.TabStop = False
        '
        'CheckBox2ncu
        '
        Me.CheckBox2ncu.AutoSize = True
        Me.CheckBox2ncu.Checked = True
        Me.CheckBox2ncu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2ncu.Location = New System.Drawing.Point(436, 79)
        Me.CheckBox2ncu.Name = "CheckBox2ncu"
        Me.CheckBox2ncu.Size = New System.Drawing.Size(147, 17)
        Me.CheckBox2ncu.TabIndex = 270
        Me.CheckBox2ncu.Text = "Contiene clases prácticas"
        Me.CheckBox2ncu.UseVisualStyleBackColor = True
        '
        'CheckBox1ncu
        '
        Me.CheckBox1ncu.AutoSize = True
        Me.CheckBox1ncu.Checked = True
        Me.CheckBox1ncu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1ncu.Location = New System.Drawing.Point(289, 79)
        Me.CheckBox1ncu.Name = "CheckBox1ncu"
        Me.CheckBox1ncu.Size = New System.Drawing.Size(141, 17)
        Me.CheckBox1ncu.TabIndex = 269
        Me.CheckBox1ncu.Text = "Contiene clases teoricas"
        Me.CheckBox1ncu.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(612, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 268
        Me.Label4.Text = "Precio"
        '
        'TextBox2ncu
        '
        Me.TextBox2ncu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2ncu.Location = New System.Drawing.Point(615, 76)
        Me.TextBox2ncu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2ncu.Name = "TextBox2ncu"
        Me.TextBox2ncu.Size = New System.Drawing.Size(65, 20)
        Me.TextBox2ncu.TabIndex = 267
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(710, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 13)
        Me.Label9.TabIndex = 266
        Me.Label9.Text = "Fin curso"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(612, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 265
        Me.Label6.Text = "Inicio curso"
        '
        'DateTimePicker1ncu
        '
        Me.DateTimePicker1ncu.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1ncu.Location = New System.Drawing.Point(615, 37)
        Me.DateTimePicker1ncu.Name = "DateTimePicker1ncu"
        Me.DateTimePicker1ncu.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1ncu.TabIndex = 263
        '
        'DateTimePicker2ncu
        '
        Me.DateTimePicker2ncu.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2ncu.Location = New System.Drawing.Point(713, 37)
        Me.DateTimePicker2ncu.Name = "DateTimePicker2ncu"
        Me.DateTimePicker2ncu.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker2ncu.TabIndex = 264
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(410, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 262
        Me.Label1.Text = "Profesor/a"
        '
        'ComboBox1ncu
        '
        Me.ComboBox1ncu.FormattingEnabled = True
        Me.ComboBox1ncu.Location = New System.Drawing.Point(413, 36)
        Me.ComboBox1ncu.Name = "ComboBox1ncu"
        Me.ComboBox1ncu.Size = New System.Drawing.Size(182, 21)
        Me.ComboBox1ncu.TabIndex = 261
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(210, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 13)
        Me.Label10.TabIndex = 260
        Me.Label10.Text = "Tipo de curso"
        '
        'ComboBox2ncu
        '
        Me.ComboBox2ncu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2ncu.FormattingEnabled = True
        Me.ComboBox2ncu.Location = New System.Drawing.Point(213, 36)
        Me.ComboBox2ncu.Name = "ComboBox2ncu"
        Me.ComboBox2ncu.Size = New System.Drawing.Size(181, 21)
        Me.ComboBox2ncu.TabIndex = 258
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(12, 23)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(57, 13)
        Me.Label17.TabIndex = 259
        Me.Label17.Text = "Promoción"
        '
        'ComboBox4ncu
        '
        Me.ComboBox4ncu.FormattingEnabled = True
        Me.ComboBox4ncu.Location = New System.Drawing.Point(13, 36)
        Me.ComboBox4ncu.Name = "ComboBox4ncu"
        Me.ComboBox4ncu.Size = New System.Drawing.Size(181, 21)
        Me.ComboBox4ncu.TabIndex = 257
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(10, 150)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 29)
        Me.Label2.TabIndex = 172
        Me.Label2.Text = "Cursos"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(956, 182)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 406)
        Me.Panel5.TabIndex = 176
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 182)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(13, 406)
        Me.Panel4.TabIndex = 175
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 553)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(943, 35)
        Me.Panel1.TabIndex = 177
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(3, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(162, 29)
        Me.Label15.TabIndex = 120
        Me.Label15.Text = "Nuevo Curso"
        '
        'DataGridView2ncu
        '
        Me.DataGridView2ncu.AllowUserToAddRows = False
        Me.DataGridView2ncu.AllowUserToDeleteRows = False
        Me.DataGridView2ncu.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2ncu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2ncu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2ncu.EnableHeadersVisualStyles = False
        Me.DataGridView2ncu.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridView2ncu.Location = New System.Drawing.Point(13, 182)
        Me.DataGridView2ncu.Name = "DataGridView2ncu"
        Me.DataGridView2ncu.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2ncu.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView2ncu.RowHeadersWidth = 25
        Me.DataGridView2ncu.Size = New System.Drawing.Size(943, 371)
        Me.DataGridView2ncu.TabIndex = 180
        '
        'NuevoCurso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(969, 588)
        Me.Controls.Add(Me.DataGridView2ncu)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "NuevoCurso"
        Me.Text = "Nuevo Curso"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox1ncu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridView2ncu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label15 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox1ncu As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents ComboBox2ncu As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents ComboBox4ncu As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents DateTimePicker1ncu As DateTimePicker
    Friend WithEvents DateTimePicker2ncu As DateTimePicker
    Friend WithEvents CheckBox2ncu As CheckBox
    Friend WithEvents CheckBox1ncu As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox2ncu As TextBox
    Friend WithEvents DataGridView2ncu As DataGridView
    Friend WithEvents PictureBox1ncu As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox1ncu As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBox1obcu As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents DateTimePickercupi As DateTimePicker
    Friend WithEvents DateTimePickercupf As DateTimePicker
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents DateTimePickercuti As DateTimePicker
    Friend WithEvents DateTimePickercutf As DateTimePicker
    Friend WithEvents Label13 As Label
    Friend WithEvents TextBoxhoras As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents TextBox2NPIc As TextBox
    Friend WithEvents MaskedTextBox2NPIc As MaskedTextBox
    Friend WithEvents MaskedTextBox1NPIc As MaskedTextBox
End Class
