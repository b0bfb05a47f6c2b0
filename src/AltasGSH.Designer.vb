<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AltasGSH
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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AltasGSH))
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.CheckBox2ac = New System.Windows.Forms.CheckBox()
        Me.CheckBox1ac = New System.Windows.Forms.CheckBox()
        Me.Button1VPETT = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox8VPETTac = New System.Windows.Forms.TextBox()
        Me.ComboBox2VPETTac = New System.Windows.Forms.ComboBox()
        Me.TextBox11VPETTac = New System.Windows.Forms.TextBox()
        Me.LabelCliente = New System.Windows.Forms.Label()
        Me.ListBox3VPETTac = New System.Windows.Forms.ListBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ComboBox5PREPac = New System.Windows.Forms.ComboBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DataGridViewAC3 = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PictureBoxac2 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxac1 = New System.Windows.Forms.PictureBox()
        Me.DataGridViewAC1 = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridViewAC3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBoxac2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxac1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewAC1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1229, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 594)
        Me.Panel5.TabIndex = 129
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 594)
        Me.Panel3.TabIndex = 133
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Panel7)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(13, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1216, 161)
        Me.Panel2.TabIndex = 135
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7.Controls.Add(Me.CheckBox2ac)
        Me.Panel7.Controls.Add(Me.CheckBox1ac)
        Me.Panel7.Controls.Add(Me.Button1VPETT)
        Me.Panel7.Controls.Add(Me.Label10)
        Me.Panel7.Controls.Add(Me.Label1)
        Me.Panel7.Controls.Add(Me.TextBox8VPETTac)
        Me.Panel7.Controls.Add(Me.ComboBox2VPETTac)
        Me.Panel7.Controls.Add(Me.TextBox11VPETTac)
        Me.Panel7.Controls.Add(Me.LabelCliente)
        Me.Panel7.Controls.Add(Me.ListBox3VPETTac)
        Me.Panel7.Controls.Add(Me.Label28)
        Me.Panel7.Controls.Add(Me.ComboBox5PREPac)
        Me.Panel7.Location = New System.Drawing.Point(8, 12)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(841, 140)
        Me.Panel7.TabIndex = 207
        '
        'CheckBox2ac
        '
        Me.CheckBox2ac.AutoSize = True
        Me.CheckBox2ac.Location = New System.Drawing.Point(457, 68)
        Me.CheckBox2ac.Name = "CheckBox2ac"
        Me.CheckBox2ac.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox2ac.TabIndex = 282
        Me.CheckBox2ac.Text = "Ver sin SGM"
        Me.CheckBox2ac.UseVisualStyleBackColor = True
        '
        'CheckBox1ac
        '
        Me.CheckBox1ac.AutoSize = True
        Me.CheckBox1ac.Checked = True
        Me.CheckBox1ac.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1ac.Location = New System.Drawing.Point(457, 45)
        Me.CheckBox1ac.Name = "CheckBox1ac"
        Me.CheckBox1ac.Size = New System.Drawing.Size(112, 17)
        Me.CheckBox1ac.TabIndex = 281
        Me.CheckBox1ac.Text = "Ver solo con SGM"
        Me.CheckBox1ac.UseVisualStyleBackColor = True
        '
        'Button1VPETT
        '
        Me.Button1VPETT.BackColor = System.Drawing.Color.Transparent
        Me.Button1VPETT.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.Button1VPETT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1VPETT.FlatAppearance.BorderSize = 0
        Me.Button1VPETT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1VPETT.Location = New System.Drawing.Point(637, 45)
        Me.Button1VPETT.Name = "Button1VPETT"
        Me.Button1VPETT.Size = New System.Drawing.Size(100, 35)
        Me.Button1VPETT.TabIndex = 280
        Me.Button1VPETT.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(0, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 279
        Me.Label10.Text = "Delegación"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(148, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 275
        Me.Label1.Text = "Cliente"
        '
        'TextBox8VPETTac
        '
        Me.TextBox8VPETTac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8VPETTac.Location = New System.Drawing.Point(152, 19)
        Me.TextBox8VPETTac.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VPETTac.Name = "TextBox8VPETTac"
        Me.TextBox8VPETTac.Size = New System.Drawing.Size(299, 20)
        Me.TextBox8VPETTac.TabIndex = 274
        '
        'ComboBox2VPETTac
        '
        Me.ComboBox2VPETTac.FormattingEnabled = True
        Me.ComboBox2VPETTac.Location = New System.Drawing.Point(3, 18)
        Me.ComboBox2VPETTac.Name = "ComboBox2VPETTac"
        Me.ComboBox2VPETTac.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2VPETTac.TabIndex = 278
        Me.ComboBox2VPETTac.Text = "Madrid"
        '
        'TextBox11VPETTac
        '
        Me.TextBox11VPETTac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11VPETTac.Location = New System.Drawing.Point(113, 19)
        Me.TextBox11VPETTac.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VPETTac.Name = "TextBox11VPETTac"
        Me.TextBox11VPETTac.Size = New System.Drawing.Size(38, 20)
        Me.TextBox11VPETTac.TabIndex = 273
        '
        'LabelCliente
        '
        Me.LabelCliente.AutoSize = True
        Me.LabelCliente.Location = New System.Drawing.Point(149, 23)
        Me.LabelCliente.Name = "LabelCliente"
        Me.LabelCliente.Size = New System.Drawing.Size(39, 13)
        Me.LabelCliente.TabIndex = 276
        Me.LabelCliente.Text = "Label5"
        '
        'ListBox3VPETTac
        '
        Me.ListBox3VPETTac.FormattingEnabled = True
        Me.ListBox3VPETTac.Location = New System.Drawing.Point(152, 38)
        Me.ListBox3VPETTac.Name = "ListBox3VPETTac"
        Me.ListBox3VPETTac.Size = New System.Drawing.Size(299, 82)
        Me.ListBox3VPETTac.TabIndex = 277
        Me.ListBox3VPETTac.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label28.Location = New System.Drawing.Point(454, 2)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(74, 13)
        Me.Label28.TabIndex = 206
        Me.Label28.Text = "Departamento"
        '
        'ComboBox5PREPac
        '
        Me.ComboBox5PREPac.FormattingEnabled = True
        Me.ComboBox5PREPac.Location = New System.Drawing.Point(457, 18)
        Me.ComboBox5PREPac.Name = "ComboBox5PREPac"
        Me.ComboBox5PREPac.Size = New System.Drawing.Size(280, 21)
        Me.ComboBox5PREPac.TabIndex = 205
        Me.ComboBox5PREPac.Text = "Selecciona un departamento"
        '
        'PictureBox5
        '
        Me.PictureBox5.BackgroundImage = My.Resources.Resources.sg
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox5.Location = New System.Drawing.Point(16, 51)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(86, 64)
        Me.PictureBox5.TabIndex = 8
        Me.PictureBox5.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 559)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1216, 35)
        Me.Panel1.TabIndex = 138
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Museo Sans 900", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label15.Location = New System.Drawing.Point(3, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(214, 29)
        Me.Label15.TabIndex = 120
        Me.Label15.Text = "Clientes alta SGH"
        '
        'DataGridViewAC3
        '
        Me.DataGridViewAC3.AllowUserToAddRows = False
        Me.DataGridViewAC3.AllowUserToDeleteRows = False
        Me.DataGridViewAC3.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewAC3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewAC3.Dock = System.Windows.Forms.DockStyle.Right
        Me.DataGridViewAC3.EnableHeadersVisualStyles = False
        Me.DataGridViewAC3.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridViewAC3.Location = New System.Drawing.Point(746, 161)
        Me.DataGridViewAC3.Name = "DataGridViewAC3"
        Me.DataGridViewAC3.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewAC3.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewAC3.RowHeadersWidth = 25
        Me.DataGridViewAC3.Size = New System.Drawing.Size(483, 398)
        Me.DataGridViewAC3.TabIndex = 139
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel6.Controls.Add(Me.PictureBox5)
        Me.Panel6.Controls.Add(Me.PictureBoxac2)
        Me.Panel6.Controls.Add(Me.PictureBoxac1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(626, 161)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(120, 398)
        Me.Panel6.TabIndex = 142
        '
        'PictureBoxac2
        '
        Me.PictureBoxac2.BackgroundImage = My.Resources.Resources.pasarrojo
        Me.PictureBoxac2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBoxac2.Location = New System.Drawing.Point(16, 322)
        Me.PictureBoxac2.Name = "PictureBoxac2"
        Me.PictureBoxac2.Size = New System.Drawing.Size(86, 36)
        Me.PictureBoxac2.TabIndex = 7
        Me.PictureBoxac2.TabStop = False
        '
        'PictureBoxac1
        '
        Me.PictureBoxac1.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBoxac1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBoxac1.Location = New System.Drawing.Point(16, 280)
        Me.PictureBoxac1.Name = "PictureBoxac1"
        Me.PictureBoxac1.Size = New System.Drawing.Size(86, 36)
        Me.PictureBoxac1.TabIndex = 6
        Me.PictureBoxac1.TabStop = False
        '
        'DataGridViewAC1
        '
        Me.DataGridViewAC1.AllowUserToAddRows = False
        Me.DataGridViewAC1.AllowUserToDeleteRows = False
        Me.DataGridViewAC1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewAC1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewAC1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGridViewAC1.EnableHeadersVisualStyles = False
        Me.DataGridViewAC1.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridViewAC1.Location = New System.Drawing.Point(13, 161)
        Me.DataGridViewAC1.Name = "DataGridViewAC1"
        Me.DataGridViewAC1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewAC1.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewAC1.RowHeadersWidth = 25
        Me.DataGridViewAC1.Size = New System.Drawing.Size(613, 199)
        Me.DataGridViewAC1.TabIndex = 144
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(13, 360)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(613, 26)
        Me.Panel4.TabIndex = 145
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridView1.Location = New System.Drawing.Point(13, 386)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView1.RowHeadersWidth = 25
        Me.DataGridView1.Size = New System.Drawing.Size(613, 173)
        Me.DataGridView1.TabIndex = 147
        '
        'AltasGSH
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1242, 594)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.DataGridViewAC1)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.DataGridViewAC3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AltasGSH"
        Me.Text = "Altas GSH"
        Me.Panel2.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridViewAC3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBoxac2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxac1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewAC1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Label28 As Label
    Friend WithEvents ComboBox5PREPac As ComboBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label15 As Label
    Friend WithEvents DataGridViewAC3 As DataGridView
    Friend WithEvents Panel6 As Panel
    Friend WithEvents PictureBoxac2 As PictureBox
    Friend WithEvents PictureBoxac1 As PictureBox
    Friend WithEvents DataGridViewAC1 As DataGridView
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox8VPETTac As TextBox
    Friend WithEvents TextBox11VPETTac As TextBox
    Friend WithEvents LabelCliente As Label
    Friend WithEvents ListBox3VPETTac As ListBox
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Label10 As Label
    Friend WithEvents ComboBox2VPETTac As ComboBox
    Friend WithEvents Button1VPETT As Button
    Friend WithEvents CheckBox2ac As CheckBox
    Friend WithEvents CheckBox1ac As CheckBox
End Class
