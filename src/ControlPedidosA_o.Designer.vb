<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlPedidosAño
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridViewCPETA = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CheckBoxdpto = New System.Windows.Forms.CheckBox()
        Me.CheckBoxdelegacion = New System.Windows.Forms.CheckBox()
        Me.CheckBoxempresa = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCategoria = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSubcliente = New System.Windows.Forms.CheckBox()
        Me.CheckBoXusuario = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCliente = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckBoxCanceladas = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAceptadas = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBoxañoA = New System.Windows.Forms.ComboBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Labelcptot = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PictureBox2expy = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        CType(Me.DataGridViewCPETA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewCPETA
        '
        Me.DataGridViewCPETA.AllowUserToAddRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.DataGridViewCPETA.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewCPETA.BackgroundColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCPETA.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewCPETA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCPETA.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewCPETA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewCPETA.EnableHeadersVisualStyles = False
        Me.DataGridViewCPETA.Location = New System.Drawing.Point(0, 128)
        Me.DataGridViewCPETA.Name = "DataGridViewCPETA"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCPETA.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewCPETA.RowHeadersWidth = 20
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.DataGridViewCPETA.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewCPETA.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.Gainsboro
        Me.DataGridViewCPETA.Size = New System.Drawing.Size(1512, 640)
        Me.DataGridViewCPETA.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(368, 29)
        Me.Label2.TabIndex = 159
        Me.Label2.Text = "Control de Presencias por año"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(703, 54)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(0, 17)
        Me.Label12.TabIndex = 136
        '
        'CheckBoxdpto
        '
        Me.CheckBoxdpto.AutoSize = True
        Me.CheckBoxdpto.Checked = True
        Me.CheckBoxdpto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxdpto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxdpto.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxdpto.Location = New System.Drawing.Point(161, 6)
        Me.CheckBoxdpto.Name = "CheckBoxdpto"
        Me.CheckBoxdpto.Size = New System.Drawing.Size(151, 20)
        Me.CheckBoxdpto.TabIndex = 37
        Me.CheckBoxdpto.Text = "Ver el Departamento"
        Me.CheckBoxdpto.UseVisualStyleBackColor = True
        '
        'CheckBoxdelegacion
        '
        Me.CheckBoxdelegacion.AutoSize = True
        Me.CheckBoxdelegacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxdelegacion.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxdelegacion.Location = New System.Drawing.Point(161, 83)
        Me.CheckBoxdelegacion.Name = "CheckBoxdelegacion"
        Me.CheckBoxdelegacion.Size = New System.Drawing.Size(135, 20)
        Me.CheckBoxdelegacion.TabIndex = 36
        Me.CheckBoxdelegacion.Text = "Ver la Delegación"
        Me.CheckBoxdelegacion.UseVisualStyleBackColor = True
        '
        'CheckBoxempresa
        '
        Me.CheckBoxempresa.AutoSize = True
        Me.CheckBoxempresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxempresa.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxempresa.Location = New System.Drawing.Point(161, 59)
        Me.CheckBoxempresa.Name = "CheckBoxempresa"
        Me.CheckBoxempresa.Size = New System.Drawing.Size(120, 20)
        Me.CheckBoxempresa.TabIndex = 35
        Me.CheckBoxempresa.Text = "Ver la Empresa"
        Me.CheckBoxempresa.UseVisualStyleBackColor = True
        '
        'CheckBoxCategoria
        '
        Me.CheckBoxCategoria.AutoSize = True
        Me.CheckBoxCategoria.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxCategoria.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxCategoria.Location = New System.Drawing.Point(161, 34)
        Me.CheckBoxCategoria.Name = "CheckBoxCategoria"
        Me.CheckBoxCategoria.Size = New System.Drawing.Size(124, 20)
        Me.CheckBoxCategoria.TabIndex = 34
        Me.CheckBoxCategoria.Text = "Ver la Categoría"
        Me.CheckBoxCategoria.UseVisualStyleBackColor = True
        '
        'CheckBoxSubcliente
        '
        Me.CheckBoxSubcliente.AutoSize = True
        Me.CheckBoxSubcliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxSubcliente.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxSubcliente.Location = New System.Drawing.Point(6, 84)
        Me.CheckBoxSubcliente.Name = "CheckBoxSubcliente"
        Me.CheckBoxSubcliente.Size = New System.Drawing.Size(128, 20)
        Me.CheckBoxSubcliente.TabIndex = 33
        Me.CheckBoxSubcliente.Text = "Ver el Subcliente"
        Me.CheckBoxSubcliente.UseVisualStyleBackColor = True
        '
        'CheckBoXusuario
        '
        Me.CheckBoXusuario.AutoSize = True
        Me.CheckBoXusuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoXusuario.ForeColor = System.Drawing.Color.Black
        Me.CheckBoXusuario.Location = New System.Drawing.Point(6, 34)
        Me.CheckBoXusuario.Name = "CheckBoXusuario"
        Me.CheckBoXusuario.Size = New System.Drawing.Size(112, 20)
        Me.CheckBoXusuario.TabIndex = 32
        Me.CheckBoXusuario.Text = "Ver el Usuário"
        Me.CheckBoXusuario.UseVisualStyleBackColor = True
        '
        'CheckBoxCliente
        '
        Me.CheckBoxCliente.AutoSize = True
        Me.CheckBoxCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxCliente.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxCliente.Location = New System.Drawing.Point(6, 59)
        Me.CheckBoxCliente.Name = "CheckBoxCliente"
        Me.CheckBoxCliente.Size = New System.Drawing.Size(106, 20)
        Me.CheckBoxCliente.TabIndex = 31
        Me.CheckBoxCliente.Text = "Ver el Cliente"
        Me.CheckBoxCliente.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 26)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Que ver"
        '
        'CheckBoxCanceladas
        '
        Me.CheckBoxCanceladas.AutoSize = True
        Me.CheckBoxCanceladas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxCanceladas.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxCanceladas.Location = New System.Drawing.Point(22, 31)
        Me.CheckBoxCanceladas.Name = "CheckBoxCanceladas"
        Me.CheckBoxCanceladas.Size = New System.Drawing.Size(124, 20)
        Me.CheckBoxCanceladas.TabIndex = 37
        Me.CheckBoxCanceladas.Text = "Ver Canceladas"
        Me.CheckBoxCanceladas.UseVisualStyleBackColor = True
        '
        'CheckBoxAceptadas
        '
        Me.CheckBoxAceptadas.AutoSize = True
        Me.CheckBoxAceptadas.Checked = True
        Me.CheckBoxAceptadas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAceptadas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxAceptadas.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxAceptadas.Location = New System.Drawing.Point(22, 6)
        Me.CheckBoxAceptadas.Name = "CheckBoxAceptadas"
        Me.CheckBoxAceptadas.Size = New System.Drawing.Size(117, 20)
        Me.CheckBoxAceptadas.TabIndex = 36
        Me.CheckBoxAceptadas.Text = "Ver Aceptadas"
        Me.CheckBoxAceptadas.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.CheckBoxCanceladas)
        Me.Panel3.Controls.Add(Me.CheckBoxAceptadas)
        Me.Panel3.Location = New System.Drawing.Point(318, 26)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(186, 58)
        Me.Panel3.TabIndex = 38
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(3, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 16)
        Me.Label8.TabIndex = 171
        Me.Label8.Text = "Año"
        '
        'ComboBoxañoA
        '
        Me.ComboBoxañoA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxañoA.FormattingEnabled = True
        Me.ComboBoxañoA.Location = New System.Drawing.Point(41, 74)
        Me.ComboBoxañoA.Name = "ComboBoxañoA"
        Me.ComboBoxañoA.Size = New System.Drawing.Size(72, 24)
        Me.ComboBoxañoA.TabIndex = 169
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.Panel3)
        Me.Panel5.Controls.Add(Me.CheckBoxdpto)
        Me.Panel5.Controls.Add(Me.CheckBoxdelegacion)
        Me.Panel5.Controls.Add(Me.CheckBoxempresa)
        Me.Panel5.Controls.Add(Me.CheckBoxCategoria)
        Me.Panel5.Controls.Add(Me.CheckBoxSubcliente)
        Me.Panel5.Controls.Add(Me.CheckBoXusuario)
        Me.Panel5.Controls.Add(Me.CheckBoxCliente)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Location = New System.Drawing.Point(399, 12)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(520, 109)
        Me.Panel5.TabIndex = 162
        '
        'Labelcptot
        '
        Me.Labelcptot.AutoSize = True
        Me.Labelcptot.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Labelcptot.ForeColor = System.Drawing.Color.Black
        Me.Labelcptot.Location = New System.Drawing.Point(76, 95)
        Me.Labelcptot.Name = "Labelcptot"
        Me.Labelcptot.Size = New System.Drawing.Size(25, 26)
        Me.Labelcptot.TabIndex = 172
        Me.Labelcptot.Text = "0"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Labelcptot)
        Me.Panel1.Controls.Add(Me.PictureBox2expy)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(989, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(523, 128)
        Me.Panel1.TabIndex = 285
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(1145, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 14)
        Me.Label4.TabIndex = 82
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.ComboBoxañoA)
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1512, 128)
        Me.Panel2.TabIndex = 6
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel7.Location = New System.Drawing.Point(0, 758)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1512, 10)
        Me.Panel7.TabIndex = 9
        '
        'PictureBox2expy
        '
        Me.PictureBox2expy.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox2expy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2expy.Location = New System.Drawing.Point(463, 76)
        Me.PictureBox2expy.Name = "PictureBox2expy"
        Me.PictureBox2expy.Size = New System.Drawing.Size(48, 46)
        Me.PictureBox2expy.TabIndex = 284
        Me.PictureBox2expy.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(119, 64)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(116, 41)
        Me.Button1.TabIndex = 84
        Me.Button1.UseVisualStyleBackColor = False
        '
        'ControlPedidosAño
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1512, 768)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.DataGridViewCPETA)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "ControlPedidosAño"
        Me.Text = "ControlPedidosAño"
        CType(Me.DataGridViewCPETA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridViewCPETA As DataGridView
    Friend WithEvents Label2 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents CheckBoxdpto As CheckBox
    Friend WithEvents CheckBoxdelegacion As CheckBox
    Friend WithEvents CheckBoxempresa As CheckBox
    Friend WithEvents CheckBoxCategoria As CheckBox
    Friend WithEvents CheckBoxSubcliente As CheckBox
    Friend WithEvents CheckBoXusuario As CheckBox
    Friend WithEvents CheckBoxCliente As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents CheckBoxCanceladas As CheckBox
    Friend WithEvents CheckBoxAceptadas As CheckBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents ComboBoxañoA As ComboBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Labelcptot As Label
    Friend WithEvents PictureBox2expy As PictureBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel7 As Panel
End Class
