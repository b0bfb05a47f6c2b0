<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BuscarTrabajadorV2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BuscarTrabajadorV2))
        Me.DataGridView1BTLIB = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CheckBoxcatVPETTBT = New System.Windows.Forms.CheckBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.CheckBoxmensual = New System.Windows.Forms.CheckBox()
        Me.CheckBoxlibra = New System.Windows.Forms.CheckBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14BTLIB = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.CheckBoxsub = New System.Windows.Forms.CheckBox()
        Me.CheckBoxcliente = New System.Windows.Forms.CheckBox()
        Me.CheckBox3BTLIB = New System.Windows.Forms.CheckBox()
        Me.CheckBox1fd = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox1BTLIB = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PictureBoxasignar = New System.Windows.Forms.PictureBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.PictureBox2BTLIB = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBoxCoche = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DateTimePicker1BTLIB = New System.Windows.Forms.DateTimePicker()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.DateTimePicker2BTLIB = New System.Windows.Forms.DateTimePicker()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBoxClienteBTLIB = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ComboBoxCategoriaBTLIB = New System.Windows.Forms.ComboBox()
        CType(Me.DataGridView1BTLIB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBoxasignar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2BTLIB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1BTLIB
        '
        Me.DataGridView1BTLIB.AllowUserToAddRows = False
        Me.DataGridView1BTLIB.AllowUserToDeleteRows = False
        Me.DataGridView1BTLIB.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView1BTLIB.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1BTLIB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1BTLIB.Location = New System.Drawing.Point(13, 149)
        Me.DataGridView1BTLIB.Name = "DataGridView1BTLIB"
        Me.DataGridView1BTLIB.ReadOnly = True
        Me.DataGridView1BTLIB.RowHeadersWidth = 25
        Me.DataGridView1BTLIB.Size = New System.Drawing.Size(1034, 409)
        Me.DataGridView1BTLIB.TabIndex = 302
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 149)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 409)
        Me.Panel3.TabIndex = 299
        '
        'CheckBoxcatVPETTBT
        '
        Me.CheckBoxcatVPETTBT.AutoSize = True
        Me.CheckBoxcatVPETTBT.Location = New System.Drawing.Point(15, 25)
        Me.CheckBoxcatVPETTBT.Name = "CheckBoxcatVPETTBT"
        Me.CheckBoxcatVPETTBT.Size = New System.Drawing.Size(106, 17)
        Me.CheckBoxcatVPETTBT.TabIndex = 76
        Me.CheckBoxcatVPETTBT.Text = "Ignorar categoria"
        Me.CheckBoxcatVPETTBT.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1047, 149)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 409)
        Me.Panel5.TabIndex = 300
        '
        'CheckBoxmensual
        '
        Me.CheckBoxmensual.AutoSize = True
        Me.CheckBoxmensual.Location = New System.Drawing.Point(15, 59)
        Me.CheckBoxmensual.Name = "CheckBoxmensual"
        Me.CheckBoxmensual.Size = New System.Drawing.Size(107, 17)
        Me.CheckBoxmensual.TabIndex = 79
        Me.CheckBoxmensual.Text = "Incluir mensuales"
        Me.CheckBoxmensual.UseVisualStyleBackColor = True
        '
        'CheckBoxlibra
        '
        Me.CheckBoxlibra.AutoSize = True
        Me.CheckBoxlibra.Location = New System.Drawing.Point(15, 42)
        Me.CheckBoxlibra.Name = "CheckBoxlibra"
        Me.CheckBoxlibra.Size = New System.Drawing.Size(98, 17)
        Me.CheckBoxlibra.TabIndex = 78
        Me.CheckBoxlibra.Text = "Ignorar libranza"
        Me.CheckBoxlibra.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label13)
        Me.Panel6.Controls.Add(Me.Label14BTLIB)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(886, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(174, 149)
        Me.Panel6.TabIndex = 322
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(13, 130)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(116, 16)
        Me.Label13.TabIndex = 198
        Me.Label13.Text = "Trabajadores encontrados"
        '
        'Label14BTLIB
        '
        Me.Label14BTLIB.AutoSize = True
        Me.Label14BTLIB.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14BTLIB.Location = New System.Drawing.Point(146, 131)
        Me.Label14BTLIB.Name = "Label14BTLIB"
        Me.Label14BTLIB.Size = New System.Drawing.Size(14, 15)
        Me.Label14BTLIB.TabIndex = 199
        Me.Label14BTLIB.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(180, 2)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 16)
        Me.Label9.TabIndex = 321
        Me.Label9.Text = "FILTROS"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.CheckBoxCoche)
        Me.Panel4.Controls.Add(Me.CheckBoxsub)
        Me.Panel4.Controls.Add(Me.CheckBoxcliente)
        Me.Panel4.Controls.Add(Me.CheckBoxmensual)
        Me.Panel4.Controls.Add(Me.CheckBoxlibra)
        Me.Panel4.Controls.Add(Me.CheckBoxcatVPETTBT)
        Me.Panel4.Controls.Add(Me.CheckBox3BTLIB)
        Me.Panel4.Location = New System.Drawing.Point(181, 18)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(329, 89)
        Me.Panel4.TabIndex = 320
        '
        'CheckBoxsub
        '
        Me.CheckBoxsub.AutoSize = True
        Me.CheckBoxsub.Checked = True
        Me.CheckBoxsub.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxsub.Location = New System.Drawing.Point(173, 25)
        Me.CheckBoxsub.Name = "CheckBoxsub"
        Me.CheckBoxsub.Size = New System.Drawing.Size(112, 17)
        Me.CheckBoxsub.TabIndex = 81
        Me.CheckBoxsub.Text = "Ignorar Subcliente"
        Me.CheckBoxsub.UseVisualStyleBackColor = True
        '
        'CheckBoxcliente
        '
        Me.CheckBoxcliente.AutoSize = True
        Me.CheckBoxcliente.Location = New System.Drawing.Point(173, 8)
        Me.CheckBoxcliente.Name = "CheckBoxcliente"
        Me.CheckBoxcliente.Size = New System.Drawing.Size(94, 17)
        Me.CheckBoxcliente.TabIndex = 80
        Me.CheckBoxcliente.Text = "Ignorar Cliente"
        Me.CheckBoxcliente.UseVisualStyleBackColor = True
        '
        'CheckBox3BTLIB
        '
        Me.CheckBox3BTLIB.AutoSize = True
        Me.CheckBox3BTLIB.Location = New System.Drawing.Point(15, 8)
        Me.CheckBox3BTLIB.Name = "CheckBox3BTLIB"
        Me.CheckBox3BTLIB.Size = New System.Drawing.Size(133, 17)
        Me.CheckBox3BTLIB.TabIndex = 75
        Me.CheckBox3BTLIB.Text = "Ignorar rango de horas"
        Me.CheckBox3BTLIB.UseVisualStyleBackColor = True
        '
        'CheckBox1fd
        '
        Me.CheckBox1fd.AutoSize = True
        Me.CheckBox1fd.Checked = True
        Me.CheckBox1fd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1fd.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1fd.Location = New System.Drawing.Point(26, 50)
        Me.CheckBox1fd.Name = "CheckBox1fd"
        Me.CheckBox1fd.Size = New System.Drawing.Size(116, 16)
        Me.CheckBox1fd.TabIndex = 319
        Me.CheckBox1fd.Text = "Solo fijos/discontinuos"
        Me.CheckBox1fd.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(23, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(110, 15)
        Me.Label12.TabIndex = 197
        Me.Label12.Text = "Dias minimos trabajados"
        '
        'TextBox1BTLIB
        '
        Me.TextBox1BTLIB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1BTLIB.Location = New System.Drawing.Point(139, 14)
        Me.TextBox1BTLIB.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1BTLIB.Name = "TextBox1BTLIB"
        Me.TextBox1BTLIB.Size = New System.Drawing.Size(27, 22)
        Me.TextBox1BTLIB.TabIndex = 196
        Me.TextBox1BTLIB.Text = "2"
        Me.TextBox1BTLIB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(1030, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 14)
        Me.Label4.TabIndex = 82
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.PictureBoxasignar)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 558)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1060, 35)
        Me.Panel1.TabIndex = 301
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label11.Location = New System.Drawing.Point(3, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(312, 29)
        Me.Label11.TabIndex = 120
        Me.Label11.Text = "Buscar trabajadores libres"
        '
        'PictureBoxasignar
        '
        Me.PictureBoxasignar.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.PictureBoxasignar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxasignar.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBoxasignar.Location = New System.Drawing.Point(965, 0)
        Me.PictureBoxasignar.Name = "PictureBoxasignar"
        Me.PictureBoxasignar.Size = New System.Drawing.Size(95, 35)
        Me.PictureBoxasignar.TabIndex = 323
        Me.PictureBoxasignar.TabStop = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(1093, 0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 35)
        Me.Button2.TabIndex = 84
        Me.Button2.UseVisualStyleBackColor = False
        '
        'PictureBox2BTLIB
        '
        Me.PictureBox2BTLIB.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox2BTLIB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2BTLIB.Location = New System.Drawing.Point(516, 14)
        Me.PictureBox2BTLIB.Name = "PictureBox2BTLIB"
        Me.PictureBox2BTLIB.Size = New System.Drawing.Size(114, 48)
        Me.PictureBox2BTLIB.TabIndex = 203
        Me.PictureBox2BTLIB.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.DateTimePicker1BTLIB)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.DateTimePicker2BTLIB)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.ComboBoxClienteBTLIB)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.ComboBoxCategoriaBTLIB)
        Me.Panel2.Controls.Add(Me.PictureBox2BTLIB)
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.CheckBox1fd)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.TextBox1BTLIB)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1060, 149)
        Me.Panel2.TabIndex = 298
        '
        'CheckBoxCoche
        '
        Me.CheckBoxCoche.AutoSize = True
        Me.CheckBoxCoche.Location = New System.Drawing.Point(173, 42)
        Me.CheckBoxCoche.Name = "CheckBoxCoche"
        Me.CheckBoxCoche.Size = New System.Drawing.Size(109, 17)
        Me.CheckBoxCoche.TabIndex = 82
        Me.CheckBoxCoche.Text = "Que tenga coche"
        Me.CheckBoxCoche.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(640, 17)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 15)
        Me.Label15.TabIndex = 330
        Me.Label15.Text = "Desde"
        '
        'DateTimePicker1BTLIB
        '
        Me.DateTimePicker1BTLIB.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1BTLIB.Location = New System.Drawing.Point(695, 14)
        Me.DateTimePicker1BTLIB.Name = "DateTimePicker1BTLIB"
        Me.DateTimePicker1BTLIB.Size = New System.Drawing.Size(185, 20)
        Me.DateTimePicker1BTLIB.TabIndex = 331
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(640, 43)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(45, 15)
        Me.Label16.TabIndex = 332
        Me.Label16.Text = "Hasta"
        '
        'DateTimePicker2BTLIB
        '
        Me.DateTimePicker2BTLIB.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2BTLIB.Location = New System.Drawing.Point(695, 40)
        Me.DateTimePicker2BTLIB.Name = "DateTimePicker2BTLIB"
        Me.DateTimePicker2BTLIB.Size = New System.Drawing.Size(185, 20)
        Me.DateTimePicker2BTLIB.TabIndex = 333
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(640, 69)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 15)
        Me.Label17.TabIndex = 334
        Me.Label17.Text = "Cliente"
        '
        'ComboBoxClienteBTLIB
        '
        Me.ComboBoxClienteBTLIB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxClienteBTLIB.Location = New System.Drawing.Point(695, 66)
        Me.ComboBoxClienteBTLIB.Name = "ComboBoxClienteBTLIB"
        Me.ComboBoxClienteBTLIB.Size = New System.Drawing.Size(185, 20)
        Me.ComboBoxClienteBTLIB.TabIndex = 335
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(640, 95)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(45, 15)
        Me.Label18.TabIndex = 336
        Me.Label18.Text = "Categoría"
        '
        'ComboBoxCategoriaBTLIB
        '
        Me.ComboBoxCategoriaBTLIB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCategoriaBTLIB.Location = New System.Drawing.Point(695, 92)
        Me.ComboBoxCategoriaBTLIB.Name = "ComboBoxCategoriaBTLIB"
        Me.ComboBoxCategoriaBTLIB.Size = New System.Drawing.Size(185, 20)
        Me.ComboBoxCategoriaBTLIB.TabIndex = 337
        '
        'BuscarTrabajadorV2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1060, 593)
        Me.Controls.Add(Me.DataGridView1BTLIB)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BuscarTrabajadorV2"
        Me.Text = "Buscar Trabajador V2"
        CType(Me.DataGridView1BTLIB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBoxasignar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2BTLIB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Button2 As Button
    Friend WithEvents DataGridView1BTLIB As DataGridView
    Friend WithEvents Panel3 As Panel
    Friend WithEvents CheckBoxcatVPETTBT As CheckBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents CheckBoxmensual As CheckBox
    Friend WithEvents CheckBoxlibra As CheckBox
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14BTLIB As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents CheckBox3BTLIB As CheckBox
    Friend WithEvents CheckBox1fd As CheckBox
    Friend WithEvents Label12 As Label
    Friend WithEvents TextBox1BTLIB As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents PictureBox2BTLIB As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label11 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents CheckBoxcliente As CheckBox
    Friend WithEvents CheckBoxsub As CheckBox
    Friend WithEvents PictureBoxasignar As PictureBox
    Friend WithEvents CheckBoxCoche As CheckBox
    Friend WithEvents Label15 As Label
    Friend WithEvents DateTimePicker1BTLIB As DateTimePicker
    Friend WithEvents Label16 As Label
    Friend WithEvents DateTimePicker2BTLIB As DateTimePicker
    Friend WithEvents Label17 As Label
    Friend WithEvents ComboBoxClienteBTLIB As ComboBox
    Friend WithEvents Label18 As Label
    Friend WithEvents ComboBoxCategoriaBTLIB As ComboBox
End Class
