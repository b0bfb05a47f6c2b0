<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class GestionUsuariosCliente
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GestionUsuariosCliente))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PictureBox4GCGSH = New System.Windows.Forms.PictureBox()
        Me.PictureBox5GCGSH = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.DataGridView2GCGSH = New System.Windows.Forms.DataGridView()
        Me.DataGridView1GCGSH = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DataGridView3GCGSH = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox7GCGSH = New System.Windows.Forms.PictureBox()
        Me.PictureBox3GCGSH = New System.Windows.Forms.PictureBox()
        Me.PictureBox1GCGSH = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox1GCGSH = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox4GCGSH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5GCGSH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2GCGSH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1GCGSH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.DataGridView3GCGSH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox7GCGSH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3GCGSH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1GCGSH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(-4, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(167, 20)
        Me.Label1.TabIndex = 306
        Me.Label1.Text = "Centros disponibles"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7.Location = New System.Drawing.Point(475, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(173, 20)
        Me.Label7.TabIndex = 307
        Me.Label7.Text = "Centros Autorizados"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel6.Controls.Add(Me.PictureBox4GCGSH)
        Me.Panel6.Controls.Add(Me.PictureBox5GCGSH)
        Me.Panel6.Controls.Add(Me.PictureBox6)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(364, 277)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(128, 160)
        Me.Panel6.TabIndex = 323
        '
        'PictureBox4GCGSH
        '
        Me.PictureBox4GCGSH.BackgroundImage = My.Resources.Resources.pasarverde
        Me.PictureBox4GCGSH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4GCGSH.Location = New System.Drawing.Point(24, 7)
        Me.PictureBox4GCGSH.Name = "PictureBox4GCGSH"
        Me.PictureBox4GCGSH.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox4GCGSH.TabIndex = 6
        Me.PictureBox4GCGSH.TabStop = False
        '
        'PictureBox5GCGSH
        '
        Me.PictureBox5GCGSH.BackgroundImage = My.Resources.Resources.pasarrojo
        Me.PictureBox5GCGSH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox5GCGSH.Location = New System.Drawing.Point(24, 119)
        Me.PictureBox5GCGSH.Name = "PictureBox5GCGSH"
        Me.PictureBox5GCGSH.Size = New System.Drawing.Size(86, 36)
        Me.PictureBox5GCGSH.TabIndex = 7
        Me.PictureBox5GCGSH.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BackgroundImage = My.Resources.Resources.sg
        Me.PictureBox6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox6.Location = New System.Drawing.Point(24, 49)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(86, 64)
        Me.PictureBox6.TabIndex = 8
        Me.PictureBox6.TabStop = False
        '
        'DataGridView2GCGSH
        '
        Me.DataGridView2GCGSH.AllowUserToAddRows = False
        Me.DataGridView2GCGSH.AllowUserToDeleteRows = False
        Me.DataGridView2GCGSH.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2GCGSH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2GCGSH.Dock = System.Windows.Forms.DockStyle.Right
        Me.DataGridView2GCGSH.EnableHeadersVisualStyles = False
        Me.DataGridView2GCGSH.Location = New System.Drawing.Point(492, 277)
        Me.DataGridView2GCGSH.Name = "DataGridView2GCGSH"
        Me.DataGridView2GCGSH.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView2GCGSH.RowHeadersVisible = False
        Me.DataGridView2GCGSH.RowHeadersWidth = 5
        Me.DataGridView2GCGSH.Size = New System.Drawing.Size(363, 160)
        Me.DataGridView2GCGSH.TabIndex = 322
        '
        'DataGridView1GCGSH
        '
        Me.DataGridView1GCGSH.AllowUserToAddRows = False
        Me.DataGridView1GCGSH.AllowUserToDeleteRows = False
        Me.DataGridView1GCGSH.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1GCGSH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1GCGSH.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridView1GCGSH.EnableHeadersVisualStyles = False
        Me.DataGridView1GCGSH.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridView1GCGSH.Location = New System.Drawing.Point(13, 277)
        Me.DataGridView1GCGSH.Name = "DataGridView1GCGSH"
        Me.DataGridView1GCGSH.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1GCGSH.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView1GCGSH.RowHeadersVisible = False
        Me.DataGridView1GCGSH.RowHeadersWidth = 25
        Me.DataGridView1GCGSH.Size = New System.Drawing.Size(351, 160)
        Me.DataGridView1GCGSH.TabIndex = 321
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(13, 241)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(842, 36)
        Me.Panel4.TabIndex = 319
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label12.Location = New System.Drawing.Point(542, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(239, 20)
        Me.Label12.TabIndex = 309
        Me.Label12.Text = "Ningún usuario seleccionado"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label8.Location = New System.Drawing.Point(12, 54)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 20)
        Me.Label8.TabIndex = 307
        Me.Label8.Text = "Usuarios"
        '
        'DataGridView3GCGSH
        '
        Me.DataGridView3GCGSH.AllowUserToAddRows = False
        Me.DataGridView3GCGSH.AllowUserToDeleteRows = False
        Me.DataGridView3GCGSH.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3GCGSH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3GCGSH.ColumnHeadersVisible = False
        Me.DataGridView3GCGSH.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGridView3GCGSH.EnableHeadersVisualStyles = False
        Me.DataGridView3GCGSH.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataGridView3GCGSH.Location = New System.Drawing.Point(13, 80)
        Me.DataGridView3GCGSH.Name = "DataGridView3GCGSH"
        Me.DataGridView3GCGSH.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3GCGSH.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridView3GCGSH.RowHeadersWidth = 20
        Me.DataGridView3GCGSH.Size = New System.Drawing.Size(842, 161)
        Me.DataGridView3GCGSH.TabIndex = 318
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.PictureBox7GCGSH)
        Me.Panel1.Controls.Add(Me.PictureBox3GCGSH)
        Me.Panel1.Controls.Add(Me.PictureBox1GCGSH)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(13, 437)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(842, 35)
        Me.Panel1.TabIndex = 317
        '
        'PictureBox7GCGSH
        '
        Me.PictureBox7GCGSH.BackgroundImage = My.Resources.Resources.BTNNEGROACT
        Me.PictureBox7GCGSH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox7GCGSH.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox7GCGSH.Location = New System.Drawing.Point(533, 0)
        Me.PictureBox7GCGSH.Name = "PictureBox7GCGSH"
        Me.PictureBox7GCGSH.Size = New System.Drawing.Size(103, 35)
        Me.PictureBox7GCGSH.TabIndex = 124
        Me.PictureBox7GCGSH.TabStop = False
        '
        'PictureBox3GCGSH
        '
        Me.PictureBox3GCGSH.BackgroundImage = My.Resources.Resources.BTNrojoELIMINAR
        Me.PictureBox3GCGSH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3GCGSH.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox3GCGSH.Location = New System.Drawing.Point(636, 0)
        Me.PictureBox3GCGSH.Name = "PictureBox3GCGSH"
        Me.PictureBox3GCGSH.Size = New System.Drawing.Size(103, 35)
        Me.PictureBox3GCGSH.TabIndex = 123
        Me.PictureBox3GCGSH.TabStop = False
        Me.PictureBox3GCGSH.Visible = False
        '
        'PictureBox1GCGSH
        '
        Me.PictureBox1GCGSH.BackgroundImage = My.Resources.Resources.BTNNEGROANADIR
        Me.PictureBox1GCGSH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1GCGSH.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox1GCGSH.Location = New System.Drawing.Point(739, 0)
        Me.PictureBox1GCGSH.Name = "PictureBox1GCGSH"
        Me.PictureBox1GCGSH.Size = New System.Drawing.Size(103, 35)
        Me.PictureBox1GCGSH.TabIndex = 121
        Me.PictureBox1GCGSH.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label5.Location = New System.Drawing.Point(3, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(241, 29)
        Me.Label5.TabIndex = 120
        Me.Label5.Text = "Control de usuarios"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(855, 80)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 392)
        Me.Panel5.TabIndex = 316
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 80)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 392)
        Me.Panel3.TabIndex = 315
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.ComboBox1GCGSH)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(868, 80)
        Me.Panel2.TabIndex = 314
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(10, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 15)
        Me.Label6.TabIndex = 317
        Me.Label6.Text = "Centro de trabajo"
        '
        'ComboBox1GCGSH
        '
        Me.ComboBox1GCGSH.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox1GCGSH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1GCGSH.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox1GCGSH.FormattingEnabled = True
        Me.ComboBox1GCGSH.Location = New System.Drawing.Point(13, 21)
        Me.ComboBox1GCGSH.Name = "ComboBox1GCGSH"
        Me.ComboBox1GCGSH.Size = New System.Drawing.Size(300, 21)
        Me.ComboBox1GCGSH.TabIndex = 316
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label9.Location = New System.Drawing.Point(360, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(186, 20)
        Me.Label9.TabIndex = 315
        Me.Label9.Text = "Usuario seleccionado:"
        '
        'GestionUsuariosCliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(868, 472)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.DataGridView2GCGSH)
        Me.Controls.Add(Me.DataGridView1GCGSH)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.DataGridView3GCGSH)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "GestionUsuariosCliente"
        Me.Text = "Gestión de Usuarios"
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox4GCGSH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5GCGSH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2GCGSH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1GCGSH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.DataGridView3GCGSH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox7GCGSH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3GCGSH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1GCGSH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents PictureBox4GCGSH As PictureBox
    Friend WithEvents PictureBox5GCGSH As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents DataGridView2GCGSH As DataGridView
    Friend WithEvents DataGridView1GCGSH As DataGridView
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label12 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents DataGridView3GCGSH As DataGridView
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox3GCGSH As PictureBox
    Friend WithEvents PictureBox1GCGSH As PictureBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents ComboBox1GCGSH As ComboBox
    Friend WithEvents PictureBox7GCGSH As PictureBox
End Class
