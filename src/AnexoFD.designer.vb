<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnexoFD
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnexoFD))
        Me.DataGridView1facd = New System.Windows.Forms.DataGridView()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.PictureBox4PREP = New System.Windows.Forms.PictureBox()
        Me.DateTimePicker2NPIfd = New System.Windows.Forms.DateTimePicker()
        Me.PictureBox3PREP = New System.Windows.Forms.PictureBox()
        Me.DataGridView199FD = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3axcant = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureBox1fd1 = New System.Windows.Forms.PictureBox()
        Me.ListBox1NPIfd = New System.Windows.Forms.ListBox()
        Me.PictureBox1bus = New System.Windows.Forms.PictureBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox7NPIfd = New System.Windows.Forms.TextBox()
        Me.TextBox16NPIfd = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox2del = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1ax1 = New System.Windows.Forms.PictureBox()
        CType(Me.DataGridView1facd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox4PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView199FD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox1fd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1bus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1ax1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1facd
        '
        Me.DataGridView1facd.AllowUserToAddRows = False
        Me.DataGridView1facd.AllowUserToDeleteRows = False
        Me.DataGridView1facd.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1facd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1facd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1facd.EnableHeadersVisualStyles = False
        Me.DataGridView1facd.Location = New System.Drawing.Point(698, 146)
        Me.DataGridView1facd.Name = "DataGridView1facd"
        Me.DataGridView1facd.RowHeadersWidth = 30
        Me.DataGridView1facd.Size = New System.Drawing.Size(576, 453)
        Me.DataGridView1facd.TabIndex = 317
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel7.Controls.Add(Me.Label18)
        Me.Panel7.Controls.Add(Me.PictureBox4PREP)
        Me.Panel7.Controls.Add(Me.DateTimePicker2NPIfd)
        Me.Panel7.Controls.Add(Me.PictureBox3PREP)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel7.Location = New System.Drawing.Point(583, 146)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(115, 453)
        Me.Panel7.TabIndex = 316
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(13, 162)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(85, 13)
        Me.Label18.TabIndex = 332
        Me.Label18.Text = "Comienza desde"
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
        'DateTimePicker2NPIfd
        '
        Me.DateTimePicker2NPIfd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2NPIfd.Location = New System.Drawing.Point(12, 178)
        Me.DateTimePicker2NPIfd.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker2NPIfd.Name = "DateTimePicker2NPIfd"
        Me.DateTimePicker2NPIfd.Size = New System.Drawing.Size(89, 20)
        Me.DateTimePicker2NPIfd.TabIndex = 331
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
        'DataGridView199FD
        '
        Me.DataGridView199FD.AllowUserToAddRows = False
        Me.DataGridView199FD.AllowUserToDeleteRows = False
        Me.DataGridView199FD.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView199FD.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView199FD.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridView199FD.EnableHeadersVisualStyles = False
        Me.DataGridView199FD.Location = New System.Drawing.Point(13, 146)
        Me.DataGridView199FD.Name = "DataGridView199FD"
        Me.DataGridView199FD.RowHeadersWidth = 30
        Me.DataGridView199FD.Size = New System.Drawing.Size(570, 453)
        Me.DataGridView199FD.TabIndex = 315
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label3axcant)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.PictureBox1fd1)
        Me.Panel2.Controls.Add(Me.ListBox1NPIfd)
        Me.Panel2.Controls.Add(Me.PictureBox1bus)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.TextBox7NPIfd)
        Me.Panel2.Controls.Add(Me.TextBox16NPIfd)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ComboBox2del)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(13, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1261, 146)
        Me.Panel2.TabIndex = 314
        '
        'Label3axcant
        '
        Me.Label3axcant.AutoSize = True
        Me.Label3axcant.BackColor = System.Drawing.Color.Transparent
        Me.Label3axcant.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3axcant.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3axcant.Location = New System.Drawing.Point(1219, 124)
        Me.Label3axcant.Name = "Label3axcant"
        Me.Label3axcant.Size = New System.Drawing.Size(19, 19)
        Me.Label3axcant.TabIndex = 332
        Me.Label3axcant.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label2.Location = New System.Drawing.Point(855, 124)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(252, 19)
        Me.Label2.TabIndex = 331
        Me.Label2.Text = "Estado 0 = Enviado F = Firmado"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Panel4.Controls.Add(Me.Button2)
        Me.Panel4.Controls.Add(Me.TextBox3)
        Me.Panel4.Controls.Add(Me.TextBox4)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Location = New System.Drawing.Point(8, 71)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(346, 50)
        Me.Panel4.TabIndex = 330
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(259, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 329
        Me.Button2.Text = "Limpiar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(132, 19)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(121, 20)
        Me.TextBox3.TabIndex = 319
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(7, 19)
        Me.TextBox4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(121, 20)
        Me.TextBox4.TabIndex = 320
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(134, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 13)
        Me.Label7.TabIndex = 323
        Me.Label7.Text = "Subcliente"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 13)
        Me.Label8.TabIndex = 324
        Me.Label8.Text = "Cliente"
        '
        'PictureBox1fd1
        '
        Me.PictureBox1fd1.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox1fd1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1fd1.Location = New System.Drawing.Point(806, 21)
        Me.PictureBox1fd1.Name = "PictureBox1fd1"
        Me.PictureBox1fd1.Size = New System.Drawing.Size(89, 30)
        Me.PictureBox1fd1.TabIndex = 286
        Me.PictureBox1fd1.TabStop = False
        '
        'ListBox1NPIfd
        '
        Me.ListBox1NPIfd.FormattingEnabled = True
        Me.ListBox1NPIfd.Location = New System.Drawing.Point(570, 43)
        Me.ListBox1NPIfd.Name = "ListBox1NPIfd"
        Me.ListBox1NPIfd.Size = New System.Drawing.Size(230, 56)
        Me.ListBox1NPIfd.TabIndex = 285
        Me.ListBox1NPIfd.Visible = False
        '
        'PictureBox1bus
        '
        Me.PictureBox1bus.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox1bus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1bus.Location = New System.Drawing.Point(143, 16)
        Me.PictureBox1bus.Name = "PictureBox1bus"
        Me.PictureBox1bus.Size = New System.Drawing.Size(103, 35)
        Me.PictureBox1bus.TabIndex = 22
        Me.PictureBox1bus.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(567, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(58, 13)
        Me.Label19.TabIndex = 284
        Me.Label19.Text = "Trabajador"
        '
        'TextBox7NPIfd
        '
        Me.TextBox7NPIfd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7NPIfd.Location = New System.Drawing.Point(570, 25)
        Me.TextBox7NPIfd.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox7NPIfd.Name = "TextBox7NPIfd"
        Me.TextBox7NPIfd.Size = New System.Drawing.Size(230, 20)
        Me.TextBox7NPIfd.TabIndex = 283
        '
        'TextBox16NPIfd
        '
        Me.TextBox16NPIfd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox16NPIfd.Location = New System.Drawing.Point(519, 25)
        Me.TextBox16NPIfd.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox16NPIfd.Name = "TextBox16NPIfd"
        Me.TextBox16NPIfd.Size = New System.Drawing.Size(47, 20)
        Me.TextBox16NPIfd.TabIndex = 282
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label14.Location = New System.Drawing.Point(681, 124)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(144, 19)
        Me.Label14.TabIndex = 281
        Me.Label14.Text = "Clentes añadidos"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(13, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 184
        Me.Label1.Text = "Delegación"
        '
        'ComboBox2del
        '
        Me.ComboBox2del.FormattingEnabled = True
        Me.ComboBox2del.Items.AddRange(New Object() {"Madrid", "Guadalajara", "Malaga", "Barcelona", "Sevilla", "Bilbao", "Valencia"})
        Me.ComboBox2del.Location = New System.Drawing.Point(16, 25)
        Me.ComboBox2del.Name = "ComboBox2del"
        Me.ComboBox2del.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2del.TabIndex = 182
        Me.ComboBox2del.Text = "Madrid"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(3, 124)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(149, 19)
        Me.Label5.TabIndex = 272
        Me.Label5.Text = "Todos los clientes"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1274, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 599)
        Me.Panel5.TabIndex = 313
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 599)
        Me.Panel3.TabIndex = 312
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(12, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(565, 29)
        Me.Label15.TabIndex = 120
        Me.Label15.Text = "Crear anexo de clientes para un fijo/discontinuo"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.PictureBox1ax1)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 599)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1287, 35)
        Me.Panel1.TabIndex = 311
        '
        'PictureBox1ax1
        '
        Me.PictureBox1ax1.BackgroundImage = My.Resources.Resources.BTNLARGOayw
        Me.PictureBox1ax1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1ax1.Location = New System.Drawing.Point(1066, 0)
        Me.PictureBox1ax1.Name = "PictureBox1ax1"
        Me.PictureBox1ax1.Size = New System.Drawing.Size(208, 36)
        Me.PictureBox1ax1.TabIndex = 121
        Me.PictureBox1ax1.TabStop = False
        '
        'AnexoFD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1287, 634)
        Me.Controls.Add(Me.DataGridView1facd)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.DataGridView199FD)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AnexoFD"
        Me.Text = "Anexo Fijo Discontinuo"
        CType(Me.DataGridView1facd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.PictureBox4PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3PREP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView199FD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox1fd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1bus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1ax1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

  Friend WithEvents DataGridView1facd As DataGridView
  Friend WithEvents Panel7 As Panel
  Friend WithEvents PictureBox4PREP As PictureBox
  Friend WithEvents PictureBox3PREP As PictureBox
  Friend WithEvents DataGridView199FD As DataGridView
  Friend WithEvents Panel2 As Panel
  Friend WithEvents Label14 As Label
  Friend WithEvents Label1 As Label
  Friend WithEvents ComboBox2del As ComboBox
  Friend WithEvents Label5 As Label
  Friend WithEvents Panel5 As Panel
  Friend WithEvents Panel3 As Panel
  Friend WithEvents Label15 As Label
  Friend WithEvents Panel1 As Panel
  Friend WithEvents PictureBox1bus As PictureBox
  Friend WithEvents PictureBox1fd1 As PictureBox
  Friend WithEvents ListBox1NPIfd As ListBox
  Friend WithEvents Label19 As Label
  Friend WithEvents TextBox7NPIfd As TextBox
  Friend WithEvents TextBox16NPIfd As TextBox
  Friend WithEvents Panel4 As Panel
  Friend WithEvents Button2 As Button
  Friend WithEvents TextBox3 As TextBox
  Friend WithEvents TextBox4 As TextBox
  Friend WithEvents Label7 As Label
  Friend WithEvents Label8 As Label
  Friend WithEvents Label18 As Label
  Friend WithEvents DateTimePicker2NPIfd As DateTimePicker
  Friend WithEvents PictureBox1ax1 As PictureBox
  Friend WithEvents Label3axcant As Label
  Friend WithEvents Label2 As Label
End Class
