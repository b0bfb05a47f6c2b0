<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class promociones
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(promociones))
        Me.DataGridView2nculp = New System.Windows.Forms.DataGridView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox1nculp = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBox1prof = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        CType(Me.DataGridView2nculp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox1prof, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.DataGridView2nculp.Location = New System.Drawing.Point(13, 85)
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
        Me.DataGridView2nculp.Size = New System.Drawing.Size(275, 365)
        Me.DataGridView2nculp.TabIndex = 191
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(288, 85)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 365)
        Me.Panel5.TabIndex = 189
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 85)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(13, 365)
        Me.Panel4.TabIndex = 188
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 13)
        Me.Label3.TabIndex = 273
        Me.Label3.Text = "Nombre de la promoción"
        '
        'TextBox1nculp
        '
        Me.TextBox1nculp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1nculp.Location = New System.Drawing.Point(13, 27)
        Me.TextBox1nculp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1nculp.Name = "TextBox1nculp"
        Me.TextBox1nculp.Size = New System.Drawing.Size(260, 20)
        Me.TextBox1nculp.TabIndex = 272
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.PictureBox1prof)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.TextBox1nculp)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(301, 85)
        Me.Panel3.TabIndex = 187
        '
        'PictureBox1prof
        '
        Me.PictureBox1prof.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.PictureBox1prof.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1prof.Location = New System.Drawing.Point(170, 47)
        Me.PictureBox1prof.Name = "PictureBox1prof"
        Me.PictureBox1prof.Size = New System.Drawing.Size(103, 35)
        Me.PictureBox1prof.TabIndex = 272
        Me.PictureBox1prof.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(12, 62)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(131, 23)
        Me.Label15.TabIndex = 274
        Me.Label15.Text = "Promociones"
        '
        'promociones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(301, 450)
        Me.Controls.Add(Me.DataGridView2nculp)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "promociones"
        Me.Text = "Promociones"
        CType(Me.DataGridView2nculp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox1prof, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataGridView2nculp As DataGridView
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox1nculp As TextBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents PictureBox1prof As PictureBox
    Friend WithEvents Label15 As Label
End Class
