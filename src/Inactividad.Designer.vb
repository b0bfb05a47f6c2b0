<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Inactividad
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Inactividad))
        Me.TextBox1in = New System.Windows.Forms.TextBox()
        Me.DateTimePicker2in = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1in = New System.Windows.Forms.DateTimePicker()
        Me.DataGridViewRPNPTM = New System.Windows.Forms.DataGridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox2NPIpt = New System.Windows.Forms.ComboBox()
        Me.DataGridView1vpin = New System.Windows.Forms.DataGridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox2ptm = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox1ptm = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label1cantini = New System.Windows.Forms.Label()
        Me.Label1cantini2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox1vp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.DataGridViewRPNPTM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1vpin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1vp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBox1in
        '
        Me.TextBox1in.Location = New System.Drawing.Point(426, 543)
        Me.TextBox1in.Name = "TextBox1in"
        Me.TextBox1in.Size = New System.Drawing.Size(441, 20)
        Me.TextBox1in.TabIndex = 400
        '
        'DateTimePicker2in
        '
        Me.DateTimePicker2in.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2in.Location = New System.Drawing.Point(325, 543)
        Me.DateTimePicker2in.Name = "DateTimePicker2in"
        Me.DateTimePicker2in.Size = New System.Drawing.Size(95, 20)
        Me.DateTimePicker2in.TabIndex = 399
        '
        'DateTimePicker1in
        '
        Me.DateTimePicker1in.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1in.Location = New System.Drawing.Point(224, 543)
        Me.DateTimePicker1in.Name = "DateTimePicker1in"
        Me.DateTimePicker1in.Size = New System.Drawing.Size(95, 20)
        Me.DateTimePicker1in.TabIndex = 398
        '
        'DataGridViewRPNPTM
        '
        Me.DataGridViewRPNPTM.AllowUserToAddRows = False
        Me.DataGridViewRPNPTM.AllowUserToDeleteRows = False
        Me.DataGridViewRPNPTM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewRPNPTM.EnableHeadersVisualStyles = False
        Me.DataGridViewRPNPTM.Location = New System.Drawing.Point(12, 98)
        Me.DataGridViewRPNPTM.Name = "DataGridViewRPNPTM"
        Me.DataGridViewRPNPTM.ReadOnly = True
        Me.DataGridViewRPNPTM.RowHeadersWidth = 30
        Me.DataGridViewRPNPTM.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewRPNPTM.Size = New System.Drawing.Size(621, 423)
        Me.DataGridViewRPNPTM.TabIndex = 401
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(17, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(61, 13)
        Me.Label8.TabIndex = 404
        Me.Label8.Text = "Delegación"
        '
        'ComboBox2NPIpt
        '
        Me.ComboBox2NPIpt.FormattingEnabled = True
        Me.ComboBox2NPIpt.Items.AddRange(New Object() {"Guadalajara", "Madrid", "Malaga", "Sevilla", "Valencia", "Barcelona", "Bilbao"})
        Me.ComboBox2NPIpt.Location = New System.Drawing.Point(84, 7)
        Me.ComboBox2NPIpt.Name = "ComboBox2NPIpt"
        Me.ComboBox2NPIpt.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2NPIpt.TabIndex = 403
        Me.ComboBox2NPIpt.Text = "Madrid"
        '
        'DataGridView1vpin
        '
        Me.DataGridView1vpin.AllowUserToAddRows = False
        Me.DataGridView1vpin.AllowUserToDeleteRows = False
        Me.DataGridView1vpin.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1vpin.EnableHeadersVisualStyles = False
        Me.DataGridView1vpin.Location = New System.Drawing.Point(639, 98)
        Me.DataGridView1vpin.Name = "DataGridView1vpin"
        Me.DataGridView1vpin.ReadOnly = True
        Me.DataGridView1vpin.RowHeadersWidth = 30
        Me.DataGridView1vpin.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridView1vpin.Size = New System.Drawing.Size(537, 423)
        Me.DataGridView1vpin.TabIndex = 405
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(115, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 409
        Me.Label4.Text = "Nombre Trabajador"
        '
        'TextBox2ptm
        '
        Me.TextBox2ptm.Location = New System.Drawing.Point(118, 57)
        Me.TextBox2ptm.Name = "TextBox2ptm"
        Me.TextBox2ptm.Size = New System.Drawing.Size(201, 20)
        Me.TextBox2ptm.TabIndex = 408
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(17, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 407
        Me.Label3.Text = "SYDANIA Trabajador"
        '
        'TextBox1ptm
        '
        Me.TextBox1ptm.Location = New System.Drawing.Point(38, 57)
        Me.TextBox1ptm.Name = "TextBox1ptm"
        Me.TextBox1ptm.Size = New System.Drawing.Size(57, 20)
        Me.TextBox1ptm.TabIndex = 406
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label29.Location = New System.Drawing.Point(259, 2)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(577, 24)
        Me.Label29.TabIndex = 410
        Me.Label29.Text = "Añadir periodo de inactividad a un trabajador fijo/discontinuo"
        '
        'Label1cantini
        '
        Me.Label1cantini.AutoSize = True
        Me.Label1cantini.BackColor = System.Drawing.Color.Transparent
        Me.Label1cantini.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1cantini.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1cantini.Location = New System.Drawing.Point(561, 71)
        Me.Label1cantini.Name = "Label1cantini"
        Me.Label1cantini.Size = New System.Drawing.Size(21, 24)
        Me.Label1cantini.TabIndex = 411
        Me.Label1cantini.Text = "0"
        '
        'Label1cantini2
        '
        Me.Label1cantini2.AutoSize = True
        Me.Label1cantini2.BackColor = System.Drawing.Color.Transparent
        Me.Label1cantini2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1cantini2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1cantini2.Location = New System.Drawing.Point(1142, 71)
        Me.Label1cantini2.Name = "Label1cantini2"
        Me.Label1cantini2.Size = New System.Drawing.Size(21, 24)
        Me.Label1cantini2.TabIndex = 412
        Me.Label1cantini2.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(221, 527)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 413
        Me.Label1.Text = "Desde"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(325, 527)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 414
        Me.Label2.Text = "Hasta"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(426, 527)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 415
        Me.Label5.Text = "Motivo"
        '
        'PictureBox1vp
        '
        Me.PictureBox1vp.BackgroundImage = My.Resources.Resources.BTNNEGROBUSCAR
        Me.PictureBox1vp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1vp.Location = New System.Drawing.Point(347, 48)
        Me.PictureBox1vp.Name = "PictureBox1vp"
        Me.PictureBox1vp.Size = New System.Drawing.Size(106, 29)
        Me.PictureBox1vp.TabIndex = 402
        Me.PictureBox1vp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.BTNLARGOllex
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(12, 527)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(191, 36)
        Me.PictureBox1.TabIndex = 397
        Me.PictureBox1.TabStop = False
        '
        'Inactividad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1188, 575)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label1cantini2)
        Me.Controls.Add(Me.Label1cantini)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox2ptm)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox1ptm)
        Me.Controls.Add(Me.DataGridView1vpin)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ComboBox2NPIpt)
        Me.Controls.Add(Me.PictureBox1vp)
        Me.Controls.Add(Me.DataGridViewRPNPTM)
        Me.Controls.Add(Me.TextBox1in)
        Me.Controls.Add(Me.DateTimePicker2in)
        Me.Controls.Add(Me.DateTimePicker1in)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Inactividad"
        Me.Text = "Inactividad"
        CType(Me.DataGridViewRPNPTM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1vpin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1vp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextBox1in As TextBox
    Friend WithEvents DateTimePicker2in As DateTimePicker
    Friend WithEvents DateTimePicker1in As DateTimePicker
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents DataGridViewRPNPTM As DataGridView
    Friend WithEvents PictureBox1vp As PictureBox
    Friend WithEvents Label8 As Label
    Friend WithEvents ComboBox2NPIpt As ComboBox
    Friend WithEvents DataGridView1vpin As DataGridView
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox2ptm As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox1ptm As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents Label1cantini As Label
    Friend WithEvents Label1cantini2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
End Class
