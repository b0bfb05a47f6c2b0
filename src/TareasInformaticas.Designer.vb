<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TareasInformaticas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TareasInformaticas))
        Me.DataGridView1DCtp = New System.Windows.Forms.DataGridView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PictureBox3TIP = New System.Windows.Forms.PictureBox()
        Me.PictureBox2TIP = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PictureBox4TIP = New System.Windows.Forms.PictureBox()
        Me.CheckBox2TIP = New System.Windows.Forms.CheckBox()
        Me.CheckBox1TIP = New System.Windows.Forms.CheckBox()
        Me.Label1tp = New System.Windows.Forms.Label()
        Me.TextBox1DCtp = New System.Windows.Forms.TextBox()
        Me.DateTimePicker1DCtp = New System.Windows.Forms.DateTimePicker()
        Me.PictureBox3DC = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1TIP = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.DataGridView1DCtp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox3TIP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2TIP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox4TIP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3DC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1TIP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1DCtp
        '
        Me.DataGridView1DCtp.AllowUserToAddRows = False
        Me.DataGridView1DCtp.AllowUserToDeleteRows = False
        Me.DataGridView1DCtp.AllowUserToOrderColumns = True
        Me.DataGridView1DCtp.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1DCtp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1DCtp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1DCtp.EnableHeadersVisualStyles = False
        Me.DataGridView1DCtp.Location = New System.Drawing.Point(13, 129)
        Me.DataGridView1DCtp.Name = "DataGridView1DCtp"
        Me.DataGridView1DCtp.ReadOnly = True
        Me.DataGridView1DCtp.RowHeadersWidth = 15
        Me.DataGridView1DCtp.Size = New System.Drawing.Size(1042, 351)
        Me.DataGridView1DCtp.TabIndex = 130
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel5.Controls.Add(Me.PictureBox3TIP)
        Me.Panel5.Controls.Add(Me.PictureBox2TIP)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1055, 129)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(46, 351)
        Me.Panel5.TabIndex = 129
        '
        'PictureBox3TIP
        '
        Me.PictureBox3TIP.BackgroundImage = Global.BelteLio.My.Resources.Resources.pasarverde21
        Me.PictureBox3TIP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3TIP.Location = New System.Drawing.Point(6, 117)
        Me.PictureBox3TIP.Name = "PictureBox3TIP"
        Me.PictureBox3TIP.Size = New System.Drawing.Size(35, 90)
        Me.PictureBox3TIP.TabIndex = 83
        Me.PictureBox3TIP.TabStop = False
        '
        'PictureBox2TIP
        '
        Me.PictureBox2TIP.BackgroundImage = Global.BelteLio.My.Resources.Resources.pasarverde2b
        Me.PictureBox2TIP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2TIP.Location = New System.Drawing.Point(6, 21)
        Me.PictureBox2TIP.Name = "PictureBox2TIP"
        Me.PictureBox2TIP.Size = New System.Drawing.Size(35, 90)
        Me.PictureBox2TIP.TabIndex = 82
        Me.PictureBox2TIP.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 129)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(13, 351)
        Me.Panel3.TabIndex = 128
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Label1tp)
        Me.Panel2.Controls.Add(Me.TextBox1DCtp)
        Me.Panel2.Controls.Add(Me.DateTimePicker1DCtp)
        Me.Panel2.Controls.Add(Me.PictureBox3DC)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1101, 129)
        Me.Panel2.TabIndex = 127
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.PictureBox4TIP)
        Me.Panel4.Controls.Add(Me.CheckBox2TIP)
        Me.Panel4.Controls.Add(Me.CheckBox1TIP)
        Me.Panel4.Location = New System.Drawing.Point(889, 12)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(166, 88)
        Me.Panel4.TabIndex = 83
        '
        'PictureBox4TIP
        '
        Me.PictureBox4TIP.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox4TIP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox4TIP.Location = New System.Drawing.Point(79, 49)
        Me.PictureBox4TIP.Name = "PictureBox4TIP"
        Me.PictureBox4TIP.Size = New System.Drawing.Size(80, 28)
        Me.PictureBox4TIP.TabIndex = 50
        Me.PictureBox4TIP.TabStop = False
        '
        'CheckBox2TIP
        '
        Me.CheckBox2TIP.AutoSize = True
        Me.CheckBox2TIP.Location = New System.Drawing.Point(3, 26)
        Me.CheckBox2TIP.Name = "CheckBox2TIP"
        Me.CheckBox2TIP.Size = New System.Drawing.Size(93, 17)
        Me.CheckBox2TIP.TabIndex = 1
        Me.CheckBox2TIP.Text = "Ver Acabadas"
        Me.CheckBox2TIP.UseVisualStyleBackColor = True
        '
        'CheckBox1TIP
        '
        Me.CheckBox1TIP.AutoSize = True
        Me.CheckBox1TIP.Checked = True
        Me.CheckBox1TIP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1TIP.Location = New System.Drawing.Point(3, 3)
        Me.CheckBox1TIP.Name = "CheckBox1TIP"
        Me.CheckBox1TIP.Size = New System.Drawing.Size(97, 17)
        Me.CheckBox1TIP.TabIndex = 0
        Me.CheckBox1TIP.Text = "Ver pendientes"
        Me.CheckBox1TIP.UseVisualStyleBackColor = True
        '
        'Label1tp
        '
        Me.Label1tp.AutoSize = True
        Me.Label1tp.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label1tp.Location = New System.Drawing.Point(12, 12)
        Me.Label1tp.Name = "Label1tp"
        Me.Label1tp.Size = New System.Drawing.Size(34, 14)
        Me.Label1tp.TabIndex = 82
        Me.Label1tp.Text = "Tarea"
        '
        'TextBox1DCtp
        '
        Me.TextBox1DCtp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBox1DCtp.Location = New System.Drawing.Point(13, 30)
        Me.TextBox1DCtp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1DCtp.Multiline = True
        Me.TextBox1DCtp.Name = "TextBox1DCtp"
        Me.TextBox1DCtp.Size = New System.Drawing.Size(873, 55)
        Me.TextBox1DCtp.TabIndex = 81
        '
        'DateTimePicker1DCtp
        '
        Me.DateTimePicker1DCtp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DateTimePicker1DCtp.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1DCtp.Location = New System.Drawing.Point(800, 2)
        Me.DateTimePicker1DCtp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateTimePicker1DCtp.MinDate = New Date(2018, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker1DCtp.Name = "DateTimePicker1DCtp"
        Me.DateTimePicker1DCtp.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker1DCtp.TabIndex = 80
        Me.DateTimePicker1DCtp.Visible = False
        '
        'PictureBox3DC
        '
        Me.PictureBox3DC.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNNEGROANADIR
        Me.PictureBox3DC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3DC.Location = New System.Drawing.Point(806, 95)
        Me.PictureBox3DC.Name = "PictureBox3DC"
        Me.PictureBox3DC.Size = New System.Drawing.Size(80, 28)
        Me.PictureBox3DC.TabIndex = 49
        Me.PictureBox3DC.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.PictureBox1TIP)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 480)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1101, 33)
        Me.Panel1.TabIndex = 126
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNLARGOtelg
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(841, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(171, 28)
        Me.PictureBox1.TabIndex = 84
        Me.PictureBox1.TabStop = False
        '
        'PictureBox1TIP
        '
        Me.PictureBox1TIP.BackgroundImage = Global.BelteLio.My.Resources.Resources.BTNrojoELIMINAR
        Me.PictureBox1TIP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1TIP.Location = New System.Drawing.Point(1018, 2)
        Me.PictureBox1TIP.Name = "PictureBox1TIP"
        Me.PictureBox1TIP.Size = New System.Drawing.Size(80, 28)
        Me.PictureBox1TIP.TabIndex = 122
        Me.PictureBox1TIP.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(243, 29)
        Me.Label4.TabIndex = 121
        Me.Label4.Text = "Tareas Informáticas"
        '
        'TareasInformaticas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1101, 513)
        Me.Controls.Add(Me.DataGridView1DCtp)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TareasInformaticas"
        Me.Text = "Tareas Informáticas"
        CType(Me.DataGridView1DCtp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        CType(Me.PictureBox3TIP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2TIP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox4TIP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3DC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1TIP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1DCtp As DataGridView
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents TextBox1DCtp As TextBox
    Friend WithEvents DateTimePicker1DCtp As DateTimePicker
    Friend WithEvents PictureBox3DC As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox1TIP As PictureBox
    Friend WithEvents Label4 As Label
    Friend WithEvents PictureBox3TIP As PictureBox
    Friend WithEvents PictureBox2TIP As PictureBox
    Friend WithEvents Label1tp As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents PictureBox4TIP As PictureBox
    Friend WithEvents CheckBox2TIP As CheckBox
    Friend WithEvents CheckBox1TIP As CheckBox
    Friend WithEvents PictureBox1 As PictureBox
End Class
