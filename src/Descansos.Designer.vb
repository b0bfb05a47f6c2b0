<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Descansos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Descansos))
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label1cantini2 = New System.Windows.Forms.Label()
        Me.Label1cantini = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox2ptm = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox1ptm = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox2NPIpt = New System.Windows.Forms.ComboBox()
        Me.TextBox1in = New System.Windows.Forms.TextBox()
        Me.DateTimePicker2in = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1in = New System.Windows.Forms.DateTimePicker()
        Me.PictureBox1vp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DataGridViewRPNPTM = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.DataGridView1vpin = New System.Windows.Forms.DataGridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox8VPETT = New System.Windows.Forms.TextBox()
        Me.TextBox11VPETT = New System.Windows.Forms.TextBox()
        Me.LabelCliente = New System.Windows.Forms.Label()
        Me.ListBox3VPETT = New System.Windows.Forms.ListBox()
        CType(Me.PictureBox1vp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.DataGridViewRPNPTM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1vpin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(420, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 434
        Me.Label5.Text = "Motivo"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(319, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 433
        Me.Label2.Text = "Hasta"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(215, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 432
        Me.Label1.Text = "Desde"
        '
        'Label1cantini2
        '
        Me.Label1cantini2.AutoSize = True
        Me.Label1cantini2.BackColor = System.Drawing.Color.Transparent
        Me.Label1cantini2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1cantini2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1cantini2.Location = New System.Drawing.Point(1131, 45)
        Me.Label1cantini2.Name = "Label1cantini2"
        Me.Label1cantini2.Size = New System.Drawing.Size(21, 24)
        Me.Label1cantini2.TabIndex = 431
        Me.Label1cantini2.Text = "0"
        '
        'Label1cantini
        '
        Me.Label1cantini.AutoSize = True
        Me.Label1cantini.BackColor = System.Drawing.Color.Transparent
        Me.Label1cantini.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1cantini.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1cantini.Location = New System.Drawing.Point(374, 3)
        Me.Label1cantini.Name = "Label1cantini"
        Me.Label1cantini.Size = New System.Drawing.Size(21, 24)
        Me.Label1cantini.TabIndex = 430
        Me.Label1cantini.Text = "0"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label29.Location = New System.Drawing.Point(349, 9)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(644, 24)
        Me.Label29.TabIndex = 429
        Me.Label29.Text = "Añadir periodo de descanso a un trabajador fijo/discontinuo de ETT"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(187, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 428
        Me.Label4.Text = "Nombre Trabajador"
        '
        'TextBox2ptm
        '
        Me.TextBox2ptm.Location = New System.Drawing.Point(190, 46)
        Me.TextBox2ptm.Name = "TextBox2ptm"
        Me.TextBox2ptm.Size = New System.Drawing.Size(201, 20)
        Me.TextBox2ptm.TabIndex = 427
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(124, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 13)
        Me.Label3.TabIndex = 426
        Me.Label3.Text = "SYDANIA"
        '
        'TextBox1ptm
        '
        Me.TextBox1ptm.Location = New System.Drawing.Point(127, 45)
        Me.TextBox1ptm.Name = "TextBox1ptm"
        Me.TextBox1ptm.Size = New System.Drawing.Size(57, 20)
        Me.TextBox1ptm.TabIndex = 425
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(12, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(61, 13)
        Me.Label8.TabIndex = 423
        Me.Label8.Text = "Delegación"
        '
        'ComboBox2NPIpt
        '
        Me.ComboBox2NPIpt.FormattingEnabled = True
        Me.ComboBox2NPIpt.Items.AddRange(New Object() {"Guadalajara", "Madrid", "Malaga", "Sevilla", "Valencia", "Barcelona", "Bilbao"})
        Me.ComboBox2NPIpt.Location = New System.Drawing.Point(15, 45)
        Me.ComboBox2NPIpt.Name = "ComboBox2NPIpt"
        Me.ComboBox2NPIpt.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2NPIpt.TabIndex = 422
        Me.ComboBox2NPIpt.Text = "Madrid"
        '
        'TextBox1in
        '
        Me.TextBox1in.Location = New System.Drawing.Point(420, 37)
        Me.TextBox1in.Name = "TextBox1in"
        Me.TextBox1in.Size = New System.Drawing.Size(441, 20)
        Me.TextBox1in.TabIndex = 419
        '
        'DateTimePicker2in
        '
        Me.DateTimePicker2in.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2in.Location = New System.Drawing.Point(319, 37)
        Me.DateTimePicker2in.Name = "DateTimePicker2in"
        Me.DateTimePicker2in.Size = New System.Drawing.Size(95, 20)
        Me.DateTimePicker2in.TabIndex = 418
        '
        'DateTimePicker1in
        '
        Me.DateTimePicker1in.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1in.Location = New System.Drawing.Point(218, 37)
        Me.DateTimePicker1in.Name = "DateTimePicker1in"
        Me.DateTimePicker1in.Size = New System.Drawing.Size(95, 20)
        Me.DateTimePicker1in.TabIndex = 417
        '
        'PictureBox1vp
        '
        Me.PictureBox1vp.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox1vp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1vp.Location = New System.Drawing.Point(807, 45)
        Me.PictureBox1vp.Name = "PictureBox1vp"
        Me.PictureBox1vp.Size = New System.Drawing.Size(106, 29)
        Me.PictureBox1vp.TabIndex = 421
        Me.PictureBox1vp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.BTNLARGOllex
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(6, 21)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(191, 36)
        Me.PictureBox1.TabIndex = 416
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.TextBox8VPETT)
        Me.Panel1.Controls.Add(Me.TextBox11VPETT)
        Me.Panel1.Controls.Add(Me.LabelCliente)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.ComboBox2NPIpt)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.TextBox1ptm)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.TextBox2ptm)
        Me.Panel1.Controls.Add(Me.Label1cantini2)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.PictureBox1vp)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1359, 97)
        Me.Panel1.TabIndex = 435
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 97)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(10, 692)
        Me.Panel2.TabIndex = 436
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1351, 97)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(8, 692)
        Me.Panel4.TabIndex = 438
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.PictureBox1)
        Me.Panel5.Controls.Add(Me.DateTimePicker1in)
        Me.Panel5.Controls.Add(Me.DateTimePicker2in)
        Me.Panel5.Controls.Add(Me.TextBox1in)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.Label1cantini)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(10, 723)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1341, 66)
        Me.Panel5.TabIndex = 439
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.DataGridViewRPNPTM)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(10, 97)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(459, 626)
        Me.Panel3.TabIndex = 440
        '
        'DataGridViewRPNPTM
        '
        Me.DataGridViewRPNPTM.AllowUserToAddRows = False
        Me.DataGridViewRPNPTM.AllowUserToDeleteRows = False
        Me.DataGridViewRPNPTM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewRPNPTM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewRPNPTM.EnableHeadersVisualStyles = False
        Me.DataGridViewRPNPTM.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewRPNPTM.Name = "DataGridViewRPNPTM"
        Me.DataGridViewRPNPTM.ReadOnly = True
        Me.DataGridViewRPNPTM.RowHeadersWidth = 30
        Me.DataGridViewRPNPTM.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewRPNPTM.Size = New System.Drawing.Size(459, 626)
        Me.DataGridViewRPNPTM.TabIndex = 421
        '
        'Panel6
        '
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(469, 97)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(12, 626)
        Me.Panel6.TabIndex = 441
        '
        'DataGridView1vpin
        '
        Me.DataGridView1vpin.AllowUserToAddRows = False
        Me.DataGridView1vpin.AllowUserToDeleteRows = False
        Me.DataGridView1vpin.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1vpin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1vpin.EnableHeadersVisualStyles = False
        Me.DataGridView1vpin.Location = New System.Drawing.Point(481, 97)
        Me.DataGridView1vpin.Name = "DataGridView1vpin"
        Me.DataGridView1vpin.ReadOnly = True
        Me.DataGridView1vpin.RowHeadersWidth = 30
        Me.DataGridView1vpin.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridView1vpin.Size = New System.Drawing.Size(870, 626)
        Me.DataGridView1vpin.TabIndex = 442
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(429, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 434
        Me.Label6.Text = "Cliente"
        '
        'TextBox8VPETT
        '
        Me.TextBox8VPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8VPETT.Location = New System.Drawing.Point(433, 45)
        Me.TextBox8VPETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox8VPETT.Name = "TextBox8VPETT"
        Me.TextBox8VPETT.Size = New System.Drawing.Size(230, 20)
        Me.TextBox8VPETT.TabIndex = 433
        '
        'TextBox11VPETT
        '
        Me.TextBox11VPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11VPETT.Location = New System.Drawing.Point(394, 45)
        Me.TextBox11VPETT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox11VPETT.Name = "TextBox11VPETT"
        Me.TextBox11VPETT.Size = New System.Drawing.Size(38, 20)
        Me.TextBox11VPETT.TabIndex = 432
        '
        'LabelCliente
        '
        Me.LabelCliente.AutoSize = True
        Me.LabelCliente.Location = New System.Drawing.Point(430, 49)
        Me.LabelCliente.Name = "LabelCliente"
        Me.LabelCliente.Size = New System.Drawing.Size(39, 13)
        Me.LabelCliente.TabIndex = 435
        Me.LabelCliente.Text = "Label5"
        '
        'ListBox3VPETT
        '
        Me.ListBox3VPETT.FormattingEnabled = True
        Me.ListBox3VPETT.Location = New System.Drawing.Point(433, 65)
        Me.ListBox3VPETT.Name = "ListBox3VPETT"
        Me.ListBox3VPETT.Size = New System.Drawing.Size(230, 82)
        Me.ListBox3VPETT.TabIndex = 437
        Me.ListBox3VPETT.Visible = False
        '
        'Descansos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1359, 789)
        Me.Controls.Add(Me.ListBox3VPETT)
        Me.Controls.Add(Me.DataGridView1vpin)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Descansos"
        Me.Text = "Descansos"
        CType(Me.PictureBox1vp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.DataGridViewRPNPTM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1vpin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label5 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label1cantini2 As Label
    Friend WithEvents Label1cantini As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox2ptm As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox1ptm As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents ComboBox2NPIpt As ComboBox
    Friend WithEvents PictureBox1vp As PictureBox
    Friend WithEvents TextBox1in As TextBox
    Friend WithEvents DateTimePicker2in As DateTimePicker
    Friend WithEvents DateTimePicker1in As DateTimePicker
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents DataGridViewRPNPTM As DataGridView
    Friend WithEvents Panel6 As Panel
    Friend WithEvents DataGridView1vpin As DataGridView
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBox8VPETT As TextBox
    Friend WithEvents TextBox11VPETT As TextBox
    Friend WithEvents LabelCliente As Label
    Friend WithEvents ListBox3VPETT As ListBox
End Class
