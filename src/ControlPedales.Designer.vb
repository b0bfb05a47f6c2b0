<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlPedales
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlPedales))
        Me.CheckBox5ncul = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox8ncul = New System.Windows.Forms.TextBox()
        Me.PictureBox1ncul = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.DateTimePicker1ncul = New System.Windows.Forms.DateTimePicker()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox2VPETTP = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox4ncul = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimePicker2VPETT = New System.Windows.Forms.DateTimePicker()
        Me.ListBox1nculp = New System.Windows.Forms.ListBox()
        Me.TextBox1ncul = New System.Windows.Forms.TextBox()
        Me.DataGridView2ncul = New System.Windows.Forms.DataGridView()
        Me.PictureBox2expy = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1ncul, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.DataGridView2ncul, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckBox5ncul
        '
        Me.CheckBox5ncul.AutoSize = True
        Me.CheckBox5ncul.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox5ncul.Location = New System.Drawing.Point(1129, 17)
        Me.CheckBox5ncul.Name = "CheckBox5ncul"
        Me.CheckBox5ncul.Size = New System.Drawing.Size(78, 16)
        Me.CheckBox5ncul.TabIndex = 278
        Me.CheckBox5ncul.Text = "Ignorar fecha"
        Me.CheckBox5ncul.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 13)
        Me.Label2.TabIndex = 277
        Me.Label2.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(165, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 273
        Me.Label3.Text = "Cliente"
        '
        'TextBox8ncul
        '
        Me.TextBox8ncul.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8ncul.Location = New System.Drawing.Point(168, 18)
        Me.TextBox8ncul.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8ncul.Name = "TextBox8ncul"
        Me.TextBox8ncul.Size = New System.Drawing.Size(260, 20)
        Me.TextBox8ncul.TabIndex = 272
        '
        'PictureBox1ncul
        '
        Me.PictureBox1ncul.BackgroundImage = My.Resources.BTNNEGROBUSCAR
        Me.PictureBox1ncul.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1ncul.Location = New System.Drawing.Point(1104, 90)
        Me.PictureBox1ncul.Name = "PictureBox1ncul"
        Me.PictureBox1ncul.Size = New System.Drawing.Size(103, 35)
        Me.PictureBox1ncul.TabIndex = 271
        Me.PictureBox1ncul.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(741, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 265
        Me.Label6.Text = "Desde"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 538)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1208, 35)
        Me.Panel1.TabIndex = 185
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(3, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(198, 29)
        Me.Label15.TabIndex = 120
        Me.Label15.Text = "Control pedales"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1221, 131)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 442)
        Me.Panel5.TabIndex = 184
        '
        'DateTimePicker1ncul
        '
        Me.DateTimePicker1ncul.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1ncul.Location = New System.Drawing.Point(744, 19)
        Me.DateTimePicker1ncul.Name = "DateTimePicker1ncul"
        Me.DateTimePicker1ncul.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1ncul.TabIndex = 263
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 131)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(13, 442)
        Me.Panel4.TabIndex = 183
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Controls.Add(Me.PictureBox2expy)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.ComboBox2VPETTP)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Controls.Add(Me.ComboBox4ncul)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.DateTimePicker2VPETT)
        Me.Panel3.Controls.Add(Me.ListBox1nculp)
        Me.Panel3.Controls.Add(Me.TextBox1ncul)
        Me.Panel3.Controls.Add(Me.CheckBox5ncul)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.TextBox8ncul)
        Me.Panel3.Controls.Add(Me.PictureBox1ncul)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.DateTimePicker1ncul)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1234, 131)
        Me.Panel3.TabIndex = 182
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(10, 4)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 305
        Me.Label10.Text = "Delegación"
        '
        'ComboBox2VPETTP
        '
        Me.ComboBox2VPETTP.FormattingEnabled = True
        Me.ComboBox2VPETTP.Location = New System.Drawing.Point(13, 18)
        Me.ComboBox2VPETTP.Name = "ComboBox2VPETTP"
        Me.ComboBox2VPETTP.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2VPETTP.TabIndex = 304
        Me.ComboBox2VPETTP.Text = "Madrid"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(444, 4)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(57, 13)
        Me.Label17.TabIndex = 303
        Me.Label17.Text = "Subcliente"
        '
        'ComboBox4ncul
        '
        Me.ComboBox4ncul.FormattingEnabled = True
        Me.ComboBox4ncul.Location = New System.Drawing.Point(447, 18)
        Me.ComboBox4ncul.Name = "ComboBox4ncul"
        Me.ComboBox4ncul.Size = New System.Drawing.Size(280, 21)
        Me.ComboBox4ncul.TabIndex = 302
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(829, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 301
        Me.Label1.Text = "Hasta"
        '
        'DateTimePicker2VPETT
        '
        Me.DateTimePicker2VPETT.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2VPETT.Location = New System.Drawing.Point(832, 19)
        Me.DateTimePicker2VPETT.Name = "DateTimePicker2VPETT"
        Me.DateTimePicker2VPETT.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker2VPETT.TabIndex = 300
        '
        'ListBox1nculp
        '
        Me.ListBox1nculp.FormattingEnabled = True
        Me.ListBox1nculp.Location = New System.Drawing.Point(168, 37)
        Me.ListBox1nculp.Name = "ListBox1nculp"
        Me.ListBox1nculp.Size = New System.Drawing.Size(260, 56)
        Me.ListBox1nculp.TabIndex = 299
        Me.ListBox1nculp.Visible = False
        '
        'TextBox1ncul
        '
        Me.TextBox1ncul.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1ncul.Location = New System.Drawing.Point(128, 18)
        Me.TextBox1ncul.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1ncul.Name = "TextBox1ncul"
        Me.TextBox1ncul.Size = New System.Drawing.Size(41, 20)
        Me.TextBox1ncul.TabIndex = 298
        '
        'DataGridView2ncul
        '
        Me.DataGridView2ncul.AllowUserToAddRows = False
        Me.DataGridView2ncul.AllowUserToDeleteRows = False
        Me.DataGridView2ncul.AllowUserToOrderColumns = True
        Me.DataGridView2ncul.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2ncul.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2ncul.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2ncul.EnableHeadersVisualStyles = False
        Me.DataGridView2ncul.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridView2ncul.Location = New System.Drawing.Point(13, 131)
        Me.DataGridView2ncul.Name = "DataGridView2ncul"
        Me.DataGridView2ncul.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2ncul.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView2ncul.RowHeadersWidth = 25
        Me.DataGridView2ncul.Size = New System.Drawing.Size(1208, 407)
        Me.DataGridView2ncul.TabIndex = 187
        '
        'PictureBox2expy
        '
        Me.PictureBox2expy.BackgroundImage = My.Resources.excel1
        Me.PictureBox2expy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2expy.Location = New System.Drawing.Point(1167, 49)
        Me.PictureBox2expy.Name = "PictureBox2expy"
        Me.PictureBox2expy.Size = New System.Drawing.Size(40, 35)
        Me.PictureBox2expy.TabIndex = 306
        Me.PictureBox2expy.TabStop = False
        '
        'ControlPedales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1234, 573)
        Me.Controls.Add(Me.DataGridView2ncul)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ControlPedales"
        Me.Text = "Control Pedales"
        CType(Me.PictureBox1ncul, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.DataGridView2ncul, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckBox5ncul As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox8ncul As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1ncul As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents DateTimePicker1ncul As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2VPETT As System.Windows.Forms.DateTimePicker
    Friend WithEvents ListBox1nculp As System.Windows.Forms.ListBox
    Friend WithEvents TextBox1ncul As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4ncul As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2VPETTP As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView2ncul As System.Windows.Forms.DataGridView
    Friend WithEvents PictureBox2expy As System.Windows.Forms.PictureBox
End Class
