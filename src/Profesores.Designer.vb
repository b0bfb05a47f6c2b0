<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Profesores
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Profesores))
        Me.PictureBox1prof = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox1nculp = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.DataGridView2nculp = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox5nculp = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2nculp = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox3nculp = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox4nculp = New System.Windows.Forms.TextBox()
        CType(Me.PictureBox1prof, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.DataGridView2nculp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1prof
        '
        Me.PictureBox1prof.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.PictureBox1prof.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1prof.Location = New System.Drawing.Point(611, 54)
        Me.PictureBox1prof.Name = "PictureBox1prof"
        Me.PictureBox1prof.Size = New System.Drawing.Size(103, 35)
        Me.PictureBox1prof.TabIndex = 272
        Me.PictureBox1prof.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.TextBox4nculp)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.TextBox3nculp)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.TextBox2nculp)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.TextBox5nculp)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.PictureBox1prof)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.TextBox1nculp)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(745, 106)
        Me.Panel3.TabIndex = 182
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(12, 83)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(137, 23)
        Me.Label15.TabIndex = 274
        Me.Label15.Text = "Profesores/as"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 273
        Me.Label3.Text = "Nombre"
        '
        'TextBox1nculp
        '
        Me.TextBox1nculp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1nculp.Location = New System.Drawing.Point(13, 27)
        Me.TextBox1nculp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1nculp.Name = "TextBox1nculp"
        Me.TextBox1nculp.Size = New System.Drawing.Size(110, 20)
        Me.TextBox1nculp.TabIndex = 272
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 106)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(13, 298)
        Me.Panel4.TabIndex = 183
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(732, 106)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 298)
        Me.Panel5.TabIndex = 184
        '
        'DataGridView2nculp
        '
        Me.DataGridView2nculp.AllowUserToAddRows = False
        Me.DataGridView2nculp.AllowUserToDeleteRows = False
        Me.DataGridView2nculp.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2nculp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2nculp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2nculp.EnableHeadersVisualStyles = False
        Me.DataGridView2nculp.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridView2nculp.Location = New System.Drawing.Point(13, 106)
        Me.DataGridView2nculp.Name = "DataGridView2nculp"
        Me.DataGridView2nculp.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2nculp.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView2nculp.RowHeadersWidth = 25
        Me.DataGridView2nculp.Size = New System.Drawing.Size(719, 298)
        Me.DataGridView2nculp.TabIndex = 186
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(126, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 276
        Me.Label1.Text = "Apellidos"
        '
        'TextBox5nculp
        '
        Me.TextBox5nculp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5nculp.Location = New System.Drawing.Point(129, 27)
        Me.TextBox5nculp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox5nculp.Name = "TextBox5nculp"
        Me.TextBox5nculp.Size = New System.Drawing.Size(126, 20)
        Me.TextBox5nculp.TabIndex = 275
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(258, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 278
        Me.Label2.Text = "Email"
        '
        'TextBox2nculp
        '
        Me.TextBox2nculp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2nculp.Location = New System.Drawing.Point(261, 27)
        Me.TextBox2nculp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox2nculp.Name = "TextBox2nculp"
        Me.TextBox2nculp.Size = New System.Drawing.Size(248, 20)
        Me.TextBox2nculp.TabIndex = 277
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(512, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 280
        Me.Label4.Text = "Teléfono"
        '
        'TextBox3nculp
        '
        Me.TextBox3nculp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3nculp.Location = New System.Drawing.Point(515, 27)
        Me.TextBox3nculp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3nculp.Name = "TextBox3nculp"
        Me.TextBox3nculp.Size = New System.Drawing.Size(67, 20)
        Me.TextBox3nculp.TabIndex = 279
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(585, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 282
        Me.Label5.Text = "Empresa"
        '
        'TextBox4nculp
        '
        Me.TextBox4nculp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4nculp.Location = New System.Drawing.Point(588, 27)
        Me.TextBox4nculp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox4nculp.Name = "TextBox4nculp"
        Me.TextBox4nculp.Size = New System.Drawing.Size(126, 20)
        Me.TextBox4nculp.TabIndex = 281
        '
        'Profesores
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(745, 404)
        Me.Controls.Add(Me.DataGridView2nculp)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Profesores"
        Me.Text = "Profesores"
        CType(Me.PictureBox1prof, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.DataGridView2nculp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PictureBox1prof As Windows.Forms.PictureBox
    Friend WithEvents Panel3 As Windows.Forms.Panel
    Friend WithEvents Label15 As Windows.Forms.Label
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents TextBox1nculp As Windows.Forms.TextBox
    Friend WithEvents Panel4 As Windows.Forms.Panel
    Friend WithEvents Panel5 As Windows.Forms.Panel
    Friend WithEvents DataGridView2nculp As Windows.Forms.DataGridView
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents TextBox4nculp As Windows.Forms.TextBox
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents TextBox3nculp As Windows.Forms.TextBox
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents TextBox2nculp As Windows.Forms.TextBox
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents TextBox5nculp As Windows.Forms.TextBox
End Class
