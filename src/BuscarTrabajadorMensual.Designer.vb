<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BuscarTrabajadorMensual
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BuscarTrabajadorMensual))
        Me.DataGridViewRPNPTM = New System.Windows.Forms.DataGridView()
        Me.CheckBox1Libre = New System.Windows.Forms.CheckBox()
        Me.Label7cant = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox2ptm = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBoxcatVPETT = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBoxcatVPETTpt = New System.Windows.Forms.ComboBox()
        Me.PictureBox1vp = New System.Windows.Forms.PictureBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBox1ptm = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimePicker1VPETTSC = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2VPETTSC = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox2NPIpt = New System.Windows.Forms.ComboBox()
        Me.CheckBox2vr = New System.Windows.Forms.CheckBox()
        Me.CheckBox2IA = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        CType(Me.DataGridViewRPNPTM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1vp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewRPNPTM
        '
        Me.DataGridViewRPNPTM.AllowUserToAddRows = False
        Me.DataGridViewRPNPTM.AllowUserToDeleteRows = False
        Me.DataGridViewRPNPTM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewRPNPTM.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DataGridViewRPNPTM.EnableHeadersVisualStyles = False
        Me.DataGridViewRPNPTM.Location = New System.Drawing.Point(0, 169)
        Me.DataGridViewRPNPTM.Name = "DataGridViewRPNPTM"
        Me.DataGridViewRPNPTM.ReadOnly = True
        Me.DataGridViewRPNPTM.RowHeadersWidth = 30
        Me.DataGridViewRPNPTM.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewRPNPTM.Size = New System.Drawing.Size(1145, 422)
        Me.DataGridViewRPNPTM.TabIndex = 349
        '
        'CheckBox1Libre
        '
        Me.CheckBox1Libre.AutoSize = True
        Me.CheckBox1Libre.Location = New System.Drawing.Point(448, 128)
        Me.CheckBox1Libre.Name = "CheckBox1Libre"
        Me.CheckBox1Libre.Size = New System.Drawing.Size(111, 17)
        Me.CheckBox1Libre.TabIndex = 305
        Me.CheckBox1Libre.Text = "Libre todo los dias"
        Me.CheckBox1Libre.UseVisualStyleBackColor = True
        '
        'Label7cant
        '
        Me.Label7cant.AutoSize = True
        Me.Label7cant.BackColor = System.Drawing.Color.Transparent
        Me.Label7cant.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7cant.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label7cant.Location = New System.Drawing.Point(1052, 132)
        Me.Label7cant.Name = "Label7cant"
        Me.Label7cant.Size = New System.Drawing.Size(15, 15)
        Me.Label7cant.TabIndex = 351
        Me.Label7cant.Text = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(13, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 344
        Me.Label4.Text = "Nombre Trabajador"
        '
        'TextBox2ptm
        '
        Me.TextBox2ptm.Location = New System.Drawing.Point(117, 78)
        Me.TextBox2ptm.Name = "TextBox2ptm"
        Me.TextBox2ptm.Size = New System.Drawing.Size(302, 20)
        Me.TextBox2ptm.TabIndex = 343
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(33, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 342
        Me.Label3.Text = "SYDANIA Trabajador"
        '
        'CheckBoxcatVPETT
        '
        Me.CheckBoxcatVPETT.AutoSize = True
        Me.CheckBoxcatVPETT.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxcatVPETT.Location = New System.Drawing.Point(16, 113)
        Me.CheckBoxcatVPETT.Name = "CheckBoxcatVPETT"
        Me.CheckBoxcatVPETT.Size = New System.Drawing.Size(98, 16)
        Me.CheckBoxcatVPETT.TabIndex = 341
        Me.CheckBoxcatVPETT.Text = "Ignorar categorías"
        Me.CheckBoxcatVPETT.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(52, 132)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(59, 13)
        Me.Label11.TabIndex = 340
        Me.Label11.Text = "Categorías"
        '
        'ComboBoxcatVPETTpt
        '
        Me.ComboBoxcatVPETTpt.FormattingEnabled = True
        Me.ComboBoxcatVPETTpt.Items.AddRange(New Object() {"Sala", "Cocina", "Pisos", "Otros"})
        Me.ComboBoxcatVPETTpt.Location = New System.Drawing.Point(117, 124)
        Me.ComboBoxcatVPETTpt.Name = "ComboBoxcatVPETTpt"
        Me.ComboBoxcatVPETTpt.Size = New System.Drawing.Size(106, 21)
        Me.ComboBoxcatVPETTpt.TabIndex = 339
        Me.ComboBoxcatVPETTpt.Text = "Sala"
        '
        'PictureBox1vp
        '
        Me.PictureBox1vp.BackgroundImage = My.Resources.Resources.BTNNEGROACT
        Me.PictureBox1vp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1vp.Location = New System.Drawing.Point(593, 116)
        Me.PictureBox1vp.Name = "PictureBox1vp"
        Me.PictureBox1vp.Size = New System.Drawing.Size(106, 29)
        Me.PictureBox1vp.TabIndex = 334
        Me.PictureBox1vp.TabStop = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label29.Location = New System.Drawing.Point(12, 9)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(380, 24)
        Me.Label29.TabIndex = 332
        Me.Label29.Text = "Buscar trabajador de un fijo/discontinuo"
        '
        'TextBox1ptm
        '
        Me.TextBox1ptm.Location = New System.Drawing.Point(117, 51)
        Me.TextBox1ptm.Name = "TextBox1ptm"
        Me.TextBox1ptm.Size = New System.Drawing.Size(57, 20)
        Me.TextBox1ptm.TabIndex = 331
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(333, 110)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 355
        Me.Label9.Text = "Hasta"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(245, 110)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 354
        Me.Label1.Text = "Desde"
        '
        'DateTimePicker1VPETTSC
        '
        Me.DateTimePicker1VPETTSC.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1VPETTSC.Location = New System.Drawing.Point(248, 124)
        Me.DateTimePicker1VPETTSC.Name = "DateTimePicker1VPETTSC"
        Me.DateTimePicker1VPETTSC.Size = New System.Drawing.Size(82, 20)
        Me.DateTimePicker1VPETTSC.TabIndex = 352
        '
        'DateTimePicker2VPETTSC
        '
        Me.DateTimePicker2VPETTSC.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2VPETTSC.Location = New System.Drawing.Point(336, 124)
        Me.DateTimePicker2VPETTSC.Name = "DateTimePicker2VPETTSC"
        Me.DateTimePicker2VPETTSC.Size = New System.Drawing.Size(83, 20)
        Me.DateTimePicker2VPETTSC.TabIndex = 353
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(453, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(61, 13)
        Me.Label8.TabIndex = 394
        Me.Label8.Text = "Delegación"
        '
        'ComboBox2NPIpt
        '
        Me.ComboBox2NPIpt.FormattingEnabled = True
        Me.ComboBox2NPIpt.Items.AddRange(New Object() {"Guadalajara", "Madrid", "Malaga", "Sevilla", "Barcelona", "Bilbao", "Valencia"})
        Me.ComboBox2NPIpt.Location = New System.Drawing.Point(520, 77)
        Me.ComboBox2NPIpt.Name = "ComboBox2NPIpt"
        Me.ComboBox2NPIpt.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox2NPIpt.TabIndex = 393
        Me.ComboBox2NPIpt.Text = "Madrid"
        '
        'CheckBox2vr
        '
        Me.CheckBox2vr.AutoSize = True
        Me.CheckBox2vr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2vr.Location = New System.Drawing.Point(742, 83)
        Me.CheckBox2vr.Name = "CheckBox2vr"
        Me.CheckBox2vr.Size = New System.Drawing.Size(100, 17)
        Me.CheckBox2vr.TabIndex = 398
        Me.CheckBox2vr.Text = "Ver rechazados"
        Me.CheckBox2vr.UseVisualStyleBackColor = True
        '
        'CheckBox2IA
        '
        Me.CheckBox2IA.AutoSize = True
        Me.CheckBox2IA.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2IA.Location = New System.Drawing.Point(742, 61)
        Me.CheckBox2IA.Name = "CheckBox2IA"
        Me.CheckBox2IA.Size = New System.Drawing.Size(93, 16)
        Me.CheckBox2IA.TabIndex = 397
        Me.CheckBox2IA.Text = "Ignorar actividad"
        Me.CheckBox2IA.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(739, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 15)
        Me.Label6.TabIndex = 396
        Me.Label6.Text = "Que ver"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(742, 38)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(156, 17)
        Me.CheckBox1.TabIndex = 395
        Me.CheckBox1.Text = "Inculir con horas trabajadas"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'BuscarTrabajadorMensual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(1145, 591)
        Me.Controls.Add(Me.CheckBox2vr)
        Me.Controls.Add(Me.CheckBox2IA)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ComboBox2NPIpt)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.CheckBox1Libre)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DateTimePicker1VPETTSC)
        Me.Controls.Add(Me.DateTimePicker2VPETTSC)
        Me.Controls.Add(Me.DataGridViewRPNPTM)
        Me.Controls.Add(Me.Label7cant)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox2ptm)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CheckBoxcatVPETT)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.ComboBoxcatVPETTpt)
        Me.Controls.Add(Me.PictureBox1vp)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.TextBox1ptm)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BuscarTrabajadorMensual"
        Me.Text = "Buscar Trabajador"
        CType(Me.DataGridViewRPNPTM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1vp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataGridViewRPNPTM As DataGridView
    Friend WithEvents CheckBox1Libre As CheckBox
    Friend WithEvents Label7cant As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox2ptm As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents CheckBoxcatVPETT As CheckBox
    Friend WithEvents Label11 As Label
    Friend WithEvents ComboBoxcatVPETTpt As ComboBox
    Friend WithEvents PictureBox1vp As PictureBox
    Friend WithEvents Label29 As Label
    Friend WithEvents TextBox1ptm As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents DateTimePicker1VPETTSC As DateTimePicker
    Friend WithEvents DateTimePicker2VPETTSC As DateTimePicker
    Friend WithEvents Label8 As Label
    Friend WithEvents ComboBox2NPIpt As ComboBox
    Friend WithEvents CheckBox2vr As CheckBox
    Friend WithEvents CheckBox2IA As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents CheckBox1 As CheckBox
End Class
