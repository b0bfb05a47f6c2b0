<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EstudiantesDisp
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

    'Requerido por el Diseñador de ventana.
    Private components As System.ComponentModel.IContainer

    'Nota: el Diseñador de ventana requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador. No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EstudiantesDisp))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBox2ncul = New System.Windows.Forms.CheckBox()
        Me.PictureBox1ncul = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePicker1ncul = New System.Windows.Forms.DateTimePicker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ComboBox2ncul = New System.Windows.Forms.ComboBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DataGridView2ncul = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimeHastaAlumn = New System.Windows.Forms.DateTimePicker()
        CType(Me.PictureBox1ncul, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.DataGridView2ncul, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 13)
        Me.Label2.TabIndex = 277
        Me.Label2.Text = "0"
        '
        'CheckBox2ncul
        '
        Me.CheckBox2ncul.AutoSize = True
        Me.CheckBox2ncul.Checked = True
        Me.CheckBox2ncul.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2ncul.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2ncul.Location = New System.Drawing.Point(104, 17)
        Me.CheckBox2ncul.Name = "CheckBox2ncul"
        Me.CheckBox2ncul.Size = New System.Drawing.Size(95, 16)
        Me.CheckBox2ncul.TabIndex = 275
        Me.CheckBox2ncul.Text = "Ignorar tipo curso"
        Me.CheckBox2ncul.UseVisualStyleBackColor = True
        '
        'PictureBox1ncul
        '
        Me.PictureBox1ncul.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox1ncul.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1ncul.Location = New System.Drawing.Point(393, 20)
        Me.PictureBox1ncul.Name = "PictureBox1ncul"
        Me.PictureBox1ncul.Size = New System.Drawing.Size(103, 35)
        Me.PictureBox1ncul.TabIndex = 271
        Me.PictureBox1ncul.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(200, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 13)
        Me.Label6.TabIndex = 265
        Me.Label6.Text = "Libre desde"
        '
        'DateTimePicker1ncul
        '
        Me.DateTimePicker1ncul.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1ncul.Location = New System.Drawing.Point(200, 34)
        Me.DateTimePicker1ncul.Name = "DateTimePicker1ncul"
        Me.DateTimePicker1ncul.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1ncul.TabIndex = 263
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 725)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1434, 13)
        Me.Panel1.TabIndex = 185
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(532, 17)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(288, 29)
        Me.Label15.TabIndex = 120
        Me.Label15.Text = "Alumnos de curso libres"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(10, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 13)
        Me.Label10.TabIndex = 260
        Me.Label10.Text = "Tipo de curso"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 85)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(13, 653)
        Me.Panel4.TabIndex = 183
        '
        'ComboBox2ncul
        '
        Me.ComboBox2ncul.FormattingEnabled = True
        Me.ComboBox2ncul.Location = New System.Drawing.Point(13, 34)
        Me.ComboBox2ncul.Name = "ComboBox2ncul"
        Me.ComboBox2ncul.Size = New System.Drawing.Size(181, 21)
        Me.ComboBox2ncul.TabIndex = 258
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1447, 85)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 653)
        Me.Panel5.TabIndex = 184
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.DateTimeHastaAlumn)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.CheckBox2ncul)
        Me.Panel3.Controls.Add(Me.PictureBox1ncul)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.DateTimePicker1ncul)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.ComboBox2ncul)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1460, 85)
        Me.Panel3.TabIndex = 182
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
        Me.DataGridView2ncul.Location = New System.Drawing.Point(13, 85)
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
        Me.DataGridView2ncul.Size = New System.Drawing.Size(1434, 640)
        Me.DataGridView2ncul.TabIndex = 187
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(285, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 279
        Me.Label1.Text = "Hasta"
        '
        'DateTimeHastaAlumn
        '
        Me.DateTimeHastaAlumn.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeHastaAlumn.Location = New System.Drawing.Point(288, 34)
        Me.DateTimeHastaAlumn.Name = "DateTimeHastaAlumn"
        Me.DateTimeHastaAlumn.Size = New System.Drawing.Size(82, 20)
        Me.DateTimeHastaAlumn.TabIndex = 278
        '
        'EstudiantesDisp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1460, 738)
        Me.Controls.Add(Me.DataGridView2ncul)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EstudiantesDisp"
        Me.Text = "Estudiantes Disponibles"
        CType(Me.PictureBox1ncul, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.DataGridView2ncul, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2ncul As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1ncul As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1ncul As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox2ncul As System.Windows.Forms.ComboBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents DataGridView2ncul As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents DateTimeHastaAlumn As DateTimePicker
End Class
