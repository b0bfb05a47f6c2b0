<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TrabajadoresPorMeses
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TrabajadoresPorMeses))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1CUPISl = New System.Windows.Forms.PictureBox()
        Me.PictureBox2CUPISl = New System.Windows.Forms.PictureBox()
        Me.ListBox3CUPISl = New System.Windows.Forms.ListBox()
        Me.TextBox8CUPISl = New System.Windows.Forms.TextBox()
        Me.ComboBox5CUPISl = New System.Windows.Forms.ComboBox()
        Me.ComboBox7CUPISl = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox2CUPISl = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox3CUPISl = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox11CUPISl = New System.Windows.Forms.TextBox()
        Me.DataGridView1CUPISl = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1CUPISl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2CUPISl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1CUPISl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox1CUPISl)
        Me.Panel1.Controls.Add(Me.PictureBox2CUPISl)
        Me.Panel1.Controls.Add(Me.ListBox3CUPISl)
        Me.Panel1.Controls.Add(Me.TextBox8CUPISl)
        Me.Panel1.Controls.Add(Me.ComboBox5CUPISl)
        Me.Panel1.Controls.Add(Me.ComboBox7CUPISl)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ComboBox2CUPISl)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.ComboBox3CUPISl)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.TextBox11CUPISl)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1343, 175)
        Me.Panel1.TabIndex = 0
        '
        'PictureBox1CUPISl
        '
        Me.PictureBox1CUPISl.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox1CUPISl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1CUPISl.Location = New System.Drawing.Point(302, 66)
        Me.PictureBox1CUPISl.Name = "PictureBox1CUPISl"
        Me.PictureBox1CUPISl.Size = New System.Drawing.Size(103, 36)
        Me.PictureBox1CUPISl.TabIndex = 272
        Me.PictureBox1CUPISl.TabStop = False
        '
        'PictureBox2CUPISl
        '
        Me.PictureBox2CUPISl.BackgroundImage = My.Resources.Resources.excel1
        Me.PictureBox2CUPISl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2CUPISl.Location = New System.Drawing.Point(413, 18)
        Me.PictureBox2CUPISl.Name = "PictureBox2CUPISl"
        Me.PictureBox2CUPISl.Size = New System.Drawing.Size(51, 48)
        Me.PictureBox2CUPISl.TabIndex = 285
        Me.PictureBox2CUPISl.TabStop = False
        '
        'ListBox3CUPISl
        '
        Me.ListBox3CUPISl.FormattingEnabled = True
        Me.ListBox3CUPISl.Location = New System.Drawing.Point(50, 85)
        Me.ListBox3CUPISl.Name = "ListBox3CUPISl"
        Me.ListBox3CUPISl.Size = New System.Drawing.Size(230, 82)
        Me.ListBox3CUPISl.TabIndex = 284
        Me.ListBox3CUPISl.Visible = False
        '
        'TextBox8CUPISl
        '
        Me.TextBox8CUPISl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8CUPISl.Location = New System.Drawing.Point(50, 66)
        Me.TextBox8CUPISl.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8CUPISl.Name = "TextBox8CUPISl"
        Me.TextBox8CUPISl.Size = New System.Drawing.Size(230, 20)
        Me.TextBox8CUPISl.TabIndex = 283
        '
        'ComboBox5CUPISl
        '
        Me.ComboBox5CUPISl.FormattingEnabled = True
        Me.ComboBox5CUPISl.Items.AddRange(New Object() {"2020", "2021", "2022", "2023", "2024", "2025"})
        Me.ComboBox5CUPISl.Location = New System.Drawing.Point(338, 26)
        Me.ComboBox5CUPISl.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox5CUPISl.Name = "ComboBox5CUPISl"
        Me.ComboBox5CUPISl.Size = New System.Drawing.Size(49, 21)
        Me.ComboBox5CUPISl.TabIndex = 282
        Me.ComboBox5CUPISl.Text = "2022"
        '
        'ComboBox7CUPISl
        '
        Me.ComboBox7CUPISl.FormattingEnabled = True
        Me.ComboBox7CUPISl.Items.AddRange(New Object() {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO", "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"})
        Me.ComboBox7CUPISl.Location = New System.Drawing.Point(225, 26)
        Me.ComboBox7CUPISl.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox7CUPISl.Name = "ComboBox7CUPISl"
        Me.ComboBox7CUPISl.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox7CUPISl.TabIndex = 281
        Me.ComboBox7CUPISl.Text = "ENERO"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(335, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 279
        Me.Label10.Text = "Año"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(222, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 13)
        Me.Label13.TabIndex = 280
        Me.Label13.Text = "Mes"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(110, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 278
        Me.Label1.Text = "Delegación"
        '
        'ComboBox2CUPISl
        '
        Me.ComboBox2CUPISl.FormattingEnabled = True
        Me.ComboBox2CUPISl.Location = New System.Drawing.Point(113, 26)
        Me.ComboBox2CUPISl.Name = "ComboBox2CUPISl"
        Me.ComboBox2CUPISl.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2CUPISl.TabIndex = 276
        Me.ComboBox2CUPISl.Text = "Madrid"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(10, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 277
        Me.Label2.Text = "Empresa"
        '
        'ComboBox3CUPISl
        '
        Me.ComboBox3CUPISl.FormattingEnabled = True
        Me.ComboBox3CUPISl.Items.AddRange(New Object() {"ETT", "OUTSOURCING", "ALDETALLE", "RIARYS"})
        Me.ComboBox3CUPISl.Location = New System.Drawing.Point(13, 26)
        Me.ComboBox3CUPISl.Name = "ComboBox3CUPISl"
        Me.ComboBox3CUPISl.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox3CUPISl.TabIndex = 275
        Me.ComboBox3CUPISl.Text = "ETT"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label19.Location = New System.Drawing.Point(11, 53)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(39, 13)
        Me.Label19.TabIndex = 274
        Me.Label19.Text = "Cliente"
        '
        'TextBox11CUPISl
        '
        Me.TextBox11CUPISl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11CUPISl.Location = New System.Drawing.Point(11, 66)
        Me.TextBox11CUPISl.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11CUPISl.Name = "TextBox11CUPISl"
        Me.TextBox11CUPISl.Size = New System.Drawing.Size(39, 20)
        Me.TextBox11CUPISl.TabIndex = 273
        '
        'DataGridView1CUPISl
        '
        Me.DataGridView1CUPISl.AllowUserToAddRows = False
        Me.DataGridView1CUPISl.AllowUserToDeleteRows = False
        Me.DataGridView1CUPISl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1CUPISl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1CUPISl.EnableHeadersVisualStyles = False
        Me.DataGridView1CUPISl.Location = New System.Drawing.Point(13, 175)
        Me.DataGridView1CUPISl.Name = "DataGridView1CUPISl"
        Me.DataGridView1CUPISl.RowHeadersWidth = 10
        Me.DataGridView1CUPISl.Size = New System.Drawing.Size(1317, 474)
        Me.DataGridView1CUPISl.TabIndex = 133
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(13, 649)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1317, 35)
        Me.Panel2.TabIndex = 132
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(3, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(371, 29)
        Me.Label15.TabIndex = 120
        Me.Label15.Text = "Listado trabajadores por meses"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1330, 175)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 509)
        Me.Panel5.TabIndex = 131
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 175)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 509)
        Me.Panel3.TabIndex = 130
        '
        'TrabajadoresPorMeses
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1343, 684)
        Me.Controls.Add(Me.DataGridView1CUPISl)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TrabajadoresPorMeses"
        Me.Text = "Trabajadores Por Meses"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1CUPISl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2CUPISl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1CUPISl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox1CUPISl As PictureBox
    Friend WithEvents PictureBox2CUPISl As PictureBox
    Friend WithEvents ListBox3CUPISl As ListBox
    Friend WithEvents TextBox8CUPISl As TextBox
    Friend WithEvents ComboBox5CUPISl As ComboBox
    Friend WithEvents ComboBox7CUPISl As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox2CUPISl As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBox3CUPISl As ComboBox
    Friend WithEvents Label19 As Label
    Friend WithEvents TextBox11CUPISl As TextBox
    Friend WithEvents DataGridView1CUPISl As DataGridView
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label15 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
End Class
