<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NotasDpto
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
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NotasDpto))
        Me.DataGridView1notas = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CheckBox1ND = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox4ND = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox5ND = New System.Windows.Forms.CheckBox()
        Me.CheckBox4ND = New System.Windows.Forms.CheckBox()
        Me.CheckBox6ND = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker4ND = New System.Windows.Forms.DateTimePicker()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox3ND = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button3ND = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox2ND = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePicker3ND = New System.Windows.Forms.DateTimePicker()
        Me.TextBox1ND = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTimePicker1ND = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2ND = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button1ND = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.DataGridView1notas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1notas
        '
        Me.DataGridView1notas.AllowUserToAddRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.DataGridView1notas.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridView1notas.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridView1notas.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1notas.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1notas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridView1notas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1notas.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridView1notas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1notas.Location = New System.Drawing.Point(0, 140)
        Me.DataGridView1notas.Name = "DataGridView1notas"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1notas.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridView1notas.RowHeadersWidth = 5
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.DataGridView1notas.RowsDefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridView1notas.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.Gainsboro
        Me.DataGridView1notas.RowTemplate.Height = 50
        Me.DataGridView1notas.Size = New System.Drawing.Size(1261, 369)
        Me.DataGridView1notas.TabIndex = 8
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.CheckBox1ND)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.TextBox4ND)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.DateTimePicker4ND)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.TextBox3ND)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Button3ND)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.TextBox2ND)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.DateTimePicker3ND)
        Me.Panel2.Controls.Add(Me.TextBox1ND)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.DateTimePicker1ND)
        Me.Panel2.Controls.Add(Me.DateTimePicker2ND)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Button1ND)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1261, 140)
        Me.Panel2.TabIndex = 7
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1097, 97)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 180
        Me.Button1.Text = "Ver ip"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CheckBox1ND
        '
        Me.CheckBox1ND.AutoSize = True
        Me.CheckBox1ND.Checked = True
        Me.CheckBox1ND.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1ND.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox1ND.Location = New System.Drawing.Point(926, 28)
        Me.CheckBox1ND.Name = "CheckBox1ND"
        Me.CheckBox1ND.Size = New System.Drawing.Size(81, 19)
        Me.CheckBox1ND.TabIndex = 179
        Me.CheckBox1ND.Text = "Ignorar fecha"
        Me.CheckBox1ND.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(694, 89)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(83, 13)
        Me.Label11.TabIndex = 178
        Me.Label11.Text = "Cliente a buscar"
        '
        'TextBox4ND
        '
        Me.TextBox4ND.Location = New System.Drawing.Point(694, 105)
        Me.TextBox4ND.Name = "TextBox4ND"
        Me.TextBox4ND.Size = New System.Drawing.Size(208, 20)
        Me.TextBox4ND.TabIndex = 177
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.CheckBox5ND)
        Me.Panel1.Controls.Add(Me.CheckBox4ND)
        Me.Panel1.Controls.Add(Me.CheckBox6ND)
        Me.Panel1.Location = New System.Drawing.Point(565, 54)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(106, 71)
        Me.Panel1.TabIndex = 176
        '
        'CheckBox5ND
        '
        Me.CheckBox5ND.AutoSize = True
        Me.CheckBox5ND.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox5ND.Location = New System.Drawing.Point(3, 41)
        Me.CheckBox5ND.Name = "CheckBox5ND"
        Me.CheckBox5ND.Size = New System.Drawing.Size(66, 19)
        Me.CheckBox5ND.TabIndex = 141
        Me.CheckBox5ND.Text = "Ver todos"
        Me.CheckBox5ND.UseVisualStyleBackColor = True
        '
        'CheckBox4ND
        '
        Me.CheckBox4ND.AutoSize = True
        Me.CheckBox4ND.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox4ND.Location = New System.Drawing.Point(3, 22)
        Me.CheckBox4ND.Name = "CheckBox4ND"
        Me.CheckBox4ND.Size = New System.Drawing.Size(87, 19)
        Me.CheckBox4ND.TabIndex = 140
        Me.CheckBox4ND.Text = "Ver finalizadas"
        Me.CheckBox4ND.UseVisualStyleBackColor = True
        '
        'CheckBox6ND
        '
        Me.CheckBox6ND.AutoSize = True
        Me.CheckBox6ND.Checked = True
        Me.CheckBox6ND.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6ND.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CheckBox6ND.Location = New System.Drawing.Point(3, 3)
        Me.CheckBox6ND.Name = "CheckBox6ND"
        Me.CheckBox6ND.Size = New System.Drawing.Size(88, 19)
        Me.CheckBox6ND.TabIndex = 112
        Me.CheckBox6ND.Text = "Ver pendientes"
        Me.CheckBox6ND.UseVisualStyleBackColor = True
        '
        'DateTimePicker4ND
        '
        Me.DateTimePicker4ND.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker4ND.Location = New System.Drawing.Point(235, 28)
        Me.DateTimePicker4ND.Name = "DateTimePicker4ND"
        Me.DateTimePicker4ND.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker4ND.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(232, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 13)
        Me.Label10.TabIndex = 175
        Me.Label10.Text = "Fecha Acción"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(123, 13)
        Me.Label9.TabIndex = 173
        Me.Label9.Text = "Asunto de la nueva nota"
        '
        'TextBox3ND
        '
        Me.TextBox3ND.Location = New System.Drawing.Point(12, 28)
        Me.TextBox3ND.Name = "TextBox3ND"
        Me.TextBox3ND.Size = New System.Drawing.Size(217, 20)
        Me.TextBox3ND.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label8.Location = New System.Drawing.Point(467, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(0, 32)
        Me.Label8.TabIndex = 170
        '
        'Button3ND
        '
        Me.Button3ND.BackColor = System.Drawing.Color.Transparent
        Me.Button3ND.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.Button3ND.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3ND.FlatAppearance.BorderSize = 0
        Me.Button3ND.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3ND.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3ND.ForeColor = System.Drawing.Color.Transparent
        Me.Button3ND.Location = New System.Drawing.Point(336, 100)
        Me.Button3ND.Name = "Button3ND"
        Me.Button3ND.Size = New System.Drawing.Size(123, 37)
        Me.Button3ND.TabIndex = 169
        Me.Button3ND.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(694, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 13)
        Me.Label7.TabIndex = 168
        Me.Label7.Text = "Texto a buscar"
        '
        'TextBox2ND
        '
        Me.TextBox2ND.Location = New System.Drawing.Point(694, 64)
        Me.TextBox2ND.Name = "TextBox2ND"
        Me.TextBox2ND.Size = New System.Drawing.Size(208, 20)
        Me.TextBox2ND.TabIndex = 167
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 61)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(117, 13)
        Me.Label6.TabIndex = 166
        Me.Label6.Text = "Texto de la nueva nota"
        '
        'DateTimePicker3ND
        '
        Me.DateTimePicker3ND.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker3ND.Location = New System.Drawing.Point(660, 23)
        Me.DateTimePicker3ND.Name = "DateTimePicker3ND"
        Me.DateTimePicker3ND.Size = New System.Drawing.Size(11, 20)
        Me.DateTimePicker3ND.TabIndex = 164
        Me.DateTimePicker3ND.Visible = False
        '
        'TextBox1ND
        '
        Me.TextBox1ND.Location = New System.Drawing.Point(12, 77)
        Me.TextBox1ND.Name = "TextBox1ND"
        Me.TextBox1ND.Size = New System.Drawing.Size(449, 20)
        Me.TextBox1ND.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(370, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 32)
        Me.Label2.TabIndex = 159
        Me.Label2.Text = "Notas"
        '
        'DateTimePicker1ND
        '
        Me.DateTimePicker1ND.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1ND.Location = New System.Drawing.Point(694, 25)
        Me.DateTimePicker1ND.Name = "DateTimePicker1ND"
        Me.DateTimePicker1ND.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker1ND.TabIndex = 155
        Me.DateTimePicker1ND.Visible = False
        '
        'DateTimePicker2ND
        '
        Me.DateTimePicker2ND.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2ND.Location = New System.Drawing.Point(810, 25)
        Me.DateTimePicker2ND.Name = "DateTimePicker2ND"
        Me.DateTimePicker2ND.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker2ND.TabIndex = 156
        Me.DateTimePicker2ND.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(694, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 157
        Me.Label3.Text = "Fecha desde"
        Me.Label3.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(807, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 158
        Me.Label1.Text = "Fecha hasta"
        Me.Label1.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(459, 100)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(0, 16)
        Me.Label12.TabIndex = 136
        '
        'Button1ND
        '
        Me.Button1ND.BackColor = System.Drawing.Color.Transparent
        Me.Button1ND.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1ND.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1ND.FlatAppearance.BorderSize = 0
        Me.Button1ND.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1ND.Location = New System.Drawing.Point(908, 89)
        Me.Button1ND.Name = "Button1ND"
        Me.Button1ND.Size = New System.Drawing.Size(123, 37)
        Me.Button1ND.TabIndex = 84
        Me.Button1ND.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(435, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 14)
        Me.Label4.TabIndex = 82
        '
        'NotasDpto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1261, 509)
        Me.Controls.Add(Me.DataGridView1notas)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "NotasDpto"
        Me.Text = "Notas de departamento"
        CType(Me.DataGridView1notas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataGridView1notas As DataGridView
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label11 As Label
    Friend WithEvents TextBox4ND As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents CheckBox5ND As CheckBox
    Friend WithEvents CheckBox4ND As CheckBox
    Friend WithEvents CheckBox6ND As CheckBox
    Friend WithEvents DateTimePicker4ND As DateTimePicker
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBox3ND As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Button3ND As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox2ND As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents DateTimePicker3ND As DateTimePicker
    Friend WithEvents TextBox1ND As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents DateTimePicker1ND As DateTimePicker
    Friend WithEvents DateTimePicker2ND As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Button1ND As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents CheckBox1ND As CheckBox
    Friend WithEvents Button1 As Button
End Class
