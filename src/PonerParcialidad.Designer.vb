<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PonerParcialidad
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PonerParcialidad))
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PictureBox1bus = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox2del = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox7mes = New System.Windows.Forms.ComboBox()
        Me.ComboBox5ano = New System.Windows.Forms.ComboBox()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.DataGridView5 = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePickerphasta = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DateTimePickerpdesde = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label2pp = New System.Windows.Forms.Label()
        Me.PictureBox2CUPIS = New System.Windows.Forms.PictureBox()
        Me.DataGridView199pp = New System.Windows.Forms.DataGridView()
        Me.DataGridView1Bajas = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label4bajas = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1bus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2CUPIS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView199pp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1Bajas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 590)
        Me.Panel3.TabIndex = 312
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1164, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 590)
        Me.Panel5.TabIndex = 313
        '
        'PictureBox1bus
        '
        Me.PictureBox1bus.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox1bus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1bus.Location = New System.Drawing.Point(285, 20)
        Me.PictureBox1bus.Name = "PictureBox1bus"
        Me.PictureBox1bus.Size = New System.Drawing.Size(103, 37)
        Me.PictureBox1bus.TabIndex = 22
        Me.PictureBox1bus.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(3, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(210, 29)
        Me.Label15.TabIndex = 120
        Me.Label15.Text = "Sacar Parcialidad"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 590)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1177, 38)
        Me.Panel1.TabIndex = 311
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(1062, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 37)
        Me.PictureBox1.TabIndex = 121
        Me.PictureBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(-1, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(369, 19)
        Me.Label5.TabIndex = 272
        Me.Label5.Text = "Trabajadores con todo verificado o conciliado"
        '
        'ComboBox2del
        '
        Me.ComboBox2del.FormattingEnabled = True
        Me.ComboBox2del.Items.AddRange(New Object() {"Madrid", "Malaga", "Sevilla", "Guadalajara", "Barcelona", "Bilbao", "Valencia"})
        Me.ComboBox2del.Location = New System.Drawing.Point(7, 27)
        Me.ComboBox2del.Name = "ComboBox2del"
        Me.ComboBox2del.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2del.TabIndex = 182
        Me.ComboBox2del.Text = "Madrid"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(4, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 184
        Me.Label1.Text = "Delegación"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(114, 11)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 13)
        Me.Label13.TabIndex = 254
        Me.Label13.Text = "Mes"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(227, 11)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 253
        Me.Label10.Text = "Año"
        '
        'ComboBox7mes
        '
        Me.ComboBox7mes.FormattingEnabled = True
        Me.ComboBox7mes.Items.AddRange(New Object() {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO", "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"})
        Me.ComboBox7mes.Location = New System.Drawing.Point(117, 27)
        Me.ComboBox7mes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox7mes.Name = "ComboBox7mes"
        Me.ComboBox7mes.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox7mes.TabIndex = 255
        Me.ComboBox7mes.Text = "ENERO"
        '
        'ComboBox5ano
        '
        Me.ComboBox5ano.FormattingEnabled = True
        Me.ComboBox5ano.Items.AddRange(New Object() {"2020", "2021", "2022", "2023", "2024", "2025"})
        Me.ComboBox5ano.Location = New System.Drawing.Point(230, 27)
        Me.ComboBox5ano.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5ano.Name = "ComboBox5ano"
        Me.ComboBox5ano.Size = New System.Drawing.Size(49, 21)
        Me.ComboBox5ano.TabIndex = 256
        Me.ComboBox5ano.Text = "2023"
        '
        'DataGridView4
        '
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.AllowUserToDeleteRows = False
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView4.Location = New System.Drawing.Point(1095, 12)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.ReadOnly = True
        Me.DataGridView4.Size = New System.Drawing.Size(30, 19)
        Me.DataGridView4.TabIndex = 278
        Me.DataGridView4.Visible = False
        '
        'DataGridView5
        '
        Me.DataGridView5.AllowUserToAddRows = False
        Me.DataGridView5.AllowUserToDeleteRows = False
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView5.Location = New System.Drawing.Point(1042, 12)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.ReadOnly = True
        Me.DataGridView5.Size = New System.Drawing.Size(13, 10)
        Me.DataGridView5.TabIndex = 279
        Me.DataGridView5.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.DateTimePickerphasta)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.DateTimePickerpdesde)
        Me.Panel2.Controls.Add(Me.CheckBox2)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.DateTimePicker2)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.DateTimePicker1)
        Me.Panel2.Controls.Add(Me.Label2pp)
        Me.Panel2.Controls.Add(Me.PictureBox2CUPIS)
        Me.Panel2.Controls.Add(Me.PictureBox1bus)
        Me.Panel2.Controls.Add(Me.DataGridView5)
        Me.Panel2.Controls.Add(Me.DataGridView4)
        Me.Panel2.Controls.Add(Me.ComboBox5ano)
        Me.Panel2.Controls.Add(Me.ComboBox7mes)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ComboBox2del)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(13, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1151, 108)
        Me.Panel2.TabIndex = 318
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(106, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 291
        Me.Label6.Text = "Hasta"
        Me.Label6.Visible = False
        '
        'DateTimePickerphasta
        '
        Me.DateTimePickerphasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerphasta.Location = New System.Drawing.Point(107, 63)
        Me.DateTimePickerphasta.Name = "DateTimePickerphasta"
        Me.DateTimePickerphasta.Size = New System.Drawing.Size(93, 20)
        Me.DateTimePickerphasta.TabIndex = 290
        Me.DateTimePickerphasta.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(6, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 289
        Me.Label4.Text = "Desde"
        Me.Label4.Visible = False
        '
        'DateTimePickerpdesde
        '
        Me.DateTimePickerpdesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerpdesde.Location = New System.Drawing.Point(7, 63)
        Me.DateTimePickerpdesde.Name = "DateTimePickerpdesde"
        Me.DateTimePickerpdesde.Size = New System.Drawing.Size(93, 20)
        Me.DateTimePickerpdesde.TabIndex = 288
        Me.DateTimePickerpdesde.Visible = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(513, 164)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2.TabIndex = 287
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(403, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(325, 13)
        Me.Label2.TabIndex = 286
        Me.Label2.Text = "Que la fecha fin real sea desde esta fecha o no tenga fecha fin real"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2.Location = New System.Drawing.Point(406, 76)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(93, 20)
        Me.DateTimePicker2.TabIndex = 284
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(614, 31)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(125, 17)
        Me.CheckBox1.TabIndex = 283
        Me.CheckBox1.Text = "Hasta fin de contrato"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(406, 28)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(202, 20)
        Me.DateTimePicker1.TabIndex = 282
        Me.DateTimePicker1.Visible = False
        '
        'Label2pp
        '
        Me.Label2pp.AutoSize = True
        Me.Label2pp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2pp.Location = New System.Drawing.Point(1119, 81)
        Me.Label2pp.Name = "Label2pp"
        Me.Label2pp.Size = New System.Drawing.Size(13, 13)
        Me.Label2pp.TabIndex = 281
        Me.Label2pp.Text = "0"
        '
        'PictureBox2CUPIS
        '
        Me.PictureBox2CUPIS.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox2CUPIS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2CUPIS.Location = New System.Drawing.Point(971, 9)
        Me.PictureBox2CUPIS.Name = "PictureBox2CUPIS"
        Me.PictureBox2CUPIS.Size = New System.Drawing.Size(51, 48)
        Me.PictureBox2CUPIS.TabIndex = 280
        Me.PictureBox2CUPIS.TabStop = False
        '
        'DataGridView199pp
        '
        Me.DataGridView199pp.AllowUserToAddRows = False
        Me.DataGridView199pp.AllowUserToDeleteRows = False
        Me.DataGridView199pp.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView199pp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView199pp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView199pp.EnableHeadersVisualStyles = False
        Me.DataGridView199pp.Location = New System.Drawing.Point(13, 108)
        Me.DataGridView199pp.Name = "DataGridView199pp"
        Me.DataGridView199pp.RowHeadersVisible = False
        Me.DataGridView199pp.RowHeadersWidth = 4
        Me.DataGridView199pp.Size = New System.Drawing.Size(1151, 482)
        Me.DataGridView199pp.TabIndex = 319
        '
        'DataGridView1Bajas
        '
        Me.DataGridView1Bajas.AllowUserToAddRows = False
        Me.DataGridView1Bajas.AllowUserToDeleteRows = False
        Me.DataGridView1Bajas.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1Bajas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1Bajas.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DataGridView1Bajas.EnableHeadersVisualStyles = False
        Me.DataGridView1Bajas.Location = New System.Drawing.Point(13, 458)
        Me.DataGridView1Bajas.Name = "DataGridView1Bajas"
        Me.DataGridView1Bajas.RowHeadersVisible = False
        Me.DataGridView1Bajas.RowHeadersWidth = 4
        Me.DataGridView1Bajas.Size = New System.Drawing.Size(1151, 132)
        Me.DataGridView1Bajas.TabIndex = 321
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Controls.Add(Me.Label4bajas)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(13, 420)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1151, 38)
        Me.Panel4.TabIndex = 322
        '
        'Label4bajas
        '
        Me.Label4bajas.AutoSize = True
        Me.Label4bajas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4bajas.Location = New System.Drawing.Point(1119, 22)
        Me.Label4bajas.Name = "Label4bajas"
        Me.Label4bajas.Size = New System.Drawing.Size(13, 13)
        Me.Label4bajas.TabIndex = 282
        Me.Label4bajas.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Museo Sans 900", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label3.Location = New System.Drawing.Point(-4, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(600, 23)
        Me.Label3.TabIndex = 120
        Me.Label3.Text = "Contratos para revisar con presencias con bajas, vacaciones, etc"
        '
        'PonerParcialidad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1177, 628)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.DataGridView1Bajas)
        Me.Controls.Add(Me.DataGridView199pp)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PonerParcialidad"
        Me.Text = "PonerParcialidad"
        CType(Me.PictureBox1bus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox2CUPIS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView199pp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1Bajas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents PictureBox1bus As PictureBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents ComboBox2del As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents ComboBox7mes As ComboBox
    Friend WithEvents ComboBox5ano As ComboBox
    Friend WithEvents DataGridView4 As DataGridView
    Friend WithEvents DataGridView5 As DataGridView
    Friend WithEvents Panel2 As Panel
    Friend WithEvents DataGridView199pp As DataGridView
    Friend WithEvents PictureBox2CUPIS As PictureBox
    Friend WithEvents Label2pp As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents DataGridView1Bajas As DataGridView
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4bajas As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents DateTimePickerphasta As DateTimePicker
    Friend WithEvents Label4 As Label
    Friend WithEvents DateTimePickerpdesde As DateTimePicker
End Class
