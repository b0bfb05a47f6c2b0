<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlUsuariosSGM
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlUsuariosSGM))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ListBox3CUSGM = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox5CUSGM = New System.Windows.Forms.ComboBox()
        Me.TextBox2CUSGM = New System.Windows.Forms.TextBox()
        Me.PictureBox7CUSGM = New System.Windows.Forms.PictureBox()
        Me.TextBox4CUSGM = New System.Windows.Forms.TextBox()
        Me.TextBox8CUSGM = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox3CUSGM = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox11CUSGM = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DataGridView3CUSGM = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PictureBox8CUSGM = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DataGridView2CUSGM = New System.Windows.Forms.DataGridView()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox7CUSGM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView3CUSGM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox8CUSGM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2CUSGM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Panel7)
        Me.Panel2.Controls.Add(Me.ListBox3CUSGM)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1013, 160)
        Me.Panel2.TabIndex = 262
        '
        'ListBox3CUSGM
        '
        Me.ListBox3CUSGM.FormattingEnabled = True
        Me.ListBox3CUSGM.Location = New System.Drawing.Point(213, 114)
        Me.ListBox3CUSGM.Name = "ListBox3CUSGM"
        Me.ListBox3CUSGM.Size = New System.Drawing.Size(276, 43)
        Me.ListBox3CUSGM.TabIndex = 320
        Me.ListBox3CUSGM.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ComboBox5CUSGM)
        Me.GroupBox1.Controls.Add(Me.TextBox2CUSGM)
        Me.GroupBox1.Controls.Add(Me.PictureBox7CUSGM)
        Me.GroupBox1.Controls.Add(Me.TextBox4CUSGM)
        Me.GroupBox1.Controls.Add(Me.TextBox8CUSGM)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TextBox3CUSGM)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TextBox11CUSGM)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(16, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(628, 119)
        Me.GroupBox1.TabIndex = 318
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Criteríos de busqueda"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(6, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 319
        Me.Label1.Text = "Delegación"
        '
        'ComboBox5CUSGM
        '
        Me.ComboBox5CUSGM.FormattingEnabled = True
        Me.ComboBox5CUSGM.Items.AddRange(New Object() {"Madrid", "Guadalajara", "Malaga", "Sevilla"})
        Me.ComboBox5CUSGM.Location = New System.Drawing.Point(9, 85)
        Me.ComboBox5CUSGM.Name = "ComboBox5CUSGM"
        Me.ComboBox5CUSGM.Size = New System.Drawing.Size(119, 21)
        Me.ComboBox5CUSGM.TabIndex = 318
        Me.ComboBox5CUSGM.Text = "Madrid"
        '
        'TextBox2CUSGM
        '
        Me.TextBox2CUSGM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2CUSGM.Location = New System.Drawing.Point(239, 40)
        Me.TextBox2CUSGM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2CUSGM.Name = "TextBox2CUSGM"
        Me.TextBox2CUSGM.Size = New System.Drawing.Size(369, 22)
        Me.TextBox2CUSGM.TabIndex = 120
        '
        'PictureBox7CUSGM
        '
        Me.PictureBox7CUSGM.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox7CUSGM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox7CUSGM.Location = New System.Drawing.Point(505, 69)
        Me.PictureBox7CUSGM.Name = "PictureBox7CUSGM"
        Me.PictureBox7CUSGM.Size = New System.Drawing.Size(103, 36)
        Me.PictureBox7CUSGM.TabIndex = 317
        Me.PictureBox7CUSGM.TabStop = False
        '
        'TextBox4CUSGM
        '
        Me.TextBox4CUSGM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox4CUSGM.Location = New System.Drawing.Point(134, 85)
        Me.TextBox4CUSGM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox4CUSGM.Name = "TextBox4CUSGM"
        Me.TextBox4CUSGM.Size = New System.Drawing.Size(57, 20)
        Me.TextBox4CUSGM.TabIndex = 316
        '
        'TextBox8CUSGM
        '
        Me.TextBox8CUSGM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox8CUSGM.Location = New System.Drawing.Point(197, 85)
        Me.TextBox8CUSGM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8CUSGM.Name = "TextBox8CUSGM"
        Me.TextBox8CUSGM.Size = New System.Drawing.Size(276, 20)
        Me.TextBox8CUSGM.TabIndex = 317
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(133, 67)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(36, 15)
        Me.Label11.TabIndex = 316
        Me.Label11.Text = "Cliente"
        '
        'TextBox3CUSGM
        '
        Me.TextBox3CUSGM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3CUSGM.Location = New System.Drawing.Point(9, 40)
        Me.TextBox3CUSGM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3CUSGM.Name = "TextBox3CUSGM"
        Me.TextBox3CUSGM.Size = New System.Drawing.Size(120, 22)
        Me.TextBox3CUSGM.TabIndex = 314
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 23)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 15)
        Me.Label10.TabIndex = 315
        Me.Label10.Text = "Nombre"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(236, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 15)
        Me.Label2.TabIndex = 119
        Me.Label2.Text = "Email"
        '
        'TextBox11CUSGM
        '
        Me.TextBox11CUSGM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11CUSGM.Location = New System.Drawing.Point(133, 40)
        Me.TextBox11CUSGM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11CUSGM.Name = "TextBox11CUSGM"
        Me.TextBox11CUSGM.Size = New System.Drawing.Size(100, 22)
        Me.TextBox11CUSGM.TabIndex = 91
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(131, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 15)
        Me.Label4.TabIndex = 109
        Me.Label4.Text = "Usuario"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label8.Location = New System.Drawing.Point(16, 138)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 19)
        Me.Label8.TabIndex = 307
        Me.Label8.Text = "Usuarios"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1000, 160)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 496)
        Me.Panel5.TabIndex = 265
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 160)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 496)
        Me.Panel3.TabIndex = 264
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 621)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(987, 35)
        Me.Panel1.TabIndex = 266
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(3, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(528, 29)
        Me.Label5.TabIndex = 120
        Me.Label5.Text = "Control de clientes a usuarios SGM Empresas"
        '
        'DataGridView3CUSGM
        '
        Me.DataGridView3CUSGM.AllowUserToAddRows = False
        Me.DataGridView3CUSGM.AllowUserToDeleteRows = False
        Me.DataGridView3CUSGM.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3CUSGM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3CUSGM.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGridView3CUSGM.EnableHeadersVisualStyles = False
        Me.DataGridView3CUSGM.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridView3CUSGM.Location = New System.Drawing.Point(13, 160)
        Me.DataGridView3CUSGM.MultiSelect = False
        Me.DataGridView3CUSGM.Name = "DataGridView3CUSGM"
        Me.DataGridView3CUSGM.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3CUSGM.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView3CUSGM.RowHeadersWidth = 25
        Me.DataGridView3CUSGM.Size = New System.Drawing.Size(987, 188)
        Me.DataGridView3CUSGM.TabIndex = 282
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Controls.Add(Me.PictureBox8CUSGM)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(13, 348)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(987, 61)
        Me.Panel4.TabIndex = 283
        '
        'PictureBox8CUSGM
        '
        Me.PictureBox8CUSGM.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNLARGOBCA
        Me.PictureBox8CUSGM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox8CUSGM.Location = New System.Drawing.Point(-1, 0)
        Me.PictureBox8CUSGM.Name = "PictureBox8CUSGM"
        Me.PictureBox8CUSGM.Size = New System.Drawing.Size(219, 36)
        Me.PictureBox8CUSGM.TabIndex = 308
        Me.PictureBox8CUSGM.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Museo Sans 900", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(-1, 42)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(174, 19)
        Me.Label7.TabIndex = 307
        Me.Label7.Text = "Clientes Autorizados"
        '
        'DataGridView2CUSGM
        '
        Me.DataGridView2CUSGM.AllowUserToAddRows = False
        Me.DataGridView2CUSGM.AllowUserToDeleteRows = False
        Me.DataGridView2CUSGM.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2CUSGM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2CUSGM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2CUSGM.EnableHeadersVisualStyles = False
        Me.DataGridView2CUSGM.Location = New System.Drawing.Point(13, 409)
        Me.DataGridView2CUSGM.Name = "DataGridView2CUSGM"
        Me.DataGridView2CUSGM.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2CUSGM.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView2CUSGM.RowHeadersWidth = 20
        Me.DataGridView2CUSGM.Size = New System.Drawing.Size(987, 212)
        Me.DataGridView2CUSGM.TabIndex = 316
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Normal (1)", "Todo caro (22:00 a 06:00) (2)", "Solo caro (00:00 a 06:00) (3)", "Sin nocturnidad (0)", "(00:00 a 01:00) 25% y (01:00 a 06:00) 50%"})
        Me.ComboBox1.Location = New System.Drawing.Point(15, 37)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(128, 21)
        Me.ComboBox1.TabIndex = 321
        Me.ComboBox1.Text = "Normal (1)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(12, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 15)
        Me.Label6.TabIndex = 322
        Me.Label6.Text = "Nocturnidad"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.ForeColor = System.Drawing.Color.White
        Me.CheckBox1.Location = New System.Drawing.Point(15, 66)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(160, 17)
        Me.CheckBox1.TabIndex = 323
        Me.CheckBox1.Text = "Activar gestión de proyectos"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.OliveDrab
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7.Controls.Add(Me.PictureBox1)
        Me.Panel7.Controls.Add(Me.CheckBox1)
        Me.Panel7.Controls.Add(Me.Label6)
        Me.Panel7.Controls.Add(Me.ComboBox1)
        Me.Panel7.Location = New System.Drawing.Point(665, 12)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(316, 116)
        Me.Panel7.TabIndex = 324
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNNEGROGUARDAR
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(194, 35)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 36)
        Me.PictureBox1.TabIndex = 324
        Me.PictureBox1.TabStop = False
        '
        'ControlUsuariosSGM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1013, 656)
        Me.Controls.Add(Me.DataGridView2CUSGM)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.DataGridView3CUSGM)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ControlUsuariosSGM"
        Me.Text = "Control Usuarios SGM"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox7CUSGM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridView3CUSGM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox8CUSGM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2CUSGM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox2CUSGM As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBox1CUSGM As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox11CUSGM As TextBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents DataGridView3CUSGM As DataGridView
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents DataGridView1CUSGM As DataGridView
    Friend WithEvents DataGridView2CUSGM As DataGridView
    Friend WithEvents Panel6 As Panel
    Friend WithEvents PictureBox4CUSGM As PictureBox
    Friend WithEvents PictureBox5CUSGM As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents Label10 As Label
    Friend WithEvents TextBox3CUSGM As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents TextBox4CUSGM As TextBox
    Friend WithEvents TextBox8CUSGM As TextBox
    Friend WithEvents PictureBox7CUSGM As PictureBox
    Friend WithEvents PictureBox8CUSGM As PictureBox
    Friend WithEvents Label13 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ListBox3CUSGM As ListBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox5CUSGM As ComboBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Panel7 As Panel
    Friend WithEvents PictureBox1 As PictureBox
End Class
