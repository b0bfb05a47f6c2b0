<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlPedidos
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
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlPedidos))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Labelcptot = New System.Windows.Forms.Label()
        Me.PictureBox2expy = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboBoxaño = New System.Windows.Forms.ComboBox()
        Me.ComboBoxmes = New System.Windows.Forms.ComboBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.CheckBoxdpto = New System.Windows.Forms.CheckBox()
        Me.CheckBoxdelegacion = New System.Windows.Forms.CheckBox()
        Me.CheckBoxempresa = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCategoria = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSubcliente = New System.Windows.Forms.CheckBox()
        Me.CheckBoXusuario = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCliente = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DataGridViewCPET = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CheckBoxCanceladas = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAceptadas = New System.Windows.Forms.CheckBox()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.DataGridViewCPET, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.ComboBoxaño)
        Me.Panel2.Controls.Add(Me.ComboBoxmes)
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1389, 149)
        Me.Panel2.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Labelcptot)
        Me.Panel1.Controls.Add(Me.PictureBox2expy)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(866, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(523, 149)
        Me.Panel1.TabIndex = 285
        '
        'Labelcptot
        '
        Me.Labelcptot.AutoSize = True
        Me.Labelcptot.Font = New System.Drawing.Font("Courgette", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Labelcptot.ForeColor = System.Drawing.Color.Black
        Me.Labelcptot.Location = New System.Drawing.Point(425, 111)
        Me.Labelcptot.Name = "Labelcptot"
        Me.Labelcptot.Size = New System.Drawing.Size(27, 27)
        Me.Labelcptot.TabIndex = 172
        Me.Labelcptot.Text = "0"
        '
        'PictureBox2expy
        '
        Me.PictureBox2expy.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox2expy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2expy.Location = New System.Drawing.Point(463, 12)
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
        Me.Button1.Location = New System.Drawing.Point(39, 52)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(140, 53)
        Me.Button1.TabIndex = 84
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(142, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 21)
        Me.Label8.TabIndex = 171
        Me.Label8.Text = "Año"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(14, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 21)
        Me.Label9.TabIndex = 170
        Me.Label9.Text = "Mes"
        '
        'ComboBoxaño
        '
        Me.ComboBoxaño.Font = New System.Drawing.Font("Courgette", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxaño.FormattingEnabled = True
        Me.ComboBoxaño.Location = New System.Drawing.Point(145, 73)
        Me.ComboBoxaño.Name = "ComboBoxaño"
        Me.ComboBoxaño.Size = New System.Drawing.Size(72, 25)
        Me.ComboBoxaño.TabIndex = 169
        '
        'ComboBoxmes
        '
        Me.ComboBoxmes.Font = New System.Drawing.Font("Courgette", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxmes.FormattingEnabled = True
        Me.ComboBoxmes.Items.AddRange(New Object() {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO", "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"})
        Me.ComboBoxmes.Location = New System.Drawing.Point(17, 73)
        Me.ComboBoxmes.Name = "ComboBoxmes"
        Me.ComboBoxmes.Size = New System.Drawing.Size(122, 25)
        Me.ComboBoxmes.TabIndex = 168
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
        Me.Panel5.Location = New System.Drawing.Point(299, 12)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(520, 126)
        Me.Panel5.TabIndex = 162
        '
        'CheckBoxdpto
        '
        Me.CheckBoxdpto.AutoSize = True
        Me.CheckBoxdpto.Checked = True
        Me.CheckBoxdpto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxdpto.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxdpto.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxdpto.Location = New System.Drawing.Point(161, 6)
        Me.CheckBoxdpto.Name = "CheckBoxdpto"
        Me.CheckBoxdpto.Size = New System.Drawing.Size(140, 25)
        Me.CheckBoxdpto.TabIndex = 37
        Me.CheckBoxdpto.Text = "Ver el Departamento"
        Me.CheckBoxdpto.UseVisualStyleBackColor = True
        '
        'CheckBoxdelegacion
        '
        Me.CheckBoxdelegacion.AutoSize = True
        Me.CheckBoxdelegacion.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxdelegacion.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxdelegacion.Location = New System.Drawing.Point(161, 83)
        Me.CheckBoxdelegacion.Name = "CheckBoxdelegacion"
        Me.CheckBoxdelegacion.Size = New System.Drawing.Size(122, 25)
        Me.CheckBoxdelegacion.TabIndex = 36
        Me.CheckBoxdelegacion.Text = "Ver la Delegación"
        Me.CheckBoxdelegacion.UseVisualStyleBackColor = True
        '
        'CheckBoxempresa
        '
        Me.CheckBoxempresa.AutoSize = True
        Me.CheckBoxempresa.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxempresa.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxempresa.Location = New System.Drawing.Point(161, 59)
        Me.CheckBoxempresa.Name = "CheckBoxempresa"
        Me.CheckBoxempresa.Size = New System.Drawing.Size(111, 25)
        Me.CheckBoxempresa.TabIndex = 35
        Me.CheckBoxempresa.Text = "Ver la Empresa"
        Me.CheckBoxempresa.UseVisualStyleBackColor = True
        '
        'CheckBoxCategoria
        '
        Me.CheckBoxCategoria.AutoSize = True
        Me.CheckBoxCategoria.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxCategoria.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxCategoria.Location = New System.Drawing.Point(161, 34)
        Me.CheckBoxCategoria.Name = "CheckBoxCategoria"
        Me.CheckBoxCategoria.Size = New System.Drawing.Size(115, 25)
        Me.CheckBoxCategoria.TabIndex = 34
        Me.CheckBoxCategoria.Text = "Ver la Categoría"
        Me.CheckBoxCategoria.UseVisualStyleBackColor = True
        '
        'CheckBoxSubcliente
        '
        Me.CheckBoxSubcliente.AutoSize = True
        Me.CheckBoxSubcliente.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxSubcliente.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxSubcliente.Location = New System.Drawing.Point(6, 84)
        Me.CheckBoxSubcliente.Name = "CheckBoxSubcliente"
        Me.CheckBoxSubcliente.Size = New System.Drawing.Size(121, 25)
        Me.CheckBoxSubcliente.TabIndex = 33
        Me.CheckBoxSubcliente.Text = "Ver el Subcliente"
        Me.CheckBoxSubcliente.UseVisualStyleBackColor = True
        '
        'CheckBoXusuario
        '
        Me.CheckBoXusuario.AutoSize = True
        Me.CheckBoXusuario.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoXusuario.ForeColor = System.Drawing.Color.Black
        Me.CheckBoXusuario.Location = New System.Drawing.Point(6, 34)
        Me.CheckBoXusuario.Name = "CheckBoXusuario"
        Me.CheckBoXusuario.Size = New System.Drawing.Size(104, 25)
        Me.CheckBoXusuario.TabIndex = 32
        Me.CheckBoXusuario.Text = "Ver el Usuário"
        Me.CheckBoXusuario.UseVisualStyleBackColor = True
        '
        'CheckBoxCliente
        '
        Me.CheckBoxCliente.AutoSize = True
        Me.CheckBoxCliente.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxCliente.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxCliente.Location = New System.Drawing.Point(6, 59)
        Me.CheckBoxCliente.Name = "CheckBoxCliente"
        Me.CheckBoxCliente.Size = New System.Drawing.Size(103, 25)
        Me.CheckBoxCliente.TabIndex = 31
        Me.CheckBoxCliente.Text = "Ver el Cliente"
        Me.CheckBoxCliente.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Courgette", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 27)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Que ver"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Courgette", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(257, 30)
        Me.Label2.TabIndex = 159
        Me.Label2.Text = "Control de Presencias"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Courgette", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(703, 54)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(0, 18)
        Me.Label12.TabIndex = 136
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
        'DataGridViewCPET
        '
        Me.DataGridViewCPET.AllowUserToAddRows = False
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.DataGridViewCPET.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewCPET.BackgroundColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCPET.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewCPET.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCPET.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewCPET.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewCPET.EnableHeadersVisualStyles = False
        Me.DataGridViewCPET.Location = New System.Drawing.Point(0, 149)
        Me.DataGridViewCPET.Name = "DataGridViewCPET"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCPET.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewCPET.RowHeadersWidth = 20
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.DataGridViewCPET.RowsDefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewCPET.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.Gainsboro
        Me.DataGridViewCPET.Size = New System.Drawing.Size(1389, 488)
        Me.DataGridViewCPET.TabIndex = 5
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
        'CheckBoxCanceladas
        '
        Me.CheckBoxCanceladas.AutoSize = True
        Me.CheckBoxCanceladas.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxCanceladas.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxCanceladas.Location = New System.Drawing.Point(22, 31)
        Me.CheckBoxCanceladas.Name = "CheckBoxCanceladas"
        Me.CheckBoxCanceladas.Size = New System.Drawing.Size(111, 25)
        Me.CheckBoxCanceladas.TabIndex = 37
        Me.CheckBoxCanceladas.Text = "Ver Canceladas"
        Me.CheckBoxCanceladas.UseVisualStyleBackColor = True
        '
        'CheckBoxAceptadas
        '
        Me.CheckBoxAceptadas.AutoSize = True
        Me.CheckBoxAceptadas.Checked = True
        Me.CheckBoxAceptadas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAceptadas.Font = New System.Drawing.Font("Kalam", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxAceptadas.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxAceptadas.Location = New System.Drawing.Point(22, 6)
        Me.CheckBoxAceptadas.Name = "CheckBoxAceptadas"
        Me.CheckBoxAceptadas.Size = New System.Drawing.Size(106, 25)
        Me.CheckBoxAceptadas.TabIndex = 36
        Me.CheckBoxAceptadas.Text = "Ver Aceptadas"
        Me.CheckBoxAceptadas.UseVisualStyleBackColor = True
        '
        'ControlPedidos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1389, 637)
        Me.Controls.Add(Me.DataGridViewCPET)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ControlPedidos"
        Me.Text = "Control de los Pedidos"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2expy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.DataGridViewCPET, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewCPET As System.Windows.Forms.DataGridView
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxSubcliente As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoXusuario As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCliente As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxaño As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxmes As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxCategoria As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxdpto As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxdelegacion As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxempresa As System.Windows.Forms.CheckBox
    Friend WithEvents Labelcptot As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2expy As System.Windows.Forms.PictureBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents CheckBoxCanceladas As CheckBox
    Friend WithEvents CheckBoxAceptadas As CheckBox
End Class
