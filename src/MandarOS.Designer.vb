<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MandarOS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MandarOS))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxOSCat = New System.Windows.Forms.ComboBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePicker1OS = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2OS = New System.Windows.Forms.DateTimePicker()
        Me.DataGridViewOS = New System.Windows.Forms.DataGridView()
        Me.CheckBoxOSEnviadas = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewOS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.CheckBoxOSEnviadas)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ComboBoxOSCat)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.DateTimePicker1OS)
        Me.Panel1.Controls.Add(Me.DateTimePicker2OS)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1035, 70)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(189, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 301
        Me.Label1.Text = "Categoría"
        '
        'ComboBoxOSCat
        '
        Me.ComboBoxOSCat.FormattingEnabled = True
        Me.ComboBoxOSCat.Items.AddRange(New Object() {"Auxiliar de cocina", "Ayudante de Camarero", "Azafato/a - 1 Idioma", "Camarera de Pisos", "Mozo", "Ver todos"})
        Me.ComboBoxOSCat.Location = New System.Drawing.Point(189, 22)
        Me.ComboBoxOSCat.Name = "ComboBoxOSCat"
        Me.ComboBoxOSCat.Size = New System.Drawing.Size(206, 21)
        Me.ComboBoxOSCat.TabIndex = 300
        Me.ComboBoxOSCat.Text = "Ver todos"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(631, 23)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(276, 23)
        Me.ProgressBar1.TabIndex = 299
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.BTNNEGROENVIAR
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Location = New System.Drawing.Point(913, 15)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(110, 40)
        Me.PictureBox2.TabIndex = 298
        Me.PictureBox2.TabStop = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(509, 11)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(110, 40)
        Me.Button4.TabIndex = 245
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(97, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 244
        Me.Label9.Text = "Hasta"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 243
        Me.Label6.Text = "Desde"
        '
        'DateTimePicker1OS
        '
        Me.DateTimePicker1OS.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1OS.Location = New System.Drawing.Point(12, 23)
        Me.DateTimePicker1OS.Name = "DateTimePicker1OS"
        Me.DateTimePicker1OS.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1OS.TabIndex = 241
        '
        'DateTimePicker2OS
        '
        Me.DateTimePicker2OS.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2OS.Location = New System.Drawing.Point(100, 23)
        Me.DateTimePicker2OS.Name = "DateTimePicker2OS"
        Me.DateTimePicker2OS.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker2OS.TabIndex = 242
        '
        'DataGridViewOS
        '
        Me.DataGridViewOS.AllowUserToAddRows = False
        Me.DataGridViewOS.AllowUserToDeleteRows = False
        Me.DataGridViewOS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewOS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewOS.Location = New System.Drawing.Point(0, 70)
        Me.DataGridViewOS.Name = "DataGridViewOS"
        Me.DataGridViewOS.ReadOnly = True
        Me.DataGridViewOS.Size = New System.Drawing.Size(1035, 513)
        Me.DataGridViewOS.TabIndex = 1
        '
        'CheckBoxOSEnviadas
        '
        Me.CheckBoxOSEnviadas.AutoSize = True
        Me.CheckBoxOSEnviadas.Location = New System.Drawing.Point(401, 24)
        Me.CheckBoxOSEnviadas.Name = "CheckBoxOSEnviadas"
        Me.CheckBoxOSEnviadas.Size = New System.Drawing.Size(102, 17)
        Me.CheckBoxOSEnviadas.TabIndex = 302
        Me.CheckBoxOSEnviadas.Text = "Ver ya enviadas"
        Me.CheckBoxOSEnviadas.UseVisualStyleBackColor = True
        '
        'MandarOS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1035, 583)
        Me.Controls.Add(Me.DataGridViewOS)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MandarOS"
        Me.Text = "Mandar Ordenes de Servicio"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewOS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents DateTimePicker1OS As DateTimePicker
    Friend WithEvents DateTimePicker2OS As DateTimePicker
    Friend WithEvents Button4 As Button
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents DataGridViewOS As DataGridView
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBoxOSCat As ComboBox
    Friend WithEvents CheckBoxOSEnviadas As CheckBox
End Class
